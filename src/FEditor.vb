' Hosts one map in an editor window: the file-name constructor loads the map, and the form turns
' mouse, wheel, keyboard and scroll-bar input into tile edits, rectangle selections and clipboard
' pastes on that map. Tool, brush, grid and Ctrl-key state live in an EditorState, while a
' Selection object tracks dragged areas and raises events back to the form to auto-scroll and
' redraw. The vertical scroll bar counts pairs of map rows, so its value is doubled before the
' visible rectangle moves. The form re-raises scroll, resize and data-change events for the main
' window, mini-map and property pages to follow. Paint draws the map and, in paste mode, a hover
' preview of the clipboard at the insert position.
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D

Public Class FEditor
    Inherits FormMainMapBase



#Region "Declarations"

    'Event used by main window
    Public Event viewingRectScrolled(ByVal x As Integer, ByVal y As Integer)
    ''' <summary>
    ''' viewingRectChanged is raised from DoResize with the new visible tile rectangle;
    ''' viewingRectScrolled carries the horizontal bar value and the vertical bar value doubled,
    ''' that is, the tile column and row.
    ''' </summary>
    Public Event viewingRectChanged(ByVal viewingRect As Rectangle)
    ''' <summary>
    ''' Forwarded from the base class's ownerMapDataChanged after the form has redrawn and marked
    ''' its title.
    ''' </summary>
    Public Event MapDataChanged(ByVal OverrideRefresh As Boolean)

    ''' <summary>
    ''' Analysis window opened by ShowAnalyse; while it exists, Arrow-tool clicks select the clicked
    ''' tile's continent in it.
    ''' </summary>
    Private thisAnalyser As FAnalyse
    ''' <summary>
    ''' Current tool, brush, brush size, grid toggle and Ctrl-key state, read afresh on every mouse
    ''' and paint event.
    ''' </summary>
    Private mState As EditorState = New EditorState

    ''' <summary>
    ''' WithEvents lets the ScrollEditor and UpdateScreen handlers near the end of the class bind to
    ''' this selection, which is constructed with this form.
    ''' </summary>
    Private WithEvents mSelectedArea As Selection = New Selection(Me)

    Private Const Vmargin As Integer = 37
    Private Const Hmargin As Integer = 19

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Replacing the state object takes effect at the next mouse or paint event, since the handlers
    ''' read mState each time rather than keeping copies of its fields.
    ''' </summary>
    Public Property State() As EditorState
        Get
            Return mState
        End Get
        Set(ByVal Value As EditorState)
            mState = Value
        End Set
    End Property

    Public ReadOnly Property Selection() As Selection
        Get
            Return mSelectedArea
        End Get
    End Property

    Public ReadOnly Property Map() As Map
        Get
            Return Me.ownerMap
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' The asterisk after the map name shows in the title that the map data has changed;
    ''' FEditor_Load sets the plain name.
    ''' </summary>
    Private Sub againMapDataChanged(ByVal OverrideRefresh As Boolean) Handles MyBase.ownerMapDataChanged
        Me.Invalidate()
        Me.Text = Map.Name & "*"
        RaiseEvent MapDataChanged(OverrideRefresh)
    End Sub

    'Creates an editor for the map in the given file
    Public Sub New(ByVal sFileName As String)
        MyBase.New()
        Me.Tag = "Editor"       'used to find this form

        'create the map from the filename
        Me.ownerMap = New Map(sFileName)

        'Load the map
        If ownerMap.IsLoaded Then
            InitializeComponent()
            ' Order matters: the base is initialised before InitialiseMap reads the map's size
            ' into the scroll bars and calls DoResize, and createContextMenu comes last because it
            ' copies mState.GridToggle after mState has been set from the toolbar.
            initBase()
            InitialiseMap()     'passes state info to the map
            createContextMenu()

            'Warn if extension is not as expected
            If Not ownerMap.IsFileExtValid Then
                ' Only informs the user; the map and its mode are left unchanged here.
                MessageBox.Show("MapTweaker has detected that this '" & _
                    ownerMap.FileExt & _
                    "' file is in the " & _
                    Me.ownerMap.Mode.ToString.ToLower & _
                    " file-format" & sNL & _
                    "If you save the map it will be saved as a ." & _
                    ownerMap.FileExtFromMode & " file", _
                    Me.ownerMap.Mode.ToString.ToUpper & _
                    " format with incorrect file extension", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Information)
            End If
        End If
    End Sub

    'sets the editor state from the main toolbar and sizes the scroll-bars to the map
    Public Sub InitialiseMap()
        ' Pulls the tool and brush selection from the main toolbar, so a new editor starts with
        ' whatever is picked there.
        mState.setStateFromToolBar(Globals.MapMakerMain.tbar)
        Me.HScroller.Maximum = ownerMap.Width - 1
        ' The vertical bar counts pairs of rows: a map 100 rows high gives Maximum 49, and bar
        ' value 10 shows rows from 20 onward.
        Me.VScroller.Maximum = ownerMap.Height \ 2 - 1
        DoResize()
    End Sub

    'Does manual constructing of Editor's context menu
    Private Sub createContextMenu()
        ' Built here rather than cloned, so its Click goes to this form's handler, which opens
        ' tile properties for the right-clicked tile; its check mark copies the main menu only at
        ' creation.
        Dim mi As MenuItem = New MenuItem("&Tile Properties")
        With mi
            AddHandler .Click, AddressOf MenuItemTileProperties_Click
            .Checked = Globals.MapMakerMain.MenuItemTileProperties.Checked
            .Visible = True
        End With
        ' Positions matter because MouseDown shows and enables items by index: 0 grid, 1
        ' coordinates, 2 separator, 3 to 6 the four paste commands, 7 separator, 8 tile
        ' properties, 9 map properties.
        ContextMenuEdit.MenuItems.AddRange(New MenuItem() { _
            Globals.MapMakerMain.MenuItemGrid.CloneMenu, _
            Globals.MapMakerMain.MenuItemCords.CloneMenu, _
            New MenuItem("-"), _
            Globals.MapMakerMain.MenuItemPasteHere.CloneMenu, _
            Globals.MapMakerMain.MenuItemPasteAsNew.CloneMenu, _
            Globals.MapMakerMain.MenuItemPasteIntoSelection.CloneMenu(), _
            Globals.MapMakerMain.MenuItemPasteAsSelection.CloneMenu, _
            New MenuItem("-"), _
            mi, _
            Globals.MapMakerMain.MenuItemMapProperties.CloneMenu})
        ContextMenuEdit.MenuItems(0).Checked = mState.GridToggle
        ' The coordinates item starts disabled, and nothing in this form enables it.
        ContextMenuEdit.MenuItems(1).Enabled = False
    End Sub

    Private Sub FEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = sharedGFX.getIcon(Me.ownerMap.Mode)

        'Display map name
        Me.Text = ownerMap.Name

        Globals.Output.AddMessage(ownerMap.Name, "Loaded ")
        Trace.WriteLine("EditorChild [" & ownerMap.Name & "] Loaded")
    End Sub

    'updates the property pages and the mini-map to match this editor when it is activated
    Private Sub FEditor_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Re-points each open tool window at this editor when it gains focus, so with several maps
        ' open the panels follow the active one.
        If Globals.MapMakerMain.tbutMapInfo.Pushed Then
            Globals.MapPropertyPage.showPropertyPage(Me.ownerMap)
        End If
        If Globals.MapMakerMain.tbutTileInfo.Pushed Then
            Globals.TilePropertyPage.showPropertyPage(Me)
        End If
        If Globals.MapMakerMain.tbutMiniMap.Pushed Then
            Globals.MiniMap.showMiniMap(Me, True)
            ' DoResize re-raises viewingRectChanged, so a just-shown mini-map receives this
            ' editor's current visible rectangle.
            DoResize()
        End If

        Globals.MapMakerMain.updateStatusPanelMap(ownerMap.Name, ownerMap.Width, ownerMap.Height)

    End Sub

    Private Sub MenuItemTileProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim atX, atY As Integer
        ' Uses the insert position stored on right-click, not the current mouse position, since
        ' the menu item is chosen after the mouse has moved.
        With TileClipboard.getInsertAt
            atX = .X
            atY = .Y
        End With
        Globals.TilePropertyPage.showPropertyPage(Me, ownerMap.GetTileNo(atX, atY))
    End Sub

    'Returns how far to scroll the bar while selecting beyond the edge of the editor
    Friend Function scrollAmount(ByVal thisScroll As ScrollBar, _
                         ByVal fAdd As Boolean) As Integer
        ' The base step is 2. Forward, the step shrinks so Value stops at Maximum - LargeChange +
        ' 1: with Maximum 99 and LargeChange 20, Value 78 gives 2, 79 gives 1 and 80 gives 0.
        ' Backward, the step is -2 or -Value, so Value 1 gives -1 and Value never drops below 0.
        With thisScroll
            scrollAmount = 2
            If fAdd Then
                If .Value > (.Maximum - .LargeChange - scrollAmount) Then
                    scrollAmount = .Maximum - .LargeChange - .Value + 1
                End If
            Else
                If .Value < scrollAmount Then
                    scrollAmount = -.Value
                Else
                    scrollAmount = -scrollAmount
                End If
            End If
        End With
    End Function

    Friend Sub setScrollValues(ByVal newX As Integer, ByVal newY As Integer)
        ' Both coordinates are checked before either bar moves, so an out-of-range request changes
        ' nothing; each assignment fires ValueChanged and so DoScrollEvents.
        If newX < 0 OrElse newX > Me.HScroller.Maximum Then
            Exit Sub
        End If
        If newY < 0 OrElse newY > Me.VScroller.Maximum Then
            Exit Sub
        End If
        Me.HScroller.Value = newX
        Me.VScroller.Value = newY
    End Sub

    Private Sub ScrollBars_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles HScroller.ValueChanged, VScroller.ValueChanged
        DoScrollEvents()
    End Sub

    ''' <summary>
    ''' Both this and ValueChanged lead to DoScrollEvents, so one bar movement may redraw twice.
    ''' </summary>
    Private Sub ScrollBars_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) _
            Handles HScroller.Scroll, VScroller.Scroll
        DoScrollEvents()
    End Sub

    Private Sub DoScrollEvents()
        ' The vertical bar value is doubled into a row index because the bar counts row pairs; for
        ' example, value 7 makes row 14 the top of the view.
        scrollViewableRect(HScroller.Value, VScroller.Value * 2)
        RaiseEvent viewingRectScrolled(HScroller.Value, VScroller.Value * 2)
        Me.Invalidate()
    End Sub

