''' <summary>
''' Base form that renders a tile map into cached minimap bitmaps and fits them into a screen
''' rectangle on the form. setOwner supplies the map and an optional progress bar; initialiseScreen
''' then derives the display rectangle from the bounds, and in the fixed modes from the map's
''' proportions. One bitmap is cached per display mode. getBitMap builds the current mode's bitmap
''' on demand through redrawMiniMap, which calls one of the shared drawing functions and, in fixed
''' modes, scales the result to the display rectangle. The toolbar handler and setBitMapAndMode keep
''' the pushed button in step with the mode, and TileCordsFromScreenXY maps a screen point back to a
''' tile.
''' </summary>
Public Class FormMapBase

    Public Enum ScreenDisplayMode
        LowDefinition
        HighDefinition
        GridOn
    End Enum

    Public Enum ScreenResizeMode
        Sizeable
        FixedScreenKeepRatioResizeBounds
        FixedScreenKeepRatio
    End Enum

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        SetDoubleBuffer()

    End Sub

    ''' <summary>
    ''' AllPaintingInWmPaint and UserPaint together with DoubleBuffer make the form paint into an
    ''' off-screen buffer. UpdateStyles applies the new flags to the live window.
    ''' </summary>
    Private Sub SetDoubleBuffer()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                ControlStyles.UserPaint Or _
                ControlStyles.DoubleBuffer, True)
        UpdateStyles()
    End Sub

    ''' <summary>
    ''' Must be called before initialiseScreen in a fixed mode and before any redraw, because both
    ''' dereference ownerMap.
    ''' </summary>
    Public Sub setOwner(ByVal owner As Map, ByVal aProgressBar As System.Windows.Forms.ProgressBar)
        ownerMap = owner
        RedrawProgressBar = aProgressBar
    End Sub
    Protected ownerMap As Map
    ''' <summary>
    ''' Three slots, indexed by the integer value of ScreenDisplayMode (Low=0, High=1, Grid=2).
    ''' Nothing marks a slot that is built lazily by getBitMap.
    ''' </summary>
    Private mBmapMiniMap(2) As Bitmap

    Private mDisplayMode As ScreenDisplayMode = ScreenDisplayMode.HighDefinition
    Private mResizeMode As ScreenResizeMode = ScreenResizeMode.Sizeable

    ''' <summary>
    ''' mScreenBoundsRect is the outer area granted to the map. mScreenDisplayRect is the part
    ''' actually drawn into, fitted inside the bounds.
    ''' </summary>
    Private mScreenBoundsRect As System.Drawing.Rectangle
    Protected mScreenDisplayRect As System.Drawing.Rectangle
    Private RedrawProgressBar As System.Windows.Forms.ProgressBar
    Private ratioX As Double
    Private ratioY As Double

    ''' <summary>
    ''' In the fixed modes, fits the map's proportions (width*4/height) inside the bounds. Example:
    ''' a 40x30 map in 400x300 bounds gives a ratio of 5.33, which exceeds 1.33, so the display is
    ''' 400 wide and 75 high. FixedScreenKeepRatio centres it 112 pixels down, while
    ''' FixedScreenKeepRatioResizeBounds leaves both indents at 0 and pins it to the top-left.
    ''' Sizeable uses the bounds unchanged.
    ''' </summary>
    Public Sub initialiseScreen(ByVal ScreenBoundsRect As System.Drawing.Rectangle, ByVal ResizeMode As ScreenResizeMode)
        'Initialise our screen bounds so we can draw ourselves lovely
        mScreenBoundsRect = ScreenBoundsRect
        mResizeMode = ResizeMode
        Dim tempY As Integer
        Dim tempWidth As Integer
        Dim tempIndentX As Integer
        Dim tempIndentY As Integer

        If mResizeMode = ScreenResizeMode.FixedScreenKeepRatio Or _
        mResizeMode = ScreenResizeMode.FixedScreenKeepRatioResizeBounds Then
            Dim TempRatio As Double
            TempRatio = ownerMap.Width * 4 / ownerMap.Height
            If TempRatio > mScreenBoundsRect.Width / mScreenBoundsRect.Height Then
                tempWidth = mScreenBoundsRect.Width
                tempY = Convert.ToInt32(tempWidth / TempRatio)
            Else
                tempY = mScreenBoundsRect.Height
                tempWidth = Convert.ToInt32(tempY * TempRatio)
            End If

            If mResizeMode = ScreenResizeMode.FixedScreenKeepRatio Then
                tempIndentX = (mScreenBoundsRect.Width - tempWidth) \ 2
                tempIndentY = (mScreenBoundsRect.Height - tempY) \ 2
            End If
            mScreenDisplayRect = New Rectangle( _
                mScreenBoundsRect.Left + tempIndentX, _
                mScreenBoundsRect.Top + tempIndentY, _
                tempWidth, _
                tempY)

        Else
            mScreenDisplayRect = mScreenBoundsRect
        End If
    End Sub

    ''' <summary>
    ''' Refits a width*2/height ratio into the existing bounds and always centres the result.
    ''' mScreenBoundsRect itself is not changed. Example: 100x50 gives a ratio of 4; in 400x300
    ''' bounds the display is 400x100, indented 100 pixels down.
    ''' </summary>
    Public Sub ResizeScreenBounds(ByVal lNewWidth As Integer, ByVal lNewHeight As Integer)
        Dim tempY As Integer
        Dim tempWidth As Integer
        Dim tempIndentX As Integer
        Dim tempIndentY As Integer

        Dim TempRatio As Double
        TempRatio = lNewWidth * 2 / lNewHeight
        If TempRatio > mScreenBoundsRect.Width / mScreenBoundsRect.Height Then
            tempWidth = mScreenBoundsRect.Width
            tempY = Convert.ToInt32(tempWidth / TempRatio)
        Else
            tempY = mScreenBoundsRect.Height
            tempWidth = Convert.ToInt32(tempY * TempRatio)
        End If

        tempIndentX = (mScreenBoundsRect.Width - tempWidth) \ 2
        tempIndentY = (mScreenBoundsRect.Height - tempY) \ 2

        mScreenDisplayRect = New Rectangle( _
            mScreenBoundsRect.Left + tempIndentX, _
            mScreenBoundsRect.Top + tempIndentY, _
            tempWidth, _
            tempY)
    End Sub

    Public Sub setProgressBar(ByVal pBar As System.Windows.Forms.ProgressBar)
        RedrawProgressBar = pBar
    End Sub

    ''' <summary>
    ''' Records the mode, then syncs the toolbar buttons. A supplied bitmap replaces that mode's
    ''' cached slot. It is scaled to the display rectangle in fixed modes and copied as-is
    ''' otherwise, so the caller keeps ownership of currentBitMap. A Nothing bitmap instead clears
    ''' every slot and redraws the current mode.
    ''' </summary>
    Protected Sub setBitMapAndMode(ByVal currentBitMap As Bitmap, ByVal currentMode As ScreenDisplayMode)
        mDisplayMode = currentMode
        Dim i As Integer
        Dim index As Integer = CType(mDisplayMode, Integer)
        ' The buttons are ordered high, low, grid, so the first two swap against the enum.
        Dim buttonIndex As Integer = If(index = 2, 2, 1 - index)
        For i = 0 To 2
            If i = buttonIndex Then
                ToolBarDisplay.Buttons.Item(i).Pushed = True
            Else
                ToolBarDisplay.Buttons.Item(i).Pushed = False
            End If
        Next

        If Not currentBitMap Is Nothing Then
            ' The old bitmap in this slot is disposed before it is replaced, so its GDI memory is
            ' released.
            If mBmapMiniMap(index) IsNot Nothing Then mBmapMiniMap(index).Dispose()
            If ResizeMode = FormMapBase.ScreenResizeMode.FixedScreenKeepRatio Or _
            ResizeMode = FormMapBase.ScreenResizeMode.FixedScreenKeepRatioResizeBounds Then
                mBmapMiniMap(index) = New Bitmap(mScreenDisplayRect.Width, mScreenDisplayRect.Height, Imaging.PixelFormat.Format24bppRgb)
                Dim DrawG As Graphics = Graphics.FromImage(mBmapMiniMap(index))
                DrawG.DrawImage(currentBitMap, New Rectangle(0, 0, mScreenDisplayRect.Width, mScreenDisplayRect.Height))
                DrawG.Dispose()
            Else
                mBmapMiniMap(CType(mDisplayMode, Integer)) = New Bitmap(currentBitMap)
            End If

        Else
            resetMiniMap()
        End If

    End Sub

    ''' <summary>
    ''' The returned bitmap stays owned by the cache and is disposed when its slot is replaced or
    ''' reset, so callers should not dispose it.
    ''' </summary>
    Public Function getBitMap() As Bitmap
        Return mBmapMiniMap(getBitMapIndex())
    End Function

    Private Function getBitMapIndex() As Integer
        Dim tempIndex As Integer
        'Returns the index of the current bitmap, redrawing it first if needed
        tempIndex = CType(mDisplayMode, Integer)

        ' Lazy build: a slot left empty by a mode change is drawn here on first request.
        If mBmapMiniMap(tempIndex) Is Nothing Then Call redrawMiniMap()

        Return tempIndex
    End Function

    ''' <summary>
    ''' Clears all three cached modes, for example after the map changes, but redraws only the
    ''' current one. The others rebuild on demand. The return value is always True.
    ''' </summary>
    Public Function resetMiniMap() As Boolean
        Dim i As Integer
        For i = 0 To 2
            If mBmapMiniMap(i) IsNot Nothing Then mBmapMiniMap(i).Dispose()
            mBmapMiniMap(i) = Nothing
        Next
        Return redrawMiniMap()
    End Function

    ''' <summary>
    ''' Only reached when the current slot is empty (from getBitMapIndex) or has just been cleared
    ''' (from resetMiniMap), so it does not dispose a previous bitmap. GridOn uses the same shapes
    ''' as HighDefinition but with HighQuality smoothing.
    ''' </summary>
    Private Function redrawMiniMap() As Boolean
        Dim tempIndex As Integer
        Dim tempMap As Bitmap = Nothing

        'Redraw the current bitmap
        Select Case mDisplayMode
            Case ScreenDisplayMode.LowDefinition
                'lowDef
                tempMap = drawMiniMapBig(ownerMap, Drawing2D.SmoothingMode.None, RedrawProgressBar)
            Case ScreenDisplayMode.HighDefinition
                'highDef
                tempMap = drawMiniMap(ownerMap, Drawing2D.SmoothingMode.None, RedrawProgressBar)
            Case ScreenDisplayMode.GridOn
                'Grid on
                tempMap = drawMiniMap(ownerMap, Drawing2D.SmoothingMode.HighQuality, RedrawProgressBar)
        End Select


        tempIndex = CType(mDisplayMode, Integer)

        ' Fixed modes pre-scale to the display rectangle's size so painting needs no further
        ' stretching. The raw drawing is then disposed, since only the copy is kept.
        If ResizeMode = FormMapBase.ScreenResizeMode.FixedScreenKeepRatio Or _
        ResizeMode = FormMapBase.ScreenResizeMode.FixedScreenKeepRatioResizeBounds Then
            mBmapMiniMap(tempIndex) = New Bitmap(mScreenDisplayRect.Width, mScreenDisplayRect.Height, Imaging.PixelFormat.Format24bppRgb)
            Dim DrawG As Graphics = Graphics.FromImage(mBmapMiniMap(tempIndex))
            DrawG.DrawImage(tempMap, New Rectangle(0, 0, mScreenDisplayRect.Width, mScreenDisplayRect.Height))
            DrawG.Dispose()

        Else
            mBmapMiniMap(tempIndex) = New Bitmap(tempMap)
        End If
        tempMap.Dispose()
        Return True
    End Function

    Protected Sub drawBorderAroundDisplayRect(ByVal g As Graphics)
        ControlPaint.DrawBorder3D(g, mScreenDisplayRect, Border3DStyle.Sunken)
    End Sub

    ''' <summary>
    ''' One 2-pixel horizontal stroke per tile, with odd rows shifted right one pixel to stagger
    ''' them. Example: tile (3,5) has x1 = 6+1 = 7 and draws from (7,5) to (8,5). The largest x
    ''' reached is 2*W, hence the bitmap width of 2*W+1.
    ''' </summary>
    Public Shared Function drawMiniMapBig(ByVal fromMap As Map, ByVal smoothMode As Drawing2D.SmoothingMode, ByVal lRedrawProgressBar As System.Windows.Forms.ProgressBar) As Bitmap
        'Draw only what is required

        Dim lWidth As Integer = fromMap.Width
        Dim lHeight As Integer = fromMap.Height
        Dim g As Graphics
        Dim bmp As Bitmap

        Dim fSetRedrawProgressBar As Boolean = (lRedrawProgressBar IsNot Nothing)
        ' The bar advances one step per map column and is hidden again when drawing ends. Passing
        ' Nothing skips all progress updates.
        If fSetRedrawProgressBar Then
            With lRedrawProgressBar
                ' One step per column.
                .Maximum = lWidth
                .Step = 1
                .Value = 0
                .Visible = True
            End With
        End If
        bmp = New Bitmap(lWidth * 2 + 1, lHeight + 1, Imaging.PixelFormat.Format24bppRgb)
        g = Graphics.FromImage(bmp)
        g.SmoothingMode = smoothMode

        Dim myPen As New Pen(Color.Black)
        Dim aPoint(1) As Point
        Dim aTile As Tile
        Dim x As Integer
        Dim x1 As Integer
        Dim y As Integer
        For x = 0 To lWidth - 1
            For y = 0 To lHeight - 1
                aTile = fromMap(x, y)
                myPen.Color = terrainColor(aTile.TerrainFill)

                x1 = x * 2 + (y And 1)


                aPoint(0).X = x1
                aPoint(0).Y = y
                aPoint(1).X = x1 + 1
                aPoint(1).Y = y
                g.DrawLines(myPen, aPoint)
            Next
            If fSetRedrawProgressBar Then lRedrawProgressBar.PerformStep()
        Next

        myPen.Dispose()
        g.Dispose()
        If fSetRedrawProgressBar Then lRedrawProgressBar.Visible = False
        Return bmp
    End Function

    ''' <summary>
    ''' Each tile is a six-point polyline in a 4x3 cell. Rows step by 2 pixels, so vertically
    ''' adjacent tiles share a pixel row, and odd rows shift right by 2. Example: tile (1,1) has x1
    ''' = 6 and y1 = 2, giving points (7,2),(8,2),(6,3),(9,3),(7,4),(8,4). The maximum extent is
    ''' 4*W+1 by 2*H, hence the bitmap size of 4*W+2 by 2*H+1.
    ''' </summary>
    Public Shared Function drawMiniMap(ByVal fromMap As Map, ByVal smoothMode As Drawing2D.SmoothingMode, ByVal lRedrawProgressBar As System.Windows.Forms.ProgressBar) As Bitmap
        'Draw only what is required

        Dim lWidth As Integer = fromMap.Width
        Dim lHeight As Integer = fromMap.Height
        Dim g As Graphics
        Dim bmp As Bitmap

        Dim fSetRedrawProgressBar As Boolean = (lRedrawProgressBar IsNot Nothing)
        If fSetRedrawProgressBar Then
            With lRedrawProgressBar
                ' One step per column.
                .Maximum = lWidth
                .Step = 1
                .Value = 0
                .Visible = True
            End With
        End If
        bmp = New Bitmap(lWidth * 4 + 2, lHeight * 2 + 1, Imaging.PixelFormat.Format24bppRgb)
        g = Graphics.FromImage(bmp)
        g.SmoothingMode = smoothMode

        Dim myPen As New Pen(Color.Black)
        Dim aPoint(5) As Point
        Dim aTile As Tile
        Dim x, x1, y, y1 As Integer
        For x = 0 To lWidth - 1
            For y = 0 To lHeight - 1
                aTile = fromMap(x, y)
                myPen.Color = terrainColor(aTile.TerrainFill)

                x1 = x * 4 + (y And 1) * 2

                y1 = y * 2

                aPoint(0).X = x1 + 1
                aPoint(0).Y = y1
                aPoint(1).X = x1 + 2
                aPoint(1).Y = y1
                aPoint(2).X = x1
                aPoint(2).Y = y1 + 1
                aPoint(3).X = x1 + 3
                aPoint(3).Y = y1 + 1
                aPoint(4).X = x1 + 1
                aPoint(4).Y = y1 + 2
                aPoint(5).X = x1 + 2
                aPoint(5).Y = y1 + 2
                ' DrawLines joins the points in array order, so the zig-zag from top pair to
                ' middle pair to bottom pair covers the tile's interior rather than outlining it.
                g.DrawLines(myPen, aPoint)
            Next
            If fSetRedrawProgressBar Then lRedrawProgressBar.PerformStep()
        Next

        myPen.Dispose()
        g.Dispose()
        If fSetRedrawProgressBar Then lRedrawProgressBar.Visible = False
        Return bmp
    End Function

    ''' <summary>
    ''' The setter only stores the mode. The bitmap for the new mode comes from the cache, or is
    ''' drawn on the next getBitMap.
    ''' </summary>
    Public Property DisplayMode() As ScreenDisplayMode
        Get
            Return mDisplayMode
        End Get
        Set(ByVal Value As ScreenDisplayMode)
            mDisplayMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Changing this after initialiseScreen does not recompute mScreenDisplayRect, but later
    ''' redraws use the new mode to decide whether to scale.
    ''' </summary>
    Public Property ResizeMode() As ScreenResizeMode
        Get
            Return mResizeMode
        End Get
        Set(ByVal Value As ScreenResizeMode)
            mResizeMode = Value
        End Set
    End Property


    Public ReadOnly Property ScreenWidth() As Integer
        Get
            Return mScreenDisplayRect.Width
        End Get
    End Property
    Public ReadOnly Property ScreenHeight() As Integer
        Get
            Return mScreenDisplayRect.Height
        End Get
    End Property

    Public ReadOnly Property ScreenLeft() As Integer
        Get
            Return mScreenDisplayRect.Left
        End Get
    End Property
    Public ReadOnly Property ScreenTop() As Integer
        Get
            Return mScreenDisplayRect.Top
        End Get
    End Property

    Public ReadOnly Property ScreenOffset() As System.Drawing.Point
        Get
            Return New System.Drawing.Point(mScreenDisplayRect.Left, mScreenDisplayRect.Top)
        End Get
    End Property

    Public ReadOnly Property ScreenRight() As Integer
        Get
            Return mScreenDisplayRect.Right
        End Get
    End Property
    Public ReadOnly Property ScreenBottom() As Integer
        Get
            Return mScreenDisplayRect.Bottom
        End Get

    End Property

    ''' <summary>
    ''' Returns -1,-1 outside the display rectangle. Otherwise the point is made relative to the
    ''' rectangle and floor-divided by the fractional tile size. Example: a 200x100 display at
    ''' (10,20) with 50x25 tiles has 4x4 tiles, so screen (57,33) becomes offset (47,13) and tile
    ''' (11,3).
    ''' </summary>
    Public Sub TileCordsFromScreenXY(ByRef tileX As Integer, ByRef tileY As Integer, ByVal screenX As Integer, ByVal screenY As Integer, ByVal tilesInX As Integer, ByVal tilesInY As Integer)
        'This function is used to return the Tile x, y coordinates based
        ' on the screen coordinates, and whether it is out of grid bounds
        Dim lTileY, lTileX As Integer
        Dim lTileSizeX, lTileSizeY As Double
        ' Rectangle.Contains excludes the right and bottom edges, which keeps the computed indices
        ' below tilesInX and tilesInY.
        If Not mScreenDisplayRect.Contains(screenX, screenY) Then
            'Then we are not in the play area
            tileX = -1
            tileY = -1
            Exit Sub
        End If

        lTileSizeX = mScreenDisplayRect.Width / tilesInX
        lTileSizeY = mScreenDisplayRect.Height / tilesInY

        screenX -= mScreenDisplayRect.X
        screenY -= mScreenDisplayRect.Y

        'Now we want to work out which tile it is
        lTileY = Convert.ToInt32(Math.Floor(screenY / lTileSizeY))
        lTileX = Convert.ToInt32(Math.Floor(screenX / lTileSizeX))

        tileX = lTileX
        tileY = lTileY
    End Sub

    ''' <summary>
    ''' Toolbar buttons are ordered High, Low, Grid, which differs from the enum order. The mapping
    ''' below is the inverse of the one in setBitMapAndMode. Buttons past index 2 are ignored.
    ''' </summary>
    Protected Sub ToolBarDisplayBase_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarDisplay.ButtonClick
        'this handles the clicks on the display toolbar
        Dim i, tempIndex As Integer

        tempIndex = ToolBarDisplay.Buttons.IndexOf(e.Button)

        Select Case tempIndex
            Case 0, 1, 2
                For i = 0 To 2
                    ToolBarDisplay.Buttons(i).Pushed = False
                Next
                e.Button.Pushed = True

                If tempIndex = 0 Then
                    DisplayMode = ScreenDisplayMode.HighDefinition
                ElseIf tempIndex = 1 Then
                    DisplayMode = ScreenDisplayMode.LowDefinition
                Else
                    DisplayMode = ScreenDisplayMode.GridOn
                End If

                ' Requests a repaint for the new mode. Its bitmap is produced lazily by getBitMap
                ' if that slot is empty.
                Me.Invalidate()
        End Select


    End Sub

End Class
