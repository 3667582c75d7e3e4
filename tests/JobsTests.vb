''' <summary>
''' The program's other work, each through its menu or form as a user runs it.
''' </summary>
Public Class JobsTests

    ''' <summary>
    ''' Read from Globals on each use rather than held, so every test sees the main window current
    ''' at that moment.
    ''' </summary>
    Private Shared ReadOnly Property Main() As FMapMakerMain
        Get
            Return Globals.MapMakerMain
        End Get
    End Property

    ''' <summary>
    ''' Calls the main window's toolbar handler by name with a button index, in place of a toolbar
    ''' click.
    ''' </summary>
    Private Shared Sub MenuAction(ByVal index As Integer)
        CallMember(Main, "handleMenuItems", index)
    End Sub

    ''' <summary>
    ''' Finds the menu item in the named field and raises its Click, which runs the same handler as
    ''' a user's click.
    ''' </summary>
    Private Shared Sub ClickMenu(ByVal name As String)
        CType(FieldOf(Main, name), MenuItem).PerformClick()
    End Sub

    ''' <summary>
    ''' Panel 3 shows the tool, panel 4 the tile's description and panel 5 its coordinates, as the
    ''' first test checks.
    ''' </summary>
    Private Shared Function StatusText(ByVal panel As Integer) As String
        Return CType(FieldOf(Main, "StatusBarMain"), StatusBar).Panels(panel).Text
    End Function

    ''' <summary>
    ''' The output window's text, where loads, pastes and resizes are reported; the tests search it
    ''' with Contains.
    ''' </summary>
    Private Shared Function OutputText() As String
        Return CType(FieldOf(Main, "TextBoxOutput"), TextBox).Text
    End Function

    ''' <summary>
    ''' Writes a .biq of the given size to a temp file and returns its path; the view needs a map
    ''' this large to scroll.
    ''' </summary>
    Private Shared Function BigMap() As String
        Return MapWriter.WriteMap(UI.TempFile("big.biq"), Map.BICMode.BIQ, 60, 120)
    End Function

    ''' <summary>
    ''' With the Arrow tool over a large map, the status bar names the tile under the mouse, and the
    ''' scroll bars and wheel move the view.
    ''' </summary>
    <Fact>
    Public Sub ViewScrollsAndNamesTheTileUnderTheMouse()
        UI.Run(Sub()
                   Dim editor As FEditor = UI.OpenEditor(BigMap())
                   MenuAction(FMapMakerMain.menuArrowIndex)
                   Dim h As ScrollBar = FieldOf(editor, "HScroller")
                   Dim v As ScrollBar = FieldOf(editor, "VScroller")
                   ' h.Value counts tiles in x, while the status shows Y 20 for v.Value 10, so the
                   ' tile (5, 20) lies under the centre of the top-left tile on screen.
                   h.Value = 5
                   v.Value = 10
                   Dim p As Point = UI.TileCentre(editor, 0, 0)
                   UI.MouseMove(editor, p.X, p.Y)
                   Assert.Equal("X: 5   Y: 20", StatusText(5))
                   ' Panel 4 holds what TerrainResContString gives for the same tile with the
                   ' current options.
                   Assert.Equal(editor.Map.TerrainResContString(editor.Map.GetTileNo(5, 20), Globals.Options.ShowResDesc, Globals.Options.ShowContDesc), StatusText(4))
                   Assert.Equal("None: Arrow", StatusText(3))
                   ' One wheel notch down, delta -120, moves the vertical bar by 4, from 10 to 14;
                   ' one notch up brings it back to 10.
                   CallMember(editor, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, p.X, p.Y, -120))
                   Assert.Equal(14, v.Value)
                   CallMember(editor, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, p.X, p.Y, 120))
                   Assert.Equal(10, v.Value)
                   UI.CloseEditors()
               End Sub)
    End Sub

    ''' <summary>
    ''' Recent files are listed newest first, a reopened entry moves to the top, and an entry whose
    ''' file is gone is reported and opens nothing.
    ''' </summary>
    <Fact>
    Public Sub RecentFilesReopenAMap()
        UI.Run(Sub()
                   UI.OpenEditor(UI.Sample("bic"))
                   UI.OpenEditor(UI.Sample("bix"))
                   UI.CloseEditors()
                   ' The recent-files list shows once maps have been opened, with the last one
                   ' opened first.
                   Dim list As MenuItem = FieldOf(Main, "MenuItemFileList")
                   Assert.True(list.Visible)
                   Assert.EndsWith("sample.bix", list.MenuItems(0).Text)
                   Assert.EndsWith("sample.bic", list.MenuItems(1).Text)
                   ' Reopening the second entry, the .bic, moves it to the top. DoEvents lets the
                   ' queued messages run before the checks.
                   list.MenuItems(1).PerformClick()
                   Application.DoEvents()
                   Assert.Equal(UI.Sample("bic"), Main.ActiveEditorChild.Map.FilePathName)
                   Assert.EndsWith("sample.bic", list.MenuItems(0).Text)
                   UI.CloseEditors()

                   ' a recent file that is gone is reported, and the program goes on
                   Dim gone As String = UI.TempFile("gone.bic")
                   ' A copy under a new name lets the test delete it without touching the sample.
                   File.Copy(UI.Sample("bic"), gone, True)
                   UI.OpenEditor(gone)
                   UI.CloseEditors()
                   File.Delete(gone)
                   ' AnswerOK returns the text of the message it answered; the failed load is
                   ' logged, and no editor is left open.
                   Assert.Contains("Cannot find file", UI.AnswerOK(Sub() list.MenuItems(0).PerformClick()))
                   Assert.Contains("gone.bic]  Load Aborted", OutputText())
                   Assert.Null(Main.ActiveEditorChild)
               End Sub)
    End Sub

    ''' <summary>
    ''' Selection by dragged box, by Ctrl-clicks, and through the Selection menu's remove, all and
    ''' none items, then a drop by right-click.
    ''' </summary>
    <Fact>
    Public Sub SelectByBoxByCtrlClickAndByTheSelectionMenu()
        UI.Run(Sub()
                   Dim editor As FEditor = UI.OpenEditor(UI.Sample("bic"))
                   MenuAction(FMapMakerMain.menuSelectIndex)
                   Dim a As Point = UI.TileCentre(editor, 2, 2)
                   Dim b As Point = UI.TileCentre(editor, 6, 9)
                   ' release:=False keeps the button down so the move drags the box; OnMouseUp is
                   ' then called directly to end it.
                   UI.Click(editor, a.X, a.Y, release:=False)
                   UI.MouseMove(editor, b.X, b.Y, MouseButtons.Left)
                   CallMember(editor, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, b.X, b.Y, 0))
                   ' From (2,2) to (6,9) covers 5 columns and 8 rows: 40 tiles.
                   Assert.Equal(5 * 8, editor.Selection.SelectedTilesArray.Length)
                   Assert.True(editor.Map(4, 5).Selected)

                   ' a small box whose corners fall in rows that run backwards selects nothing
                   Dim c As Point = UI.TileCentre(editor, 4, 4) + New Size(-14, 6)
                   Dim d As Point = UI.TileCentre(editor, 4, 4) + New Size(0, 7)
                   UI.Click(editor, c.X, c.Y, release:=False)
                   UI.MouseMove(editor, d.X, d.Y, MouseButtons.Left)
                   CallMember(editor, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, d.X, d.Y, 0))
                   ' An empty selection leaves SelectedTilesArray as Nothing, not as an empty
                   ' array.
                   Assert.False(editor.Selection.IsAreaSelected)
                   Assert.Null(editor.Selection.SelectedTilesArray)
                   ' The 40-tile box is made again for the Ctrl-click checks.
                   UI.Click(editor, a.X, a.Y, release:=False)
                   UI.MouseMove(editor, b.X, b.Y, MouseButtons.Left)
                   CallMember(editor, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, b.X, b.Y, 0))

                   ' Ctrl-click drops one tile and adds another
                   CallMember(editor, "OnKeyDown", New KeyEventArgs(Keys.ControlKey))
                   c = UI.TileCentre(editor, 4, 5)
                   UI.Click(editor, c.X, c.Y)
                   c = UI.TileCentre(editor, 12, 12)
                   UI.Click(editor, c.X, c.Y)
                   CallMember(editor, "OnKeyUp", New KeyEventArgs(Keys.ControlKey))
                   Assert.False(editor.Map(4, 5).Selected)
                   Assert.True(editor.Map(12, 12).Selected)
                   ' One tile dropped and one added keeps the count at 40.
                   Assert.Equal(40, editor.Selection.SelectedTilesArray.Length)

                   ClickMenu("MenuItemSelectionRemoveWater")
                   Assert.True(editor.Selection.SelectedTilesArray.All(Function(t) editor.Map(t.X, t.Y).IsLand))
                   Dim land As Integer = editor.Selection.SelectedTilesArray.Length
                   ' WhileModal runs the first lambda against the modal window that the second one
                   ' opens: it picks Grassland in the brush list and presses OK.
                   UI.WhileModal(Sub(f)
                                     CType(f.Controls.Find("dropDownBrushes", True)(0), ComboBox).SelectedIndex = Map.terrainTypePlus.Grassland
                                     CType(f.Controls.Find("ButtonOK", True)(0), Button).PerformClick()
                                 End Sub,
                                 Sub() ClickMenu("MenuItemSelectionRemoveTerrain"))
                   ' Removing the Grassland tiles shrinks the land-only selection, which needs the
                   ' box to hold some Grassland.
                   Assert.True(editor.Selection.SelectedTilesArray.Length < land)
                   Assert.DoesNotContain(editor.Selection.SelectedTilesArray, Function(t) editor.Map(t.X, t.Y).TerrainPlus = Map.terrainTypePlus.Grassland)
                   ClickMenu("MenuItemSelectionRemoveLand")
                   ' With the water already gone, removing land leaves nothing selected.
                   Assert.False(editor.Selection.IsAreaSelected)

                   ClickMenu("MenuItemSelectionAll")
                   ' All 400 tiles of the .bic sample.
                   Assert.Equal(400, editor.Selection.SelectedTilesArray.Length)
                   ClickMenu("MenuItemSelectionNone")
                   Assert.False(editor.Selection.IsAreaSelected)
                   Assert.False(editor.Map(0, 0).Selected)

                   ' a right-click drops the selection
                   ClickMenu("MenuItemSelectionAll")
                   UI.Click(editor, b.X, b.Y, MouseButtons.Right)
                   Assert.False(editor.Selection.IsAreaSelected)
                   UI.CloseEditors()
               End Sub)
    End Sub

    ''' <summary>
    ''' Copies from a .biq and pastes into a .bix, either as a hovering selection placed by the
    ''' mouse or at a right-clicked tile.
    ''' </summary>
    <Fact>
    Public Sub CopyThenPasteAsHoveringSelectionOrHere()
        UI.Run(Sub()
                   Dim source As FEditor = UI.OpenEditor(UI.Sample("biq"))
                   MenuAction(FMapMakerMain.menuSelectIndex)
                   ' toggleSelectedTile builds the two-tile selection directly, without a drag.
                   source.Selection.toggleSelectedTile(6, 6)
                   source.Selection.toggleSelectedTile(7, 6)
                   ClickMenu("MenuItemCopy")
                   Dim copied As Map.terrainType = source.Map(6, 6).TerrainFill

                   Dim target As FEditor = UI.OpenEditor(UI.Sample("bix"))
                   MenuAction(FMapMakerMain.menuArrowIndex)
                   ' Pasting as a selection switches the target to HoverSelection;
                   ' setToolBar2State leaves the tool buttons as they are while it lasts.
                   ClickMenu("MenuItemPasteAsSelection")
                   Assert.Equal(EditorState.ToolState.HoverSelection, target.State.CurrentTool)
                   Dim p As Point = UI.TileCentre(target, 1, 14)
                   UI.MouseMove(target, p.X, p.Y)
                   ' Moving the mouse sets the insert point to the tile under it, which
                   ' getInsertAt reports.
                   Assert.Equal(New Point(1, 14), TileClipboard.getInsertAt)
                   ' a right-click cancels
                   UI.Click(target, p.X, p.Y, MouseButtons.Right)
                   ' A right-click ends the paste in Arrow, the tool pushed before it, and writes
                   ' nothing.
                   Assert.Equal(EditorState.ToolState.Arrow, target.State.CurrentTool)
                   Assert.NotEqual(copied, target.Map(1, 14).TerrainFill)

                   ClickMenu("MenuItemPasteAsSelection")
                   UI.MouseMove(target, p.X, p.Y)
                   UI.Click(target, p.X, p.Y)
                   Assert.Equal(copied, target.Map(1, 14).TerrainFill)
                   ' The tiles keep their spacing: the copy's second tile, from (7,6), lands one
                   ' to the right at (2,14).
                   Assert.Equal(source.Map(7, 6).TerrainFill, target.Map(2, 14).TerrainFill)
                   Assert.Equal(EditorState.ToolState.Arrow, target.State.CurrentTool)

                   ' the editor's right-click menu: Paste Here
                   p = UI.TileCentre(target, 15, 2)
                   UI.Click(target, p.X, p.Y, MouseButtons.Right)
                   ' Item 3 of the editor's right-click menu is Paste Here, which pastes at the
                   ' tile clicked.
                   Assert.True(CType(FieldOf(target, "ContextMenuEdit"), ContextMenu).MenuItems(3).Visible)
                   CType(FieldOf(target, "ContextMenuEdit"), ContextMenu).MenuItems(3).PerformClick()
                   Assert.Equal(copied, target.Map(15, 2).TerrainFill)
                   Assert.Contains("2 Tiles Inserted at: 15, 2", OutputText())

                   ' with an area selected it offers Paste Into Selection
                   target.Selection.toggleSelectedTile(6, 5)
                   target.Selection.toggleSelectedTile(6, 6)
                   UI.Click(target, p.X, p.Y, MouseButtons.Right)
                   ' With an area selected, item 5, Paste Into Selection, is enabled.
                   Assert.True(CType(FieldOf(target, "ContextMenuEdit"), ContextMenu).MenuItems(5).Enabled)

                   ' tiles from an odd row pasted on an even row at the left edge: the one that
                   ' falls off the edge is left out
                   ClickMenu("MenuItemCopy")
                   ' Read before the paste, to show afterwards that it is unchanged.
                   Dim edgeTerrain As Map.terrainType = target.Map(19, 2).TerrainFill
                   p = UI.TileCentre(target, 0, 2)
                   UI.Click(target, p.X, p.Y, MouseButtons.Right)
                   CType(FieldOf(target, "ContextMenuEdit"), ContextMenu).MenuItems(3).PerformClick()
                   ' Of the two copied tiles, from rows 5 and 6, only one lands; the output
                   ' reports 1.
                   Assert.Contains("1 Tiles Inserted at: 0, 2", OutputText())
                   ' (19,2) keeps both its x and its terrain, so the tile left out is not written
                   ' anywhere else in the row.
                   Assert.Equal(19, target.Map(19, 2).XCoOrd)
                   Assert.Equal(edgeTerrain, target.Map(19, 2).TerrainFill)
                   UI.CloseEditors()
               End Sub)
    End Sub

    ''' <summary>
    ''' Three routes to the grid switch, each keeping the editor's GridToggle, the toolbar button
    ''' and the menu check together.
    ''' </summary>
    <Fact>
    Public Sub TheGridIsSwitchedByTheViewMenuTheToolbarAndTheEditorsMenu()
        UI.Run(Sub()
                   Dim editor As FEditor = UI.OpenEditor(UI.Sample("bic"))
                   Dim gridButton As ToolBarButton = CType(FieldOf(Main, "tbar"), ToolBar).Buttons(FMapMakerMain.menuGridIndex)
                   Dim was As Boolean = editor.State.GridToggle
                   ' The View menu flips GridToggle and pushes or releases the toolbar button to
                   ' match.
                   ClickMenu("MenuItemGrid")
                   Assert.Equal(Not was, editor.State.GridToggle)
                   Assert.Equal(Not was, gridButton.Pushed)
                   ' Item 0 of the editor's right-click menu flips it back and carries the check
                   ' mark.
                   CType(FieldOf(editor, "ContextMenuEdit"), ContextMenu).MenuItems(0).PerformClick()
                   Assert.Equal(was, editor.State.GridToggle)
                   Assert.Equal(was, CType(FieldOf(editor, "ContextMenuEdit"), ContextMenu).MenuItems(0).Checked)
                   ' Pushed is set first, as a real click would leave it, before the handler runs.
                   gridButton.Pushed = Not was
                   CallMember(Main, "toolBar_ButtonClick", Main, New ToolBarButtonClickEventArgs(gridButton))
                   Assert.Equal(Not was, editor.State.GridToggle)
                   UI.CloseEditors()
               End Sub)
    End Sub

    ''' <summary>
    ''' The minimap follows the large map: clicks move the editor's view, zooming changes the
    ''' window's height, and with refresh off changes wait for the refresh button.
    ''' </summary>
    <Fact>
    Public Sub TheMiniMapMovesTheEditorsViewAndZooms()
        UI.Run(Sub()
                   Dim editor As FEditor = UI.OpenEditor(BigMap())
                   Dim button As ToolBarButton = CType(FieldOf(Main, "tbar"), ToolBar).Buttons(FMapMakerMain.menuMiniMapIndex)
                   ' Released first, so the menu click shows the minimap whatever its earlier
                   ' state.
                   button.Pushed = False
                   ClickMenu("MenuItemMiniMap")
                   Dim mini As FMiniMap = Globals.MiniMap
                   Assert.True(mini.Visible)
                   Dim picture As PictureBox = FieldOf(mini, "PictureBoxMiniMap")
                   ' A click in the middle of the minimap scrolls the editor away from its left
                   ' edge.
                   UI.Click(picture, picture.Width \ 2, picture.Height \ 2)
                   Dim h As ScrollBar = FieldOf(editor, "HScroller")
                   Assert.True(h.Value > 0)
                   Dim height As Integer = mini.Height
                   Dim tools As ToolBar = FieldOf(mini, "ToolBarMiniMap")
                   CallMember(mini, "ToolBarMiniMap_ButtonClick", tools, New ToolBarButtonClickEventArgs(tools.Buttons(FMiniMap.menuDisplayZoomout)))
                   ' Zooming out makes the minimap window 50 pixels taller.
                   Assert.Equal(height + 50, mini.Height)
                   ' the whole map shows, and the view reaches its east edge
                   Assert.Equal(mini.ClientSize.Width, picture.Width)
                   ' A click on the last column and one just past it give the same HScroller
                   ' value: the view stops at the map's east edge.
                   UI.Click(picture, mini.ClientSize.Width - 1, picture.Height \ 2)
                   Dim east As Integer = h.Value
                   UI.Click(picture, picture.Width, picture.Height \ 2)
                   Assert.Equal(east, h.Value)
                   ' zooming in stops at the window's floor
                   For i As Integer = 1 To 20
                       CallMember(mini, "ToolBarMiniMap_ButtonClick", tools, New ToolBarButtonClickEventArgs(tools.Buttons(FMiniMap.menuDisplayZoomIn)))
                   Next
                   ' Twenty zoom-ins reach the window's MinimumSize height and stay there.
                   Assert.Equal(mini.MinimumSize.Height, mini.Height)

                   ' with refresh off a change waits for the refresh button
                   mini.ToggleRefresh(False)
                   Dim refresh As Button = FieldOf(mini, "ButtonRefresh")
                   ' With refresh off, a terrain change only enables the refresh button, and
                   ' pressing the button disables it again.
                   editor.changeTerrain(0, Map.terrainTypePlus.Desert)
                   Assert.True(refresh.Enabled)
                   refresh.PerformClick()
                   Assert.False(refresh.Enabled)
                   ' Refresh is switched back on and the minimap hidden, leaving both as they were
                   ' for the other tests.
                   mini.ToggleRefresh(True)
                   ClickMenu("MenuItemMiniMap")
                   Assert.False(mini.Visible)
                   UI.CloseEditors()
               End Sub)
    End Sub

    <Fact>
    Public Sub MapPropertiesShowTheMapsData()
        UI.Run(Sub()
                   Dim editor As FEditor = UI.OpenEditor(UI.Sample("biq"))
                   ClickMenu("MenuItemMapProperties")
                   Dim page As FPropertyPageMap = Globals.MapPropertyPage
                   Assert.True(page.Visible)
                   ' The .biq sample's title, BIC mode, size and continent count, as the page
                   ' shows them.
                   Assert.StartsWith("Test Map", page.Controls.Find("textboxMapTitle", True)(0).Text)
                   Assert.Equal("BIC Mode:   BIQ", page.Controls.Find("LabelBICMode", True)(0).Text)
                   Assert.Equal("40 x 20", page.Controls.Find("LabelSize", True)(0).Text)
                   Assert.Equal("2", page.Controls.Find("LabelContinents", True)(0).Text)
                   Dim amounts As ComboBox = page.Controls.Find("ComboAmountResources", True)(0)
                   ' Choosing index 2 in the amounts list shows "2" in the label beside it.
                   amounts.SelectedIndex = 2
                   Assert.Equal("2", page.Controls.Find("LabelAmountResources", True)(0).Text)
                   ClickMenu("MenuItemMapProperties")
                   UI.CloseEditors()
               End Sub)
    End Sub

    ''' <summary>
    ''' Changes made on the tile page reach the map at once; moving on, Cancel and OK decide whether
    ''' they stay.
    ''' </summary>
    <Fact>
    Public Sub TilePropertiesChangeTheTileAndCancelRollsBack()
        UI.Run(Sub()
                   Dim editor As FEditor = UI.OpenEditor(UI.Sample("bic"))
                   MenuAction(FMapMakerMain.menuArrowIndex)
                   ClickMenu("MenuItemTileProperties")
                   Dim page As FPropertyPageTile = Globals.TilePropertyPage
                   Dim p As Point = UI.TileCentre(editor, 6, 8)
                   ' With Arrow and the page open, a click on a tile selects it in the page by
                   ' tile number.
                   UI.Click(editor, p.X, p.Y)
                   Dim tileNo As Integer = editor.Map.GetTileNo(6, 8)
                   Assert.Equal(tileNo, CType(page.Controls.Find("ComboTileNo", True)(0), ComboBox).SelectedIndex)
                   Dim startLoc As CheckBox = page.Controls.Find("CheckStartLoc", True)(0)
                   ' Checking the box changes the map at once, before OK.
                   startLoc.Checked = True
                   Assert.True(editor.Map(tileNo).StartLoc)

                   ' "No" to keeping the change restores the tile, and Cancel rolls back the next one
                   Dim combo As ComboBox = page.Controls.Find("ComboTileNo", True)(0)
                   ' Moving to the next tile asks whether to keep the change; answering No
                   ' restores the start location of (6,8).
                   UI.WhileModal(Sub(f) f.DialogResult = DialogResult.No, Sub() combo.SelectedIndex = tileNo + 1)
                   Assert.False(editor.Map(tileNo).StartLoc)
                   startLoc.Checked = True
                   Assert.True(editor.Map(tileNo + 1).StartLoc)
                   ' Cancel undoes the change made to the next tile since it was shown.
                   CType(page.Controls.Find("ButtonCancel", True)(0), Button).PerformClick()
                   Application.DoEvents()
                   Assert.False(editor.Map(tileNo + 1).StartLoc)

                   ' OK keeps the change; the page opened from the editor's right-click menu
                   UI.Click(editor, p.X, p.Y, MouseButtons.Right)
                   Dim menu As ContextMenu = FieldOf(editor, "ContextMenuEdit")
                   ' Item 8 of the right-click menu opens the page and is then checked, while item
                   ' 5 is not.
                   menu.MenuItems(8).PerformClick()
                   page = Globals.TilePropertyPage
                   Assert.True(menu.MenuItems(8).Checked)
                   Assert.False(menu.MenuItems(5).Checked)
                   CType(page.Controls.Find("CheckStartLoc", True)(0), CheckBox).Checked = True
                   ' OK keeps the checked start location on the tile.
                   CType(page.Controls.Find("buttonOK", True)(0), Button).PerformClick()
                   Application.DoEvents()
                   Assert.True(editor.Map(tileNo).StartLoc)
                   UI.CloseEditors()
               End Sub)
    End Sub

    ''' <summary>
    ''' Resizes the .bix through its dialog, where right and bottom follow the width, the height and
    ''' the offsets.
    ''' </summary>
    <Fact>
    Public Sub ResizeWithItsPreview()
        UI.Run(Sub()
                   Dim editor As FEditor = UI.OpenEditor(UI.Sample("bix"))
                   Dim dlg As New FResizeDialog(editor)
                   dlg.Show()
                   CType(dlg.Controls.Find("newWidth", True)(0), NumericUpDown).Value = 48
                   CType(dlg.Controls.Find("newHeight", True)(0), NumericUpDown).Value = 24
                   CType(dlg.Controls.Find("newLeft", True)(0), NumericUpDown).Value = 4
                   CType(dlg.Controls.Find("newTop", True)(0), NumericUpDown).Value = 2
                   ' from growing to shrinking with the offsets set, and back
                   CType(dlg.Controls.Find("newWidth", True)(0), NumericUpDown).Value = 32
                   CType(dlg.Controls.Find("newHeight", True)(0), NumericUpDown).Value = 16
                   ' -8 and -4 are the change in width and height alone, 32 - 40 and 16 - 20,
                   ' although the offsets were set to 4 and 2.
                   Assert.Equal(-8D, CType(dlg.Controls.Find("newRight", True)(0), NumericUpDown).Value)
                   Assert.Equal(-4D, CType(dlg.Controls.Find("newBottom", True)(0), NumericUpDown).Value)
                   CType(dlg.Controls.Find("newWidth", True)(0), NumericUpDown).Value = 48
                   CType(dlg.Controls.Find("newHeight", True)(0), NumericUpDown).Value = 24
                   ' The offsets are entered again after the sizes, so they stand at 4 and 2 when
                   ' OK is pressed.
                   CType(dlg.Controls.Find("newLeft", True)(0), NumericUpDown).Value = 4
                   CType(dlg.Controls.Find("newTop", True)(0), NumericUpDown).Value = 2
                   dlg.Refresh()
                   CType(dlg.Controls.Find("buttonOK", True)(0), Button).PerformClick()
                   dlg.Dispose()
                   ' The dialog's width of 48 shows as 24 in Map.Width, while the height is 24 in
                   ' both, as the output message shows.
                   Assert.Equal(24, editor.Map.Width)
                   Assert.Equal(24, editor.Map.Height)
                   Assert.True(editor.Map(12, 12).StartLoc)
                   ' The new corner is Coast, as every added tile is.
                   Assert.Equal(Map.terrainType.Coast, editor.Map(0, 0).TerrainFill)
                   Assert.Contains("Resized Map: 40, 20 => 48, 24", OutputText())
                   UI.CloseEditors()
               End Sub)
    End Sub

    ''' <summary>
    ''' Nudges the .bic sample one step right and one step down; tiles pushed off an edge come back
    ''' on the opposite side.
    ''' </summary>
    <Fact>
    Public Sub NudgeShiftsTheMapWithWrapAround()
        UI.Run(Sub()
                   Dim editor As FEditor = UI.OpenEditor(UI.Sample("bic"))
                   Dim corner As Map.terrainType = editor.Map(19, 19).TerrainFill
                   Dim dlg As New FNudgeMapDialog(editor)
                   dlg.Show()
                   CType(dlg.Controls.Find("ButtonNudgeRight", True)(0), Button).PerformClick()
                   CType(dlg.Controls.Find("ButtonNudgeDown", True)(0), Button).PerformClick()
                   dlg.Refresh()
                   ' Apply nudges and sets the boxes back to 0, so OK nudges no further
                   CType(dlg.Controls.Find("ButtonApply", True)(0), Button).PerformClick()
                   Assert.Equal(0D, CType(dlg.Controls.Find("newShiftInX", True)(0), NumericUpDown).Value)
                   Assert.Equal(0D, CType(dlg.Controls.Find("newShiftInY", True)(0), NumericUpDown).Value)
                   CType(dlg.Controls.Find("buttonOK", True)(0), Button).PerformClick()
                   dlg.Dispose()
                   ' The start location ends at (11,12), and the old corner tile (19,19) wraps
                   ' round to (0,1).
                   Assert.True(editor.Map(11, 12).StartLoc)
                   Assert.Equal(corner, editor.Map(0, 1).TerrainFill)
                   ' The moved tile's own coordinates are rewritten to match its new place.
                   Assert.Equal(New Point(0, 1), New Point(editor.Map(0, 1).XCoOrd, editor.Map(0, 1).YCoOrd))
                   UI.CloseEditors()
               End Sub)
    End Sub

    ''' <summary>
    ''' The analyser's table for the whole map and for a selection, rebuilt on each edit while the
    ''' analyser is open.
    ''' </summary>
    <Fact>
    Public Sub TheAnalyserCountsTheContinentsOfTheMapAndOfASelection()
        UI.Run(Sub()
                   Dim editor As FEditor = UI.OpenEditor(UI.Sample("bic"))
                   ClickMenu("MenuItemAnalyser")
                   Dim analyser As FAnalyse = Main.MdiChildren.OfType(Of FAnalyse).Single()
                   Dim table As ListView = analyser.Controls.Find("ListViewAnalysis", True)(0)
                   ' Three rows for the whole map; row 1 counts water tiles and row 2 land, as the
                   ' checks below use them.
                   Assert.Equal(3, table.Items.Count)
                   ' the sample's strategic resources are its first eight
                   Dim strats As CheckedListBox = analyser.Controls.Find("dropDownStrats", True)(0)
                   Assert.Equal(Enumerable.Range(0, 8).Select(Function(i) "Good" & i), strats.Items.Cast(Of String)())
                   Dim land As Integer = editor.Map.TileArray.Count(Function(t) t.IsLand)
                   Assert.Equal((400 - land).ToString, table.Items(1).SubItems(2).Text)
                   Assert.Equal(land.ToString, table.Items(2).SubItems(2).Text)
                   ' the first column's label runs down from its top
                   Dim graph As PictureBox = analyser.Controls.Find("PictureGraph", True)(0)
                   Dim shot As New Bitmap(graph.Width, graph.Height)
                   graph.DrawToBitmap(shot, New Rectangle(Point.Empty, graph.Size))
                   ' A dark pixel somewhere in a 16 by 10 area near the top of the first column
                   ' shows that the label was drawn there.
                   Assert.True(Enumerable.Range(26, 10).Any(Function(y) Enumerable.Range(30, 16).Any(Function(x) shot.GetPixel(x, y).R < 80)))

                   ' unchecking an entry hides its column
                   strats.SetItemChecked(2, False)
                   Application.DoEvents()
                   ' The column of the third strategic resource, after 5 fixed columns and one per
                   ' terrain, gets width 0.
                   Assert.Equal(0, table.Columns(5 + editor.Map.NoOfTerrains + 2).Width)

                   ' map edits are followed, in a new table
                   Dim hills As Integer = CInt(table.Items(0).SubItems(4 + Map.terrainType.Hills).Text)
                   ' Any edit rebuilds the table: the old ListView is disposed, and the new one
                   ' counts one more Hills, which needs (0,0) not to have been Hills before.
                   editor.changeTerrain(editor.Map.GetTileNo(0, 0), Map.terrainTypePlus.Hills)
                   Assert.True(table.IsDisposed)
                   table = analyser.Controls.Find("ListViewAnalysis", True)(0)
                   Assert.Equal((hills + 1).ToString, table.Items(0).SubItems(4 + Map.terrainType.Hills).Text)

                   ' once closed it follows them no more
                   analyser.Close()
                   editor.changeTerrain(editor.Map.GetTileNo(1, 1), Map.terrainTypePlus.Hills)
                   ' After Close the analyser keeps the same ListView, so later edits no longer
                   ' rebuild it.
                   Assert.Same(table, FieldOf(analyser, "mListView"))

                   ' of a selection
                   editor.Selection.toggleSelectedTile(6, 6)
                   editor.Selection.toggleSelectedTile(7, 7)
                   ClickMenu("MenuItemAnalyser")
                   analyser = Main.MdiChildren.OfType(Of FAnalyse).Single()
                   ' Switching to the selection analysis builds a new table with two rows,
                   ' counting the 2 selected tiles.
                   CType(analyser.Controls.Find("toggleSelectionAnalysis", True)(0), RadioButton).Checked = True
                   table = analyser.Controls.Find("ListViewAnalysis", True)(0)
                   Assert.Equal(2, table.Items.Count)
                   Assert.Equal("2", table.Items(1).SubItems(2).Text)
                   analyser.Refresh()
                   analyser.Close()
                   UI.CloseEditors()
               End Sub)
    End Sub

    ''' <summary>
    ''' Options applied from the dialog change the debug level, overlays, status text, coordinates
    ''' and message limit.
    ''' </summary>
    <Fact>
    Public Sub OptionsTakeEffect()
        UI.Run(Sub()
                   Dim editor As FEditor = UI.OpenEditor(UI.Sample("bic"))
                   Dim dlg As New FOptions()
                   dlg.Show()
                   CType(dlg.Controls.Find("showContDesc", True)(0), CheckBox).Checked = True
                   CType(dlg.Controls.Find("cordStyleInternal", True)(0), RadioButton).Checked = True
                   CType(dlg.Controls.Find("overlayGfx", True)(0), CheckBox).Checked = False
                   CType(dlg.Controls.Find("debugLevel2", True)(0), RadioButton).Checked = True
                   CType(dlg.Controls.Find("MaxMessagesPicker", True)(0), NumericUpDown).Value = 3
                   CType(dlg.Controls.Find("ButtonApply", True)(0), Button).PerformClick()

                   ' Debug level 2 becomes TraceLevel.Warning.
                   Assert.Equal(TraceLevel.Warning, Globals.DebugSwitch.Level)
                   Assert.False(Globals.Options.mOverlays.SwitchAll)
                   Dim p As Point = UI.TileCentre(editor, 6, 6)
                   UI.MouseMove(editor, p.X, p.Y)
                   ' Continent descriptions now show in the status bar.
                   Assert.Contains("(Cont ID: 1)", StatusText(4))
                   Globals.MapPropertyPage.showPropertyPage(editor.Map)
                   ' With internal coordinates, the .bic sample's size reads 20 x 20.
                   Assert.Equal("20 x 20", Globals.MapPropertyPage.Controls.Find("LabelSize", True)(0).Text)
                   Globals.MapPropertyPage.Close()
                   For i As Integer = 1 To 5
                       Globals.Output.AddMessage("test", "message " & i)
                   Next
                   ' With the limit at 3, five messages leave three.
                   Assert.Equal(3, Globals.Output.CurrentNoMessages)
                   CType(dlg.Controls.Find("ButtonPurgeMessages", True)(0), Button).PerformClick()
                   Assert.Equal("", OutputText())

                   ' The choices are set back and applied, so later tests start from them.
                   CType(dlg.Controls.Find("showContDesc", True)(0), CheckBox).Checked = False
                   CType(dlg.Controls.Find("cordStyleNormal", True)(0), RadioButton).Checked = True
                   CType(dlg.Controls.Find("overlayGfx", True)(0), CheckBox).Checked = True
                   CType(dlg.Controls.Find("debugLevel4", True)(0), RadioButton).Checked = True
                   CType(dlg.Controls.Find("MaxMessagesPicker", True)(0), NumericUpDown).Value = 40
                   CType(dlg.Controls.Find("ButtonApply", True)(0), Button).PerformClick()
                   dlg.Close()
                   UI.CloseEditors()
               End Sub)
    End Sub

    ''' <summary>
    ''' Tiling vertically puts the editors side by side at the same Top, and tiling horizontally
    ''' puts them one above the other at the same Left.
    ''' </summary>
    <Fact>
    Public Sub WindowsAreLaidOutAndTheInfoPanelIsSwitched()
        UI.Run(Sub()
                   Dim first As FEditor = UI.OpenEditor(UI.Sample("bic"))
                   Dim second As FEditor = UI.OpenEditor(UI.Sample("bix"))
                   ClickMenu("MenuItemTileVertical")
                   ' Side by side: same Top, different Left.
                   Assert.Equal(first.Top, second.Top)
                   Assert.NotEqual(first.Left, second.Left)
                   ClickMenu("MenuItemTileHorizontal")
                   Assert.Equal(first.Left, second.Left)
                   Assert.NotEqual(first.Top, second.Top)
                   ClickMenu("MenuItemTileCascade")
                   Assert.NotEqual(first.Left, second.Left)

                   Dim panel As Panel = FieldOf(Main, "PanelInfo")
                   ClickMenu("MenuItemInfoPanel")
                   ' The menu's check mark follows the panel's visibility, and each click flips
                   ' it.
                   Assert.Equal(panel.Visible, CType(FieldOf(Main, "MenuItemInfoPanel"), MenuItem).Checked)
                   Dim shown As Boolean = panel.Visible
                   ClickMenu("MenuItemInfoPanel")
                   Assert.Equal(Not shown, panel.Visible)
                   Assert.Contains("sample.bix]  Loaded", OutputText())
                   UI.CloseEditors()
               End Sub)
    End Sub

    ''' <summary>
    ''' Closing the main window writes options that ReadOptionsXML reads back.
    ''' </summary>
    <Fact>
    Public Sub ExitSavesTheWindowPlacesAndSettings()
        UI.Run(Sub()
                   UI.StartProgram()
                   Main.Location = New Point(30, 40)
                   ' Changed just before closing and set back afterwards, so reading False after
                   ' ReadOptionsXML shows it came from the saved options.
                   Globals.Options.UpdateMiniMap = False
                   CallMember(Main, "FMapMakerMain_Closing", Main, New System.ComponentModel.CancelEventArgs())
                   Globals.Options.UpdateMiniMap = True
                   Globals.ReadOptionsXML()
                   ' The window's place and size, written on closing, are read back.
                   Assert.Equal(New Point(30, 40), Globals.Options.PrefsMapMakerMain.Location)
                   Assert.Equal(Main.Size, Globals.Options.PrefsMapMakerMain.Size)
                   Assert.False(Globals.Options.UpdateMiniMap)
                   ' Put back for the tests that follow.
                   Globals.Options.UpdateMiniMap = True
               End Sub)
    End Sub

End Class
