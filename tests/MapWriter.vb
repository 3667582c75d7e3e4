Imports System.Text

''' <summary>
''' Writes small map files for the tests in the layout Map reads: land in the middle ringed by coast,
''' sea and ocean, a few resources, one start location, and a trailing section after GAME.
''' </summary>
Friend Module MapWriter

    ''' <summary>
    ''' Indexed by the terrain number t of the TERR loop, so the order here is the order of the TERR
    ''' records; each name is copied into a zero-filled 32-byte field.
    ''' </summary>
    Private ReadOnly TerrainNames() As String = {"Desert", "Plains", "Grassland", "Tundra", "Flood Plain", _
        "Hills", "Mountains", "Forest", "Jungle", "Marsh", "Volcano", "Coast", "Sea", "Ocean"}

    ' a "1" allows the resource at that position
    Private ReadOnly TerrainFlags() As String = { _
        "00101000000100000000000010", "10000000100001000001101000", "10000000100000000001100001", _
        "00001010010000000100000000", "00000000000000000000100000", "11110010100100000000011001", _
        "01110001000000010000010000", "00000101011011100100000000", "00010100001010110000000100", _
        "00000000000000000010000000", "00000000000000001010000000", "00000000000000000010000000", _
        "00000000000000001010000000", "00000000000000000000000000"}

    ''' <summary>
    ''' Interior tiles cycle through these eight by (x + y) Mod 8, so neighbouring land tiles differ
    ''' and all eight appear on any land block at least eight tiles wide.
    ''' </summary>
    Private ReadOnly LandTerrains() As Map.terrainType = {Map.terrainType.Grassland, Map.terrainType.Plains, _
        Map.terrainType.Desert, Map.terrainType.Tundra, Map.terrainType.Hills, Map.terrainType.Mountains, _
        Map.terrainType.Forest, Map.terrainType.Jungle}

    ''' <summary>
    ''' Byte size of one TILE record; TileRecord writes BIQ-only fields at offsets 34 and 39 to 42,
    ''' which fit only in the 45-byte form.
    ''' </summary>
    Public Function RecordLength(ByVal mode As Map.BICMode) As Integer
        If mode = Map.BICMode.BIQ Then Return 45 Else Return 29
    End Function

    ''' <summary>
    ''' The count of GOOD records and of bits in each TERR flag set; the flag strings hold 26
    ''' characters, so modes other than BIQ read only the first 22.
    ''' </summary>
    Public Function NoOfResources(ByVal mode As Map.BICMode) As Integer
        If mode = Map.BICMode.BIQ Then Return 26 Else Return 22
    End Function

    ''' <summary>
    ''' The terrain the writer puts at (x, y).
    ''' </summary>
    Public Function TerrainAt(ByVal mode As Map.BICMode, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer) As Map.terrainType
        ' How far x lies outside the land columns 3 to width - 4, and 0 inside them; with width
        ' 12, x = 1 gives 2 and x = 10 gives 10 - 8 = 2.
        Dim dx As Integer = Math.Max(Math.Max(3 - x, x - (width - 4)), 0)
        ' Same distance for rows, whose land band runs from 4 to height - 5.
        Dim dy As Integer = Math.Max(Math.Max(4 - y, y - (height - 5)), 0)
        ' Rows count half as much as columns, rounded up: dy = 2 gives ring 1 (Coast), dy = 3
        ' gives 2 (Sea), and dx = 3 gives Ocean.
        Select Case Math.Max(dx, (dy + 1) \ 2)
            Case 0
                ' Only BIQ maps get this one Marsh tile, and only when width is at least 8 and
                ' height at least 10 so that (4, 5) lies inside the land.
                If mode = Map.BICMode.BIQ AndAlso x = 4 AndAlso y = 5 Then Return Map.terrainType.Marsh
                ' For (5, 5), (5 + 5) Mod 8 = 2 picks Desert.
                Return LandTerrains((x + y) Mod LandTerrains.Length)
            Case 1
                Return Map.terrainType.Coast
            Case 2
                Return Map.terrainType.Sea
            Case Else
                Return Map.terrainType.Ocean
        End Select
    End Function

    ''' <summary>
    ''' Sections go out in a fixed order: signature, VER#, optionally GOOD and TERR, then WMAP,
    ''' TILE, CONT, GAME and LEAD; each section name is followed by its record count and each record
    ''' by its byte length.
    ''' </summary>
    Public Function WriteMap(ByVal path As String, ByVal mode As Map.BICMode, ByVal width As Integer, ByVal height As Integer, _
            Optional ByVal withGoodAndTerr As Boolean = True) As String
        Dim noRes As Integer = NoOfResources(mode)
        Using w As New BinaryWriter(New FileStream(path, FileMode.Create))
            ' The mode's integer value indexes the three four-byte signatures, so it must be 0, 1
            ' or 2.
            w.Write(Encoding.ASCII.GetBytes(New String() {"BIC ", "BICX", "BICQ"}(mode)))

            ' One VER# record of 720 bytes; the buffer starts zeroed, so every byte not set below
            ' stays 0.
            w.Write(Encoding.ASCII.GetBytes("VER#")) : w.Write(1) : w.Write(720)
            Dim ver(719) As Byte
            BitConverter.GetBytes(If(mode = Map.BICMode.BIQ, 12, 8)).CopyTo(ver, 8)
            Encoding.ASCII.GetBytes("A small test map").CopyTo(ver, 16)
            Encoding.ASCII.GetBytes("Test Map").CopyTo(ver, 656)
            w.Write(ver)

            ' With False, WMAP follows VER# directly, for tests of files without these sections.
            If withGoodAndTerr Then
                w.Write(Encoding.ASCII.GetBytes("GOOD")) : w.Write(noRes)
                For i As Integer = 0 To noRes - 1
                    Dim good(71) As Byte
                    Encoding.ASCII.GetBytes("Good" & i).CopyTo(good, 0)
                    ' The first 8 goods get 2 at offset 56, the next 8 get 1 and the rest 0; each
                    ' good's index goes at offset 68.
                    BitConverter.GetBytes(If(i < 8, 2, If(i < 16, 1, 0))).CopyTo(good, 56)
                    BitConverter.GetBytes(i).CopyTo(good, 68)
                    w.Write(good.Length) : w.Write(good)
                Next
                ' The count must match the loop below, which writes 14 records in BIQ and skips t
                ' = 9 and 10 otherwise, leaving 12.
                w.Write(Encoding.ASCII.GetBytes("TERR")) : w.Write(If(mode = Map.BICMode.BIQ, 14, 12))
                For t As Integer = 0 To 13
                    If mode <> Map.BICMode.BIQ AndAlso (t = 9 OrElse t = 10) Then Continue For
                    ' One bit per resource, rounded up to whole bytes: 26 resources need 4 bytes,
                    ' 22 need 3.
                    Dim flags((noRes + 7) \ 8 - 1) As Byte
                    For r As Integer = 0 To noRes - 1
                        ' Resource r sets bit r Mod 8 of byte r \ 8; r = 10 sets bit 2 of byte 1.
                        If TerrainFlags(t).Chars(r) = "1"c Then flags(r \ 8) = flags(r \ 8) Or CByte(1 << (r Mod 8))
                    Next
                    Dim name(31) As Byte
                    Encoding.ASCII.GetBytes(TerrainNames(t)).CopyTo(name, 0)
                    ' The length covers the 4-byte count, the flag bytes and the 32-byte name: 40
                    ' in BIQ, 39 otherwise.
                    w.Write(4 + flags.Length + 32) : w.Write(noRes) : w.Write(flags) : w.Write(name)
                Next
            End If

            ' The stated length 32 + 4 * noRes equals the count, the per-resource integers and the
            ' seven integers written below.
            w.Write(Encoding.ASCII.GetBytes("WMAP")) : w.Write(1) : w.Write(32 + 4 * noRes) : w.Write(noRes)
            For i As Integer = 0 To noRes - 1
                ' Each resource gets i Mod 3, giving 0, 1, 2, 0 and so on.
                w.Write(i Mod 3)
            Next
            ' Height is stored as given, but width is stored doubled.
            For Each value As Integer In New Integer() {1, height, 10, 2, 0, 0, width * 2}
                w.Write(value)
            Next

            Dim landTiles As Integer
            ' Tiles go row by row, y outer, so record y * width + x is tile (x, y).
            w.Write(Encoding.ASCII.GetBytes("TILE")) : w.Write(width * height)
            For y As Integer = 0 To height - 1
                For x As Integer = 0 To width - 1
                    Dim rec() As Byte = TileRecord(mode, x, y, width, height)
                    ' Land tiles, those whose terrain precedes Coast, are counted for the CONT
                    ' section.
                    If TerrainAt(mode, x, y, width, height) < Map.terrainType.Coast Then landTiles += 1
                    w.Write(rec.Length) : w.Write(rec)
                Next
            Next

            ' Two continent records: the first, flagged 0, holds the water tile count, and the
            ' second, flagged 1, the land count; at 12 by 20 the land block is 6 by 12, giving 72
            ' land and 168 water tiles.
            w.Write(Encoding.ASCII.GetBytes("CONT")) : w.Write(2)
            w.Write(8) : w.Write(0) : w.Write(width * height - landTiles)
            w.Write(8) : w.Write(1) : w.Write(landTiles)

            ' The stated length is the three integers (12 bytes) plus the zero block written after
            ' them.
            w.Write(Encoding.ASCII.GetBytes("GAME")) : w.Write(1) : w.Write(12 + 104 + &H1450)
            w.Write(1) : w.Write(0) : w.Write(0)
            w.Write(New Byte(104 + &H1450 - 1) {})

            ' A short LEAD section follows GAME, so the file does not end with GAME.
            w.Write(Encoding.ASCII.GetBytes("LEAD")) : w.Write(1) : w.Write(4)
            w.Write(New Byte() {1, 2, 3, 4})
        End Using
        Return path
    End Function

    Private Function TileRecord(ByVal mode As Map.BICMode, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer) As Byte()
        Dim rec(RecordLength(mode) - 1) As Byte
        Dim fill As Map.terrainType = TerrainAt(mode, x, y, width, height)
        Dim base As Map.terrainType = fill
        Select Case fill
            ' Overlay terrains sit on Grassland; the overlay goes in the high four bits and the
            ' base in the low four.
            Case Map.terrainType.Hills, Map.terrainType.Mountains, Map.terrainType.Forest, Map.terrainType.Jungle, Map.terrainType.Marsh
                base = Map.terrainType.Grassland
        End Select
        Dim resource As Integer = -1
        ' Land tiles where (7x + 3y) Mod 11 = 0 try resource (x + y) Mod noRes and keep it only if
        ' that terrain's flag allows it; at (5, 14), 35 + 42 = 77 qualifies and tries resource 19.
        If fill < Map.terrainType.Coast AndAlso (x * 7 + y * 3) Mod 11 = 0 Then
            Dim r As Integer = (x + y) Mod NoOfResources(mode)
            If TerrainFlags(fill).Chars(r) = "1"c Then resource = r
        ElseIf fill = Map.terrainType.Coast AndAlso (x + y) Mod 5 = 0 Then
            ' Coast tiles where (x + y) Mod 5 = 0 get resource 18 without a flag check.
            resource = 18
        End If
        ' Only the centre tile gets the value 8.
        Dim bonuses As Integer = If(x = width \ 2 AndAlso y = height \ 2, 8, 0)
        Dim terrain As Integer = FileTerrain(fill, mode) << 4 Or FileTerrain(base, mode)

        ' The resource goes at offset 2 as a 4-byte integer, with -1 meaning none.
        BitConverter.GetBytes(resource).CopyTo(rec, 2)
        rec(6) = CByte((x + y) Mod 80)
        rec(7) = 5
        rec(11) = CByte(terrain)
        rec(12) = CByte(bonuses)
        ' Three 2-byte -1 values fill offsets 14 to 19.
        BitConverter.GetBytes(-1S).CopyTo(rec, 14)
        BitConverter.GetBytes(-1S).CopyTo(rec, 16)
        BitConverter.GetBytes(-1S).CopyTo(rec, 18)
        ' Land tiles get continent 1 and water tiles continent 0, matching the CONT records.
        BitConverter.GetBytes(CShort(If(fill < Map.terrainType.Coast, 1, 0))).CopyTo(rec, 20)
        ' BIQ records repeat the terrain byte at 34 and hold the bonuses as a 4-byte integer at
        ' 39.
        If mode = Map.BICMode.BIQ Then
            rec(34) = CByte(terrain)
            BitConverter.GetBytes(bonuses).CopyTo(rec, 39)
        End If
        Return rec
    End Function

    Private Function FileTerrain(ByVal terrain As Map.terrainType, ByVal mode As Map.BICMode) As Integer
        ' Outside BIQ, Coast and later terrains are written two lower, as the TERR section there
        ' omits two entries.
        If mode <> Map.BICMode.BIQ AndAlso terrain >= Map.terrainType.Coast Then Return terrain - 2
        Return terrain
    End Function

End Module
