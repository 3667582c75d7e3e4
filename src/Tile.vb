''' <summary>
''' One tile of the map: the fields of its TILE record and where it lies. A Structure, so a copy
''' read through Map's indexer is changed independently and written back. The record's bytes are
''' kept for the fields that are not read here; copies share that array, so it is never written in
''' place.
''' </summary>
Public Structure Tile

#Region "Private Data"
    ''' <summary>
    ''' The whole TILE record after its length, as read. Border, rivers, victory location, ruin,
    ''' overlay and fog of war are never written back, so their bytes reach the file from this array
    ''' unchanged.
    ''' </summary>
    Private mByteData() As Byte
    Private mlXCoOrd As Integer
    Private mlYCoOrd As Integer

    ''' <summary>
    ''' Base and Fill come from the low and high nibble of one terrain byte. TerrainPlus is derived
    ''' from both plus the bonus bits and is not written to the record, so it has to be kept in step
    ''' whenever either terrain changes.
    ''' </summary>
    Private mTerrainBase As Map.terrainType
    Private mTerrainFill As Map.terrainType
    Private mTerrainPlus As Map.terrainTypePlus
    Private mBonuses As Map.BonusBits

    ''' <summary>
    ''' -1 marks a tile with no resource; the Coast constructor and EnsureResourceIsValid both set
    ''' it.
    ''' </summary>
    Private mlResource As Integer
    Private mlContinent As Integer
    Private mlImage As Integer
    Private mlImageFile As Integer
    Private mlOverlay As Integer
    Private mlBorder As Integer
    Private mlRiverConnection As Integer
    Private mlRiverCrossing As Integer
    Private mlVictoryLocation As Integer
    Private mlRuin As Integer
    Private mlFogOfWar As Integer

    Private mfSelected As Boolean
#End Region

