''' <summary>
''' Groups a map's tiles by continent number into AnalysisContinent entries and builds a combined
''' total. Construction does all the work. analyseMe walks the tile array once, creating an entry
''' the first time a continent number appears and adding each tile to its entry. It then calls
''' finishAdd on every entry to trim its tile list, and sums start locations, terrain, resource and
''' bonus-grassland counts into SumOfAll. Entries are reached by list position through Item, or by
''' continent number through the default property.
''' </summary>
Public Class AnalysisCollection
    Inherits CollectionBase
    Private mSumOfContinents As AnalysisContinent
    Private mfAnalysisDone As Boolean

    Public Sub New(ByVal TileArray() As Tile, ByVal MaxConts As Integer, ByVal MaxResources As Integer, ByVal MaxTerrains As Integer)
        analyseMe(TileArray, MaxConts, MaxResources, MaxTerrains)
    End Sub

    Public Sub New(ByVal Map2Analyse As Map)
        With Map2Analyse
            analyseMe(.TileArray, .NoOfConts, .NoOfResources, .NoOfTerrains)
        End With
    End Sub

    Private Sub analyseMe(ByVal tileArray() As Tile, ByVal maxConts As Integer, ByVal maxResources As Integer, ByVal maxTerrains As Integer)
        Dim iContNoTotal, i, j As Integer
        ' The total tile count is also each entry's tile capacity, so a single continent can hold
        ' every tile.
        Dim lMaxTileNo As Integer = tileArray.GetUpperBound(0) + 1
        ' One flag per continent number, so a tile whose Continent is outside 0 to maxConts-1
        ' throws here.
        Dim bFoundCont(maxConts - 1) As Boolean
        For iContNoTotal = 0 To lMaxTileNo - 1
            With tileArray(iContNoTotal)
                If Not bFoundCont(.Continent) Then
                    bFoundCont(.Continent) = True
                    Me.Add(New AnalysisContinent(.Continent, .IsLand, lMaxTileNo, maxResources, maxTerrains))
                End If
                ' Me(...) goes through the default ItemByContID, which searches by ContID rather
                ' than list position, so continents may appear in any order: if the first tiles
                ' are on continents 3 then 0, the entry for 3 sits at index 0.
                Me(.Continent).AddTile(iContNoTotal, tileArray(iContNoTotal))
            End With
        Next iContNoTotal
        'call finish add for all...
        For i = 0 To Me.Count - 1
            Me.Item(i).finishAdd()
        Next
        'now sum up totals...
        mSumOfContinents = New AnalysisContinent(-1, False, lMaxTileNo, maxResources, maxTerrains)
        With mSumOfContinents
            For i = 0 To Me.Count - 1
                .NoStartLocs = mSumOfContinents.NoStartLocs + Me.Item(i).NoStartLocs
                For j = 0 To maxTerrains - 1
                    .AmountOfTerrain(j) = .AmountOfTerrain(j) + Me.Item(i).AmountOfTerrain(j)
                Next
                For j = 0 To maxResources - 1
                    .AmountOfResource(j) = .AmountOfResource(j) + Me.Item(i).AmountOfResource(j)
                Next
                .AmountOfBonusGrasslandTerrain = .AmountOfBonusGrasslandTerrain + Me.Item(i).AmountOfBonusGrasslandTerrain
            Next
        End With
        ' Set only once every per-continent list has been trimmed and the totals summed.
        mfAnalysisDone = True
    End Sub

    Public Function checkAnalysisDone() As Boolean
        Return mfAnalysisDone
    End Function

    Public ReadOnly Property SumOfAll() As AnalysisContinent
        Get
            Return mSumOfContinents
        End Get
    End Property

    ''' <summary>
    ''' Linear search by continent number; an unknown number yields Nothing.
    ''' </summary>
    Default Public ReadOnly Property ItemByContID(ByVal ContID As Integer) As AnalysisContinent
        Get
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Me.Item(i).ContID = ContID Then Return Me.Item(i)
            Next
            Return Nothing
        End Get
    End Property


    Public Property Item(ByVal index As Integer) As AnalysisContinent
        Get
            Return CType(Me.List(index), AnalysisContinent)
        End Get
        Set(ByVal Value As AnalysisContinent)
            Me.List(index) = Value
        End Set
    End Property
    Public Function Add(ByVal value As AnalysisContinent) As Integer
        Return (Me.List.Add(value))
    End Function
    Public Function IndexOf(ByVal value As AnalysisContinent) As Integer
        Return (Me.List.IndexOf(value))
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As AnalysisContinent)
        Me.List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As AnalysisContinent)
        Me.List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As AnalysisContinent) As Boolean
        Return (Me.List.Contains(value))
    End Function
End Class