#Region "Resize, Closing, Paint"

    Private Sub FEditor_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        DoResize()
    End Sub

    Public Sub DoResize()
        ' Skipped while minimized, when the client area is empty and would give a rectangle of
        ' negative size.
        If Me.WindowState <> FormWindowState.Minimized Then
            With Me.ClientSize
                ' 12 pixels are taken off the right and bottom of the client area before the base
                ' computes the display and visible rectangles.
                Dim result As Rectangle = Rectangle.FromLTRB(0, 0, .Width - 12, .Height - 12)
                ResizeDisplayRect(result)
                RaiseEvent viewingRectChanged(mVisibleRect)
                ' One page of a bar equals one screen of tiles; the vertical page is halved to
                ' match its row-pair units, so a 40-row view gives LargeChange 20.
                Me.HScroller.LargeChange = mVisibleRect.Width
                Me.VScroller.LargeChange = mVisibleRect.Height \ 2

                'position the horizontal scroll-bar
                Me.HScroller.Left = result.Left
                Me.HScroller.Width = result.Width

                Me.Invalidate()
            End With
        End If
    End Sub

    Private Sub FEditor_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles MyBase.Closing
        ' Only logs; the close is never cancelled here.
        Trace.WriteLine("EditorChild [" & ownerMap.Name & "] Closing")
        Globals.Output.AddMessage(ownerMap.Name, "Closed")
    End Sub

    Private Sub FEditor_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
            Handles MyBase.Paint
        If ownerMap.IsLoaded Then
            ' Clipping keeps both the map and the hover preview inside the display rectangle, even
            ' when the preview overhangs its edge.
            e.Graphics.SetClip(mScreenDisplayRect)
            ' Selection and grid highlighting are decided on each paint from the current state.
            drawScreen(e.Graphics, mSelectedArea.IsAreaSelected, mState.GridToggle)

            ' In paste mode the clipboard bitmap is drawn at the tile under the mouse, which
            ' MouseMove keeps up to date through setInsertXY.
            If mState.CurrentTool = EditorState.ToolState.HoverSelection Then
                Dim atX, atY As Integer
                With TileClipboard.getInsertAt
                    atX = .X
                    atY = .Y
                    Dim oddRowShift As Integer = 0
                    If TileClipboard.StartsOdd Then
                        oddRowShift = -TileWidthHalf
                    End If
                    ' Tiles are 32 px wide and rows are 8 px apart, and odd rows shift right by
                    ' half a tile. For example, atX=3, atY=5 with the view at 0,0 draws at x = 96
                    ' + 16 = 112 and y = 40, plus the display rect's offset. oddRowShift moves the
                    ' bitmap back by 16 px when the clipboard block starts on an odd row.
                    e.Graphics.DrawImageUnscaled( _
                        TileClipboard.HoverBmp, _
                        (atX * TileWidth) + ((atY And 1) * TileWidthHalf) - mVisibleRect.X * TileWidth + mScreenDisplayRect.Left + oddRowShift, _
                        atY * TileHeightHalf - mVisibleRect.Y * TileHeightHalf + mScreenDisplayRect.Top _
                    )
                End With

            End If
        Else
            Trace.Fail("Paint called when no map loaded!")
        End If

    End Sub

