''' <summary>
''' Holds one HeatTile per map tile in a flat, row-major array and gives each tile a starting heat
''' level from its row. XYHeatValues turns the array into an [x, y] grid. The Transparency value is
''' an alpha byte kept beside the tiles.
''' </summary>
Public Class HeatMap

    Private mTileArray() As HeatTile
    Private mlNoTiles As Integer
    Private mlHeight As Integer
    Private mlWidth As Integer

    ''' <summary>
    ''' 160 out of 255 is shown by TransPercent as 63.
    ''' </summary>
    Private mlAlphaLevel As Integer = 160   'Default transparency level for lighter color

    Property Transparency() As Integer
        Get
            Transparency = mlAlphaLevel
        End Get
        Set(ByVal value As Integer)
            ' Clamping keeps the value a valid alpha byte: -5 becomes 0 and 300 becomes 255.
            If value < 0 Then
                value = 0
            ElseIf value > 255 Then
                value = 255
            End If
            mlAlphaLevel = value
        End Set
    End Property

    Public ReadOnly Property TransPercent() As Integer
        Get
            ' 160 / 255 * 100 = 62.75, which CType rounds to 63.
            TransPercent = CType(mlAlphaLevel / 255 * 100, Integer)
        End Get

    End Property

    ''' <summary>
    ''' The constructor does not set Width or Height. Both must be assigned before XYHeatValues,
    ''' which sizes its grid from them.
    ''' </summary>
    Public Sub New(ByVal lWidth As Integer, ByVal lHeight As Integer)
        Dim lTileNo, x, y As Integer

        mlNoTiles = lWidth * lHeight
        ReDim mTileArray(mlNoTiles - 1)

        For lTileNo = 0 To mlNoTiles - 1
            ' Row-major index: with width 80, tile 165 is x 5, y 2.
            x = lTileNo Mod lWidth
            y = lTileNo \ lWidth
            ' Splits the rows into 20 equal bands, with heat rising downward. With height 100,
            ' row 0 gives level 0, row 47 gives 9 and row 99 gives 19.
            mTileArray(lTileNo) = New HeatTile(x, y, CType(y * 20 \ lHeight, FenreTor.HeatMap.HeatLevel))
        Next

    End Sub

    'Heat Map consists of a fixed number of Heat Levels
    Public Enum HeatLevel
        ''' <summary>
        ''' The constructor casts a band number from 0 to 19 straight into this enum, so these 20
        ''' members must keep their order and count.
        ''' </summary>
        cold1_Tundra
        cold2_Tundra
        cold3_Tundra
        cold4_Tundra
        cold5_Tundra
        temperate1_grassland
        temperate2_grassland
        temperate3_grassland
        temperate4_grassland
        temperate5_grassland
        warm1_plains
        warm2_plains
        warm3_plains
        warm4_plains
        warm5_plains
        hot1_desert
        hot2_desert
        hot3_desert
        hot4_desert
        hot5_desert
    End Enum

    Property Width() As Integer
        Get
            Width = mlWidth
        End Get
        Set(ByVal value As Integer)
            mlWidth = value
        End Set
    End Property

    Property Height() As Integer
        Get
            Height = mlHeight
        End Get
        Set(ByVal value As Integer)
            mlHeight = value
        End Set
    End Property

    Property NoOfTiles() As Integer
        Get
            NoOfTiles = mlNoTiles
        End Get
        Set(ByVal value As Integer)
            mlNoTiles = value
        End Set
    End Property

    Default Property Tile(ByVal tileNo As Integer) As HeatTile
        Get
            Return mTileArray(tileNo)
        End Get
        Set(ByVal value As HeatTile)
            mTileArray(tileNo) = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the internal array itself, so changes the caller makes alter this map.
    ''' </summary>
    Overloads Function TileArray() As HeatTile()
        TileArray = mTileArray
    End Function

    Overloads Function XYHeatValues() As HeatMap.HeatLevel(,)
        'this function returns a 2D array with X and Y coordinates mapped to the value
        'of the Heat Level at that point

        Dim heat(mlWidth - 1, mlHeight - 1) As HeatMap.HeatLevel
        Dim x As Integer, y As Integer

        For x = 0 To mlWidth - 1
            For y = 0 To mlHeight - 1
                ' Each cell reads the tile at the index Map.GetTileNo gives for (x, y) and the
                ' stored width.
                heat(x, y) = Me.mTileArray(Map.GetTileNo(x, y, mlWidth)).HeatLevel
            Next
        Next

        XYHeatValues = heat
    End Function


End Class
