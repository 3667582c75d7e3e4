''' <summary>
''' Painting terrain and resources: each editor's EditorState, set from the toolbar.
''' </summary>
Public Class EditorStateTests

    ''' <summary>
    ''' Reaches the main form's toolbar through FieldOf, so the assertions see the buttons that
    ''' setToolBar2State pushes.
    ''' </summary>
    Private Shared Function Tbar() As ToolBar
        Return CType(FieldOf(Globals.MapMakerMain, "tbar"), ToolBar)
    End Function

    ''' <summary>
    ''' Counts over the whole TileArray, so a count tells how many tiles were painted only when the
    ''' sample held none of that terrain before.
    ''' </summary>
    Private Shared Function CountOf(ByVal theMap As Map, ByVal terrain As Map.terrainTypePlus) As Integer
        Return theMap.TileArray.Count(Function(t) t.TerrainPlus = terrain)
    End Function

    ''' <summary>
    ''' Each brush button gives (2n+1)² tiles, n being its BrushSizeX value: size5x5 is 2, so 5 × 5
    ''' = 25 tiles.
    ''' </summary>
    <Theory>
    <InlineData(FMapMakerMain.menuBrush1Index, 1)>
    <InlineData(FMapMakerMain.menuBrush2Index, 9)>
    <InlineData(FMapMakerMain.menuBrush3Index, 25)>
    <InlineData(FMapMakerMain.menuBrush4Index, 49)>
    Public Sub TheBrushSizePaintsTheTileAndItsRings(ByVal sizeButton As Integer, ByVal tiles As Integer)
        UI.Run(Sub()
                   Dim editor As FEditor = UI.OpenEditor(UI.Sample("biq"))
                   ' The terrain button opens a modal window here, which AnswerOK answers so the
                   ' call can return.
                   UI.AnswerOK(Sub() CallMember(Globals.MapMakerMain, "handleMenuItems", FMapMakerMain.menuTerrainIndex))
                   CallMember(Globals.MapMakerMain, "handleMenuItems", sizeButton)
                   ' Set after the tool change, because setStateByIndex puts BrushID back to 0
                   ' when the tool changes.
                   editor.State.BrushID = Map.terrainTypePlus.Volcano
                   Dim centre As Point = UI.TileCentre(editor, 10, 10)
                   UI.Click(editor, centre.X, centre.Y)
                   ' The count matches the brush area only while the sample has no Volcano and
                   ' every ring around (10,10) lies on the map.
                   Assert.Equal(tiles, CountOf(editor.Map, Map.terrainTypePlus.Volcano))
                   Assert.Equal(Map.terrainTypePlus.Volcano, editor.Map(10, 10).TerrainPlus)
                   UI.CloseEditors()
               End Sub)
    End Sub

    ''' <summary>
    ''' Works on a Map with no window, calling changeTerrain directly with tile number 0, the corner
    ''' (0,0).
    ''' </summary>
    <Fact>
    Public Sub AtTheMapsEdgeTheRingsMissingTilesAreSkipped()
        Dim theMap As New Map(UI.Sample("bic"))
        ' The count is taken against a freshly loaded sample, so only the tiles that turned to
        ' Desert are counted.
        Assert.True(theMap.changeTerrain(0, Map.terrainTypePlus.Desert, EditorState.BrushSizeX.size3x3))
        ' (0,0) with East (1,0), South (0,2) and SouthEast (0,1)
        Assert.Equal(4, CountOf(theMap, Map.terrainTypePlus.Desert) - CountOf(New Map(UI.Sample("bic")), Map.terrainTypePlus.Desert))
        ' Painting the same Desert again on the single tile changes nothing, so False is returned.
        Assert.False(theMap.changeTerrain(0, Map.terrainTypePlus.Desert, EditorState.BrushSizeX.size1x1))
    End Sub

    <Fact>
    Public Sub DraggingPaintsEachTileUnderTheMouse()
        UI.Run(Sub()
                   Dim editor As FEditor = UI.OpenEditor(UI.Sample("bix"))
                   UI.AnswerOK(Sub() CallMember(Globals.MapMakerMain, "handleMenuItems", FMapMakerMain.menuTerrainIndex))
                   CallMember(Globals.MapMakerMain, "handleMenuItems", FMapMakerMain.menuBrush1Index)
                   ' One move per tile along row 6, x 4 to 8, with the left button held, so each
                   ' tile is painted once: five tiles.
                   editor.State.BrushID = Map.terrainTypePlus.SnowyMountains
                   For x As Integer = 4 To 8
                       Dim p As Point = UI.TileCentre(editor, x, 6)
                       UI.MouseMove(editor, p.X, p.Y, MouseButtons.Left)
                   Next
                   Assert.Equal(5, CountOf(editor.Map, Map.terrainTypePlus.SnowyMountains))
                   ' The SnowyMountains brush also sets the tile's snow bonus bit.
                   Assert.True(editor.Map(6, 6).SnowyMounts)
                   UI.CloseEditors()
               End Sub)
    End Sub

    <Fact>
    Public Sub TheBrushPickerRefusesMarshOutsideBiq()
        UI.Run(Sub()
                   Dim editor As FEditor = UI.OpenEditor(UI.Sample("bic"))
                   ' Sets only the editor's state, without the toolbar, so the picker lists the
                   ' terrain brushes.
                   editor.State.setStateByIndex(FMapMakerMain.menuTerrainIndex)
                   Dim picker As New FBrushPicker(editor, False)
                   Dim list As ComboBox = picker.Controls.Find("dropDownBrushes", True)(0)
                   Dim ok As Button = picker.Controls.Find("ButtonOK", True)(0)
                   ' The list follows terrainTypePlus order, so the enum value is the index. OK
                   ' stays disabled for Marsh, because a .bic has no Marsh.
                   list.SelectedIndex = Map.terrainTypePlus.Marsh
                   Assert.False(ok.Enabled)
                   list.SelectedIndex = Map.terrainTypePlus.PineForest
                   Assert.True(ok.Enabled)
                   picker.Dispose()
                   UI.CloseEditors()
               End Sub)
    End Sub

    <Fact>
    Public Sub AResourceIsPaintedOnlyWhereTheTerrainAllowsIt()
        UI.Run(Sub()
                   Dim editor As FEditor = UI.OpenEditor(UI.Sample("bic"))
                   UI.AnswerOK(Sub() CallMember(Globals.MapMakerMain, "handleMenuItems", FMapMakerMain.menuResourceIndex))
                   Assert.Equal(EditorState.ToolState.PaintResource, editor.State.CurrentTool)
                   editor.State.BrushID = 18 ' fish: coast only
                   Dim coast As Point = UI.TileCentre(editor, 4, 3)
                   Dim land As Point = UI.TileCentre(editor, 6, 6)
                   UI.MouseMove(editor, land.X, land.Y)
                   ' The cursor shows whether the brush may go there before any click: No over
                   ' land, Hand over coast.
                   Assert.Equal(Cursors.No, editor.Cursor)
                   UI.Click(editor, land.X, land.Y)
                   Assert.NotEqual(18, editor.Map(6, 6).Resource)
                   UI.MouseMove(editor, coast.X, coast.Y)
                   Assert.Equal(Cursors.Hand, editor.Cursor)
                   UI.Click(editor, coast.X, coast.Y)
                   Assert.Equal(18, editor.Map(4, 3).Resource)
                   UI.CloseEditors()
               End Sub)
    End Sub

    ''' <summary>
    ''' Each editor keeps its own state: switching back to the first puts its tool, size and grid on
    ''' the shared toolbar, and the second editor's state is left alone.
    ''' </summary>
    <Fact>
    Public Sub EachEditorKeepsItsToolSizeAndGrid()
        UI.Run(Sub()
                   Dim main As FMapMakerMain = Globals.MapMakerMain
                   Dim first As FEditor = UI.OpenEditor(UI.Sample("bic"))
                   CallMember(main, "handleMenuItems", FMapMakerMain.menuSelectIndex)
                   CallMember(main, "handleMenuItems", FMapMakerMain.menuBrush3Index)
                   ' The button's Pushed state is set first, as a click on the toggle button would
                   ' leave it, before the handler runs.
                   Tbar().Buttons(FMapMakerMain.menuGridIndex).Pushed = False
                   CallMember(main, "handleMenuItems", FMapMakerMain.menuGridIndex)

                   Dim second As FEditor = UI.OpenEditor(UI.Sample("bix"))
                   CallMember(main, "handleMenuItems", FMapMakerMain.menuArrowIndex)
                   CallMember(main, "handleMenuItems", FMapMakerMain.menuBrush1Index)
                   Tbar().Buttons(FMapMakerMain.menuGridIndex).Pushed = True
                   CallMember(main, "handleMenuItems", FMapMakerMain.menuGridIndex)

                   first.Activate()
                   ' The activate handler is raised by hand, so the toolbar follows the first
                   ' editor at once.
                   CallMember(main, "FMapMakerMain_MdiChildActivate", main, EventArgs.Empty)
                   Assert.True(Tbar().Buttons(FMapMakerMain.menuSelectIndex).Pushed)
                   Assert.False(Tbar().Buttons(FMapMakerMain.menuArrowIndex).Pushed)
                   Assert.True(Tbar().Buttons(FMapMakerMain.menuBrush3Index).Pushed)
                   Assert.False(Tbar().Buttons(FMapMakerMain.menuGridIndex).Pushed)
                   Assert.Equal(EditorState.ToolState.Arrow, second.State.CurrentTool)
                   Assert.True(second.State.GridToggle)
                   Assert.False(first.State.GridToggle)
                   UI.CloseEditors()
               End Sub)
    End Sub

    <Fact>
    Public Sub AChangeOfToolPutsTheBrushBackToTheFirst()
        Dim state As New EditorState()
        state.setStateByIndex(FMapMakerMain.menuResourceIndex)
        state.BrushID = 25
        ' Choosing the tool already in use keeps the brush; only a different tool resets it.
        state.setStateByIndex(FMapMakerMain.menuResourceIndex)
        Assert.Equal(25, state.BrushID)
        state.setStateByIndex(FMapMakerMain.menuTerrainIndex)
        Assert.Equal(EditorState.ToolState.PaintTerrain, state.CurrentTool)
        Assert.Equal(0, state.BrushID)
    End Sub

End Class