#End Region

#Region "Mouse Events"

    Private Function EditorOffset() As Point
        ' Screen position of the form's client origin; Selection is given it to relate mouse
        ' coordinates to the screen as a drag starts, moves and ends.
        Return MyBase.PointToScreen(New Point(0, 0))
    End Function

    Private Sub FEditor_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Dim atX, atY As Integer
        ' Activating first runs FEditor_Activated if the form was not active, so the property
        ' pages refer to this editor before the click is applied.
        Me.Activate()

        tileXYfromScreenXY(e.X, e.Y, atX, atY)
        ' Clicks outside the map are ignored for every button.
        If Not ownerMap.IsTileXYvalid(atX, atY) Then Exit Sub

        Dim tileno As Integer
        tileno = ownerMap.GetTileNo(atX, atY)

        If e.Button = MouseButtons.Left Then
            Dim br As Integer = mState.BrushID
            Select Case mState.CurrentTool
                Case EditorState.ToolState.Arrow
                    'temp test of map analysis
                    If thisAnalyser IsNot Nothing Then
                        ' The Arrow tool also highlights the clicked tile's continent in the
                        ' analysis window when one has been opened.
                        Dim cont As Integer = ownerMap.Tile(tileno).Continent
                        thisAnalyser.selectContinent(cont)
                    End If
                    If Globals.MapMakerMain.tbutTileInfo.Pushed Then Globals.TilePropertyPage.showPropertyPage(Me, tileno)

                Case EditorState.ToolState.PaintTerrain
                    changeTerrain(tileno, br)

                Case EditorState.ToolState.PaintResource
                    changeResource(tileno, br)

                Case EditorState.ToolState.SelectRect
                    'If ctrl key down then toggle tile
                    If mState.CtrlKeyState Then
                        If ownerMap.IsTileXYvalid(atX, atY) Then
                            mSelectedArea.toggleSelectedTile(atX, atY)
                            Me.Invalidate()
                        End If
                    Else
                        ' A plain click starts a drag selection in pixel coordinates; MouseMove
                        ' extends it and MouseUp ends it.
                        mSelectedArea.startSelection(e.X, e.Y, EditorOffset)
                    End If

                Case EditorState.ToolState.HoverSelection
                    ' Left-click in paste mode inserts the clipboard at its insert position, then
                    ' restores the toolbar tool to leave paste mode; as the tool is no longer
                    ' HoverSelection, the following MouseUp does not reset it again.
                    ownerMap.InsertTiles()
                    mState.setStateFromToolBar(Globals.MapMakerMain.tbar)
                    Me.Invalidate()

                Case EditorState.ToolState.PaintOverlay
            End Select

        ElseIf e.Button = MouseButtons.Right Then
            ' Records the right-clicked tile so Paste Here and Tile Properties act on it.
            TileClipboard.setInsertXY(atX, atY)
            'disable/Enable context menu items corresponding to toolstate
            Dim idx As Integer
            ' In selection and paste modes every item is hidden, leaving the right-click to
            ' MouseUp, which clears the selection or cancels the paste.
            If mState.CurrentTool = EditorState.ToolState.SelectRect _
            OrElse mState.CurrentTool = EditorState.ToolState.HoverSelection Then
                For idx = 0 To 9
                    ContextMenuEdit.MenuItems(idx).Visible = False
                Next
            Else
                For idx = 0 To 1
                    ContextMenuEdit.MenuItems(idx).Visible = True
                Next
                For idx = 7 To 9
                    ContextMenuEdit.MenuItems(idx).Visible = True
                Next
                ' Paste items appear only when the clipboard has data: Paste Here and Paste As
                ' Selection are enabled, Paste As New stays disabled, and Paste Into Selection
                ' needs an existing selection.
                If TileClipboard.ContainsData Then
                    For idx = 2 To 6
                        ContextMenuEdit.MenuItems(idx).Visible = True
                    Next
                    ContextMenuEdit.MenuItems(3).Enabled = True
                    ContextMenuEdit.MenuItems(4).Enabled = False
                    ContextMenuEdit.MenuItems(6).Enabled = True
                    If mSelectedArea.IsAreaSelected Then
                        ContextMenuEdit.MenuItems(5).Enabled = True
                    Else
                        ContextMenuEdit.MenuItems(5).Enabled = False
                    End If
                Else
                    For idx = 2 To 6
                        ContextMenuEdit.MenuItems(idx).Visible = False
                    Next
                End If
            End If
            If Globals.MapMakerMain.tbutTileInfo.Pushed Then Globals.TilePropertyPage.showPropertyPage(Me, tileno)
        End If
    End Sub

    Private Sub FEditor_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        ' Releasing the right button with the selection tool clears any selection and disables the
        ' main menu's Paste Into Selection, which needs one.
        If e.Button = MouseButtons.Right And mState.CurrentTool = EditorState.ToolState.SelectRect Then
            If mSelectedArea.IsAreaSelected Then
                mSelectedArea.IsAreaSelected = False
                Me.Invalidate()
                Globals.MapMakerMain.MenuItemPasteIntoSelection.Enabled = False
            End If
        ElseIf mState.CurrentTool = EditorState.ToolState.HoverSelection Then
            'reset toolstate as right-click cancels paste also
            mState.setStateFromToolBar(Globals.MapMakerMain.tbar)
            Me.Invalidate()
        End If

        ' Any button release ends a drag selection in progress, passing the current
        ' client-to-screen offset to Selection.
        If mSelectedArea.Selecting Then
            mSelectedArea.endSelection(EditorOffset)
            Me.Invalidate()
        End If
    End Sub

    Private Sub mSelectedArea_ScrollEditor(ByVal fScrollHorz As Boolean, _
            ByVal scrollAmount As Integer) _
            Handles mSelectedArea.ScrollEditor
        ' Selection asks for this while a drag passes the window edge; changing Value runs
        ' DoScrollEvents, so the view and listeners follow. The amounts handed to moveSelection
        ' come from scrollAmount, which keeps Value in range.
        If fScrollHorz Then
            With Me.HScroller
                .Value = .Value + scrollAmount
            End With
        Else
            With Me.VScroller
                .Value = .Value + scrollAmount
            End With
        End If
    End Sub

    Private Sub FEditor_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Dim atX, atY As Integer
        ' Tile coordinates are computed first because the cursor, status bar and hover preview use
        ' them even when no button is down.
        tileXYfromScreenXY(e.X, e.Y, atX, atY)

        If e.Button = MouseButtons.Left And mSelectedArea.Selecting Then
            Dim x As Integer = e.X
            Dim y As Integer = e.Y
            ' Within 2 pixels of the left or top edge the view scrolls back; more than 16 pixels
            ' in from the right or bottom edge the point is clamped and the view scrolls forward.
            ' xx and yy stay zero unless the drag reaches an edge.
            Dim xx As Integer = 0, yy As Integer = 0
            'check mouse is within editor window
            If x < 2 Then
                xx = scrollAmount(HScroller, False)
                If x < 0 Then x = 0
            End If
            If x > Me.Width - 16 Then
                x = Me.Width - 16
                xx = scrollAmount(HScroller, True)
            End If
            If y < 2 Then
                yy = scrollAmount(VScroller, False)
            End If
            If y > Me.Height - 16 Then
                y = Me.Height - 16
                yy = scrollAmount(VScroller, True)
            End If

            mSelectedArea.moveSelection(x, y, EditorOffset, xx, yy)
        End If

        If ownerMap.IsTileXYvalid(atX, atY) Then
            Dim tileno As Integer
            tileno = ownerMap.GetTileNo(atX, atY)

            Dim id As Integer = mState.BrushID
            Select Case mState.CurrentTool
                Case EditorState.ToolState.PaintResource
                    ' The cursor shows whether the current resource brush may be placed on the
                    ' tile under the mouse.
                    If ownerMap.IsResourceAllowedOnTile(tileno, id) Then
                        Me.Cursor = System.Windows.Forms.Cursors.Hand
                    Else
                        Me.Cursor = System.Windows.Forms.Cursors.No
                    End If
                Case EditorState.ToolState.HoverSelection
                    ' Moving the insert point and redrawing makes the paste preview follow the
                    ' mouse.
                    TileClipboard.setInsertXY(atX, atY)
                    Me.Invalidate()
            End Select

            ' Left-dragging keeps applying the brush to each tile passed over; changeResource
            ' skips tiles that already hold the resource.
            If e.Button = MouseButtons.Left Then
                Select Case mState.CurrentTool
                    Case EditorState.ToolState.Arrow
                        If Globals.MapMakerMain.tbutTileInfo.Pushed Then Globals.TilePropertyPage.showPropertyPage(Me, tileno)

                    Case EditorState.ToolState.PaintTerrain
                        changeTerrain(tileno, id)

                    Case EditorState.ToolState.PaintResource
                        changeResource(tileno, id)
                End Select
            End If

            'Print Map information if mouse over a valid tile
            Globals.MapMakerMain.updateStatusPanelTile(ownerMap.TerrainResContString( _
                tileno, _
                Globals.Options.ShowResDesc, _
                Globals.Options.ShowContDesc _
                ), atX, atY)
            ' The brush name is derived from the whole editor state, so it reflects both tool and
            ' brush.
            Globals.MapMakerMain.updateStatusPanelBrush(ownerMap.BrushName(State))
        Else
            'null-out map status info if mouse not over a valid tile
            Globals.MapMakerMain.updateStatusPanelNullTile()
        End If

    End Sub

    Private Sub FEditor_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseWheel
        Dim scrollAmt As Integer
        With Me.VScroller
            ' Each wheel notch moves four small steps; up clamps at 0, down clamps at Maximum -
            ' LargeChange + 1. With SmallChange 1, Maximum 49 and LargeChange 10, value 30 moves
            ' to 34 while value 35 jumps to 40. A zero Delta does nothing.
            scrollAmt = .SmallChange * 4
            If e.Delta > 0 Then
                'Scroll Up
                If .Value > scrollAmt - 1 Then
                    .Value -= scrollAmt
                Else
                    .Value = 0
                End If
            ElseIf e.Delta < 0 Then
                'Scroll Down
                If .Value <= .Maximum - (.LargeChange + scrollAmt + 1) Then
                    .Value += scrollAmt
                Else
                    .Value = .Maximum - .LargeChange + 1
                End If
            End If
        End With
    End Sub

    Private Sub FEditor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave
        ' Leaving the window resets the cursor and clears the map section of the status bar;
        ' MouseEnter restores both.
        Me.Cursor = Cursors.Default
        With Globals.MapMakerMain
            .updateStatusPanelNullMap()
        End With
    End Sub

    Private Sub FEditor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter
        With Globals.MapMakerMain
            .updateStatusPanelMap(Map.Name, Map.Width, Map.Height)
            ' Cursor and help text depend on the tool in effect when the mouse enters; MouseMove
            ' then refines the resource cursor tile by tile.
            Select Case mState.CurrentTool
                Case EditorState.ToolState.PaintTerrain
                    Me.Cursor = Cursors.Hand
                    .updateStatusPanelHelp("L-click to place terrain")

                Case EditorState.ToolState.PaintResource
                    Me.Cursor = Cursors.No
                    .updateStatusPanelHelp("L-click to place resource")

                Case EditorState.ToolState.SelectRect
                    Me.Cursor = Cursors.Cross
                    .updateStatusPanelHelp("click and drag to select an area. CTRL-click to select a tile. R-click to deselect area.")

                Case EditorState.ToolState.Arrow
                    Me.Cursor = Cursors.Arrow
                    If TileClipboard.ContainsData Then
                        .updateStatusPanelHelp("Right-Click for paste options")
                    Else
                        .updateStatusPanelHelp("")
                    End If

                Case EditorState.ToolState.HoverSelection
                    Me.Cursor = Cursors.Arrow
                    .updateStatusPanelHelp("Left-Click to Paste")

                Case Else
                    Me.Cursor = Cursors.Arrow
                    .updateStatusPanelHelp("")
            End Select
        End With

    End Sub

    Private Sub FEditor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Ctrl state is kept in mState so a SelectRect click can toggle single tiles instead of
        ' starting a drag; it is only tracked while this form receives key events.
        If e.KeyCode = Keys.ControlKey Then
            mState.CtrlKeyState = True
        End If
    End Sub

    Private Sub FEditor_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyCode = Keys.ControlKey Then
            mState.CtrlKeyState = False
        End If
    End Sub

