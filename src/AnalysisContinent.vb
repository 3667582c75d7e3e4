''' <summary>
''' Holds counts for one continent, or for the total when ContID is -1: its tile numbers, tiles per
''' terrain and per resource, bonus-grassland tiles and start locations. The constructor sizes the
''' arrays from the caller's maxima. AddTile is called once per tile, and finishAdd must follow to
''' shrink the tile-number list to the tiles actually added before getTileNos is read. Setters let a
''' caller build totals directly, as AnalysisCollection does.
''' </summary>
Public Class AnalysisContinent

#Region "Private Data"
    Private mlContID As Integer
    Private mfLand As Boolean
    Private mlNoTiles As Integer

    Private mlTileNos() As Integer
    Private mlNoThisResource() As Integer
    Private mlNoThisTerrain() As Integer
    Private mlBonusGrassland As Integer
    Private mlStartLocs As Integer
#End Region

#Region "Constructors"
    Public Sub New(ByVal ContID As Integer, ByVal IsLand As Boolean, ByVal noTilesMax As Integer, ByVal maxResources As Integer, ByVal maxTerrains As Integer)
        mlContID = ContID
        mlNoTiles = 0
        mlBonusGrassland = 0
        mlStartLocs = 0
        mfLand = IsLand
        ' Capacity is fixed here; calling AddTile more than noTilesMax times throws at the array
        ' store.
        ReDim mlTileNos(noTilesMax - 1)
        ReDim mlNoThisResource(maxResources - 1)
        ReDim mlNoThisTerrain(maxTerrains - 1)
    End Sub

    Public Sub AddTile(ByVal tileno As Integer, ByVal atile As Tile)
        mlTileNos(mlNoTiles) = tileno
        mlNoTiles += 1
        ' A negative Resource means the tile has no resource and is not counted.
        If atile.Resource >= 0 Then
            mlNoThisResource(atile.Resource) += 1
        End If
        mlNoThisTerrain(atile.TerrainFill) += 1
        ' Counted only when the terrain is Grassland and the BonusGrassland bit is set; that bit
        ' on any other terrain is ignored.
        If atile.TerrainFill = Map.terrainType.Grassland And (atile.Bonuses And Map.BonusBits.BonusGrassland) = Map.BonusBits.BonusGrassland Then
            mlBonusGrassland += 1
        End If
        If (atile.Bonuses And Map.BonusBits.StartLoc) = Map.BonusBits.StartLoc Then mlStartLocs += 1
    End Sub

    Public Function finishAdd() As Integer
        ' Shrinks to the tiles actually added: with capacity 100 and 7 tiles added, the array ends
        ' with length 7, and with none added it ends empty.
        ReDim Preserve mlTileNos(mlNoTiles - 1)
        Return mlNoTiles
    End Function
#End Region

#Region "Methods"
    Public Function getTileNos() As Integer()
        ' Returns the stored array itself, so changes made by the caller show up here.
        Return mlTileNos
    End Function
#End Region

#Region "Properties"

    Public ReadOnly Property ContID() As Integer
        Get
            Return mlContID
        End Get
    End Property

    Public ReadOnly Property ContIDstring() As String
        Get
            If mlContID = -1 Then
                Return "Total"
            Else
                ' Pads to four digits, so continent 7 shows as "0007".
                Return mlContID.ToString("0000")
            End If
        End Get
    End Property

    Public Function strType() As String
        If mfLand Then
            Return "Land"
        Else
            Return "Water"
        End If
    End Function

    Public Property IsLand() As Boolean
        Get
            Return mfLand
        End Get
        Set(ByVal Value As Boolean)
            mfLand = Value
        End Set
    End Property

    Public Property NoTiles() As Integer
        Get
            Return mlNoTiles
        End Get
        Set(ByVal Value As Integer)
            mlNoTiles = Value
        End Set
    End Property

    Public Property NoStartLocs() As Integer
        Get
            Return mlStartLocs
        End Get
        Set(ByVal Value As Integer)
            mlStartLocs = Value
        End Set
    End Property

    ''' <summary>
    ''' Default indexer on resource ID; IDs outside 0 to maxResources-1 throw.
    ''' </summary>
    Default Public Property AmountOfResource(ByVal resourceID As Integer) As Integer
        Get
            Return mlNoThisResource(resourceID)
        End Get
        Set(ByVal Value As Integer)
            mlNoThisResource(resourceID) = Value
        End Set
    End Property

    Public Property AmountOfTerrain(ByVal terrainID As Integer) As Integer
        Get
            Return mlNoThisTerrain(terrainID)
        End Get
        Set(ByVal Value As Integer)
            mlNoThisTerrain(terrainID) = Value
        End Set
    End Property

    Public Property AmountOfBonusGrasslandTerrain() As Integer
        Get
            Return mlBonusGrassland
        End Get
        Set(ByVal Value As Integer)
            mlBonusGrassland = Value
        End Set
    End Property
#End Region

End Class
