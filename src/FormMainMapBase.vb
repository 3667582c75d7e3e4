Public Class FormMainMapBase

    Public Event ownerMapDataChanged(ByVal OverrideRefresh As Boolean)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        SetDoubleBuffer()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region "Object reference"
    Protected WithEvents ownerMap As Map
    ''' <summary>
    ''' Re-raises map changes so listeners can subscribe to the form and need not hook the map
    ''' object.
    ''' </summary>
    Private Sub ownerMap_DataChanged(ByVal OverrideRefresh As Boolean) Handles ownerMap.DataChanged
        RaiseEvent ownerMapDataChanged(OverrideRefresh)
    End Sub
#End Region

#Region "Screen shared mapping routines"
    Private ratioX As Double
    Private ratioY As Double
    Protected mCoreBitmaps As New CoreBitmaps
    Protected mScreenDisplayRect As Rectangle ' pixels that shall hold the display
    Protected mVisibleRect As Rectangle ' in tile units, those that would be visible
    Private Sub SetDoubleBuffer()
        ' Painting only in WM_PAINT, by the control, into a back buffer, avoids flicker during the
        ' frequent full redraws.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.DoubleBuffer, True)
        UpdateStyles()
    End Sub
    Public Sub initBase()
        Dim paths(1) As String
        Select Case ownerMap.Mode
            Case Map.BICMode.BIX
                paths(0) = Globals.Options.RootCiv3Path & "CIV3PTW\"
            Case Map.BICMode.BIQ
                paths(0) = Globals.Options.RootCiv3Path & "Conquests\"
        End Select
        paths(1) = Globals.Options.RootCiv3Path

        Dim internalActionRequired As Boolean
        internalActionRequired = mCoreBitmaps.loadBitmaps(paths, ownerMap.NoOfDefaultResources(), False)
        ' Scenario folders are loaded only when the mode is not BIC.
        If ownerMap.Mode <> Map.BICMode.BIC Then
            mCoreBitmaps.loadBitmaps(ownerMap.ScenarioFolders, ownerMap.NoOfResources, True)
        End If
    End Sub
    Protected Sub drawScreen(ByVal g As Graphics, ByVal fAreaSelected As Boolean, ByVal fShowGrid As Boolean)
        ' Now we have all the information. We can draw. 
        Dim srcTextureBrush, dstTextureBrush As TextureBrush
        Dim imgDstRect As Rectangle
        Dim TerrainType As Integer
        Dim ResourceNo As Integer

        ' Widen visible area for one tile width so we can see things that are partially visible
        Dim VisibleTopLeftX, VisibleBottomRightX, VisibleTopLeftY, VisibleBottomRightY As Integer
        ' Left and top start one tile early because of the staggered overlap. Right and Bottom
        ' already lie one past the last visible tile. Both ends are clamped to the map.
        VisibleTopLeftX = mVisibleRect.Left - 1
        VisibleBottomRightX = mVisibleRect.Right
        If VisibleTopLeftX < 0 Then VisibleTopLeftX = 0
        If VisibleBottomRightX > ownerMap.Width - 1 Then VisibleBottomRightX = ownerMap.Width - 1
        VisibleTopLeftY = mVisibleRect.Top - 1
        VisibleBottomRightY = mVisibleRect.Bottom
        If VisibleTopLeftY < 0 Then VisibleTopLeftY = 0
        If VisibleBottomRightY > ownerMap.Height - 1 Then VisibleBottomRightY = ownerMap.Height - 1

        Dim x, y As Integer
        Dim dtile As Tile

        ' First we paint the background on the pane
        g.FillRectangle(BlackBrush, mScreenDisplayRect)

        ' Now paint all copies of terrain, resources and bonuses on the screen
        For x = VisibleTopLeftX To VisibleBottomRightX
            For y = VisibleTopLeftY To VisibleBottomRightY
                imgDstRect = ImageDestRect(x, y)
                dtile = ownerMap(x, y)

                ' Draw a terrain tile;
                TerrainType = CInt(dtile.TerrainPlus)
                dstTextureBrush = getCurrentTileGfx(TerrainType)
                ' Resetting before translating anchors the texture at this tile's corner, so
                ' earlier translations on the brush cannot carry over.
                dstTextureBrush.ResetTransform()
                dstTextureBrush.TranslateTransform(imgDstRect.X, imgDstRect.Y)
                g.FillRectangle(dstTextureBrush, imgDstRect)

                ' Display receptacle for starting location markers
                If (Globals.Options.mOverlays.StartLocs) Then
                    If (dtile.Bonuses And Map.BonusBits.StartLoc) = Map.BonusBits.StartLoc Then
                        srcTextureBrush = getStartGfx()
                        srcTextureBrush.ResetTransform()
                        srcTextureBrush.TranslateTransform(imgDstRect.X, imgDstRect.Y)
                        g.FillRectangle(srcTextureBrush, imgDstRect)
                    End If
                End If
            Next
        Next

        ' Display all objects that lay on top 
        For x = VisibleTopLeftX To VisibleBottomRightX
            For y = VisibleTopLeftY To VisibleBottomRightY
                imgDstRect = ImageDestRect(x, y)
                dtile = ownerMap(x, y)

                ' Display resource, if any. This is shifted half a tile, and have
                ' their own IconNumber
                If (Globals.Options.mOverlays.Resources) Then
                    ResourceNo = dtile.Resource
                    ' A value of -1 means the tile has no resource.
                    If (ResourceNo > -1) Then
                        srcTextureBrush = mCoreBitmaps.getResGfx(ownerMap.GetResource(ResourceNo).IconNo)
                        srcTextureBrush.ResetTransform()
                        srcTextureBrush.TranslateTransform(imgDstRect.X, imgDstRect.Y - 8)
                        ' The area is 32x32, since Width is used for both sides: the tile's width,
                        ' centred on it in height.
                        g.FillRectangle(srcTextureBrush, imgDstRect.X, imgDstRect.Y - 8, imgDstRect.Width, imgDstRect.Width)
                    End If
                End If

                ' Now indicate selection, if on the same tile
                If ((fAreaSelected = True) AndAlso (dtile.Selected = True)) Then
                    g.DrawImageUnscaled(getBmapSelectedTile(), imgDstRect.X, imgDstRect.Y)
                End If
            Next
        Next

        ' Show a grid overlay, if required
        If (fShowGrid) Then
            srcTextureBrush = getGridGfx()
            srcTextureBrush.ResetTransform()
            ' The grid is anchored at the display origin, which is where ImageDestRect places the
            ' first visible tile.
            srcTextureBrush.TranslateTransform(mScreenDisplayRect.Left, mScreenDisplayRect.Top)
            g.FillRectangle(srcTextureBrush, mScreenDisplayRect)
        End If
    End Sub
    Private Function ImageDestRect(ByVal tileX As Integer, ByVal tileY As Integer) As Rectangle
        ' What place on the screen shall a default tile be placed, and what size has it?
        ' This function just returns coordinates based on tile coordinates.
        tileX -= mVisibleRect.X
        tileY -= mVisibleRect.Y

        ' Tiles are laid out staggered: each row moves down 8 px (half a tile height), and odd
        ' rows shift right by 16 px (half a tile width). For example, relative tile (2,3) lands at
        ' X = 2*32 + 16 = 80 and Y = 3*8 = 24, offset by the display origin.
        ImageDestRect.X = tileX * TileWidth + (tileY And 1) * TileWidthHalf + mScreenDisplayRect.X
        ImageDestRect.Width = TileWidth
        ImageDestRect.Y = tileY * TileHeightHalf + mScreenDisplayRect.Y
        ImageDestRect.Height = TileHeight
    End Function
    Protected Sub drawBorderAroundDisplayRect(ByVal g As Graphics)
        ControlPaint.DrawBorder3D(g, mScreenDisplayRect, Border3DStyle.Etched)
    End Sub
    Public Sub scrollViewableRect(ByVal hscrollvalue As Integer, ByVal vscrollvalue As Integer)
        ' indicate a change of seeable area (tiles)
        mVisibleRect.X = hscrollvalue
        mVisibleRect.Y = vscrollvalue
    End Sub
    Public Sub ResizeDisplayRect(ByVal visibleRect As Rectangle)
        mScreenDisplayRect = visibleRect
        ' Rows overlap by half their height, so the display holds Height \ 8 rows but only Width \
        ' 32 columns. For example, 640x480 pixels gives 20 columns and 60 rows.
        mVisibleRect.Width = visibleRect.Width \ TileWidth
        mVisibleRect.Height = visibleRect.Height \ TileHeightHalf
    End Sub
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
    Public ReadOnly Property ScreenOffset() As Point
        Get
            Return New Point(mScreenDisplayRect.Left, mScreenDisplayRect.Top)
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
    Public Sub tileXYfromScreenXY(ByVal screenX As Integer, ByVal screenY As Integer, ByRef xTileCord As Integer, ByRef yTileCord As Integer)
        Dim xOffset, yOffset As Integer
        Dim tileviewX, tileviewY As Integer

        ' Translate screen coordinates to visible coordinates
        screenX += mVisibleRect.Left * TileWidth - mScreenDisplayRect.Left
        screenY += mVisibleRect.Top * TileHeightHalf - mScreenDisplayRect.Top

        ' screencoordinates translates to tile indexes XX32 and YY16
        ' But going to tile coordinates coordinates YY will not be doubled 
        ' if we are counting from a result of an odd number of 16. Then positioning is
        ' translated zigzag
        ' Let's follow the grid to see this
        tileviewX = screenX \ TileWidth
        ' Each 16-px band holds two staggered rows, so the band index is doubled. The mouse map
        ' offset then picks the neighbouring row or column.
        tileviewY = (screenY \ TileHeight) * 2

        ' Now we have tile coordinates in view mode. These needs to be translated to map mode

        ' Time to calculate adjustment
        ' This can be done by checking the colors of one 32X16 rectangle
        ' of the mouse map, where each color identifies one piece of the area.
        Dim xInTile As Integer = Math.Abs(screenX Mod TileWidth)
        Dim yInTile As Integer = Math.Abs(screenY Mod TileHeight)

        ' Now we have found the adjustment
        Dim color As System.Drawing.Color = getPixelColorInMousemap(xInTile, yInTile)
        Dim GfxValue As Integer = color.ToArgb()

        If GfxValue = MouseMapRed Then
            xOffset = -1
            yOffset = -1

        ElseIf GfxValue = MouseMapYellow Then
            yOffset = -1

        ElseIf GfxValue = MouseMapBlue Then
            yOffset = 1

        ElseIf GfxValue = MouseMapGreen Then
            xOffset = -1
            yOffset = 1

        End If

        ' Now we have the adjustment. So add template offset to virtual coordinates
        xTileCord = tileviewX + xOffset
        yTileCord = tileviewY + yOffset

    End Sub
#End Region

#Region "Toolbar"
    Protected Sub ToolBarDisplayBase_ButtonClick(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles _
        ToolBarDisplay.ButtonClick

        Dim t As Integer = Me.ToolBarDisplay.Buttons.IndexOf(e.Button)

        ' Only one of the two definition buttons can be pushed at a time
        Select Case t

            ' The two definition buttons act as one exclusive group. The clicked button is forced
            ' pushed, so clicking it again never releases it. Other indices are ignored.
            Case 0, 1

                Dim i As Integer
                For i = 0 To 1
                    Me.ToolBarDisplay.Buttons.Item(i).Pushed = False
                Next i
                e.Button.Pushed = True
                ' Repaints so the new display choice takes effect.
                Me.Invalidate()

            ' The grid button toggles on its own.
            Case 2
                Me.Invalidate()

        End Select
    End Sub
#End Region

End Class