#End Region

#Region "'Manipulation' functions"

    Public Sub changeTerrain(ByVal tileNo As Integer, ByVal terrainID As Map.terrainTypePlus)
        ' The map applies the brush size and reports whether anything changed; only real changes
        ' are logged, so dragging over identical terrain adds no messages.
        If ownerMap.changeTerrain(tileNo, terrainID, mState.BrushSize) Then
            Globals.Output.AddMessage(ownerMap.Name, _
                "changed terrain to " & _
                ownerMap.TerrainPlusName(terrainID) & _
                " tile(" & ownerMap.Tile(tileNo).cordString & _
                ") " & mState.BrushSize.ToString)
        End If
    End Sub

    Public Function changeResource(ByVal tileNo As Integer, ByVal resourceID As Integer) As Boolean
        ' Edits the tile, then writes it back through the map's default property; nothing changes
        ' if the tile already has this resource or the map does not allow it there.
        Dim thisTile As Tile = ownerMap(tileNo)
        If thisTile.Resource <> resourceID AndAlso ownerMap.IsResourceAllowedOnTile(tileNo, resourceID) Then
            thisTile.Resource = resourceID
            ownerMap(tileNo) = thisTile

            Globals.Output.AddMessage(ownerMap.Name, _
                "changed resource to " & _
                ownerMap.GetResource(thisTile.Resource).Name & _
                " tile(" & thisTile.cordString & ")")


            ' Redraws directly here; when nothing changes the function ends without a Return and
            ' yields False, the Boolean default.
            Me.Invalidate()
            Return True

        End If
    End Function

#End Region

#Region "Analyse"

    'Test Of map analysis
    Public Function ShowAnalyse() As FAnalyse
        ' One analysis window is reused until it is closed and disposed; this editor is set as its
        ' owner, and every call re-runs analyseMap so the results match the current map.
        If thisAnalyser Is Nothing OrElse thisAnalyser.IsDisposed Then
            thisAnalyser = New FAnalyse
            thisAnalyser.Owner = Me
        End If
        thisAnalyser.analyseMap(Me)
        Return thisAnalyser
    End Function

    ''' <summary>
    ''' Selection raises this when its outline changes, so the form repaints.
    ''' </summary>
    Private Sub mSelectedArea_UpdateScreen() Handles mSelectedArea.UpdateScreen
        Me.Invalidate()
    End Sub

#End Region

#End Region

End Class
