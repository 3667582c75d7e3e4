' Module-level constants and helpers for the map editor: tile pixel sizes, single-bit bonus flags,
' small string helpers for coordinates and file paths, an image-name enum, newline strings and a
' fixed colour for each terrain type. Callers use these names without qualifying them by the
' module.
Option Strict On
Option Explicit On 

Public Module FenreTorPublic

#Region "Public Const"
    Public Const TileWidth As Integer = 32
    Public Const TileHeight As Integer = 16
    ''' <summary>
    ''' The half sizes are literals, not computed, so they must be kept equal to TileWidth / 2 and
    ''' TileHeight / 2 by hand.
    ''' </summary>
    Public Const TileWidthHalf As Integer = 16
    Public Const TileHeightHalf As Integer = 8
#End Region

#Region "Bonus On/Off Bits"
    ''' <summary>
    ''' Each bonus value is a distinct single bit, so several can be combined with Or and tested
    ''' with And; for example, 8 Or 32 = 40 keeps both the start-location and pine-forest bits.
    ''' </summary>
    Public Const bonusbitBonusGL As Int32 = 1

    Public Const bonusbitStartLoc As Int32 = 8
    Public Const bonusbitSnowMount As Int32 = 16
    Public Const bonusbitPineForest As Int32 = 32
#End Region

#Region "Mouse Map Colors"
    Friend Const MouseMapRed As Integer = -65536
    Friend Const MouseMapYellow As Integer = -256
    Friend Const MouseMapBlue As Integer = -16776961
    Friend Const MouseMapGreen As Integer = -16711936
#End Region

#Region "Public Functions"
    Friend Function Cords2String(ByVal cord1 As Integer, ByVal cord2 As Integer) As String
        ' For 3 and 7 this produces "3, 7", with no brackets.
        Return CStr(cord1) & ", " & CStr(cord2)
    End Function

    Friend Function FilenameFromPath(ByVal sFullPath As String) As String
        ' LastIndexOf returns -1 when there is no backslash, so Substring(0) returns the whole
        ' string; "C:\maps\a.bmp" gives "a.bmp".
        Dim indexOfSlash As Integer = sFullPath.LastIndexOf("\")
        Return sFullPath.Substring(indexOfSlash + 1)
    End Function

    Friend Function RemoveExtFromPath(ByVal sFullPath As String) As String
        ' Only the last dot is cut, and the folder part is kept: "maps\a.b.bmp" gives "maps\a.b".
        Dim indexOfExt As Integer = sFullPath.LastIndexOf(".")
        Return sFullPath.Substring(0, indexOfExt)
    End Function

#End Region

#Region "New Enums"
    ''' <summary>
    ''' Members have no explicit values, so they are numbered from 0 in declaration order; inserting
    ''' or reordering a member changes the numbers of every member after it.
    ''' </summary>
    Public Enum bImgFName
        ' water tiles POV from furtherest North
        '                 NW  N   NE
        '                 W   C   E
        '                 SW  S   SE

        ' transition tiles read: Center, Y1, Y2 from furtherest North corner
        xTGC_TundraGrassCoast
        xPGC_PlainsGrassCoast
        xDGC_DesertGrassCoast
        xDPC_DesertPlainsCoast
        xDGP_DesertGrassPlains

        ' plus grass center color
        xGGC_GrassGrassCoast

        ' cost water tiles
        wCSO_CoastSeaOcean
        wSSS_SeaSeaSea
        wOOO_OceanOceanOcean

        'G is Grassland, D is desert and P is Plains, T is Tundra, C is coast

    End Enum

#End Region

#Region "Public Shared Functions"
    Friend sNL As String = Environment.NewLine
    ''' <summary>
    ''' Module fields are initialised in declaration order, so sDNL must stay after sNL to be built
    ''' from its value.
    ''' </summary>
    Friend sDNL As String = sNL & sNL
    ''' <summary>
    ''' Returns a fully opaque fixed colour for each terrain; any terrain not listed falls to Case
    ''' Else and comes back pure red.
    ''' </summary>
    Public Function terrainColor(ByVal terrainID As Map.terrainType) As Color
        Select Case terrainID
            Case Map.terrainType.Desert : Return Color.FromArgb(247, 243, 189)   ' desert
            Case Map.terrainType.Plains : Return Color.FromArgb(214, 170, 82)    ' plains
            Case Map.terrainType.Grassland : Return Color.FromArgb(140, 146, 41)    ' grassland
            Case Map.terrainType.Tundra : Return Color.FromArgb(222, 235, 239)   ' tundra
            Case Map.terrainType.FloodPlains : Return Color.FromArgb(99, 48, 16)      ' flood plains

            Case Map.terrainType.Hills : Return Color.FromArgb(41, 97, 41)     ' hills
            Case Map.terrainType.Mountains : Return Color.FromArgb(198, 199, 198)    ' mountains
            Case Map.terrainType.Forest : Return Color.FromArgb(74, 117, 49)     ' grassland (forest)
            Case Map.terrainType.Jungle : Return Color.FromArgb(24, 89, 0)     ' grassland (jungle)

            Case Map.terrainType.Coast : Return Color.FromArgb(33, 158, 165)    ' coast
            Case Map.terrainType.Sea : Return Color.FromArgb(24, 125, 132)    ' sea
            Case Map.terrainType.Ocean : Return Color.FromArgb(0, 73, 82)        ' ocean
            Case Map.terrainType.Marsh : Return Color.FromArgb(57, 134, 90)        ' marsh
            Case Map.terrainType.Volcano : Return Color.FromArgb(1, 0, 1)        ' volcano

            Case Else : Return Color.FromArgb(255, 0, 0)        ' ERROR
        End Select
    End Function

#End Region

End Module