#Region "Record offsets"
    ' Offsets after the record's 4-byte length. The fields from 29 on are only in .biq records.
    Private Const offRiverConnection As Integer = 0
    Private Const offBorder As Integer = 1
    Private Const offResource As Integer = 2
    Private Const offImage As Integer = 6
    Private Const offImageFile As Integer = 7
    Private Const offOverlay As Integer = 10
    Private Const offTerrain As Integer = 11
    Private Const offBonuses As Integer = 12
    Private Const offRiverCrossing As Integer = 13
    Private Const offBarbarianTribe As Integer = 14
    Private Const offCity As Integer = 16
    Private Const offColony As Integer = 18
    Private Const offContinent As Integer = 20
    Private Const offVictoryLocation As Integer = 23
    Private Const offRuin As Integer = 25
    ''' <summary>
    ''' A .biq record holds terrain and bonuses a second time, at 34 and 39, with the bonuses
    ''' widened to 4 bytes; getByteArrayForWrite writes both places.
    ''' </summary>
    Private Const offOverlayBIQ As Integer = 29
    Private Const offTerrainBIQ As Integer = 34
    Private Const offFogOfWar As Integer = 37
    Private Const offBonusesBIQ As Integer = 39
    ''' <summary>
    ''' 45 bytes covers the last field, the 4-byte bonuses at 39 to 42, with two bytes after it. A
    ''' shorter record is read only as far as it goes.
    ''' </summary>
    Private Const RecordLengthBIQ As Integer = 45
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Reads one TILE record. Only the fields that lie within its length are read.
    ''' </summary>
    Public Sub New(ByVal x As Integer, ByVal y As Integer, ByVal byteArray() As Byte, ByVal mode As Map.BICMode)
        ' Only the array reference is kept, so it stays shared with the caller; nothing in this
        ' structure writes into it.
        mByteData = byteArray
        mlXCoOrd = x
        mlYCoOrd = y

        ' readField returns 0 for any field past the record's end, so a record shorter than 29
        ' bytes reads Ruin as 0 rather than failing.
        mlRiverConnection = readField(offRiverConnection, 1)
        mlBorder = readField(offBorder, 1)
        mlResource = readField(offResource, 4)
        mlImage = readField(offImage, 1)
        mlImageFile = readField(offImageFile, 1)
        mlRiverCrossing = readField(offRiverCrossing, 1)
        mlContinent = readField(offContinent, 2)
        mlVictoryLocation = readField(offVictoryLocation, 2)
        mlRuin = readField(offRuin, 4)

        ' The game reads terrain, bonuses and overlays of a .biq from the later fields.
        Dim lTerrain As Integer
        ' A .biq record shorter than 45 bytes falls back to the short layout, so it still reads
        ' its terrain from offset 11.
        If mode = Map.BICMode.BIQ AndAlso byteArray.Length >= RecordLengthBIQ Then
            mlOverlay = readField(offOverlayBIQ, 4)
            lTerrain = readField(offTerrainBIQ, 1)
            mlFogOfWar = readField(offFogOfWar, 2)
            mBonuses = CType(readField(offBonusesBIQ, 4), Map.BonusBits)
        Else
            ' The short layout holds one byte each for overlay, terrain and bonuses.
            mlOverlay = readField(offOverlay, 1)
            lTerrain = readField(offTerrain, 1)
            mBonuses = CType(readField(offBonuses, 1), Map.BonusBits)
        End If

        ' low nibble: base terrain, high nibble: the terrain drawn
        mTerrainBase = terrainFromFile(lTerrain And &HF, mode)
        ' The byte is 0 to 255, so >> 4 leaves the high nibble: &H35 gives base 5 and fill 3,
        ' before terrainFromFile adds 2 to either one in a .bic or .bix when it is at or above
        ' Marsh's number.
        mTerrainFill = terrainFromFile(lTerrain >> 4, mode)
        mTerrainPlus = Map.terraintypePlusFrom(mTerrainFill, mTerrainBase, mBonuses)
    End Sub

    ''' <summary>
    ''' A new Coast tile, as Map.ResizeMap adds. Its record has the longest length there is.
    ''' </summary>
    Public Sub New(ByVal x As Integer, ByVal y As Integer, ByVal mode As Map.BICMode, ByVal image As Byte)
        ' The record is built at the full 45 bytes in every mode; getByteArrayForWrite never
        ' shortens an array, so a .bic or .bix tile made here keeps this length.
        mByteData = New Byte(RecordLengthBIQ - 1) {}
        ' no barbarian tribe, city or colony
        Array.Copy(BitConverter.GetBytes(CShort(-1)), 0, mByteData, offBarbarianTribe, 2)
        Array.Copy(BitConverter.GetBytes(CShort(-1)), 0, mByteData, offCity, 2)
        Array.Copy(BitConverter.GetBytes(CShort(-1)), 0, mByteData, offColony, 2)

        mlXCoOrd = x
        mlYCoOrd = y
        mTerrainBase = Map.terrainType.Coast
        mTerrainFill = Map.terrainType.Coast
        mTerrainPlus = Map.terrainTypePlus.Coast
        mlImage = image
        mlImageFile = 6
        mlResource = -1
        ' Runs last, so the fields just set (resource -1, Coast terrain, image) are packed into
        ' the bytes; outside .biq, terrainToFile gives Coast its lower file number.
        mByteData = getByteArrayForWrite(mode)
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' The record with its fields written back, in a new copy of the record's bytes.
    ''' </summary>
    Public Function getByteArrayForWrite(ByVal mode As Map.BICMode) As Byte()
        ' The clone leaves the array shared with other copies of this tile untouched, and every
        ' call returns a fresh array.
        Dim bytes() As Byte = CType(mByteData.Clone, Byte())
        ' A tile pasted from a .bic or .bix has the shorter record; a .biq takes the whole one.
        If mode = Map.BICMode.BIQ AndAlso bytes.Length < RecordLengthBIQ Then ReDim Preserve bytes(RecordLengthBIQ - 1)
        ' Fill goes into the high nibble and base into the low: fill 3 and base 5 give &H35.
        Dim lTerrain As Integer = terrainToFile(mTerrainFill, mode) << 4 Or terrainToFile(mTerrainBase, mode)

        ' writeField skips any field that would run past the array, so a short record keeps its
        ' length and loses no bytes.
        writeField(bytes, offResource, BitConverter.GetBytes(mlResource))
        writeField(bytes, offImage, New Byte() {CByte(mlImage)})
        writeField(bytes, offImageFile, New Byte() {CByte(mlImageFile)})
        writeField(bytes, offTerrain, New Byte() {CByte(lTerrain)})
        ' The short layout has one bonus byte, so only the low 8 bits go there; a .biq also gets
        ' all 32 bits at offset 39 below.
        writeField(bytes, offBonuses, New Byte() {CByte(mBonuses And &HFF)})
        writeField(bytes, offContinent, BitConverter.GetBytes(CShort(mlContinent)))
        ' In a .biq the terrain byte goes to both offsets, matching the constructor, which reads
        ' it from 34.
        If mode = Map.BICMode.BIQ Then
            writeField(bytes, offTerrainBIQ, New Byte() {CByte(lTerrain)})
            writeField(bytes, offBonusesBIQ, BitConverter.GetBytes(CInt(mBonuses)))
        End If
        Return bytes
    End Function

    ''' <summary>
    ''' Outside .biq there is no Marsh or Volcano: they become Grassland and Mountains, and False
    ''' is returned.
    ''' </summary>
    Public Function EnsureTerrainIsValid(ByVal mode As Map.BICMode) As Boolean
        ' A .biq accepts every terrain, so nothing changes and True is returned.
        If mode = Map.BICMode.BIQ Then Return True
        Dim fValid As Boolean = True
        ' isValidOutsideBIQ takes the field ByRef and replaces Marsh or Volcano in place. Both
        ' fields are checked, so a tile with a Marsh fill and a Volcano base returns False with
        ' both replaced.
        If Not isValidOutsideBIQ(mTerrainFill) Then fValid = False
        If Not isValidOutsideBIQ(mTerrainBase) Then fValid = False
        ' TerrainPlus is rebuilt only after a replacement, from the new terrains.
        If Not fValid Then
            mTerrainPlus = Map.terraintypePlusFrom(mTerrainFill, mTerrainBase, mBonuses)
        End If
        Return fValid
    End Function

    ''' <summary>
    ''' A resource at or past the count is cleared to -1: with 26 resources, 25 stays and 26 becomes
    ''' -1. Negative values, -1 included, pass unchanged.
    ''' </summary>
    Public Function EnsureResourceIsValid(ByVal noOfResources As Integer) As Boolean
        If mlResource >= noOfResources Then
            mlResource = -1
            Return False
        End If
        Return True
    End Function

    Private Shared Function isValidOutsideBIQ(ByRef terrain As Map.terrainType) As Boolean
        Select Case terrain
            Case Map.terrainType.Marsh
                terrain = Map.terrainType.Grassland
                Return False
            Case Map.terrainType.Volcano
                terrain = Map.terrainType.Mountains
                Return False
        End Select
        Return True
    End Function

    ' .bic and .bix number coast, sea and ocean 9 to 11, as they have no Marsh and Volcano
    Private Shared Function terrainFromFile(ByVal lTerrain As Integer, ByVal mode As Map.BICMode) As Map.terrainType
        ' Outside .biq, values from Marsh's number upward move up two, skipping Marsh and Volcano:
        ' a file value v at or above Marsh becomes v + 2. Values below Marsh are the same in every
        ' mode.
        If mode <> Map.BICMode.BIQ AndAlso lTerrain >= Map.terrainType.Marsh Then lTerrain += 2
        Return CType(lTerrain, Map.terrainType)
    End Function

    Private Shared Function terrainToFile(ByVal terrain As Map.terrainType, ByVal mode As Map.BICMode) As Integer
        ' The reverse step starts at Coast rather than Marsh, so Marsh and Volcano pass through
        ' unchanged; EnsureTerrainIsValid is what replaces them on a .bic or .bix tile.
        If mode <> Map.BICMode.BIQ AndAlso terrain >= Map.terrainType.Coast Then Return terrain - 2
        Return terrain
    End Function

    Private Function readField(ByVal offset As Integer, ByVal size As Integer) As Integer
        ' A field that doesn't fit whole reads as 0: offset 37 with size 2 needs a 39-byte record.
        If offset + size > mByteData.Length Then Return 0
        Select Case size
            Case 1
                ' A single byte is read unsigned, 0 to 255, while 2- and 4-byte fields are signed,
                ' so a 2-byte -1 reads back as -1.
                Return mByteData(offset)
            Case 2
                Return BitConverter.ToInt16(mByteData, offset)
            Case Else
                Return BitConverter.ToInt32(mByteData, offset)
        End Select
    End Function

    Private Shared Sub writeField(ByVal bytes() As Byte, ByVal offset As Integer, ByVal value() As Byte)
        If offset + value.Length <= bytes.Length Then Array.Copy(value, 0, bytes, offset, value.Length)
    End Sub
#End Region

#Region "Properties"
    Public Property XCoOrd() As Integer
        Get
            Return mlXCoOrd
        End Get
        Set(ByVal Value As Integer)
            mlXCoOrd = Value
        End Set
    End Property

    Public Property YCoOrd() As Integer
        Get
            Return mlYCoOrd
        End Get
        Set(ByVal Value As Integer)
            mlYCoOrd = Value
        End Set
    End Property

    ''' <summary>
    ''' The game's own x: odd rows lie half a tile to the right.
    ''' </summary>
    Public ReadOnly Property FakeXCoOrd() As Integer
        Get
            ' Doubles x and adds 1 on odd rows: (3,4) gives 6 and (3,5) gives 7, so neighbouring
            ' rows interleave.
            Return 2 * mlXCoOrd + (mlYCoOrd And 1)
        End Get
    End Property

    Public ReadOnly Property cordString() As String
        Get
            Return Cords2String(mlXCoOrd, mlYCoOrd)
        End Get
    End Property

    Public Property TerrainBase() As Map.terrainType
        Get
            Return mTerrainBase
        End Get
        Set(ByVal Value As Map.terrainType)
            mTerrainBase = Value
        End Set
    End Property

    Public Property TerrainFill() As Map.terrainType
        Get
            Return mTerrainFill
        End Get
        Set(ByVal Value As Map.terrainType)
            mTerrainFill = Value
        End Set
    End Property

    Public Property TerrainPlus() As Map.terrainTypePlus
        Get
            Return mTerrainPlus
        End Get
        Set(ByVal Value As Map.terrainTypePlus)
            mTerrainPlus = Value
        End Set
    End Property

    Public Property Bonuses() As Map.BonusBits
        Get
            Return mBonuses
        End Get
        Set(ByVal Value As Map.BonusBits)
            mBonuses = Value
        End Set
    End Property

    Public ReadOnly Property BonusGL() As Boolean
        Get
            Return (mBonuses And bonusbitBonusGL) <> 0
        End Get
    End Property

    Public ReadOnly Property StartLoc() As Boolean
        Get
            Return (mBonuses And bonusbitStartLoc) <> 0
        End Get
    End Property

    Public ReadOnly Property SnowyMounts() As Boolean
        Get
            Return (mBonuses And bonusbitSnowMount) <> 0
        End Get
    End Property

    Public ReadOnly Property PineForest() As Boolean
        Get
            Return (mBonuses And bonusbitPineForest) <> 0
        End Get
    End Property

    ''' <summary>
    ''' The fill decides, not the base: every terrainType numbered below Coast counts as land, so
    ''' this depends on the enum's order.
    ''' </summary>
    Public ReadOnly Property IsLand() As Boolean
        Get
            Return mTerrainFill < Map.terrainType.Coast
        End Get
    End Property

    Public Property Resource() As Integer
        Get
            Return mlResource
        End Get
        Set(ByVal Value As Integer)
            mlResource = Value
        End Set
    End Property

    Public Property Continent() As Integer
        Get
            Return mlContinent
        End Get
        Set(ByVal Value As Integer)
            mlContinent = Value
        End Set
    End Property

    Public Property Image() As Integer
        Get
            Return mlImage
        End Get
        Set(ByVal Value As Integer)
            mlImage = Value
        End Set
    End Property

    Public Property ImageFile() As Integer
        Get
            Return mlImageFile
        End Get
        Set(ByVal Value As Integer)
            mlImageFile = Value
        End Set
    End Property

    Public ReadOnly Property Overlay() As Integer
        Get
            Return mlOverlay
        End Get
    End Property

    Public ReadOnly Property Border() As Integer
        Get
            Return mlBorder
        End Get
    End Property

    Public ReadOnly Property RiverConnection() As Integer
        Get
            Return mlRiverConnection
        End Get
    End Property

    Public ReadOnly Property RiverCrossing() As Integer
        Get
            Return mlRiverCrossing
        End Get
    End Property

    Public ReadOnly Property VictoryLocation() As Integer
        Get
            Return mlVictoryLocation
        End Get
    End Property

    Public ReadOnly Property Ruin() As Integer
        Get
            Return mlRuin
        End Get
    End Property

    Public ReadOnly Property FogOfWar() As Integer
        Get
            Return mlFogOfWar
        End Get
    End Property

    ''' <summary>
    ''' The record's length as kept; it tells a short .bic or .bix record from a 45-byte .biq one.
    ''' </summary>
    Public ReadOnly Property LengthByteData() As Integer
        Get
            Return mByteData.Length
        End Get
    End Property

    ''' <summary>
    ''' Editor state only, never written to the file.
    ''' </summary>
    Public Property Selected() As Boolean
        Get
            Return mfSelected
        End Get
        Set(ByVal Value As Boolean)
            mfSelected = Value
        End Set
    End Property
#End Region

End Structure
