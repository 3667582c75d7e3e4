' Builds the drawing resources for an isometric map of 32x16 tiles and hands them out through
' shared properties and getter functions. initialiseGraphics first finds the Civ3 folder, asking
' the user until Civilization3.exe is there. It then runs initMapGfx, which loads the embedded
' bitmaps and icons and passes one masked tile to initTileGfx and initTerrainGfx, and finally runs
' initGrid. initTerrainGfx cuts the colour tiles and overlay strips, and changeCurrentTerrainGfx
' combines them into per-terrain texture brushes according to Globals.Options.mOverlays. All state
' lives in shared fields, so every caller draws with the same objects.
Option Explicit On 

Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Windows.Forms
Imports System.Reflection

'===============================================================================
'Name:	    sharedGFX
'Purpose:	This class is an overlay for the main Map class, and is responsible 
'           for handling all gfx.
'Methods:   closeGFX
'           initialiseGraphics
'           getIcon
'           getGridGfx
'           getBmapSelectedTile
'           getBmapHoverTile
'           getStartGfx
'           getCurrentTileGfx
'           getPixelColorInMousemap
'Events:    none
'Subclasses:none
'Date:      4/2004
'===============================================================================
''' <summary>
''' Holder for the shared map graphics. Nothing here is usable until initialiseGraphics has returned
''' True. closeGFX disposes these same shared objects.
''' </summary>
Public Class sharedGFX

    Private Shared mBmapMouseMap As Bitmap                 'mouse map defining map hexes
    Private Shared mBmapSelectedTile As Bitmap             ' Selected tile bmap with appropriate alpha settings
    Private Shared mBmapHoverTile As Bitmap                ' Hover tile bmap with appropriate alpha settings

    Private Shared mGridTexture As TextureBrush ' grid overlay (transparent)
    Private Shared mStartTexture As TextureBrush ' start overlay

    ''' <summary>
    ''' Holds the screen size after initialiseGraphics rounds it up; initGrid sizes the grid bitmap
    ''' and counts its lines from this value.
    ''' </summary>
    Private Shared maxXYscreen As Point           'keeps track of the screen size in use
    Private Shared mfLoaded As Boolean
    Private Shared mOverlayBitmaps(8) As Bitmap 'BmpOverview, Overlay,
    ''' <summary>
    ''' Fourteen flat colour tiles, indexes 0 to 13, matching FenreTorPublic.terrainColor by index.
    ''' </summary>
    Private Shared mTileColorBitmaps(13) As Bitmap 'BmapTileDesert, Plains, etc
    ''' <summary>
    ''' Indexed by Map.terrainTypePlus and filled only by changeCurrentTerrainGfx.
    ''' </summary>
    Private Shared mTileCurrentTextures(20) As TextureBrush
    ''' <summary>
    ''' Indexed by Map.BICMode, so BIC, BIX and BIQ must have values from 0 to 2 to fit this
    ''' three-slot array; getIcon checks the same range.
    ''' </summary>
    Private Shared mIcons(2) As Icon
    ''' <summary>
    ''' Holds one solid brush per terrainColor entry, filled by initTerrainGfx and handed out
    ''' through TerrainBrush.
    ''' </summary>
    Private Shared mTerrainBrushes(13) As SolidBrush

    Private Shared mBlackBrush As New SolidBrush(Color.Black) 'not sure why these are made static - if other classes need
    Private Shared mWhiteBrush As New SolidBrush(Color.White) 'a brush then simply add a new generic-use brush in this class
    Private Shared mPenWhite As New Pen(Color.White) 'idem
    Private Shared mPenBlack As New Pen(Color.Black) 'idem

    ''' <summary>
    ''' GraphicsUnit.Pixel makes the sizes 12 and 8 pixels, whatever the display DPI.
    ''' </summary>
    Private Shared mTextFontMedium As New Font("Courier New", 12, FontStyle.Bold, GraphicsUnit.Pixel)
    Private Shared mTextFontSmall As New Font("Courier New", 8, FontStyle.Bold, GraphicsUnit.Pixel)

#Region "Public interface to shared graphics"

    Public Shared ReadOnly Property FontCourierMedium() As Font
        Get
            Return mTextFontMedium
        End Get
    End Property

    Public Shared ReadOnly Property FontCourierSmall() As Font
        Get
            Return mTextFontSmall
        End Get
    End Property

    Public Shared ReadOnly Property BlackBrush() As SolidBrush
        Get
            Return mBlackBrush
        End Get
    End Property

    Public Shared ReadOnly Property WhiteBrush() As SolidBrush
        Get
            Return mWhiteBrush
        End Get
    End Property

    ''' <summary>
    ''' terrainID must be from 0 to 13, and the entry is Nothing until initTerrainGfx has run.
    ''' </summary>
    Public Shared ReadOnly Property TerrainBrush(ByVal terrainID As Integer) As SolidBrush
        Get
            Return mTerrainBrushes(terrainID)
        End Get
    End Property

    Public Shared ReadOnly Property BlackPen() As Pen
        Get
            Return mPenBlack
        End Get
    End Property

    Public Shared ReadOnly Property WhitePen() As Pen
        Get
            Return mPenWhite
        End Get
    End Property

    ''' <summary>
    ''' Returns False only when the user cancels the folder dialog, and then no graphics are built.
    ''' On success, the folder that was found is written back to Globals.Options.RootCiv3Path before
    ''' the graphics are built.
    ''' </summary>
    Public Shared Function initialiseGraphics() As Boolean

        Dim fBrowse As FolderBrowserDialog
        Dim sCiv3Path As String

        Trace.Indent()
        Trace.WriteLine("Initialising SharedGFX class")
        Trace.Indent()

        ' Get the monitor resolution.
        ' Add a 32 pixels to the resolution for clipped tiles
        Dim boundsThisMonitor As Drawing.Rectangle = Screen.PrimaryScreen.Bounds

        ' Only the primary screen is measured, so a larger second monitor is not covered by the
        ' grid.
        Dim MaxXScreen As Integer = boundsThisMonitor.Width
        Dim MaxYScreen As Integer = boundsThisMonitor.Height

        ' Rounds the width up to a multiple of 32 with at least one spare column. For example,
        ' 1366 gives (1366 + 64) \ 32 * 32 = 1408, and 1280, already a multiple, gives 1312.
        If MaxXScreen Mod 32 <> 0 Then
            MaxXScreen = (MaxXScreen + 64) \ 32 * 32
        Else
            MaxXScreen += 32
        End If

        ' The height is only rounded up to a multiple of 16, with no spare row: 1050 gives 1056,
        ' while 768 stays 768.
        If MaxYScreen Mod 16 <> 0 Then
            MaxYScreen = (MaxYScreen + 16) \ 16 * 16
        End If

        ' initGrid reads this value at the end of initialiseGraphics, so it must be set before
        ' that call.
        maxXYscreen.X = MaxXScreen
        maxXYscreen.Y = MaxYScreen

        'get Civ3 root folder (for pallettes)
        sCiv3Path = Globals.Options.RootCiv3Path
        ' The path is joined straight to the file name below, so it must end in a backslash; the
        ' startup-folder fallback and the dialog branch both add one.
        If sCiv3Path = "" Then sCiv3Path = Application.StartupPath & "\"

        Dim fFound As Boolean = False
        fBrowse = New FolderBrowserDialog

        ' The loop repeats until the exe is found, so picking another wrong folder shows the error
        ' and the dialog again.
        Do
            If IO.File.Exists(sCiv3Path & "Civilization3.exe") Then
                fFound = True
            Else
                MessageBox.Show("Couldn't find ""Civilization3.exe""!" & _
                    FenreTorPublic.sDNL & "(looked in " & sCiv3Path & ")" & FenreTorPublic.sDNL & _
                    "Please specify the main Civ3 folder manually" & FenreTorPublic.sNL & _
                    "(mapmaker will save the game directory path for future automatic lookup)", _
                    "GFX Initialisation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                fBrowse.ShowNewFolderButton = False
                fBrowse.SelectedPath = sCiv3Path
                'default path if nowt in config
                fBrowse.Description = "Please select main ""Civilisation III"" folder"

                If fBrowse.ShowDialog() = DialogResult.OK Then
                    sCiv3Path = fBrowse.SelectedPath & "\"
                Else
                    ' The two Unindent calls balance the two Indent calls at the top before this
                    ' early return.
                    Trace.WriteLineIf(Globals.DebugSwitch.TraceError, "User cancelled Browse for Civ3 Dialog")
                    fBrowse.Dispose()
                    Trace.Unindent()
                    Trace.Unindent()
                    Return False
                End If
            End If
        Loop Until fFound

        fBrowse.Dispose()
        Globals.Options.RootCiv3Path = sCiv3Path

        Trace.WriteLineIf(Globals.DebugSwitch.TraceInfo, "Civ3 Root: " & sCiv3Path)
        initMapGfx()
        initGrid()
        Trace.Unindent()
        Trace.Unindent()
        Return True

    End Function

    'creates the gridtexture with the max resolution plus one tile at every side/bottom
    ' coordinate of first line startpoint (always at corner)
    Private Shared Sub initGrid()
        ' Draws the grid lines onto a transparent bitmap the size of maxXYscreen and keeps the
        ' result as the texture brush returned by getGridGfx.
        Dim bmpGrid As Bitmap 'ctrlMapGFX
        Dim gMapGFX As Graphics 'ctrlMapGFX
        Dim pGrid As Pen
        Dim ScreenXstart, ScreenYstart, ScreenXend, ScreenYend As Integer
        Dim SlopeM As Double 'as double
        Dim cCol, cRow As Integer
        Dim iCol, iRow As Integer
        Dim gridColor As Color

        Trace.WriteLine("Drawing Grid Bitmap")

        ' FromArgb with three arguments gives opaque magenta, used as a background key;
        ' MakeTransparent removes it again at the end, so only the grey lines stay visible.
        gridColor = Color.FromArgb(&HFF, 0, &HFF)

        ' cCol and cRow set how many passes each loop makes, one line pair per tile column or row.
        cCol = maxXYscreen.X \ TileWidth
        cRow = maxXYscreen.Y \ TileHeight

        bmpGrid = New Bitmap(maxXYscreen.X, maxXYscreen.Y, PixelFormat.Format32bppArgb)
        gMapGFX = Graphics.FromImage(bmpGrid)

        pGrid = New Pen(Color.FromArgb(99, 97, 99), 1)
        gMapGFX.Clear(gridColor)

        ScreenXstart = 16 'start of the lts line (to the right of the first tile thefore +16
        ' tan(atan2(1, 2)) is 0.5, the 16/32 slope of a tile edge.
        SlopeM = Math.Tan(Math.Atan2(1, 2)) 'divided by 32x16 tile at the isomap

        '
        'Drawing the lines from left up- to rightdown: SlopeM = (tan ^X,vY 1/2 =0.5)

        For iCol = 1 To cCol

            ' Each pass starts on the top edge at x = 16, 48, 80 and so on. It draws one line
            ' falling right to the right edge and one falling left to x = 0. At x = 16, the left
            ' line ends at (0, 8).
            ScreenYstart = 0
            ScreenXend = maxXYscreen.X
            ScreenYend = CType(SlopeM * (maxXYscreen.X - ScreenXstart), Int32)
            gMapGFX.DrawLine(pGrid, ScreenXstart, ScreenYstart, ScreenXend, ScreenYend)

            ScreenYstart = 0
            ScreenXend = 0
            ScreenYend = CType(SlopeM * ScreenXstart, Int32)
            gMapGFX.DrawLine(pGrid, ScreenXstart, ScreenYstart, ScreenXend, ScreenYend)
            ScreenXstart += 32
        Next iCol

        ScreenYstart = 8
        ' tan(atan2(2, 1)) is 2, used below as the horizontal run per vertical pixel, so these
        ' lines keep the same 1:2 slope as the first set.
        SlopeM = Math.Tan(Math.Atan2(2, 1)) 'divided by 32x16 tile
        'Drawing the lines from left down- to rightup
        For iRow = 1 To cRow
            ' Each pass starts on the left and right edges at y = 8, 24, 40 and so on, and runs to
            ' the bottom edge with a run of 2 × (maxY − y). This fills the lower corners that
            ' lines from the top edge cannot reach.
            ScreenXstart = maxXYscreen.X
            ScreenXend = maxXYscreen.X - CType(SlopeM * (maxXYscreen.Y - ScreenYstart), Int32)
            ScreenYend = maxXYscreen.Y
            gMapGFX.DrawLine(pGrid, ScreenXstart, ScreenYstart, ScreenXend, ScreenYend)
            ScreenXstart = 0
            ScreenXend = CType(SlopeM * (maxXYscreen.Y - ScreenYstart), Int32)
            ScreenYend = maxXYscreen.Y
            gMapGFX.DrawLine(pGrid, ScreenXstart, ScreenYstart, ScreenXend, ScreenYend)
            ScreenYstart += 16
        Next iRow

        'turn the background into invisibility, transparency, nothingness, cool plasma, blackholes, etc!
        bmpGrid.MakeTransparent(gridColor)
        mGridTexture = New TextureBrush(bmpGrid)
        bmpGrid.Dispose()
        pGrid.Dispose()
        gMapGFX.Dispose()

    End Sub

    ''' <summary>
    ''' Loads the embedded resources and builds the tile-based graphics. bmpTile is masked once
    ''' here, shared by initTileGfx and initTerrainGfx, and disposed at the end.
    ''' </summary>
    Private Shared Sub initMapGfx()


        'init masks/mouse overlays
        Dim bmpTile As Bitmap   'bitmap to hold the hex overlay

        Trace.WriteLine("initialising Map gfx")

        Trace.WriteLine("Loading embedded bitmaps")
        With Assembly.GetExecutingAssembly()
            ' The mouse map stays loaded so that getPixelColorInMousemap can sample it.
            mBmapMouseMap = New Bitmap(.GetManifestResourceStream("FenreTor.IsoMap32x16.bmp"))
            ' Copied into a 32bpp ARGB bitmap: Mono's MakeTransparent keys out colours only in those.
            bmpTile = New Bitmap(New Bitmap(.GetManifestResourceStream("FenreTor.Tile32x16bw.bmp")))
            mIcons(Map.BICMode.BIC) = New Icon(.GetManifestResourceStream("FenreTor.BICedit.ico"))
            mIcons(Map.BICMode.BIX) = New Icon(.GetManifestResourceStream("FenreTor.BIXedit.ico"))
            mIcons(Map.BICMode.BIQ) = New Icon(.GetManifestResourceStream("FenreTor.BIQedit.ico"))
        End With

        ' Opaque white becomes transparent. When the tile is later drawn over a filled background,
        ' its white area lets the fill show through, while its black pixels cover it.
        bmpTile.MakeTransparent(Color.FromArgb(255, 255, 255))

        initTileGfx(bmpTile)
        initTerrainGfx(bmpTile)
        bmpTile.Dispose()
    End Sub

    ''' <summary>
    ''' Both tiles are made the same way. Each is filled with a translucent colour, the masked tile
    ''' is drawn over it, and the black it leaves is keyed out. Only the tile's former white area
    ''' keeps the tint: red at alpha 100 for selection and white at alpha 80 for hover.
    ''' </summary>
    Private Shared Sub initTileGfx(ByVal bmapTile As Bitmap)
        Dim g As Graphics

        'load the selected tile thing and make it semi-transparent (the ALPHA)
        mBmapSelectedTile = New Bitmap(32, 16, PixelFormat.Format32bppArgb)
        g = Graphics.FromImage(mBmapSelectedTile)
        g.Clear(Color.FromArgb(100, 255, 0, 0)) 'make slightly transparent red
        g.DrawImageUnscaled(bmapTile, 0, 0)
        g.Dispose()

        'load the hover tile thing and make it semi-transparent (the ALPHA)
        mBmapHoverTile = New Bitmap(32, 16, PixelFormat.Format32bppArgb)
        g = Graphics.FromImage(mBmapHoverTile)
        g.Clear(Color.FromArgb(80, 255, 255, 255)) 'make slightly transparent white
        g.DrawImageUnscaled(bmapTile, 0, 0)
        g.Dispose()

        ' Keying out happens after drawing, because the black comes from bmapTile and is only
        ' present once it has been drawn.
        mBmapHoverTile.MakeTransparent(Color.FromArgb(0, 0, 0))
        mBmapSelectedTile.MakeTransparent(Color.FromArgb(0, 0, 0))

    End Sub

    ''' <summary>
    ''' Builds the colour tiles, terrain brushes, overlay tiles and start texture from the mapGfx1
    ''' sheet and terrainColor. It then calls changeCurrentTerrainGfx, which needs the colour and
    ''' overlay tiles already filled.
    ''' </summary>
    Private Shared Sub initTerrainGfx(ByVal bmapTile As Bitmap)
        Dim gTile As Graphics
        Dim bmapMapGfx1 As Bitmap
        Dim bmapTerrainTile As Bitmap
        Dim iTerType As Integer


        'the master bmp that holds all terrain gfx for 3 overlay states...
        Dim objAssem As [Assembly]

        objAssem = [Assembly].GetExecutingAssembly
        bmapMapGfx1 = New Bitmap(New Bitmap(objAssem.GetManifestResourceStream("FenreTor.mapGfx1.bmp")))
        objAssem = Nothing
        ' Magenta pixels on the sheet become transparent before any strip is cut from it.
        bmapMapGfx1.MakeTransparent(Color.Magenta)

        '----TERRAINGFX-----------------------------------------------------------------------------

        For iTerType = 0 To 13
            ' Uses the same fill, draw and key-out steps as initTileGfx, but with an opaque
            ' terrain colour.
            bmapTerrainTile = New Bitmap(32, 16, PixelFormat.Format32bppArgb)
            gTile = Graphics.FromImage(bmapTerrainTile)
            gTile.Clear(FenreTorPublic.terrainColor(iTerType))
            gTile.DrawImageUnscaled(bmapTile, 0, 0)
            gTile.Dispose()

            bmapTerrainTile.MakeTransparent(Color.FromArgb(0, 0, 0))
            mTileColorBitmaps(iTerType) = New Bitmap(bmapTerrainTile)
            bmapTerrainTile.Dispose()
        Next

        '----Create Overlays-----------------------------------------------------------------------

        For iTerType = 0 To 13
            mTerrainBrushes(iTerType) = New SolidBrush(FenreTorPublic.terrainColor(iTerType))
        Next

        'Overlays for (forest,jungle,hills,mountains,pineforest,Snowymountains) in 32x16 size
        For iTerType = 0 To 8
            ' Row i of the sheet, 16 pixels tall, becomes overlay i; overlay 4, for example, is
            ' cut from y = 64. The row order must match the indexes that OverlayGfx returns.
            bmapTerrainTile = New Bitmap(32, 16, PixelFormat.Format32bppArgb)


            gTile = Graphics.FromImage(bmapTerrainTile)
            ' Color.Empty has alpha 0, so the tile starts fully transparent and only the sheet's
            ' drawn pixels remain.
            gTile.Clear(Color.Empty)
            gTile.DrawImage(bmapMapGfx1, 0, 0, New Rectangle(0, iTerType * 16, 32, 16), GraphicsUnit.Pixel)

            gTile.Dispose()

            bmapTerrainTile.MakeTransparent(Color.Empty)
            mOverlayBitmaps(iTerType) = New Bitmap(bmapTerrainTile)
            bmapTerrainTile.Dispose()

        Next

        ' The tenth row of the sheet, at y = 144, holds the start marker kept in mStartTexture.
        bmapTerrainTile = New Bitmap(32, 16, PixelFormat.Format32bppArgb)
        gTile = Graphics.FromImage(bmapTerrainTile)
        gTile.Clear(Color.Empty)
        gTile.DrawImage(bmapMapGfx1, 0, 0, New Rectangle(0, 144, 32, 16), GraphicsUnit.Pixel)
        gTile.Dispose()
        ' The sheet is not needed after this last cut.
        bmapMapGfx1.Dispose()

        bmapTerrainTile.MakeTransparent(Color.Empty)
        mStartTexture = New TextureBrush(bmapTerrainTile)
        bmapTerrainTile.Dispose()

        changeCurrentTerrainGfx()

    End Sub

    ' Change the terrain graphics.
    Public Shared Sub changeCurrentTerrainGfx()
        ' Rebuilds mTileCurrentTextures from the colour tiles and overlays, so calling it again
        ' after Globals.Options.mOverlays changes switches the textures. A terrain gets its
        ' overlay only when both its own flag and SwitchAll are set; otherwise it gets a flat
        ' colour texture.
        Dim gTile As Graphics
        Dim imapBase As Bitmap
        Dim ovlTmp As MapGfxOverlays
        Dim iTerType As Map.terrainType

        ' The textures of an earlier call are let go before they are replaced.
        For Each oldTexture As TextureBrush In mTileCurrentTextures
            ' On the first call, from initTerrainGfx, every slot is Nothing and this check skips
            ' it.
            If oldTexture IsNot Nothing Then oldTexture.Dispose()
        Next

        ' Only the eight listed types get a flat texture here; the terrains that can carry
        ' overlays are filled by the blocks below.
        For iTerType = Map.terrainType.Desert To Map.terrainType.Ocean
            Select Case iTerType
                Case Map.terrainType.Desert, Map.terrainType.Plains _
                    , Map.terrainType.Grassland, Map.terrainType.Tundra _
                    , Map.terrainType.FloodPlains, Map.terrainType.Coast _
                    , Map.terrainType.Sea, Map.terrainType.Ocean
                    mTileCurrentTextures(iTerType) = New TextureBrush(mTileColorBitmaps(iTerType))
            End Select
        Next iTerType

        ovlTmp = Globals.Options.mOverlays
        With ovlTmp

            'marsh...
            If .Marsh And .SwitchAll Then

                ' The overlay is drawn onto a new copy, so the shared colour tile stays unchanged
                ' for later calls.
                imapBase = New Bitmap(mTileColorBitmaps(Map.terrainType.Grassland))
                gTile = Graphics.FromImage(imapBase)
                gTile.DrawImageUnscaled(OverlayGfx(MapGfxOverlays.OverlayType.Marsh), 0, 0)
                gTile.Dispose()
                mTileCurrentTextures(Map.terrainType.Marsh) = New TextureBrush(imapBase)
            Else
                mTileCurrentTextures(Map.terrainType.Marsh) = _
                    New TextureBrush(mTileColorBitmaps(Map.terrainType.Marsh))
            End If

            'volcanos...
            If .Volcanos And .SwitchAll Then

                ' Volcanoes are drawn on the Mountains colour, while the flat fallback uses the
                ' Volcano colour.
                imapBase = New Bitmap(mTileColorBitmaps(Map.terrainType.Mountains))
                gTile = Graphics.FromImage(imapBase)
                gTile.DrawImageUnscaled(OverlayGfx(MapGfxOverlays.OverlayType.Volcanos), 0, 0)
                gTile.Dispose()

                mTileCurrentTextures(Map.terrainType.Volcano) = New TextureBrush(imapBase)
            Else
                mTileCurrentTextures(Map.terrainType.Volcano) = _
                    New TextureBrush(mTileColorBitmaps(Map.terrainType.Volcano))
            End If

            'hills...
            If .Hills And .SwitchAll Then

                imapBase = New Bitmap(mTileColorBitmaps(Map.terrainType.Hills))
                gTile = Graphics.FromImage(imapBase)
                gTile.DrawImageUnscaled(OverlayGfx(MapGfxOverlays.OverlayType.Hills), 0, 0)
                gTile.Dispose()
                mTileCurrentTextures(Map.terrainType.Hills) = New TextureBrush(imapBase)
            Else
                mTileCurrentTextures(Map.terrainType.Hills) = New TextureBrush(mTileColorBitmaps(Map.terrainType.Hills))
            End If

            'mountains and snowy mountains...
            If .Mountains And .SwitchAll Then

                imapBase = New Bitmap(mTileColorBitmaps(Map.terrainType.Mountains))
                gTile = Graphics.FromImage(imapBase)
                gTile.DrawImageUnscaled(OverlayGfx(MapGfxOverlays.OverlayType.Mountains), 0, 0)
                gTile.Dispose()
                mTileCurrentTextures(Map.terrainType.Mountains) = New TextureBrush(imapBase)

                ' Snowy mountains take the Mountains colour as their base in both branches.
                imapBase = New Bitmap(mTileColorBitmaps(Map.terrainType.Mountains))
                gTile = Graphics.FromImage(imapBase)
                gTile.DrawImageUnscaled(OverlayGfx(MapGfxOverlays.OverlayType.SnowyMountains), 0, 0)
                gTile.Dispose()
                mTileCurrentTextures(Map.terrainTypePlus.SnowyMountains) = New TextureBrush(imapBase)

            Else
                mTileCurrentTextures(Map.terrainType.Mountains) = _
                    New TextureBrush(mTileColorBitmaps(Map.terrainType.Mountains))
                mTileCurrentTextures(Map.terrainTypePlus.SnowyMountains) = _
                    New TextureBrush(mTileColorBitmaps(Map.terrainType.Mountains))
            End If

            'forest, type 1 forest and type 2 forest...
            If .Forest And .SwitchAll Then

                'grassland forest...
                imapBase = New Bitmap(mTileColorBitmaps(Map.terrainType.Grassland))
                ' One forest overlay is reused over three base colours, Grassland, Plains and
                ' Tundra, which are stored in Forest, ForestOnPlains and ForestOnTundra.
                gTile = Graphics.FromImage(imapBase)
                gTile.DrawImageUnscaled(OverlayGfx(MapGfxOverlays.OverlayType.Forest), 0, 0)
                gTile.Dispose()
                mTileCurrentTextures(Map.terrainTypePlus.Forest) = _
                    New TextureBrush(imapBase)

                'tundra forest...
                imapBase = New Bitmap(mTileColorBitmaps(Map.terrainType.Plains))
                gTile = Graphics.FromImage(imapBase)
                gTile.DrawImageUnscaled(OverlayGfx(MapGfxOverlays.OverlayType.Forest), 0, 0)
                gTile.Dispose()
                mTileCurrentTextures(Map.terrainTypePlus.ForestOnPlains) = _
                    New TextureBrush(imapBase)

                'hills forest...
                imapBase = New Bitmap(mTileColorBitmaps(Map.terrainType.Tundra))
                gTile = Graphics.FromImage(imapBase)
                gTile.DrawImageUnscaled(OverlayGfx(MapGfxOverlays.OverlayType.Forest), 0, 0)
                gTile.Dispose()
                mTileCurrentTextures(Map.terrainTypePlus.ForestOnTundra) = _
                    New TextureBrush(imapBase)
            Else
                ' Without overlays, the three forest slots share the Forest colour tile.
                mTileCurrentTextures(Map.terrainTypePlus.Forest) = _
                    New TextureBrush(mTileColorBitmaps(Map.terrainTypePlus.Forest))
                mTileCurrentTextures(Map.terrainTypePlus.ForestOnPlains) = _
                    New TextureBrush(mTileColorBitmaps(Map.terrainTypePlus.Forest))
                mTileCurrentTextures(Map.terrainTypePlus.ForestOnTundra) = _
                    New TextureBrush(mTileColorBitmaps(Map.terrainTypePlus.Forest))
            End If

            'jungle...
            If .Jungle And .SwitchAll Then
                imapBase = New Bitmap(mTileColorBitmaps(Map.terrainTypePlus.Jungle))
                gTile = Graphics.FromImage(imapBase)
                gTile.DrawImageUnscaled(OverlayGfx(MapGfxOverlays.OverlayType.Jungle), 0, 0)
                gTile.Dispose()
                mTileCurrentTextures(Map.terrainTypePlus.Jungle) = _
                    New TextureBrush(imapBase)
            Else
                mTileCurrentTextures(Map.terrainTypePlus.Jungle) = _
                    New TextureBrush(mTileColorBitmaps(Map.terrainTypePlus.Jungle))
            End If

            'plain-flat forest, and deep snow...
            If .BonusGL And .SwitchAll Then
                ' The BonusGL slot uses the Grassland colour in both branches, so only the overlay
                ' sets it apart from plain grassland.
                imapBase = New Bitmap(mTileColorBitmaps(Map.terrainType.Grassland))
                gTile = Graphics.FromImage(imapBase)
                gTile.DrawImageUnscaled(OverlayGfx(MapGfxOverlays.OverlayType.BonusGL), 0, 0)
                gTile.Dispose()
                mTileCurrentTextures(Map.terrainTypePlus.BonusGL) = _
                    New TextureBrush(imapBase)
            Else
                mTileCurrentTextures(Map.terrainTypePlus.BonusGL) = _
                    New TextureBrush(mTileColorBitmaps(Map.terrainType.Grassland))
            End If

            'pine forest, tundra pine forest, and hills pine forest...
            If .PineForest And .SwitchAll Then

                imapBase = New Bitmap(mTileColorBitmaps(Map.terrainType.Grassland))
                gTile = Graphics.FromImage(imapBase)
                gTile.DrawImageUnscaled(OverlayGfx(MapGfxOverlays.OverlayType.PineForest), 0, 0)
                gTile.Dispose()
                mTileCurrentTextures(Map.terrainTypePlus.PineForest) = _
                    New TextureBrush(imapBase)

                imapBase = New Bitmap(mTileColorBitmaps(Map.terrainType.Plains))
                gTile = Graphics.FromImage(imapBase)
                gTile.DrawImageUnscaled(OverlayGfx(MapGfxOverlays.OverlayType.PineForest), 0, 0)
                gTile.Dispose()
                mTileCurrentTextures(Map.terrainTypePlus.PineForestOnPlains) = _
                    New TextureBrush(imapBase)

                imapBase = New Bitmap(mTileColorBitmaps(Map.terrainType.Tundra))
                gTile = Graphics.FromImage(imapBase)
                gTile.DrawImageUnscaled(OverlayGfx(MapGfxOverlays.OverlayType.PineForest), 0, 0)
                gTile.Dispose()
                mTileCurrentTextures(Map.terrainTypePlus.PineForestOnTundra) = _
                    New TextureBrush(imapBase)

            Else
                ' Flat pine forest slots take the Forest colour tile.
                mTileCurrentTextures(Map.terrainTypePlus.PineForest) = _
                    New TextureBrush(mTileColorBitmaps(Map.terrainTypePlus.Forest))
                mTileCurrentTextures(Map.terrainTypePlus.PineForestOnPlains) = _
                    New TextureBrush(mTileColorBitmaps(Map.terrainTypePlus.Forest))
                mTileCurrentTextures(Map.terrainTypePlus.PineForestOnTundra) = _
                    New TextureBrush(mTileColorBitmaps(Map.terrainTypePlus.Forest))
            End If

        End With

        ' imapBase stays Nothing when no flag pair led into a composing branch.
        If Not imapBase Is Nothing Then
            imapBase.Dispose()
        End If

    End Sub



    Public Shared Function getIcon(ByVal mapType As Map.BICMode) As Icon
        ' Modes outside 0 to 2 return Nothing.
        If mapType >= 0 And mapType <= 2 Then
            Return mIcons(mapType) 'return the icon of the current mode cool huh ;)
        Else
            Return Nothing 'shit happens but the program won/'t crash on it ;P
        End If

    End Function

    Public Shared Function getGridGfx() As TextureBrush

        Return mGridTexture
    End Function

    Public Shared Function getBmapSelectedTile() As Bitmap

        Return mBmapSelectedTile
    End Function

    Public Shared Function getBmapHoverTile() As Bitmap

        Return mBmapHoverTile
    End Function

    Public Shared Function getStartGfx() As TextureBrush

        Return mStartTexture
    End Function

    ' Get the graphics for the choice of terrain.
    Public Shared Function getCurrentTileGfx(ByVal terraintype As Integer) As TextureBrush

        ' terraintype must be a Map.terrainTypePlus value within 0 to 20.
        Return mTileCurrentTextures(terraintype)
    End Function

    ' Get the various overlays.
    Private Shared Function OverlayGfx(ByVal overlayID As MapGfxOverlays.OverlayType) As Bitmap
        ' Maps each overlay type to the sheet row cut in initTerrainGfx; a value with no Case
        ' falls through and returns Nothing.
        Select Case overlayID
            Case MapGfxOverlays.OverlayType.BonusGL
                Return mOverlayBitmaps(0)
            Case MapGfxOverlays.OverlayType.Forest
                Return mOverlayBitmaps(1)
            Case MapGfxOverlays.OverlayType.Jungle
                Return mOverlayBitmaps(2)
            Case MapGfxOverlays.OverlayType.Hills
                Return mOverlayBitmaps(3)
            Case MapGfxOverlays.OverlayType.Mountains
                Return mOverlayBitmaps(4)
            Case MapGfxOverlays.OverlayType.PineForest
                Return mOverlayBitmaps(5)
            Case MapGfxOverlays.OverlayType.SnowyMountains
                Return mOverlayBitmaps(6)
            Case MapGfxOverlays.OverlayType.Marsh
                Return mOverlayBitmaps(7)
            Case MapGfxOverlays.OverlayType.Volcanos
                Return mOverlayBitmaps(8)
        End Select
    End Function

    Public Shared Function getPixelColorInMousemap(ByVal MouseMapX As Integer, ByVal MouseMapY As Integer) As Color

        ' The coordinates must lie inside the mouse map bitmap, or GetPixel throws
        ' ArgumentOutOfRangeException; the bitmap exists only after initMapGfx has run.
        Return mBmapMouseMap.GetPixel(MouseMapX, MouseMapY)

    End Function

    Public Shared Sub closeGFX()
        Trace.WriteLine("SharedGFX: closing sharedGFX class")
        ' The Nothing checks let this run even after initialiseGraphics was cancelled. The fields
        ' keep their disposed objects, so call it only at shutdown.
        If Not mGridTexture Is Nothing Then mGridTexture.Dispose()
        If Not mBmapMouseMap Is Nothing Then mBmapMouseMap.Dispose()
        If Not mBmapSelectedTile Is Nothing Then mBmapSelectedTile.Dispose()
        If Not mBmapHoverTile Is Nothing Then mBmapHoverTile.Dispose()
        If Not mStartTexture Is Nothing Then mStartTexture.Dispose()

        For i As Integer = 0 To 13
            If Not mTerrainBrushes(i) Is Nothing Then
                mTerrainBrushes(i).Dispose()
            End If
        Next i
        ' These four are created when the type loads, so they exist even if initialiseGraphics
        ' never ran.
        If Not mBlackBrush Is Nothing Then mBlackBrush.Dispose()
        If Not mWhiteBrush Is Nothing Then mWhiteBrush.Dispose()
        If Not mPenBlack Is Nothing Then mPenBlack.Dispose()
        If Not mPenWhite Is Nothing Then mPenWhite.Dispose()

    End Sub

#End Region

End Class
