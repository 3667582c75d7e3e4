' Reads a binary map file into memory, detects its format from the first four bytes, and then
' walks its tagged sections in order. Those sections fill the resource, terrain, tile and
' continent arrays, the map size and the scenario folders, while the whole loaded byte image is
' kept. Editing methods change terrain with brushes, set bonus flags, and resize, nudge, flip or
' paste tiles, and each raises DataChanged so listeners can redraw. Saving rebuilds the file from
' the kept image: the bytes before the tile section, then fresh height, width and tile records,
' then the loaded bytes from the CONT tag to the end. Tiles are stored row by row, index = y *
' width + x, and neighbour lookups treat odd rows as shifted against even rows.
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices

Public Class Map

    ''' <summary>
    ''' The file format in use. LoadData sets it from the four-byte header tag, and
    ''' ReadVERSIONAttributes can change it to BIQ. It controls the default resources, the terrain
    ''' reordering, GAME parsing and how tiles are read and written.
    ''' </summary>
    Enum BICMode
        BIC
        BIX
        BIQ
    End Enum

    ''' <summary>
    ''' Values 0 to 13 are used as indexes into mTerrainArray and are cast to and from
    ''' terrainTypePlus, so both enums must keep the same numbers for these members.
    ''' </summary>
    Enum terrainType
        ' do not modify order of this enumeration!
        Desert
        Plains
        Grassland
        Tundra
        FloodPlains
        Hills
        Mountains
        Forest
        Jungle
        Marsh
        Volcano
        Coast
        Sea
        Ocean
    End Enum

    ''' <summary>
    ''' Brush and display terrains. Members 0 to 13 equal terrainType. Members 14 to 20 each stand
    ''' for a combination of fill, base and bonus bits that terraintypePlusFrom and the private
    ''' changeTerrain convert in both directions. The 21 members match NoOfTerrainsPlus.
    ''' </summary>
    Enum terrainTypePlus
        ' do not modify order of this enumeration!
        Desert
        Plains
        Grassland
        Tundra
        FloodPlains
        Hills
        Mountains
        Forest
        Jungle
        Marsh
        Volcano
        Coast
        Sea
        Ocean
        BonusGL
        SnowyMountains
        PineForest
        ForestOnPlains
        ForestOnTundra
        PineForestOnPlains
        PineForestOnTundra
    End Enum

    ''' <summary>
    ''' Flag values kept in a tile's Bonuses. They are combined with Or and tested with And, so each
    ''' one must stay a single distinct bit.
    ''' </summary>
    <Flags()> _
    Enum BonusBits
        BonusGrassland = &H1
        StartLoc = &H8
        SnowyMountains = &H10
        PineForest = &H20
    End Enum

    ''' <summary>
    ''' The members run clockwise from North with values 0 to 7. The ring methods cast loop counters
    ''' to this type and put the odd (diagonal) values in fixed slots, so the order must not change.
    ''' </summary>
    Private Enum DeltaDirection
        North
        NorthEast
        East
        SouthEast
        South
        SouthWest
        West
        NorthWest
    End Enum

    Enum FlipDirection
        Xaxis
        Yaxis
    End Enum

    Enum RotateAmount
        Deg90
        Deg180
        Deg270
    End Enum

    ''' <summary>
    ''' Works out the single brush terrain for a tile from its fill, base and bonus bits. For
    ''' example, fill Forest on base Plains with the PineForest bit set gives PineForestOnPlains,
    ''' and fill Grassland without the BonusGrassland bit gives plain Grassland.
    ''' </summary>
    Public Shared Function terraintypePlusFrom( _
            ByVal TerrainFill As terrainType, _
            ByVal TerrainBase As terrainType, _
            ByVal Bonuses As BonusBits) As terrainTypePlus

        Select Case TerrainFill
            Case Map.terrainType.Forest
                ' Pine and ordinary forest each have three variants, chosen by the base terrain
                ' under the forest.
                If (Bonuses And Map.BonusBits.PineForest) = Map.BonusBits.PineForest Then
                    Select Case TerrainBase
                        Case Map.terrainType.Grassland
                            Return Map.terrainTypePlus.PineForest
                        Case Map.terrainType.Plains
                            Return Map.terrainTypePlus.PineForestOnPlains
                        Case Map.terrainType.Tundra
                            Return Map.terrainTypePlus.PineForestOnTundra
                    End Select
                Else
                    Select Case TerrainBase
                        Case Map.terrainType.Grassland
                            Return Map.terrainTypePlus.Forest
                        Case Map.terrainType.Plains
                            Return Map.terrainTypePlus.ForestOnPlains
                        Case Map.terrainType.Tundra
                            Return Map.terrainTypePlus.ForestOnTundra
                    End Select
                End If
            Case Map.terrainType.Grassland
                If (Bonuses And Map.BonusBits.BonusGrassland) = Map.BonusBits.BonusGrassland Then
                    Return Map.terrainTypePlus.BonusGL
                Else
                    Return Map.terrainTypePlus.Grassland
                End If
            Case Map.terrainType.Hills
                Return Map.terrainTypePlus.Hills
            Case Map.terrainType.Jungle
                Return Map.terrainTypePlus.Jungle
            Case Map.terrainType.Mountains
                If (Bonuses And Map.BonusBits.SnowyMountains) = Map.BonusBits.SnowyMountains Then
                    Return Map.terrainTypePlus.SnowyMountains
                Else
                    Return Map.terrainTypePlus.Mountains
                End If
            ' The remaining fills have the same number in both enums, so a direct cast gives the
            ' matching plus value.
            Case Else
                Return CType(TerrainFill, terrainTypePlus)
        End Select

    End Function

#Region "Members"

    ''' <summary>
    ''' Read by InitResourceDefaults, ReadTERRAttributes, ReadGAMEAttributes, and by every Tile
    ''' constructor and write, so it must be settled before those run during loading.
    ''' </summary>
    Private mMode As BICMode

    Private msFilePathName As String
    ''' <summary>
    ''' The complete byte image as loaded. write2file copies the unchanged leading and trailing
    ''' sections from it, and every start-byte field below is an offset into this array.
    ''' </summary>
    Private mRecordByteArray() As Byte

    Private mlVersionMajor As Integer
    Private mlVersionMinor As Integer
    Private msTitle As String
    Private msDescription As String

    Private mResourcesArray() As Goods
    ''' <summary>
    ''' Holds the TERR record count only while reading. ReadTERRAttributes and InitTerrainDefaults
    ''' both leave it at 14, and GetTerrain uses it as its upper bound.
    ''' </summary>
    Private mlTERRNo As Integer
    Private mTerrainArray() As Terrain

    '********************************************************
    ' WMAP section
    '********************************************************
    Private mlWMAPlength As Integer

    '********************************************************
    ' TILE section
    '********************************************************
    Private mlTILEstartbyte As Integer
    ''' <summary>
    ''' Byte length of the last tile record read. write2file writes every tile with this one length
    ''' and also uses it to size the output.
    ''' </summary>
    Private mlTILElength As Integer
    ''' <summary>
    ''' Tile count at load time. write2file compares it with mlTILENo to work out how much the file
    ''' grows or shrinks.
    ''' </summary>
    Private mlTILENoOld As Integer
    ''' <summary>
    ''' Current tile count. ResizeMap changes it, and it bounds IsTileNoValid and the write loop.
    ''' </summary>
    Private mlTILENo As Integer
    Private mTileArray() As Tile

    '********************************************************
    ' CONT section
    '********************************************************
    Private mlCONTstartbyte As Integer
    ''' <summary>
    ''' Offset of the CONT tag itself, four bytes before the continent count. write2file copies the
    ''' loaded bytes from this offset onward after the new tiles.
    ''' </summary>
    Private mlCONTlength As Integer
    Private mlCONTNo As Integer
    ''' <summary>
    ''' Continent count at load time, kept next to mlCONTNo.
    ''' </summary>
    Private mlCONTorigNo As Integer
    Private mContArray() As Continent

    '********************************************************
    ' WMAP remainder
    '********************************************************
    Private mlWMAPstartbyte As Integer
    ''' <summary>
    ''' Number of land continents from WMAP, exposed as NoOfLandContinents.
    ''' </summary>
    Private mlNoOfIslands As Integer
    Private mlHeight As Integer
    ''' <summary>
    ''' Half of the width value stored in the file. write2file doubles it again when saving, so an
    ''' odd stored value loses its last bit.
    ''' </summary>
    Private mlWidth As Integer
    Private mlNoOfCivs As Integer
    Private mlDistanceCivsApart As Integer

    ''' <summary>
    ''' Number of real resources. mResourcesArray holds one more entry, because index 0 is the
    ''' "None" entry and resource id n lives at index n + 1.
    ''' </summary>
    Private mlNoOfResources As Integer

    '********************************************************
    ' GAME section
    '********************************************************
    Private mlGamePathstartbyte As Integer
    ''' <summary>
    ''' Raw semicolon-separated search path text, cut at its first null character.
    ''' </summary>
    Private msScenarioSearchPaths As String
    Private mlNoGamePaths As Integer

    ''' <summary>
    ''' Resolved folders, each ending in a backslash. The last entry comes from the map file's own
    ''' name.
    ''' </summary>
    Private msRootGamePaths() As String

    ''' <summary>
    ''' Set by loading and cleared on any load failure. It tells callers whether the parsed fields
    ''' can be used.
    ''' </summary>
    Private mfMapLoaded As Boolean

    ''' <summary>
    ''' OverrideRefresh is True after whole-map changes (resize, nudge, flip, insert) and False
    ''' after single-tile terrain or bonus edits.
    ''' </summary>
    Public Event DataChanged(ByVal OverrideRefresh As Boolean)

#End Region

#Region "Constructor & Load Functions"

    ''' <summary>
    ''' Loads the file at once if it exists. Otherwise it keeps the path and shows an error, and
    ''' mfMapLoaded stays at its default False, so callers must check IsLoaded.
    ''' </summary>
    Sub New(ByVal FilePath As String)
        Trace.Indent()
        Trace.WriteLineIf(DebugSwitch.TraceError, "Map: Loading Bix File from:")
        Trace.WriteLineIf(DebugSwitch.TraceError, FilePath)
        Trace.Indent()

        If File.Exists(FilePath) Then
            LoadData(FilePath)
        Else
            Trace.WriteLineIf(DebugSwitch.TraceError, "Map: Bix File Not Found!")
            msFilePathName = FilePath
            MessageBox.Show("File: " & FilenameFromPath(FilePath) & " does not exist!", _
                "*Map Constructor* Cannot find file at path;" & sNL & FilePath, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' Matches the two Trace.Indent calls at the start, so both branches leave the trace
        ' indentation as it was.
        Trace.Unindent()
        Trace.Unindent()
    End Sub

    ''' <summary>
    ''' Works in two phases: it first reads the whole file into a byte array, then walks its
    ''' sections. Each phase sets mfMapLoaded to False on failure, and parsing starts only if
    ''' reading succeeded.
    ''' </summary>
    Private Sub LoadData(ByVal FilePath As String)
        msFilePathName = FilePath

        ' Set before reading so that each Catch only needs to clear it. The end of parsing sets it
        ' again.
        mfMapLoaded = True

        ' Open File
        Dim reader As BinaryReader
        Dim RecordByteArray() As Byte
        Dim stream As FileStream

        Try
            ' The file is opened read-only with FileShare.Read, so other readers can keep it open
            ' during the load.
            stream = New FileStream(FilePath, FileMode.Open, FileAccess.Read, FileShare.Read)
            reader = New BinaryReader(stream, Encoding.ASCII)
            ' Reads the whole file in one call. Convert.ToInt32 throws for a file length above
            ' Int32.MaxValue, and the general Catch below reports that.
            RecordByteArray = reader.ReadBytes(Convert.ToInt32(stream.Length))
            mRecordByteArray = RecordByteArray

            Trace.WriteLineIf(DebugSwitch.TraceVerbose, RecordByteArray.Length & " bytes read from file")

        Catch e As IOException
            MessageBox.Show("IO Error opening File: " & sNL & e.ToString, "IO Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Trace.WriteLineIf(DebugSwitch.TraceError, "IOException: " & e.ToString)
            mfMapLoaded = False
        Catch e As Exception
            MessageBox.Show("LoadMap Error: " & sNL & e.ToString, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Trace.WriteLineIf(DebugSwitch.TraceError, "Unknown Exception: " & e.ToString)
            mfMapLoaded = False
        Finally
            If Not reader Is Nothing Then reader.Close()
            If Not stream Is Nothing Then stream.Close()
        End Try

        ' check the map was loaded, if not exit now, BEFORE we process it
        If Not mfMapLoaded Then Exit Sub

        ' now Process the imported map data

        Dim ascEncoding As Encoding = Encoding.ASCII

        ' Any exception during parsing clears mfMapLoaded. ArgumentOutOfRangeException, from
        ' ReadCount or from a GetString or Array.Copy past the array end, is reported as invalid
        ' data.
        Try

            Dim lByteSearchPos As Integer
            Dim sSectionType As String

            ' Check for a valid Comparable file type (and set the Mode accordingly)
            sSectionType = ascEncoding.GetString(RecordByteArray, 0, 4)
            ' The four-byte tag chooses the first mode. A VER# section read later can still change
            ' it to BIQ.
            Trace.WriteLineIf(DebugSwitch.TraceWarning, "File Indicator: " & sSectionType)

            Select Case sSectionType
                Case "BICX"
                    mMode = BICMode.BIX
                Case "BIC "
                    mMode = BICMode.BIC
                Case "BICQ", "BIQ"
                    mMode = BICMode.BIQ
                Case Else
                    ' If the first 4 bytes are not "BICX" or "BIC " or "BICQ" or "BIQ" then
                    ' the file is NOT a valid BIC/BICX file - report this and abort the load
                    MessageBox.Show( _
                        "BICX tag not present at start of file: " & Name & sDNL & FilePath & sDNL & _
                        "File is either not a valid BIC/BIX/BIQ file OR is a compressed BIC/BIX/BIQ file." & _
                        sNL & "To save an uncompressed BIX file in civ3XEdit goto " & _
                        "View-Options and uncheck the 'Compress BIC File' box.", _
                        "Error Opening File - File does not appear to be a valid BIX file!", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Trace.WriteLineIf(DebugSwitch.TraceError, "Invalid Tag. Load aborted")
                    mfMapLoaded = False
                    Exit Sub
            End Select

            ' Parsing continues right after the four-byte file tag.
            lByteSearchPos = 4
            Dim locateGOOD As Boolean = False
            Dim locateTERR As Boolean = False

            ' searching for VER# GOOD TERR WMAP (TILE CONT) GAME
            Do
                ' Each pass reads one four-character section tag, and the reader for that section
                ' moves lBytePosition (passed ByRef) past the section's data.
                sSectionType = ascEncoding.GetString(RecordByteArray, lByteSearchPos, 4)
                lByteSearchPos += 4

                Select Case sSectionType
                    Case "VER#"
                        Trace.WriteLineIf(DebugSwitch.TraceVerbose, "Section: " & sSectionType & " read")
                        ReadVERSIONAttributes(RecordByteArray, lByteSearchPos)
                        Trace.WriteLineIf(DebugSwitch.TraceWarning, "Mode: " & mMode.ToString)
                    Case "GOOD"
                        Trace.WriteLineIf(DebugSwitch.TraceVerbose, "Section: " & sSectionType & " read")
                        ReadGOODSAttributes(RecordByteArray, lByteSearchPos)
                        locateGOOD = True
                    Case "TERR"
                        Trace.WriteLineIf(DebugSwitch.TraceVerbose, "Section: " & sSectionType & " read")
                        ReadTERRAttributes(RecordByteArray, lByteSearchPos)
                        locateTERR = True
                    ' ReadMAPAttributes writes each resource's TotalNo into mResourcesArray, so
                    ' that array must exist first, either from an earlier GOOD section or from the
                    ' defaults created here.
                    Case "WMAP"
                        ' BIX does not always have GOOD section
                        If Not locateGOOD Then
                            ' if lacking GOOD section, init Resource Defaults
                            InitResourceDefaults()
                        End If
                        Trace.WriteLineIf(DebugSwitch.TraceVerbose, "Section: " & sSectionType & " read")
                        ReadMAPAttributes(RecordByteArray, lByteSearchPos)
                    ' Tile coordinates are computed with mlWidth, so a WMAP section must come
                    ' before TILE. With mlWidth still 0, the Mod in ReadTILEAttributes throws and
                    ' the load fails.
                    Case "TILE"
                        Trace.WriteLineIf(DebugSwitch.TraceVerbose, "Section: " & sSectionType & " read")
                        ReadTILEAttributes(RecordByteArray, lByteSearchPos)
                    Case "CONT"
                        Trace.WriteLineIf(DebugSwitch.TraceVerbose, "Section: " & sSectionType & " read")
                        ReadCONTAttributes(RecordByteArray, lByteSearchPos)
                    ' GAME is the last section parsed. Whatever follows it stays only in
                    ' mRecordByteArray.
                    Case "GAME"
                        Trace.WriteLineIf(DebugSwitch.TraceVerbose, "Section: " & sSectionType & " read")
                        ReadGAMEAttributes(RecordByteArray, lByteSearchPos)
                        ' Finished reading Ruleset
                        Exit Do
                    Case Else
                        Trace.WriteLineIf(DebugSwitch.TraceVerbose, "Section: " & sSectionType & " processed (skip over)")
                        ' FLAV is skipped by a fixed 2052 bytes. Every other unknown tag is
                        ' skipped by its count and length-prefixed records in processSection.
                        If sSectionType = "FLAV" Then
                            lByteSearchPos += 2052
                        Else
                            processSection(RecordByteArray, lByteSearchPos)
                        End If
                End Select

            Loop Until lByteSearchPos >= RecordByteArray.Length

            ' Bix files do NOT require TERR section, and some Bix files do not
            ' have TERR section - if TERR isn't present then the terrain is set to
            ' the BIC 'default' terrain

            If Not locateTERR Then
                ' Runs after the loop because the Terrain constructor takes mlNoOfResources, which
                ' GOOD, WMAP or the defaults have set by now.
                InitTerrainDefaults()
            End If

            mfMapLoaded = True
            Exit Sub

        Catch eaore As ArgumentOutOfRangeException
            ' bad data caught by error handler
            Trace.WriteLineIf(DebugSwitch.TraceError, "Error Reading Bix File: " & msFilePathName)
            ' Leaves mfMapLoaded False, so any sections read before the bad data are not treated
            ' as a usable map.
            MessageBox.Show("File contains invalid data", "Error reading file", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Trace.WriteLineIf(DebugSwitch.TraceError, eaore.ToString)
            mfMapLoaded = False

        Catch e As Exception
            ' bad data caught by error handler
            Trace.WriteLineIf(DebugSwitch.TraceError, "Error Reading Bix File: " & msFilePathName)
            MessageBox.Show("Unforseen Error during read file!", _
                "Error reading file", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Trace.WriteLineIf(DebugSwitch.TraceError, e.ToString)
            mfMapLoaded = False
        End Try

    End Sub

    ' reads a count or length at lBytePosition and checks that the data it
    ' describes (lElementSize bytes each) fits into the rest of the array
    Private Shared Function ReadCount( _
           ByVal byteArray() As Byte, ByVal lBytePosition As Integer, ByVal lElementSize As Integer) As Integer

        ' Example: with a 100-byte array, position 10 and element size 4, at most (100 - 10 - 4) \
        ' 4 = 21 elements fit. A count of 22 or a negative count throws
        ' ArgumentOutOfRangeException.
        Dim lValue As Integer = BitConverter.ToInt32(byteArray, lBytePosition)
        If lValue < 0 OrElse lValue > (byteArray.Length - lBytePosition - 4) \ lElementSize Then
            Throw New ArgumentOutOfRangeException("byteArray")
        End If
        Return lValue

    End Function

    ''' <summary>
    ''' Skips a section laid out as a 4-byte record count followed by records that each begin with
    ''' their own 4-byte length. For example, count 2 with lengths 8 and 12 moves the position 4 +
    ''' (4 + 8) + (4 + 12) = 32 bytes.
    ''' </summary>
    Private Sub processSection( _
           ByVal byteArray() As Byte, ByRef lBytePosition As Integer)

        Dim lSectionID As Integer
        Dim lElements As Integer
        Dim lSectionSize As Integer

        lElements = ReadCount(byteArray, lBytePosition, 4)
        lBytePosition += 4

        For lSectionID = 1 To lElements

            ' The check only ensures this one record fits in the rest of the array. The next
            ' ReadCount checks the following record.
            lSectionSize = ReadCount(byteArray, lBytePosition, 1)
            lBytePosition += lSectionSize + 4

        Next

    End Sub

    ''' <summary>
    ''' Layout after the tag: 4 skipped bytes, a 4-byte length, 8 more bytes, the major and minor
    ''' version, a 0x280-byte description and a 0x40-byte title. The caller's position moves past
    ''' the length field and then by the length, whatever was read inside.
    ''' </summary>
    Private Sub ReadVERSIONAttributes( _
            ByVal byteArray() As Byte, ByRef lBytePosition As Integer)

        Dim lAttributeLength, lTmpBytePosition As Integer
        Dim ascEncoding As Encoding

        ' the initial 4 bytes can safely be passed over
        lBytePosition += 4

        ' lBytePosition stays at the start of the body so that it can move by the whole length at
        ' the end. The fields are read through the separate lTmpBytePosition.
        lAttributeLength = ReadCount(byteArray, lBytePosition, 1)
        lBytePosition += 4
        lTmpBytePosition = lBytePosition + 8

        mlVersionMajor = BitConverter.ToInt32(byteArray, lTmpBytePosition)
        lTmpBytePosition += 4

        ' If mlVersionmajor is 12 then the version is a conquest BIQ file
        If mlVersionMajor = 12 Then
            ' A major version of 12 sets BIQ mode whatever the header tag said. That choice then
            ' decides the resource defaults and the terrain reordering.
            mMode = BICMode.BIQ
        End If

        mlVersionMinor = BitConverter.ToInt32(byteArray, lTmpBytePosition)
        lTmpBytePosition += 4

        ascEncoding = Encoding.ASCII
        ' Both strings are fixed-width fields. ASCII GetString keeps any null padding inside the
        ' returned strings.
        msDescription = ascEncoding.GetString(byteArray, lTmpBytePosition, &H280)
        msTitle = ascEncoding.GetString(byteArray, lTmpBytePosition + &H280, &H40)

        lBytePosition = lBytePosition + lAttributeLength

    End Sub

#Region "Ressources"
    ' standard settings used when the file has no GOOD section

    Private Sub InitResourceDefaults()

        ' Fills the resource list with built-in entries when the file has no GOOD section. The
        ' array gets mlNoOfResources + 1 slots: index 0 is "None", then 22 entries, or 26 in BIQ
        ' mode, so indexes 0 to 22 or 0 to 26. The third constructor argument follows the list
        ' order, except for the four entries added in BIQ mode.
        Trace.WriteLineIf(DebugSwitch.TraceVerbose, "Set Resource Defaults")

        ' Default Initializer
        mlNoOfResources = NoOfDefaultResources()
        mResourcesArray = New Goods(mlNoOfResources) {}

        mResourcesArray(0) = New Goods("None", Goods.resourceType.Null, 0)
        mResourcesArray(1) = New Goods("Horses", Goods.resourceType.Strategic, 0)
        mResourcesArray(2) = New Goods("Iron", Goods.resourceType.Strategic, 1)
        mResourcesArray(3) = New Goods("Saltpeter", Goods.resourceType.Strategic, 2)
        mResourcesArray(4) = New Goods("Coal", Goods.resourceType.Strategic, 3)
        mResourcesArray(5) = New Goods("Oil", Goods.resourceType.Strategic, 4)
        mResourcesArray(6) = New Goods("Rubber", Goods.resourceType.Strategic, 5)
        mResourcesArray(7) = New Goods("Aluminum", Goods.resourceType.Strategic, 6)
        mResourcesArray(8) = New Goods("Uranium", Goods.resourceType.Strategic, 7)

        mResourcesArray(9) = New Goods("Wines", Goods.resourceType.Luxury, 8)
        mResourcesArray(10) = New Goods("Furs", Goods.resourceType.Luxury, 9)
        mResourcesArray(11) = New Goods("Dyes", Goods.resourceType.Luxury, 10)
        mResourcesArray(12) = New Goods("Incense", Goods.resourceType.Luxury, 11)
        mResourcesArray(13) = New Goods("Spices", Goods.resourceType.Luxury, 12)
        mResourcesArray(14) = New Goods("Ivory", Goods.resourceType.Luxury, 13)
        mResourcesArray(15) = New Goods("Silks", Goods.resourceType.Luxury, 14)
        mResourcesArray(16) = New Goods("Gems", Goods.resourceType.Luxury, 15)

        mResourcesArray(17) = New Goods("Whales", Goods.resourceType.Bonus, 16)
        mResourcesArray(18) = New Goods("Game", Goods.resourceType.Bonus, 17)
        mResourcesArray(19) = New Goods("Fish", Goods.resourceType.Bonus, 18)
        mResourcesArray(20) = New Goods("Cattle", Goods.resourceType.Bonus, 19)
        mResourcesArray(21) = New Goods("Wheat", Goods.resourceType.Bonus, 20)
        mResourcesArray(22) = New Goods("Gold", Goods.resourceType.Bonus, 21)

        ' Conquests Additions
        If mMode = BICMode.BIQ Then
            mResourcesArray(23) = New Goods("Sugar", Goods.resourceType.Bonus, 24)
            mResourcesArray(24) = New Goods("Tropical Fruit", Goods.resourceType.Bonus, 22)
            mResourcesArray(25) = New Goods("Oasis", Goods.resourceType.Bonus, 23)
            mResourcesArray(26) = New Goods("Tobacco", Goods.resourceType.Bonus, 25)
        End If
    End Sub

    ''' <summary>
    ''' Reads a 4-byte count and then that many length-prefixed records, each turned into a Goods at
    ''' index 1 and up. Index 0 is always the "None" entry, so resource id n is at index n + 1, as
    ''' GetResource expects.
    ''' </summary>
    Private Sub ReadGOODSAttributes( _
        ByVal byteArray() As Byte, ByRef lBytePosition As Integer)

        mlNoOfResources = ReadCount(byteArray, lBytePosition, 4)
        lBytePosition += 4
        mResourcesArray = New Goods(mlNoOfResources) {}
        mResourcesArray(0) = New Goods("None", Goods.resourceType.Null, 0)

        Dim ResourceByteArray As Byte()
        Dim lResID, lResLength As Integer

        For lResID = 1 To mlNoOfResources
            lResLength = ReadCount(byteArray, lBytePosition, 1)
            ' ReDim with an upper bound of lResLength makes the buffer one byte longer than the
            ' record, and that last byte stays zero.
            ReDim ResourceByteArray(lResLength)
            lBytePosition += 4
            Array.Copy(byteArray, lBytePosition, ResourceByteArray, 0, lResLength)

            lBytePosition = lBytePosition + lResLength
            mResourcesArray(lResID) = New Goods(ResourceByteArray)
        Next
    End Sub

#End Region

#Region "Terrains"
    ' standard terrain values used when the file has no TERR section

    Private Sub InitTerrainDefaults()
        ' Init the Map Terrains if no info was saved by this map
        Trace.WriteLineIf(DebugSwitch.TraceVerbose, "Set Terrain Defaults")

        ' Builds the 14 terrains in terrainType order so that enum values can index the array
        ' directly. Each entry is made from a name, a fixed digit string and the current resource
        ' count.
        mlTERRNo = 14
        mTerrainArray = New Terrain(13) {}
        Dim strTerrainDataHex As String

        strTerrainDataHex = "00101000000100000000000010"
        mTerrainArray(0) = New Terrain("Desert", strTerrainDataHex, mlNoOfResources)

        strTerrainDataHex = "10000000100001000001101000"
        mTerrainArray(1) = New Terrain("Plains", strTerrainDataHex, mlNoOfResources)

        strTerrainDataHex = "10000000100000000001100001"
        mTerrainArray(2) = New Terrain("Grassland", strTerrainDataHex, mlNoOfResources)

        strTerrainDataHex = "00001010010000000100000000"
        mTerrainArray(3) = New Terrain("Tundra", strTerrainDataHex, mlNoOfResources)

        strTerrainDataHex = "00000000000000000000100000"
        mTerrainArray(4) = New Terrain("FloodPlain", strTerrainDataHex, mlNoOfResources)

        strTerrainDataHex = "11110010100100000000011001"
        mTerrainArray(5) = New Terrain("Hills", strTerrainDataHex, mlNoOfResources)

        strTerrainDataHex = "01110001000000010000010000"
        mTerrainArray(6) = New Terrain("Mountains", strTerrainDataHex, mlNoOfResources)

        strTerrainDataHex = "00000101011011100100000000"
        mTerrainArray(7) = New Terrain("Forest", strTerrainDataHex, mlNoOfResources)

        strTerrainDataHex = "00010100001010110000000100"
        mTerrainArray(8) = New Terrain("Jungle", strTerrainDataHex, mlNoOfResources)

        strTerrainDataHex = "00000000000000000010000000"
        mTerrainArray(9) = New Terrain("Marsh", strTerrainDataHex, mlNoOfResources)

        strTerrainDataHex = "00000000000000001010000000"
        mTerrainArray(10) = New Terrain("Volcano", strTerrainDataHex, mlNoOfResources)

        strTerrainDataHex = "00000000000000000010000000"
        mTerrainArray(11) = New Terrain("Coast", strTerrainDataHex, mlNoOfResources)

        strTerrainDataHex = "00000000000000001010000000"
        mTerrainArray(12) = New Terrain("Sea", strTerrainDataHex, mlNoOfResources)

        strTerrainDataHex = "00000000000000000000000000"
        mTerrainArray(13) = New Terrain("Ocean", strTerrainDataHex, mlNoOfResources)

    End Sub

    ''' <summary>
    ''' Reads a 4-byte count and then length-prefixed terrain records into a 14-slot array. More
    ''' than 14 records overruns the array and fails the load through the general Catch.
    ''' </summary>
    Private Sub ReadTERRAttributes( _
        ByVal byteArray() As Byte, ByRef lbyteposition As Integer)

        mlTERRNo = ReadCount(byteArray, lbyteposition, 4)
        lbyteposition += 4
        ' The array always has slots 0 to 13, so every terrainType value has a slot after the
        ' reorder below.
        ReDim mTerrainArray(13)

        Dim TerrainByteArray() As Byte
        Dim lTerrID, lTerrLength As Integer

        For lTerrID = 0 To mlTERRNo - 1

            lTerrLength = ReadCount(byteArray, lbyteposition, 1)
            ' As in ReadGOODSAttributes, the buffer is one byte longer than the record.
            ReDim TerrainByteArray(lTerrLength)

            lbyteposition += 4
            Array.Copy(byteArray, lbyteposition, TerrainByteArray, 0, lTerrLength)
            lbyteposition += lTerrLength
            mTerrainArray(lTerrID) = New Terrain(TerrainByteArray)

        Next lTerrID

        ' don't forget to alter TERR NO
        mlTERRNo = 14
        ' In BIC and BIX mode the entries at 9 to 11 move up two places and Marsh and Volcano are
        ' inserted at 9 and 10, giving the same order as terrainType. The copies go from the
        ' highest slot down so that no entry is overwritten before it has been moved.
        If mMode <> BICMode.BIQ Then
            ' insert Marsh and Volcano, shift the water terrains up
            mTerrainArray(13) = mTerrainArray(11)
            mTerrainArray(12) = mTerrainArray(10)
            mTerrainArray(11) = mTerrainArray(9)
            mTerrainArray(9) = New Terrain("Marsh")
            mTerrainArray(10) = New Terrain("Volcano")
        End If

    End Sub
#End Region


    ' WMAP Deals with Islands and Continents
    ' and provides the Maps Dimensions

    Private Sub ReadMAPAttributes( _
        ByVal byteArray() As Byte, ByRef lbyteposition As Integer)

        ' Uses a local cursor for the fields. The caller's position only moves past the 4 skipped
        ' bytes, the 4-byte length field and the length itself.
        Dim lLocalByteposition As Integer

        lLocalByteposition = lbyteposition

        lLocalByteposition += 4
        mlWMAPlength = ReadCount(byteArray, lLocalByteposition, 1)
        lLocalByteposition += 4
        ' This count replaces mlNoOfResources from GOOD or the defaults. Entries 1 to this count
        ' must already exist in mResourcesArray.
        mlNoOfResources = ReadCount(byteArray, lLocalByteposition, 4)
        lLocalByteposition += 4

        ' Read total available luxuries/strategic goods
        Dim lID As Integer
        ' One 4-byte total follows for each resource, stored at index 1 and up to match the GOOD
        ' layout.
        For lID = 1 To mlNoOfResources
            mResourcesArray(lID).TotalNo = BitConverter.ToInt32(byteArray, lLocalByteposition)
            lLocalByteposition += 4
        Next lID

        mlNoOfIslands = BitConverter.ToInt32(byteArray, lLocalByteposition)
        lLocalByteposition += 4
        ' Saves the offset of the height field. write2file writes the height here and the doubled
        ' width 20 bytes further on.
        mlWMAPstartbyte = lLocalByteposition
        mlHeight = BitConverter.ToInt32(byteArray, lLocalByteposition)
        lLocalByteposition += 4
        mlDistanceCivsApart = BitConverter.ToInt32(byteArray, lLocalByteposition)
        lLocalByteposition += 4
        mlNoOfCivs = BitConverter.ToInt32(byteArray, lLocalByteposition)
        ' Moves past the civ count and 8 more bytes, so the width is read at mlWMAPstartbyte + 20.
        lLocalByteposition += 12
        ' The stored value is halved with integer division. A stored 100 gives mlWidth 50, and
        ' write2file writes back 50 * 2 = 100.
        mlWidth = BitConverter.ToInt32(byteArray, lLocalByteposition) \ 2

        lbyteposition += 8
        lbyteposition += mlWMAPlength

    End Sub

#Region "Tiles"

    Private Sub ReadTILEAttributes( _
        ByVal byteArray() As Byte, ByRef lBytePosition As Integer)

        Dim lTileID As Integer
        Dim TileByteArray() As Byte

        ' Records the offset of the tile-count field just after the TILE tag. write2file copies
        ' everything before it unchanged and rebuilds the rest of the tile section from there.
        mlTILEstartbyte = lBytePosition

        ' no of Tiles is always required first
        mlTILENo = ReadCount(byteArray, lBytePosition, 4)
        ' Copied to mlTILENoOld so that a later resize can be measured against the loaded count.
        lBytePosition += 4

        mlTILENoOld = mlTILENo
        ReDim mTileArray(mlTILENo - 1)

        For lTileID = 0 To mlTILENo - 1
            ' get the initial number of bytes to read in
            mlTILElength = ReadCount(byteArray, lBytePosition, 1)
            ' Unlike the other readers, this buffer has exactly mlTILElength bytes.
            ReDim TileByteArray(mlTILElength - 1)
            lBytePosition += 4

            Array.Copy(byteArray, lBytePosition, TileByteArray, 0, mlTILElength)
            ' Tiles are stored row by row, so tile id maps to x = id Mod mlWidth and y = id \
            ' mlWidth. With width 50, tile 123 is at (23, 2).
            lBytePosition += mlTILElength

            ' load Tile
            mTileArray(lTileID) = New Tile( _
                lTileID Mod mlWidth, _
                lTileID \ mlWidth, _
                TileByteArray, mMode)

        Next

    End Sub

#End Region

#Region "Continents"

    Private Sub ReadCONTAttributes( _
        ByVal byteArray() As Byte, ByRef lBytePosition As Integer)

        ' firstly store CONT ID structure start
        mlCONTstartbyte = lBytePosition - 4

        ' no of Cont is always required first
        mlCONTNo = ReadCount(byteArray, lBytePosition, 4)
        ' The tag offset was saved first, 4 bytes before the count, so the saved copy region
        ' starts at the CONT tag itself.
        lBytePosition += 4

        mlCONTorigNo = mlCONTNo
        ReDim mContArray(mlCONTNo - 1)

        Dim lTileID As Integer
        Dim ContByteArray() As Byte

        For lTileID = 0 To mlCONTNo - 1

            ' get the initial number of bytes to read in
            mlCONTlength = ReadCount(byteArray, lBytePosition, 1)
            ' The buffer is one byte longer than the record, as in the GOOD and TERR readers.
            ReDim ContByteArray(mlCONTlength)
            lBytePosition += 4
            Array.Copy(byteArray, lBytePosition, ContByteArray, 0, mlCONTlength)
            lBytePosition += mlCONTlength

            ' load Continent object
            mContArray(lTileID) = New Continent(ContByteArray)

        Next lTileID

    End Sub
#End Region

#Region "GAME"

    ''' <summary>
    ''' The caller's position always moves by the block length read here, whatever the parsing
    ''' inside reads. In BIC mode nothing inside is parsed, mlNoGamePaths stays 0 and
    ''' ScenarioFolders stays Nothing.
    ''' </summary>
    Private Sub ReadGAMEAttributes( _
        ByVal byteArray() As Byte, ByRef lBytePosition As Integer)

        lBytePosition += 4
        Dim lLocalBytePosition, lBlockLength As Integer
        lBlockLength = BitConverter.ToInt32(byteArray, lBytePosition)
        lBytePosition += 4

        If mMode = BICMode.BIC Then
            mlNoGamePaths = 0
        Else

            ' The fields are read through a local cursor, so the block length alone decides where
            ' the next section starts.
            lLocalBytePosition = lBytePosition

            Dim lNoOfElements As Integer = BitConverter.ToInt32(byteArray, lLocalBytePosition)
            lLocalBytePosition += 4
            Dim lGameNo, lNoOfGames, lGameLength As Integer
            lNoOfGames = BitConverter.ToInt32(byteArray, lLocalBytePosition)
            lLocalBytePosition += 4
            lGameLength = BitConverter.ToInt32(byteArray, lLocalBytePosition)
            lLocalBytePosition += 4
            ' skip the game entries....
            lLocalBytePosition += (lGameLength * 4)
            ' ... and the following 104 bytes
            lLocalBytePosition += 104

            ' Inside the block, the path text starts after three 4-byte fields, lGameLength 4-byte
            ' entries and 104 further bytes.
            mlGamePathstartbyte = lLocalBytePosition

            ' read in one big string for the scenario search paths
            Dim strScen As String = Encoding.ASCII.GetString( _
                byteArray, lLocalBytePosition, &H1450)

            ' remove trailing null characters
            ' and trim the string...
            For lGameNo = 0 To strScen.Length - 1
                ' Stops at the first null character. If none is found, the For loop ends with
                ' lGameNo equal to the string length and the whole text is kept.
                If strScen.Chars(lGameNo) = Chr(0) Then Exit For
            Next

            ' For example, text "a;b" followed by nulls becomes "a;b". Leading and trailing spaces
            ' are then trimmed.
            msScenarioSearchPaths = strScen.Substring(0, lGameNo).Trim
            parseScenarioSearchPaths()

        End If

        lBytePosition += lBlockLength

    End Sub

    ' splits the scenario search paths into an array of root paths
    Private Sub parseScenarioSearchPaths()

        ' An empty text still gets one slot, which is filled below with the map's own name. A
        ' non-empty text is split on semicolons and gets one extra slot for the same purpose.
        If msScenarioSearchPaths = "" Then
            ReDim msRootGamePaths(0)
        Else
            msRootGamePaths = msScenarioSearchPaths.Split(";"c)
            ' ReDim Preserve with upper bound Length adds exactly one slot at the end. For
            ' example, 3 entries become 4.
            ReDim Preserve msRootGamePaths(msRootGamePaths.Length)
        End If
        ' add the search path of the map-file's name at the end
        mlNoGamePaths = msRootGamePaths.Length
        ' The extra slot holds the file name up to its last dot. Name must contain a dot, because
        ' LastIndexOf returns -1 otherwise and Substring then throws.
        msRootGamePaths(mlNoGamePaths - 1) = Name.Substring(0, Name.LastIndexOf("."))

        Dim lA As Integer
        For lA = 0 To mlNoGamePaths - 1

            ' if path entry has no '\' in it, prefix it with the map file's folder
            Dim lPos As Integer = msRootGamePaths(lA).IndexOf("\"c)
            ' An entry with no backslash counts as relative to the map's folder. For a map at
            ' C:\G\Maps\x.biq, "Scen" becomes "C:\G\Maps\Scen".
            If lPos = -1 Then
                msRootGamePaths(lA) = SubPathFromFilePath(0) & msRootGamePaths(lA)
            End If

            ' resolve leading ..\ steps against the map file's folder
            Dim lBackStepNo As Integer = 0
            Dim lStartSearchLoc As Integer = 0
            ' Counts leading "..\" steps. Substring throws if fewer than three characters remain,
            ' for example for an entry that is exactly "..\".
            Do While (msRootGamePaths(lA).Substring(lStartSearchLoc, 3) = "..\")
                lStartSearchLoc += 3
                lBackStepNo += 1
            Loop
            ' Removes the steps and adds the folder that many levels above the map's folder. For
            ' C:\G\Maps\x.biq, "..\Other" becomes "C:\G\Other".
            If lBackStepNo > 0 Then
                msRootGamePaths(lA) = msRootGamePaths(lA).Substring(lStartSearchLoc)
                msRootGamePaths(lA) = SubPathFromFilePath(lBackStepNo) & msRootGamePaths(lA)
            End If

            ' make sure root path ends with "\"
            If Not msRootGamePaths(lA).EndsWith("\") Then msRootGamePaths(lA) &= "\"

        Next


    End Sub

    ''' <summary>
    ''' Builds a folder path with a trailing backslash from msFilePathName, going up NoOfFoldersBack
    ''' levels from the file's own folder. The function name is the accumulator, so it returns
    ''' Nothing when the path has too few parts, and Nothing joins as an empty string.
    ''' </summary>
    Private Function SubPathFromFilePath(ByVal NoOfFoldersBack As Integer) As String
        ' use the original map file's name to find the folder

        Dim strPath() As String = msFilePathName.Split("\"c)
        If strPath.Length > NoOfFoldersBack Then
            Dim lAdd As Integer
            ' For "C:\G\Maps\x.biq" the parts are C:, G, Maps, x.biq (upper bound 3). Going back 0
            ' joins parts 0 to 2, giving "C:\G\Maps\". Going back 1 joins parts 0 to 1, giving
            ' "C:\G\".
            For lAdd = 0 To strPath.GetUpperBound(0) - (NoOfFoldersBack + 1)
                SubPathFromFilePath &= strPath(lAdd) & "\"
            Next
        End If

    End Function
#End Region

#End Region

#Region "Save to file system"

    ' Added to allow switch bix to bic on write to disk
    Public Function IsFileExtValid() As Boolean
        ' Returns False implicitly when the extensions differ. FileExt returns Nothing for a name
        ' without a usable extension, and ToLower on Nothing throws.
        If FileExt.ToLower = FileExtFromMode() Then Return True
    End Function

    Public Function FileExtFromMode() As String
        Select Case mMode
            Case Map.BICMode.BIC
                Return "bic"
            Case Map.BICMode.BIX
                Return "bix"
            Case Map.BICMode.BIQ
                Return "biq"
        End Select
    End Function

    ''' <summary>
    ''' Example in BIQ mode: "map.bix" becomes "map.biq", and "map" becomes "map.biq". The last dot
    ''' in the whole string is used.
    ''' </summary>
    Public Function ReplaceFileExt(ByVal sFilename As String) As String
        ' Replaces the Extension with the allowed one for the current mode
        Dim lExtPos As Integer = sFilename.LastIndexOf(".")
        If lExtPos < 0 Then Return sFilename & "." & FileExtFromMode()
        Return sFilename.Substring(0, lExtPos + 1) & FileExtFromMode()
    End Function

    ''' <summary>
    ''' Builds the full new file in memory and only then creates the target file, so any failure
    ''' during assembly leaves an existing file untouched. The result is False if anything throws;
    ''' the error is shown and traced.
    ''' </summary>
    Public Function write2file(ByVal sFilename As String) As Boolean
        ' Writes this Map to the file
        ' Returns true if successful

        Dim success As Boolean = False

        Dim writer As BinaryWriter = Nothing
        Dim stream As FileStream = Nothing

        Try

            Dim lIncreaseBy As Integer
            ' Adjust the size of the file if it needs increasing
            lIncreaseBy = (mlTILENo - mlTILENoOld) * (mlTILElength + 4)

            ' The size changes by one length field plus one record for each tile added or removed.
            ' Example: 20 extra tiles with 10-byte records add 20 * 14 = 280 bytes, and fewer
            ' tiles give a negative change.
            Dim lNewFileSize As Integer = mRecordByteArray.Length + lIncreaseBy

            'Output file length must be computed for arraycopy
            Dim recordByteArray(lNewFileSize - 1) As Byte
            Dim tilestart As Int32

            tilestart = mlTILEstartbyte

            Trace.Indent()
            If DebugSwitch.TraceInfo Then

                Trace.WriteLine("Writing to file: " & sFilename)
                Trace.Indent()
                Trace.WriteLine("original length: " & CStr(mRecordByteArray.Length))
                Trace.WriteLine("write length: " & CStr(lNewFileSize))
                Trace.WriteLine("TileDataStart: " & CStr(mlTILEstartbyte))

            End If

            ' Everything before the tile count is copied unchanged. Of the header values kept in
            ' fields, only the height and width are written back into the copy below.
            Array.Copy(mRecordByteArray, 0, recordByteArray, 0, tilestart)

            ' write back edited map data to array
            ' 4 byte Height and Width data
            Array.Copy(BitConverter.GetBytes( _
                mlHeight), 0, recordByteArray, _
                mlWMAPstartbyte, 4)
            ' The width is stored doubled, the reverse of the halving in ReadMAPAttributes.
            Array.Copy(BitConverter.GetBytes( _
                mlWidth * 2 _
                ), 0, recordByteArray, mlWMAPstartbyte + 20, 4)

            ' The tile count goes where it was read from, and the record for each tile follows it
            ' with its 4-byte length.
            Array.Copy(BitConverter.GetBytes(mlTILENo), _
               0, recordByteArray, tilestart, 4)
            tilestart += 4

            Dim iTileNo As Integer
            For iTileNo = 0 To mlTILENo - 1

                Array.Copy(BitConverter.GetBytes( _
                           mlTILElength), _
                           0, recordByteArray, tilestart, 4)
                tilestart += 4

                ' Copies exactly mlTILElength bytes from each tile's write buffer, which
                ' getByteArrayForWrite builds for the current mode.
                Array.Copy(mTileArray(iTileNo).getByteArrayForWrite(mMode), 0, recordByteArray, tilestart, mlTILElength)
                tilestart += mlTILElength
            Next

            ' The remaining output length equals the loaded length minus mlCONTstartbyte. The
            ' output is longer by (new - old) * (L + 4), and the tile section now ends (new - old)
            ' * (L + 4) further on, so the two differences cancel and the copy fills the array
            ' exactly.
            If DebugSwitch.TraceInfo Then
                Trace.WriteLine("Continent Data Start: " & CStr(mlCONTstartbyte))
            End If

            ' copy the remaining data behind the tiles
            Array.Copy(mRecordByteArray, mlCONTstartbyte, recordByteArray, tilestart, recordByteArray.Length - tilestart)

            ' The bytes from the CONT tag to the end of the loaded file were copied in after
            ' the new tile data. This only lines up because CONT directly follows the TILE
            ' records in the loaded file. The file is opened, and emptied, only now that the
            ' whole record is built.
            stream = New FileStream(sFilename, FileMode.Create)
            writer = New BinaryWriter(stream)
            writer.Write(recordByteArray)

            ' After a successful write the map takes the new path, so Name, FileExt and
            ' parseScenarioSearchPaths-style lookups follow it. mRecordByteArray and the offsets
            ' still describe the file as first loaded.
            msFilePathName = sFilename

            If DebugSwitch.TraceInfo Then
                Trace.WriteLine("File Write Completed")
                Trace.Unindent()
            End If
            Trace.Unindent()
            success = True

        Catch e As Exception
            MessageBox.Show("Error during save: " & sNL & e.ToString, "Error writing to File", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Trace.WriteLineIf(DebugSwitch.TraceError, "Error during write: " & sNL & e.ToString)
        Finally
            If writer IsNot Nothing Then writer.Close()
            If stream IsNot Nothing Then stream.Close()
        End Try

        Return success

    End Function

#End Region

#Region "change terrains/bonus"

    ''' <summary>
    ''' Indexes the terrain table by the tile's fill and then by resource id. The function returns
    ''' False implicitly when the terrain does not allow the resource.
    ''' </summary>
    Public Function IsResourceAllowedOnTile(ByVal tileNo As Integer, ByVal resourceID As Integer) As Boolean
        ' Check the terrain matrix to see if a resource can be placed
        ' on the currently selected tile
        If mTerrainArray(mTileArray(tileNo).TerrainFill)(resourceID) Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' lBonus starts at zero, so the result holds exactly the flags passed as True, and any other
    ''' bits the tile had are replaced. The And Not branches leave a zero value unchanged.
    ''' </summary>
    Public Sub changeBonuses(ByVal tileNo As Integer, ByVal bonusGL As Boolean, ByVal startLoc As Boolean, ByVal snowyMts As Boolean, ByVal pineForest As Boolean)
        Dim lBonus As BonusBits

        If bonusGL Then lBonus = lBonus Or BonusBits.BonusGrassland _
        Else lBonus = lBonus And (Not BonusBits.BonusGrassland)
        ' Starting Locations are not supported in BIQ, but remain so in PtW
        If startLoc Then lBonus = lBonus Or BonusBits.StartLoc _
        Else lBonus = lBonus And (Not BonusBits.StartLoc)
        If snowyMts Then lBonus = lBonus Or BonusBits.SnowyMountains _
        Else lBonus = lBonus And (Not BonusBits.SnowyMountains)
        If pineForest Then lBonus = lBonus Or BonusBits.PineForest _
        Else lBonus = lBonus And (Not BonusBits.PineForest)

        With mTileArray(tileNo)
            .Bonuses = lBonus

            ' Recomputed so that the brush terrain stays consistent with the new bonus bits. For
            ' example, setting snowyMts on a Mountains tile gives SnowyMountains.
            .TerrainPlus = terraintypePlusFrom(.TerrainFill, .TerrainBase, .Bonuses)

        End With

        RaiseEvent DataChanged(False)

    End Sub

    ' returns true if change made otherwise returns false
    Public Function changeTerrain(ByVal tileNo As Integer, ByVal terrain2change2 As Map.terrainTypePlus, ByVal brushSize As EditorState.BrushSizeX) As Boolean
        ' Size 1x1 changes only the tile itself. 3x3 uses the first ring (8 neighbours and the
        ' centre), 5x5 adds the 16 tiles of the second ring, and 7x7 adds the 24 tiles of the
        ' third ring. Slots of -1 lie outside the map and are skipped.
        Dim changeMade As Boolean = False

        Select Case brushSize
            Case EditorState.BrushSizeX.size1x1
                changeMade = changeTerrain(tileNo, terrain2change2)
            Case EditorState.BrushSizeX.size3x3
                Dim indexes() As Integer = get1stRingTileNos(tileNo)
                For i As Integer = 0 To indexes.Length - 1
                    If indexes(i) > -1 Then
                        ' Or evaluates both sides, so every tile in the brush is changed even
                        ' after an earlier one has already reported a change.
                        changeMade = changeMade Or changeTerrain(indexes(i), terrain2change2)
                    End If
                Next
            Case EditorState.BrushSizeX.size5x5
                Dim indexes() As Integer = get1stRingTileNos(tileNo)
                For i As Integer = 0 To indexes.Length - 1
                    If indexes(i) > -1 Then
                        changeMade = changeMade Or changeTerrain(indexes(i), terrain2change2)
                    End If
                Next

                indexes = get2ndRingTileNos(tileNo)
                For i As Integer = 0 To indexes.Length - 1
                    If indexes(i) > -1 Then
                        changeMade = changeMade Or changeTerrain(indexes(i), terrain2change2)
                    End If
                Next
            Case EditorState.BrushSizeX.size7x7
                Dim indexes() As Integer = get1stRingTileNos(tileNo)
                For i As Integer = 0 To indexes.Length - 1
                    If indexes(i) > -1 Then
                        changeMade = changeMade Or changeTerrain(indexes(i), terrain2change2)
                    End If
                Next

                indexes = get2ndRingTileNos(tileNo)
                For i As Integer = 0 To indexes.Length - 1
                    If indexes(i) > -1 Then
                        changeMade = changeMade Or changeTerrain(indexes(i), terrain2change2)
                    End If
                Next

                indexes = get3rdRingTileNos(tileNo)
                For i As Integer = 0 To indexes.Length - 1
                    If indexes(i) > -1 Then
                        changeMade = changeMade Or changeTerrain(indexes(i), terrain2change2)
                    End If
                Next
        End Select


        If changeMade Then
            RaiseEvent DataChanged(False)
            Return True
        Else
            ' Nothing converts to False for a Boolean return, so no event is raised when no tile
            ' changed.
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Slot i holds the neighbour in DeltaDirection i, and slot 8 holds the centre tile. Neighbours
    ''' off the map are -1.
    ''' </summary>
    Private Function get1stRingTileNos(ByVal tileNo As Integer) As Integer()
        Dim indexes(8) As Integer

        For i As Integer = 0 To 7
            indexes(i) = getTileNoInDirection(tileNo, CType(i, DeltaDirection))
        Next
        indexes(8) = tileNo

        Return indexes
    End Function

    ''' <summary>
    ''' Returns the 16 tiles two steps away, clockwise from the north-west. Each cardinal direction
    ''' gives three tiles around the tile one step away, at slots 0 to 2, 4 to 6, 8 to 10 and 12 to
    ''' 14. Each diagonal gives one tile two diagonal steps away, at slot i * 2 + 1, so NE is 3, SE
    ''' is 7, SW is 11 and NW is 15.
    ''' </summary>
    Private Function get2ndRingTileNos(ByVal tileNo As Integer) As Integer()
        Dim indexes(15) As Integer

        Dim secondClkwise As Integer
        For i As Integer = 0 To 7
            Select Case i
                Case 0
                    ' A -1 from an off-map step carries through, because getTileNoInDirection
                    ' returns -1 for an invalid start tile.
                    secondClkwise = getTileNoInDirection(tileNo, DeltaDirection.North)
                    indexes(0) = getTileNoInDirection(secondClkwise, DeltaDirection.NorthWest)
                    indexes(1) = getTileNoInDirection(secondClkwise, DeltaDirection.North)
                    indexes(2) = getTileNoInDirection(secondClkwise, DeltaDirection.NorthEast)
                Case 2
                    secondClkwise = getTileNoInDirection(tileNo, DeltaDirection.East)
                    indexes(4) = getTileNoInDirection(secondClkwise, DeltaDirection.NorthEast)
                    indexes(5) = getTileNoInDirection(secondClkwise, DeltaDirection.East)
                    indexes(6) = getTileNoInDirection(secondClkwise, DeltaDirection.SouthEast)
                Case 4
                    secondClkwise = getTileNoInDirection(tileNo, DeltaDirection.South)
                    indexes(8) = getTileNoInDirection(secondClkwise, DeltaDirection.SouthEast)
                    indexes(9) = getTileNoInDirection(secondClkwise, DeltaDirection.South)
                    indexes(10) = getTileNoInDirection(secondClkwise, DeltaDirection.SouthWest)
                Case 6
                    secondClkwise = getTileNoInDirection(tileNo, DeltaDirection.West)
                    indexes(12) = getTileNoInDirection(secondClkwise, DeltaDirection.SouthWest)
                    indexes(13) = getTileNoInDirection(secondClkwise, DeltaDirection.West)
                    indexes(14) = getTileNoInDirection(secondClkwise, DeltaDirection.NorthWest)
                Case Else
                    secondClkwise = getTileNoInDirection(tileNo, CType(i, DeltaDirection))
                    indexes(i * 2 + 1) = getTileNoInDirection(secondClkwise, CType(i, DeltaDirection))
            End Select
        Next

        Return indexes
    End Function

    ''' <summary>
    ''' Returns the 24 tiles three steps away. Each cardinal direction gives five tiles around the
    ''' tile two steps away, at slots 0 to 4, 6 to 10, 12 to 16 and 18 to 22. Each diagonal gives
    ''' the tile three diagonal steps away, at slot i * 3 + 2, so NE is 5, SE is 11, SW is 17 and NW
    ''' is 23.
    ''' </summary>
    Private Function get3rdRingTileNos(ByVal tileNo As Integer) As Integer()
        Dim indexes(23) As Integer

        Dim secondClkwise As Integer
        For i As Integer = 0 To 7
            Select Case i
                Case 0
                    secondClkwise = getTileNoInDirection(tileNo, DeltaDirection.North)
                    secondClkwise = getTileNoInDirection(secondClkwise, DeltaDirection.North)
                    indexes(0) = getTileNoInDirection(secondClkwise, DeltaDirection.West)
                    indexes(1) = getTileNoInDirection(secondClkwise, DeltaDirection.NorthWest)
                    indexes(2) = getTileNoInDirection(secondClkwise, DeltaDirection.North)
                    indexes(3) = getTileNoInDirection(secondClkwise, DeltaDirection.NorthEast)
                    indexes(4) = getTileNoInDirection(secondClkwise, DeltaDirection.East)
                Case 2
                    secondClkwise = getTileNoInDirection(tileNo, DeltaDirection.East)
                    secondClkwise = getTileNoInDirection(secondClkwise, DeltaDirection.East)
                    indexes(6) = getTileNoInDirection(secondClkwise, DeltaDirection.North)
                    indexes(7) = getTileNoInDirection(secondClkwise, DeltaDirection.NorthEast)
                    indexes(8) = getTileNoInDirection(secondClkwise, DeltaDirection.East)
                    indexes(9) = getTileNoInDirection(secondClkwise, DeltaDirection.SouthEast)
                    indexes(10) = getTileNoInDirection(secondClkwise, DeltaDirection.South)
                Case 4
                    secondClkwise = getTileNoInDirection(tileNo, DeltaDirection.South)
                    secondClkwise = getTileNoInDirection(secondClkwise, DeltaDirection.South)
                    indexes(12) = getTileNoInDirection(secondClkwise, DeltaDirection.East)
                    indexes(13) = getTileNoInDirection(secondClkwise, DeltaDirection.SouthEast)
                    indexes(14) = getTileNoInDirection(secondClkwise, DeltaDirection.South)
                    indexes(15) = getTileNoInDirection(secondClkwise, DeltaDirection.SouthWest)
                    indexes(16) = getTileNoInDirection(secondClkwise, DeltaDirection.West)
                Case 6
                    secondClkwise = getTileNoInDirection(tileNo, DeltaDirection.West)
                    secondClkwise = getTileNoInDirection(secondClkwise, DeltaDirection.West)
                    indexes(18) = getTileNoInDirection(secondClkwise, DeltaDirection.South)
                    indexes(19) = getTileNoInDirection(secondClkwise, DeltaDirection.SouthWest)
                    indexes(20) = getTileNoInDirection(secondClkwise, DeltaDirection.West)
                    indexes(21) = getTileNoInDirection(secondClkwise, DeltaDirection.NorthWest)
                    indexes(22) = getTileNoInDirection(secondClkwise, DeltaDirection.North)
                Case Else
                    secondClkwise = getTileNoInDirection(tileNo, CType(i, DeltaDirection))
                    secondClkwise = getTileNoInDirection(secondClkwise, CType(i, DeltaDirection))
                    indexes(i * 3 + 2) = getTileNoInDirection(secondClkwise, CType(i, DeltaDirection))
            End Select
        Next

        Return indexes
    End Function

    ''' <summary>
    ''' Sets the base, fill and bonus bits that give the requested brush terrain, then updates the
    ''' image, the brush terrain and the resource to match. It returns True when the tile changed,
    ''' and Nothing (False) when the tile already shows that terrain.
    ''' </summary>
    Private Function changeTerrain(ByVal tileNo As Integer, ByVal terrain2change2 As terrainTypePlus) As Boolean

        With mTileArray(tileNo)
            'Don't apply change if nothing needs to be changed
            If .TerrainPlus = terrain2change2 Then
                Return Nothing
            End If

            ' Forest-type, grassland-type and mountain-type choices set or clear only the bonus
            ' bit that tells their variants apart. Every other bonus bit on the tile is kept.
            Select Case terrain2change2
                Case terrainTypePlus.BonusGL
                    .TerrainBase = terrainType.Grassland
                    .TerrainFill = terrainType.Grassland
                    .Bonuses = .Bonuses Or BonusBits.BonusGrassland
                Case terrainTypePlus.FloodPlains
                    .TerrainBase = terrainType.Desert
                    .TerrainFill = terrainType.FloodPlains
                Case terrainTypePlus.Forest
                    .TerrainBase = terrainType.Grassland
                    .TerrainFill = terrainType.Forest
                    .Bonuses = .Bonuses And (Not (BonusBits.PineForest))
                Case terrainTypePlus.ForestOnPlains
                    .TerrainBase = terrainType.Plains
                    .TerrainFill = terrainType.Forest
                    .Bonuses = .Bonuses And (Not (BonusBits.PineForest))
                Case terrainTypePlus.ForestOnTundra
                    .TerrainBase = terrainType.Tundra
                    .TerrainFill = terrainType.Forest
                    .Bonuses = .Bonuses And (Not (BonusBits.PineForest))
                Case terrainTypePlus.Hills
                    .TerrainBase = terrainType.Grassland
                    .TerrainFill = terrainType.Hills
                Case terrainTypePlus.Jungle
                    .TerrainBase = terrainType.Grassland
                    .TerrainFill = terrainType.Jungle
                Case terrainTypePlus.Marsh
                    .TerrainBase = terrainType.Grassland
                    .TerrainFill = terrainType.Marsh
                Case terrainTypePlus.Volcano
                    .TerrainBase = terrainType.Grassland
                    .TerrainFill = terrainType.Volcano
                Case terrainTypePlus.Mountains
                    .TerrainBase = terrainType.Grassland
                    .TerrainFill = terrainType.Mountains
                    .Bonuses = .Bonuses And (Not (BonusBits.SnowyMountains))
                Case terrainTypePlus.PineForest
                    .TerrainBase = terrainType.Grassland
                    .TerrainFill = terrainType.Forest
                    .Bonuses = .Bonuses Or BonusBits.PineForest
                Case terrainTypePlus.PineForestOnPlains
                    .TerrainBase = terrainType.Plains
                    .TerrainFill = terrainType.Forest
                    .Bonuses = .Bonuses Or BonusBits.PineForest
                Case terrainTypePlus.PineForestOnTundra
                    .TerrainBase = terrainType.Tundra
                    .TerrainFill = terrainType.Forest
                    .Bonuses = .Bonuses Or BonusBits.PineForest
                Case terrainTypePlus.SnowyMountains
                    .TerrainBase = terrainType.Grassland
                    .TerrainFill = terrainType.Mountains
                    .Bonuses = .Bonuses Or BonusBits.SnowyMountains
                ' The values 0 to 13 are the same in both enums, so a plain terrain becomes both
                ' base and fill. For example, Coast sets base and fill to Coast.
                Case Else
                    .TerrainBase = CType(terrain2change2, terrainType)
                    .TerrainFill = .TerrainBase
            End Select

            ' The image file follows the base terrain, and the image index is reset to 0 for the
            ' new terrain.
            .ImageFile = ImageFileFromTerrainBase(.TerrainBase)
            .Image = 0

            ' Recomputed from the fields just set, so TerrainPlus always matches them.
            .TerrainPlus = terraintypePlusFrom(.TerrainFill, .TerrainBase, .Bonuses)

            ' Delete Resource if it cannot be placed on a terrain
            If .Resource > -1 Then
                ' A resource the new fill terrain does not allow is removed by setting -1, the
                ' value the check above treats as no resource.
                If Not mTerrainArray(.TerrainFill)(.Resource) Then .Resource = -1
            End If

        End With

        Return True

    End Function

    ''' <summary>
    ''' Returns an image-file number for a base terrain. Bases not listed return 0, the same as
    ''' Tundra.
    ''' </summary>
    Private Shared Function ImageFileFromTerrainBase( _
           ByVal TerrainBase As terrainType) As Integer
        Select Case TerrainBase
            Case terrainType.Desert, terrainType.FloodPlains
                Return 2
            Case terrainType.Plains
                Return 1
            Case terrainType.Grassland
                Return 5
            Case terrainType.Tundra
                Return 0
                ' Water
            Case terrainType.Coast
                Return 6
            Case terrainType.Sea
                Return 7
            Case terrainType.Ocean
                Return 8
        End Select

    End Function
#End Region

#Region "Resize and Nudge Map"

    Private Function getTileNoInDirection(ByVal tileNo As Integer, ByVal DeltaD As DeltaDirection) As Integer

        ' finds the tileNo of the adjacent tile relative to the original
        ' relative location - if this is out of bounds of the map then
        ' the function will return -1

        If Not IsTileNoValid(tileNo) Then Return -1

        ' Returns -1 for an invalid start tile, so chains of steps through the ring methods stay
        ' -1 once they leave the map.
        Dim lStartXCord, lStartYCord As Integer

        With mTileArray(tileNo)
            lStartXCord = .XCoOrd
            lStartYCord = .YCoOrd
        End With

        ' North and South move two rows, because rows alternate in a staggered layout. Diagonals
        ' move one row, and their x shift depends on the row's parity. For example, NE from (5, 4)
        ' (an even row) gives (5, 3), and NE from (5, 3) (an odd row) gives (6, 2). East and West
        ' stay on the same row.
        Select Case DeltaD
            Case DeltaDirection.SouthEast
                Return getDeltaTileNoIfValid(0, 1, 1, _
                             lStartXCord, lStartYCord, mlWidth, mlHeight)
            Case DeltaDirection.South
                Return getDeltaTileNoIfValid(0, 0, 2, _
                             lStartXCord, lStartYCord, mlWidth, mlHeight)
            Case DeltaDirection.SouthWest
                Return getDeltaTileNoIfValid(-1, 0, 1, _
                             lStartXCord, lStartYCord, mlWidth, mlHeight)
            Case DeltaDirection.West
                Return getDeltaTileNoIfValid(-1, -1, 0, _
                             lStartXCord, lStartYCord, mlWidth, mlHeight)
            Case DeltaDirection.NorthWest
                Return getDeltaTileNoIfValid(-1, 0, -1, _
                             lStartXCord, lStartYCord, mlWidth, mlHeight)
            Case DeltaDirection.North
                Return getDeltaTileNoIfValid(0, 0, -2, _
                             lStartXCord, lStartYCord, mlWidth, mlHeight)
            Case DeltaDirection.NorthEast
                Return getDeltaTileNoIfValid(0, 1, -1, _
                             lStartXCord, lStartYCord, mlWidth, mlHeight)
            Case DeltaDirection.East
                Return getDeltaTileNoIfValid(1, 1, 0, _
                             lStartXCord, lStartYCord, mlWidth, mlHeight)
        End Select

    End Function

    ''' <summary>
    ''' Applies the even-row or odd-row x change that matches the start row, then returns the
    ''' row-major tile number. It returns -1 when the target is outside the map; edges do not wrap.
    ''' </summary>
    Private Shared Function getDeltaTileNoIfValid( _
            ByVal deltaXeven As Integer, ByVal deltaXodd As Integer, _
            ByVal deltaY As Integer, _
            ByVal startX As Integer, ByVal startY As Integer, _
            ByVal lWidth As Integer, ByVal lHeight As Integer) As Integer

        Dim lDeltaXCord, lDeltaYCord As Integer

        lDeltaYCord = startY + deltaY

        ' odd rows are shifted against even rows
        If (startY And 1) = 1 Then
            lDeltaXCord = startX + deltaXodd
        Else
            lDeltaXCord = startX + deltaXeven
        End If

        ' test values lDeltaYCord and lDeltaXCord
        ' then build ID
        If lDeltaXCord >= 0 And lDeltaXCord < lWidth And _
            lDeltaYCord >= 0 And lDeltaYCord < lHeight Then

            ' Uses the width passed in, so it works for any grid size, not only for the current
            ' map.
            Return Map.GetTileNo(lDeltaXCord, lDeltaYCord, lWidth)
        Else
            Return -1
        End If

    End Function

#End Region

#Region "Re-Count"

    ''' <summary>
    ''' Visits tiles in index order and compares each one with its neighbours that have a lower
    ''' index. A neighbour of the same kind (land or sea) passes its Continent value to the current
    ''' tile. A neighbour of the other kind adds a new land or sea Continent to a local list.
    ''' </summary>
    Public Sub ReCount()

        ' does not check consistency of mContArray or Conts
        ' however it does rewrite TileArray.cont0

        Dim CurrCont As Tile
        Dim lI, lJ As Integer

        Dim lLastCont As Integer
        lLastCont = 0

        Dim lArraySize As Integer
        ' Both local lists start with 100 slots and grow by 100 whenever full. For example, adding
        ' entry 100 resizes the list to 200 slots.
        lArraySize = 100

        Dim mCont(lArraySize - 1) As Continent

        Dim lLastSeaCont As Integer
        lLastSeaCont = 0

        Dim lSeaArraySize As Integer
        lSeaArraySize = 100

        Dim mSeaCont(lSeaArraySize - 1) As Continent

        Dim CurrTile As Tile

        For lI = 0 To mlTILENo - 1

            ' retrieve all adjacent tiles
            Dim lAdjacentTileArray() As Integer
            ' The list includes the tile itself and -1 for off-map neighbours.
            lAdjacentTileArray = get1stRingTileNos(lI)
            ' sort by ascending tilenos
            Array.Sort(lAdjacentTileArray)

            CurrTile = mTileArray(lI)

            For lJ = 0 To lAdjacentTileArray.Length - 1

                ' After the ascending sort the -1 entries come first. This test skips them, the
                ' tile itself and any neighbours not yet visited.
                If lAdjacentTileArray(lJ) > -1 And lAdjacentTileArray(lJ) < lI Then

                    CurrCont = mTileArray(lAdjacentTileArray(lJ))

                    ' Which list grows depends on the current tile: a land tile next to sea adds a
                    ' land Continent, and a sea tile next to land adds a sea Continent.
                    If CurrCont.IsLand = CurrTile.IsLand Then

                        ' same type, land or sea
                        If CurrCont.Continent <> CurrTile.Continent Then
                            CurrTile.Continent = CurrCont.Continent
                        End If

                    Else
                        If CurrTile.IsLand Then
                            If lLastCont >= lArraySize Then
                                lArraySize += 100
                                ReDim Preserve mCont(lArraySize - 1)
                            End If
                            mCont(lLastCont) = New Continent(True)
                            lLastCont += 1
                        Else
                            If lLastSeaCont >= lSeaArraySize Then
                                lSeaArraySize += 100
                                ReDim Preserve mSeaCont(lSeaArraySize - 1)
                            End If

                            mSeaCont(lLastSeaCont) = New Continent(False)
                            lLastSeaCont += 1

                        End If
                    End If
                End If
            Next

        Next lI

    End Sub


#End Region

#Region "Tile/Map Manipulate"

#Region "Reszise Map"
    ' this routine will resize the map, width and height
    ' will update the entire mTileArray with new positions

    Public Function ResizeMap(ByVal newWidth As Integer, ByVal newHeight As Integer, ByVal offsetRect As Rectangle) As Integer

        ' tiles inside offsetRect are taken from the old map,
        ' all other tiles are created new

        If DebugSwitch.TraceWarning Then
            Trace.Indent()
            Trace.WriteLine("ResizeMap:")
            Trace.Indent()
            Trace.WriteLine("current TileArray length: " & (mTileArray.Length) & "  map XY: " & CStr(mlWidth) & "," & CStr(mlHeight))
            Trace.WriteLine("Offset Xo: " & CStr(offsetRect.X) & ", Yo: " & CStr(offsetRect.Y))
        End If


        ' The old tiles are kept in oldTileArray while mTileArray is rebuilt to the new size.
        Dim oldTileArray() As Tile
        Dim offsetColPosition, offsetRowPosition, lTileno As Integer

        ' The whole old array is copied first because mTileArray is replaced. Old positions are
        ' looked up with Me.GetTileNo, which uses mlWidth, and mlWidth is only set to the new
        ' width after the loop. Example: with old width 40 and offset (2, 3), new position (5, 4)
        ' takes old tile (3, 1), which is index 43.
        ReDim oldTileArray(mTileArray.Length - 1)
        Array.Copy(mTileArray, oldTileArray, mTileArray.Length)

        ' Setting the count here also makes write2file grow or shrink the file by the difference
        ' from the loaded count.
        mlTILENo = newWidth * newHeight

        If DebugSwitch.TraceWarning Then Trace.WriteLine("new TileArray length: " & CStr(mlTILENo) & "  new XY: " & CStr(newWidth) & "," & CStr(newHeight))
        ReDim mTileArray(mlTILENo - 1)

        ' Seeded with the current millisecond (0 to 999). Each new tile gets a byte from 0 to 79,
        ' because the upper bound of Random.Next is exclusive.
        Dim rand As New Random(Date.Now().Millisecond)

        For offsetRowPosition = 0 To newHeight - 1
            For offsetColPosition = 0 To newWidth - 1

                lTileno = Map.GetTileNo(offsetColPosition, offsetRowPosition, newWidth)

                ' Rectangle.Contains treats the right and bottom edges as exclusive, so with
                ' X=2 and Width=50 the old tiles land on columns 2 to 51. offsetRect must fit
                ' inside the old map, or the index into oldTileArray runs out of range.
                If offsetRect.Contains(offsetColPosition, offsetRowPosition) Then

                    ' The tile taken from the old map gets its new coordinates, so its XCoOrd and
                    ' YCoOrd match its new index.
                    mTileArray(lTileno) = oldTileArray( _
                        Me.GetTileNo(offsetColPosition - offsetRect.X, offsetRowPosition - offsetRect.Y))
                    mTileArray(lTileno).XCoOrd = offsetColPosition
                    mTileArray(lTileno).YCoOrd = offsetRowPosition

                Else

                    mTileArray(lTileno) = New Tile(offsetColPosition, offsetRowPosition, mMode, _
                                  Convert.ToByte(rand.Next(0, 80)))


                End If
            Next
        Next

        mlWidth = newWidth
        mlHeight = newHeight

        Trace.WriteLineIf(DebugSwitch.TraceWarning, "ResizeMap finished")
        Trace.Unindent()
        Trace.Unindent()

        ' the following triggers a complete redraw
        RaiseEvent DataChanged(True)

        ' Returns the new tile count, newWidth * newHeight.
        Return mlTILENo
    End Function

#End Region

#Region "Nudge Map"

    ''' <summary>
    ''' Shifts every tile by the given amounts and wraps around both edges, so no tile is lost and
    ''' the map size stays the same.
    ''' </summary>
    Public Sub NudgeMap(ByVal shiftX As Integer, ByVal shiftY As Integer)

        If DebugSwitch.TraceWarning Then
            Trace.Indent()
            Trace.WriteLine("NudgeMap:")
            Trace.Indent()
            Trace.WriteLine("Shift X: " & CStr(shiftX) & "  Shift Y: " & CType(shiftY, String))
        End If

        Dim oldTileArray(mTileArray.Length - 1) As Tile
        Array.Copy(mTileArray, oldTileArray, mTileArray.Length)

        ' The VB Mod result has the sign of the dividend, so negative shifts are turned into
        ' positive ones below. For example, a shift of -3 on width 10 becomes 7.
        shiftX = shiftX Mod mlWidth
        shiftY = shiftY Mod mlHeight

        If shiftX < 0 Then shiftX = mlWidth + shiftX
        If shiftY < 0 Then shiftY = mlHeight + shiftY

        Dim i As Integer
        For i = 0 To mTileArray.Length - 1
            ' Adding the shift to the full index i still gives the right column, because i = y *
            ' width + x and the multiple of the width drops out under Mod. Example: width 10, i =
            ' 12 (x 2, y 1), shiftX 7 gives newX = 19 Mod 10 = 9.
            Dim newX As Integer = (i + shiftX) Mod mlWidth
            Dim newY As Integer = ((i \ mlWidth) + shiftY) Mod mlHeight
            Dim newTileNo As Integer = newX + (newY * mlWidth)
            mTileArray(newTileNo) = oldTileArray(i)
            mTileArray(newTileNo).XCoOrd = newX
            mTileArray(newTileNo).YCoOrd = newY
        Next

        Trace.WriteLineIf(DebugSwitch.TraceWarning, "NudgeMap finished")
        Trace.Unindent()
        Trace.Unindent()

        ' the following triggers a complete redraw
        RaiseEvent DataChanged(True)

    End Sub

#End Region

#Region "Flip Map"

    ''' <summary>
    ''' Flips the tiles of the selection within their own rectangle and puts them back at the same
    ''' map positions. It returns True when done and raises a full redraw.
    ''' </summary>
    Public Function FlipSelectedTiles(ByVal selectedArea As Selection, ByVal direction As FlipDirection) As Boolean

        ' The rectangle size is passed as is, and FlipTiles treats it as the highest x and y
        ' index, not as a tile count.
        Dim flippedTiles() As Tile = FlipTiles(direction, GetTiles(selectedArea.SelectedTilesArray), selectedArea.SelectedAreaRect.Size)
        ' The flipped tiles hold coordinates relative to the selected area's corner.
        For Each flippedTile As Tile In flippedTiles
            flippedTile.XCoOrd += selectedArea.SelectedAreaRect.X
            flippedTile.YCoOrd += selectedArea.SelectedAreaRect.Y
            ' Each flipped tile is placed at the map index that matches its new absolute
            ' coordinates.
            mTileArray(GetTileNo(flippedTile.XCoOrd, flippedTile.YCoOrd)) = flippedTile
        Next

        ' redraw surface and selected area
        RaiseEvent DataChanged(True)

        Return True
    End Function

    ''' <summary>
    ''' The input is a row-major block whose rows hold Width + 1 tiles, with rows 0 to Height. Each
    ''' tile is swapped with its mirror along the chosen axis. For Xaxis with Width 3, columns 0 and
    ''' 3 swap, and so do columns 1 and 2.
    ''' </summary>
    Public Shared Function FlipTiles(ByVal direction As FlipDirection, ByVal lTileArray2flip() As Tile, ByVal tileXYsize As Size) As Tile()

        If DebugSwitch.TraceWarning Then
            Trace.Indent()
            Trace.WriteLine("Flip Tile Selection:")
            Trace.Indent()
        End If

        Dim lTileXpos, lTileYpos, lNewTileXpos, lNewTileYPos As Integer
        Dim lOriginalTileNo, lMirroredTileNo As Integer

        ' The result array has the same length as the input and is filled position by position, so
        ' the block must hold (Width + 1) * (Height + 1) tiles.
        Dim lretTileArray(lTileArray2flip.Length - 1) As Tile

        ' Every tile is visited. A pair is written twice, from the same source tiles, so the
        ' second visit changes nothing.
        For lTileYpos = 0 To tileXYsize.Height
            For lTileXpos = 0 To tileXYsize.Width
                lNewTileXpos = lTileXpos
                lNewTileYPos = lTileYpos
                lOriginalTileNo = Map.GetTileNo(lTileXpos, lTileYpos, tileXYsize.Width + 1)
                ' getTileNoMirrored changes lNewTileXpos or lNewTileYPos through ByRef to the
                ' mirrored coordinates. That is why these copies are made and the loop variables
                ' are not passed.
                lMirroredTileNo = getTileNoMirrored(lNewTileXpos, lNewTileYPos, direction, tileXYsize)

                lretTileArray(lOriginalTileNo) = lTileArray2flip(lMirroredTileNo)
                lretTileArray(lOriginalTileNo).XCoOrd = lTileXpos
                lretTileArray(lOriginalTileNo).YCoOrd = lTileYpos

                lretTileArray(lMirroredTileNo) = lTileArray2flip(lOriginalTileNo)
                lretTileArray(lMirroredTileNo).XCoOrd = lNewTileXpos
                lretTileArray(lMirroredTileNo).YCoOrd = lNewTileYPos

            Next lTileXpos
        Next lTileYpos

        Trace.WriteLineIf(DebugSwitch.TraceWarning, "FlipMap finished")
        Trace.Unindent()
        Trace.Unindent()

        Return lretTileArray

    End Function

    ''' <summary>
    ''' Mirrors one coordinate in place (x for Xaxis, y otherwise) as size minus value, and returns
    ''' the mirrored index in a grid whose rows are Width + 1 wide.
    ''' </summary>
    Private Shared Function getTileNoMirrored(ByRef XCord As Integer, ByRef YCord As Integer, ByVal direction As FlipDirection, ByVal tileXYsize As Size) As Integer

        If direction = FlipDirection.Xaxis Then

            XCord = tileXYsize.Width - XCord

        Else

            YCord = tileXYsize.Height - YCord

        End If

        Return Map.GetTileNo(XCord, YCord, tileXYsize.Width + 1)

    End Function

#End Region

#Region "Insert Tiles from Selection"

    ''' <summary>
    ''' Pastes the clipboard tiles at the clipboard's insert point. Tiles that would fall outside
    ''' the map are left out, each pasted tile has its terrain and resource checked for the current
    ''' mode and resource count, and the results are reported to the output window. It returns the
    ''' tile numbers written, or Nothing if none fit.
    ''' </summary>
    Public Function InsertTiles() As Integer()
        ' Returns an Int array of TileNos inserted or Nothing if Tiles didnt fit
        ' Dont want to replace tiles that are "OutofBounds"
        ' Access TileClipBoard for Data
        Dim TileNosInserted() As Integer

        Dim insertCord As Point
        Dim beginX, beginY As Integer

        ' Clipboard tile coordinates are relative to the insert point, which is in absolute map
        ' coordinates.
        insertCord = TileClipboard.getInsertAt
        beginX = insertCord.X
        beginY = insertCord.Y

        Dim clipboardTileArray() As Tile
        clipboardTileArray = TileClipboard.getTiles

        ' The result array starts at the clipboard size and is cut to the number of tiles actually
        ' placed at the end.
        ReDim TileNosInserted(clipboardTileArray.Length - 1)
        Dim repairTerrain(clipboardTileArray.Length - 1) As Point
        Dim repairResource(clipboardTileArray.Length - 1) As Point

        Dim lTileNo, lTileYPos, lTileXPos, currBeginX, lNewTileNo As Integer


        Trace.Indent()
        Trace.WriteLineIf(DebugSwitch.TraceInfo, "Map[" & msFilePathName & "]: InsertTilesAt: InsertPoint=" & CStr(beginX) & "," & CStr(beginY))
        Trace.Indent()

        ' When the clipboard's first row and the target row differ in odd/even parity, one set of
        ' rows is shifted by one column so the staggered neighbours keep their layout. An
        ' odd-start clipboard on an even row shifts by -1, and an even-start clipboard on an odd
        ' row shifts by +1.
        Dim currentOddEvenOffset As Integer
        currentOddEvenOffset = 0
        Dim lNewNoOfTiles As Integer

        If TileClipboard.StartsOdd Then
            ' if begin row is odd
            If (beginY And 1) <> 1 Then
                currentOddEvenOffset = -1
            End If
        ElseIf (beginY And 1) = 1 Then
            currentOddEvenOffset = 1
        End If

        For lTileNo = 0 To clipboardTileArray.Length - 1

            lTileYPos = beginY + clipboardTileArray(lTileNo).YCoOrd
            ' With an odd start row, even target rows get the shift, because Abs((y And 1) - 1) is
            ' 1 for even y. With an even start row, (y And 1) picks the odd rows. Example:
            ' even-start clipboard at beginY 3 gives offset +1, so clipboard row 1 (target y 4)
            ' moves one column right.
            If (beginY And 1) = 1 Then
                lTileXPos = beginX + clipboardTileArray(lTileNo).XCoOrd + Math.Abs((lTileYPos And 1) - 1) * currentOddEvenOffset
            Else
                lTileXPos = beginX + clipboardTileArray(lTileNo).XCoOrd + (lTileYPos And 1) * currentOddEvenOffset
            End If

            ' Tiles past any edge of the map are left out, and lNewNoOfTiles counts only the
            ' tiles that were placed.
            If lTileXPos >= 0 And lTileYPos >= 0 And lTileXPos < mlWidth And lTileYPos < mlHeight Then
                ' tile selection contains xcord:ycord from origin
                TileNosInserted(lNewNoOfTiles) = Me.GetTileNo(lTileXPos, lTileYPos)

                ' The pasted tile gets the coordinates of its target slot, so its position and its
                ' index agree.
                mTileArray(TileNosInserted(lNewNoOfTiles)) = clipboardTileArray(lTileNo)
                mTileArray(TileNosInserted(lNewNoOfTiles)).XCoOrd = lTileXPos
                mTileArray(TileNosInserted(lNewNoOfTiles)).YCoOrd = lTileYPos

                Trace.WriteLineIf(DebugSwitch.TraceVerbose, "-ClipboardTile (" & CStr(lTileNo) & ") Inserted @ " & CStr(lTileXPos) & "," & CStr(lTileYPos) & " tileNo:" & CStr(TileNosInserted(lNewNoOfTiles)))

                ' currBeginX counts the tiles whose terrain failed the check and fills
                ' repairTerrain. lNewTileNo does the same for resources and repairResource.
                If Not mTileArray(TileNosInserted(lNewNoOfTiles)).EnsureTerrainIsValid(mMode) Then
                    ' note terrain is invalid
                    repairTerrain(currBeginX) = New Point(lTileXPos, lTileYPos)
                    currBeginX += 1
                End If

                If Not mTileArray(TileNosInserted(lNewNoOfTiles)).EnsureResourceIsValid(mlNoOfResources) Then
                    ' note resource is invalid
                    repairResource(lNewTileNo) = New Point(lTileXPos, lTileYPos)
                    lNewTileNo += 1
                End If

                lNewNoOfTiles += 1

            End If
        Next

        Trace.WriteLineIf(DebugSwitch.TraceInfo, _
                          "No of Tiles inserted (" & CStr(lNewNoOfTiles) & ")")
        Trace.Unindent()
        Trace.Unindent()

        Globals.Output.AddMessage(msFilePathName, CStr(lNewNoOfTiles) & " Tiles Inserted at: " & Cords2String(beginX, beginY))

        ' Passes both repair lists with their counts, so the output shows only the filled entries
        ' of the larger arrays.
        Globals.Output.AddMessage(msFilePathName, currBeginX, repairTerrain, lNewTileNo, repairResource)

        ' force redraw
        RaiseEvent DataChanged(True)

        ' ReDim Preserve cuts the array to the placed tiles. With none placed the method returns
        ' Nothing instead of an empty array.
        If lNewNoOfTiles > 0 Then
            ReDim Preserve TileNosInserted(lNewNoOfTiles - 1)
            Return TileNosInserted
        Else
            Return Nothing
        End If

    End Function

#End Region

#End Region

    ''' <summary>
    ''' Builds status text for the current tool. A tool not listed makes the function return
    ''' Nothing.
    ''' </summary>
    Public Function BrushName(ByVal state As EditorState) As String
        Select Case state.CurrentTool
            Case EditorState.ToolState.PaintTerrain
                Return "Brush: " & TerrainPlusName(state.BrushID) & ", " & CStr(state.BrushSize)
            Case EditorState.ToolState.PaintResource
                Return "Brush: " & GetResource(state.BrushID).Name
            Case EditorState.ToolState.PaintOverlay
                Return "Brush: Overlay" & state.BrushID.ToString()
            Case EditorState.ToolState.SelectRect
                If state.CtrlKeyState Then Return "Toggle Tile Selection" Else Return "Selection Tool"
            Case EditorState.ToolState.Arrow
                Return "None: Arrow"
        End Select
    End Function

    Public Function TerrainResContString(ByVal tileNo As Integer, ByVal fIncRes As Boolean, ByVal fIncCont As Boolean) As String
        ' returns the terrain, bonus and continent information as a string

        Dim sCont, TextRes As String

        ' When fIncCont is False, sCont stays Nothing, which concatenates as an empty string.
        If fIncCont Then sCont = " (Cont ID: " & CStr(mTileArray(tileNo).Continent) & ")"
        ' Resource -1 maps to index 0 in GetResource, the "None" entry, which the test below turns
        ' into an empty string.
        TextRes = GetResource(mTileArray(tileNo).Resource).Name

        If TextRes = "None" OrElse fIncRes = False Then
            TextRes = ""
        Else : TextRes = " (" & TextRes & ")"
        End If

        Return TerrainBonusString(tileNo) & TextRes & sCont

    End Function

    ''' <summary>
    ''' Plus values 14 to 20 get combined names made from the terrain table's entries, such as
    ''' "Forest (Plains)". Values 0 to 13 index mTerrainArray directly, so brushID must be below 21.
    ''' </summary>
    Public Function TerrainPlusName(ByVal brushID As Integer) As String
        ' Converts pseudo Terrain Enums into Strings

        Select Case brushID
            Case terrainTypePlus.BonusGL 'Bonus Grassland
                Return "Bonus Grassland"
            Case terrainTypePlus.SnowyMountains 'Snowy Mountains
                Return "Snow-Capped Mountains"
            Case terrainTypePlus.PineForest 'Pine Forest (on Grassland)
                Return "Pine Forest"
            Case terrainTypePlus.PineForestOnPlains 'Pine Forest on Plains
                Return "Pine Forest (" & mTerrainArray(terrainType.Plains).Name & ")"
            Case terrainTypePlus.PineForestOnTundra 'Pine Forest on Tundra
                Return "Pine Forest (" & mTerrainArray(terrainType.Tundra).Name & ")"
            Case terrainTypePlus.ForestOnPlains 'Forest on Plains
                Return mTerrainArray(terrainType.Forest).Name & " (" & mTerrainArray(terrainType.Plains).Name & ")"
            Case terrainTypePlus.ForestOnTundra 'Forest on Tundra
                Return mTerrainArray(terrainType.Forest).Name & " (" & mTerrainArray(terrainType.Tundra).Name & ")"
            Case Else
                Return mTerrainArray(brushID).Name
        End Select

    End Function

    ''' <summary>
    ''' Labels come from the fill terrain plus its bonus bit. Pine forest is always "Pine Forest"
    ''' whatever its base, unlike TerrainPlusName.
    ''' </summary>
    Public Function TerrainBonusString(ByVal tileNo As Integer) As String
        ' TerrainBonusString returns a string holding the terrain information
        ' about the tile (terrain + pine forest/snowy mountains or Bonus Grassland).

        Dim lTileNo As Integer = tileNo

        With mTileArray(lTileNo)
            Select Case .TerrainFill
                Case terrainType.Grassland
                    ' Uses the tile's BonusGL property here, while the mountain and forest cases
                    ' test Bonuses bits directly.
                    If .BonusGL Then
                        Return "Bonus Grassland"
                    Else
                        Return mTerrainArray(.TerrainFill).Name
                    End If
                Case terrainType.Mountains
                    If (.Bonuses And BonusBits.SnowyMountains) = BonusBits.SnowyMountains Then
                        Return "Snow-Capped Mountains"
                    Else
                        Return mTerrainArray(.TerrainFill).Name
                    End If
                Case terrainType.Forest
                    If (.Bonuses And BonusBits.PineForest) = BonusBits.PineForest Then
                        Return "Pine Forest"
                    Else
                        Return mTerrainArray(.TerrainFill).Name
                    End If
                Case Else
                    Return mTerrainArray(.TerrainFill).Name
            End Select
        End With

    End Function


#Region "Properties"

    ''' <summary>
    ''' These counts match the highest index InitResourceDefaults fills, because the array has one
    ''' extra slot for "None".
    ''' </summary>
    Public Function NoOfDefaultResources() As Integer
        If mMode = BICMode.BIQ Then Return 26 Else Return 22
    End Function

    ''' <summary>
    ''' Setting this does not rebuild ScenarioFolders. Only loading calls parseScenarioSearchPaths.
    ''' </summary>
    Public Property ScenarioSearchFolders() As String
        Get
            Return msScenarioSearchPaths
        End Get
        Set(ByVal Value As String)
            msScenarioSearchPaths = Value
        End Set
    End Property

    Public ReadOnly Property NoOfScenarioFolders() As Integer
        Get
            Return mlNoGamePaths
        End Get
    End Property

    ''' <summary>
    ''' Returns the array itself, not a copy, so changes to its elements show up in the map.
    ''' </summary>
    Public ReadOnly Property ScenarioFolders() As String()
        Get
            Return msRootGamePaths
        End Get
    End Property

    Public ReadOnly Property Mode() As BICMode
        Get
            Return mMode
        End Get
    End Property

    ''' <summary>
    ''' Returns False implicitly for numbers outside 0 to mlTILENo - 1.
    ''' </summary>
    Public Function IsTileNoValid(ByVal tileNo As Integer) As Boolean
        If tileNo >= 0 And tileNo < mlTILENo Then Return True
    End Function

    ''' <summary>
    ''' And binds more tightly than AndAlso, so this evaluates (x in range) AndAlso (y in range),
    ''' and the y test is skipped when x is out of range.
    ''' </summary>
    Public Function IsTileXYvalid(ByVal XtileCord As Integer, ByVal YtileCord As Integer) As Boolean
        If XtileCord >= 0 And XtileCord < mlWidth AndAlso _
           YtileCord >= 0 And YtileCord < mlHeight Then Return True
    End Function

    Public Property IsLoaded() As Boolean
        Get
            Return mfMapLoaded
        End Get
        Set(ByVal Value As Boolean)
            mfMapLoaded = Value
        End Set
    End Property

    Public ReadOnly Property FileExt() As String
        Get
            Dim lExtPos As Integer
            lExtPos = msFilePathName.LastIndexOf(".")
            ' Returns Nothing when there is no dot, when the dot is the first character, or when
            ' fewer than two characters follow it. "a.bc" gives "bc", but "a.b" gives Nothing.
            If lExtPos > 0 And lExtPos < msFilePathName.Length - 2 Then Return msFilePathName.Substring(lExtPos + 1)
        End Get
    End Property

    Public ReadOnly Property Name() As String
        Get
            Return FilenameFromPath(msFilePathName)
        End Get
    End Property

    Public ReadOnly Property FilePathName() As String
        Get
            Return msFilePathName
        End Get
    End Property

    Public ReadOnly Property VersionString() As String
        Get
            ' Both parts are padded to two digits. Major 12 and minor 3 give "12.03".
            Return VersionMajor.ToString("00") + "." + VersionMinor.ToString("00")
        End Get
    End Property

    Public Property VersionMajor() As Integer
        Get
            Return mlVersionMajor
        End Get
        Set(ByVal Value As Integer)
            mlVersionMajor = Value
        End Set
    End Property

    Public Property VersionMinor() As Integer
        Get
            Return mlVersionMinor
        End Get
        Set(ByVal Value As Integer)
            mlVersionMinor = Value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return msTitle
        End Get
        Set(ByVal Value As String)
            msTitle = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return msDescription
        End Get
        Set(ByVal Value As String)
            msDescription = Value
        End Set
    End Property

    Public ReadOnly Property RatioXY() As Double
        ' the ratio of Width to Height
        Get
            ' VB's / returns a Double, so width 50 and height 100 give 2.0, and a height of 0
            ' gives Infinity rather than an exception.
            Return (mlWidth * 4) / mlHeight
        End Get
    End Property

    Public ReadOnly Property RatioYX() As Double
        ' the ratio of Height to Width
        Get
            Return mlHeight / (mlWidth * 4)
        End Get
    End Property

    Public Property Height() As Integer
        ' the height of the map (yaxis) in coordinates
        Get
            Return mlHeight
        End Get
        Set(ByVal Value As Integer)
            mlHeight = Value
        End Set
    End Property

    Public Property Width() As Integer
        ' the width of the map (xaxis) in coordinates
        Get
            Return mlWidth
        End Get
        Set(ByVal Value As Integer)
            mlWidth = Value
        End Set
    End Property

    Public ReadOnly Property NoOfConts() As Integer
        Get
            Return mlCONTNo
        End Get
    End Property

    Public Property NoOfLandContinents() As Integer
        ' total no of continents
        Get
            Return mlNoOfIslands
        End Get
        Set(ByVal Value As Integer)
            mlNoOfIslands = Value
        End Set
    End Property

    Public Property DistanceCivsApart() As Integer
        Get
            Return mlDistanceCivsApart
        End Get
        Set(ByVal Value As Integer)
            mlDistanceCivsApart = Value
        End Set
    End Property

    Public Property NoOfCivs() As Integer
        ' the no of players/civs that will play on the current map
        Get
            Return mlNoOfCivs
        End Get
        Set(ByVal Value As Integer)
            mlNoOfCivs = Value
        End Set
    End Property

    Public Function GetContinent(ByVal contID As Integer) As Continent
        Return mContArray(contID)
    End Function

    ''' <summary>
    ''' Resource ids are zero-based and are shifted by one past the "None" slot, so id -1 returns
    ''' "None". Ids at or above the count are clamped to the last resource. For example, with 22
    ''' resources, id 30 returns index 22.
    ''' </summary>
    Public Function GetResource(ByVal resourcesID As Integer) As Goods
        If resourcesID >= mlNoOfResources Then resourcesID = mlNoOfResources - 1
        Return mResourcesArray(resourcesID + 1)
    End Function

    Public ReadOnly Property NoOfResources() As Integer
        Get
            Return mlNoOfResources
        End Get
    End Property

    ''' <summary>
    ''' Returns zero-based resource ids (array index minus one), the same ids that GetResource
    ''' takes.
    ''' </summary>
    Public Function GetResourcesIndexes(ByVal goodsType As Goods.resourceType) As Integer()
        ' Returns an array of Indexes for the given goodsType
        Dim lRessList(mlNoOfResources - 1) As Integer
        Dim lResID, lCount As Integer

        For lResID = 0 To mlNoOfResources - 1
            If mResourcesArray(lResID + 1).Type = goodsType Then
                lRessList(lCount) = lResID
                lCount += 1
            End If
        Next
        ' With no match lCount is 0, and ReDim Preserve to upper bound -1 gives an empty array,
        ' not Nothing.
        ReDim Preserve lRessList(lCount - 1)
        Return lRessList
    End Function

    ''' <summary>
    ''' Numbers outside 0 to mlTERRNo - 1 fall back to terrain 0 instead of throwing.
    ''' </summary>
    Public Function GetTerrain(ByVal terrainNo As Integer) As Terrain
        If terrainNo >= 0 And terrainNo < mlTERRNo Then
            Return mTerrainArray(terrainNo)
        Else
            Return mTerrainArray(0) 'if invalid deselect terrain..
        End If
    End Function

    ''' <summary>
    ''' Matches the 21 members of terrainTypePlus.
    ''' </summary>
    Public ReadOnly Property NoOfTerrainsPlus() As Integer
        Get
            Return 21
        End Get
    End Property

    Public ReadOnly Property NoOfTerrains() As Integer
        Get
            Return mlTERRNo
        End Get
    End Property

    ''' <summary>
    ''' An invalid number reads tile 0, and an invalid assignment is ignored, so neither throws.
    ''' </summary>
    Default Public Property Tile(ByVal tileNo As Integer) As Tile
        Get
            If IsTileNoValid(tileNo) = False Then tileNo = 0
            Return mTileArray(tileNo)
        End Get
        Set(ByVal Value As Tile)
            If IsTileNoValid(tileNo) Then
                mTileArray(tileNo) = Value
            End If
        End Set
    End Property

    Default Public Property Tile(ByVal XtileCord As Integer, ByVal YtileCord As Integer) As Tile
        'returns the tileobject at the given coordinates
        Get
            ' x is not checked against the width, so an x past the row end reaches the next row.
            ' With width 50, (52, 1) gives index 102, which is tile (2, 2).
            Return Me(GetTileNo(XtileCord, YtileCord, mlWidth))
        End Get
        Set(ByVal Value As Tile)
            Me(GetTileNo(XtileCord, YtileCord, mlWidth)) = Value
        End Set
    End Property

    ' returns theTileNo from the (rel) coordinates
    Public Function GetTileNo(ByVal XtileCord As Integer, ByVal YtileCord As Integer) As Integer
        Return Map.GetTileNo(XtileCord, YtileCord, mlWidth)
    End Function

    ' public so it can be accessed without the map object
    Public Shared Function GetTileNo(ByVal XtileCord As Integer, ByVal YtileCord As Integer, ByVal lWidth As Integer) As Integer
        ' Row-major index: y * width + x. For width 50, (23, 2) gives 123.
        Dim TileNo As Integer
        TileNo = YtileCord * lWidth + XtileCord

        Return TileNo
    End Function

    ''' <summary>
    ''' write2file uses this value for the tile loop and the size change, so it has to match the
    ''' length of mTileArray.
    ''' </summary>
    Public Property NoOfTiles() As Integer
        'holds the number of tiles
        Get
            Return mlTILENo
        End Get
        Set(ByVal Value As Integer)
            mlTILENo = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter hands out the live array. Setting it replaces the array without changing
    ''' mlTILENo, mlWidth or mlHeight.
    ''' </summary>
    Public Property TileArray() As Tile()
        Get
            Return mTileArray
        End Get
        Set(ByVal Value() As Tile)
            mTileArray = Value
        End Set
    End Property


    ''' <summary>
    ''' Each tile is read through the default indexer, so invalid numbers return tile 0 instead of
    ''' throwing.
    ''' </summary>
    Public Function GetTiles(ByVal tileNosArray() As Integer) As Tile()
        ' returns an array of Tiles for the TileNos specified in the array tileNosArray
        Dim lTile As Integer
        Dim returnTileArray(tileNosArray.Length - 1) As Tile

        For lTile = 0 To tileNosArray.Length - 1
            returnTileArray(lTile) = Me(tileNosArray(lTile))
        Next lTile

        Return returnTileArray

    End Function

    ''' <summary>
    ''' Coordinates go through the two-argument indexer, so a position off the map ends up as
    ''' another tile or as tile 0.
    ''' </summary>
    Public Function GetTiles(ByVal tileCordsArray() As Point) As Tile()
        ' returns an array of Tiles for the coordinates specified in the array tileCordsArray
        Dim lTile As Integer
        Dim returnTileArray(tileCordsArray.Length - 1) As Tile

        For lTile = 0 To tileCordsArray.Length - 1
            returnTileArray(lTile) = Me(tileCordsArray(lTile).X, tileCordsArray(lTile).Y)
        Next lTile

        Return returnTileArray

    End Function

#End Region

End Class
