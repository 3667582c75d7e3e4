''' <summary>
''' Opening a map, the tile under the mouse, and saving: the Tile record read and written back.
''' </summary>
Public Class MapFileTests

    <Theory>
    <InlineData("bic", Map.BICMode.BIC)>
    <InlineData("bix", Map.BICMode.BIX)>
    <InlineData("biq", Map.BICMode.BIQ)>
    Public Sub EachKindOpensInAnEditor(ByVal ext As String, ByVal mode As Map.BICMode)
        UI.Run(Sub()
                   ' Each sample is a 20 by 20 map, so 400 tiles, and it is opened in its own
                   ' editor, whose caption carries the file path.
                   Dim editor As FEditor = UI.OpenEditor(UI.Sample(ext))
                   Dim theMap As Map = editor.Map
                   Assert.Equal(mode, theMap.Mode)
                   Assert.Equal(20, theMap.Width)
                   Assert.Equal(400, theMap.NoOfTiles)
                   ' the terrain numbers of .bic and .bix are moved past Marsh and Volcano
                   Assert.Equal(Map.terrainType.Ocean, theMap(0, 0).TerrainFill)
                   ' The expected fill is taken from the same MapWriter.TerrainAt used with the
                   ' mode, so the check follows the per-mode terrain numbering that the opening
                   ' paragraph describes.
                   Assert.Equal(MapWriter.TerrainAt(mode, 6, 9, 20, 20), theMap(6, 9).TerrainFill)
                   Assert.True(theMap(10, 10).StartLoc)
                   Assert.Equal(18, theMap(7, 3).Resource)
                   Assert.Equal(MapWriter.RecordLength(mode), theMap(3, 3).LengthByteData)
                   ' The last 10 characters of the caption are the file name: "sample." is 7
                   ' characters and the extension 3.
                   Assert.Equal("sample." & ext, editor.Text.Substring(editor.Text.Length - 10))
                   UI.CloseEditors()
               End Sub)
    End Sub

    <Fact>
    Public Sub AFileOfAnotherFormatIsRefused()
        UI.Run(Sub()
                   Dim file As String = UI.TempFile("notamap.bic")
                   IO.File.WriteAllText(file, "This is not a map file at all.")
                   Dim editor As FEditor = Nothing
                   ' Dialog captions shown while opening are gathered and answered OK; the editor
                   ' must stay Nothing, so a refused file opens no window.
                   Dim captions As String = UI.AnswerOK(Sub() editor = UI.OpenEditor(file))
                   Assert.Contains("does not appear to be a valid BIX file", captions)
                   Assert.Null(editor)
               End Sub)
    End Sub

    <Fact>
    Public Sub AnExtensionThatDoesNotFitTheModeIsWarnedOf()
        UI.Run(Sub()
                   ' The BIQ sample is copied under a .bic name, and any biq-as.biq left from an
                   ' earlier run is deleted, so the byte comparison after Save reads only the file
                   ' this test writes.
                   Dim file As String = UI.TempFile("biq-as.bic")
                   IO.File.Copy(UI.Sample("biq"), file, True)
                   IO.File.Delete(Path.ChangeExtension(file, "biq"))
                   Dim editor As FEditor = Nothing
                   Dim captions As String = UI.AnswerOK(Sub() editor = UI.OpenEditor(file))
                   Assert.Contains("BIQ format with incorrect file extension", captions)
                   ' File > Save writes it under the mode's extension
                   CType(FieldOf(Globals.MapMakerMain, "MenuItemSave"), MenuItem).PerformClick()
                   Assert.Equal(IO.File.ReadAllBytes(file), IO.File.ReadAllBytes(Path.ChangeExtension(file, "biq")))
                   Assert.EndsWith("biq-as.biq", editor.Text)

                   ' File > Save As where the file can't be written says so, and lists nothing
                   Dim saveCaptions As List(Of String) = UI.WhileModal(
                       Sub(f)
                           ' Only the dialog captioned "Save ..." gets the unwritable path typed
                           ' into its .biq name box; every other modal form, such as the error
                           ' message, is closed with OK.
                           If f.Text.StartsWith("Save ") Then
                               f.Controls.OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".biq")).Text = "/proc/nowhere.biq"
                               f.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                           Else
                               f.DialogResult = DialogResult.OK
                           End If
                       End Sub,
                       Sub() CType(FieldOf(Globals.MapMakerMain, "MenuItemSaveAs"), MenuItem).PerformClick())
                   Assert.Contains(saveCaptions, Function(c As String) c.StartsWith("Error writing to File"))
                   Assert.Contains("Write Failed! - /proc/nowhere.biq", FieldOf(Globals.MapMakerMain, "TextBoxOutput").Text)
                   ' A failed write must not add the path to the recent-files list kept in the
                   ' options.
                   Assert.DoesNotContain("/proc/nowhere.biq", Globals.Options.msPrevFilePathList)
                   UI.CloseEditors()
               End Sub)
    End Sub

    <Fact>
    Public Sub AMapWithoutGoodAndTerrGetsTheDefaults()
        ' The map is built by MapWriter rather than taken from a sample, so the 22 resources and
        ' the Horses and Ocean names checked below can only come from defaults that the Map
        ' supplies itself.
        Dim file As String = MapWriter.WriteMap(UI.TempFile("plain.bix"), Map.BICMode.BIX, 8, 12, False)
        Dim theMap As New Map(file)
        Assert.True(theMap.IsLoaded)
        Assert.Equal(22, theMap.NoOfResources)
        Assert.Equal("Horses", theMap.GetResource(0).Name)
        Assert.Equal("Ocean", theMap.GetTerrain(Map.terrainType.Ocean).Name)
        ' Resource 18 is refused on tile 0, which shows that the default allowed-terrain rules are
        ' applied as well as the default names.
        Assert.False(theMap.IsResourceAllowedOnTile(0, 18))
    End Sub

    <Fact>
    Public Sub TheMouseMapFindsTheTileUnderAPoint()
        UI.Run(Sub()
                   Dim editor As FEditor = UI.OpenEditor(UI.Sample("bic"))
                   Dim x, y As Integer
                   For Each tile As Point In New Point() {New Point(3, 4), New Point(6, 7)}
                       ' The offsets span 30 pixels across (-15 to +14) and 14 down (-7 to +6)
                       ' around the centre, so points near each tip of the diamond must still map
                       ' to that tile; rows 4 and 7 are both tried.
                       Dim centre As Point = UI.TileCentre(editor, tile.X, tile.Y)
                       ' the centre, and the tips of the tile's diamond
                       For Each offset As Point In New Point() {New Point(0, 0), New Point(-15, 0), New Point(14, 0), New Point(0, -7), New Point(0, 6)}
                           editor.tileXYfromScreenXY(centre.X + offset.X, centre.Y + offset.Y, x, y)
                           Assert.Equal(tile, New Point(x, y))
                       Next
                   Next
                   UI.CloseEditors()
               End Sub)
    End Sub

    <Theory>
    <InlineData("bic")>
    <InlineData("bix")>
    <InlineData("biq")>
    Public Sub SavedWithNoEditTheFileComesBackByteForByte(ByVal ext As String)
        ' No edit is made between loading and writing, so any difference in the bytes comes from
        ' the reader or the writer alone.
        Dim theMap As New Map(UI.Sample(ext))
        Dim file As String = UI.TempFile("same." & ext)
        Assert.True(theMap.write2file(file))
        Assert.Equal(IO.File.ReadAllBytes(UI.Sample(ext)), IO.File.ReadAllBytes(file))
    End Sub

    <Fact>
    Public Sub AnEditSavedIsReadBack()
        Dim theMap As New Map(UI.Sample("biq"))
        ' Tile (6,6) gets a forest-on-tundra terrain, whose base is expected to read back as
        ' Tundra; tile (6,8) gets the second bonus flag, which reads back as a start location.
        theMap.changeTerrain(theMap.GetTileNo(6, 6), Map.terrainTypePlus.PineForestOnTundra, EditorState.BrushSizeX.size1x1)
        theMap.changeBonuses(theMap.GetTileNo(6, 8), False, True, False, False)
        theMap.changeTerrain(theMap.GetTileNo(1, 1), Map.terrainTypePlus.Coast, EditorState.BrushSizeX.size1x1)
        Dim file As String = UI.TempFile("edited.biq")
        theMap.write2file(file)

        Dim reread As New Map(file)
        Assert.Equal(Map.terrainTypePlus.PineForestOnTundra, reread(6, 6).TerrainPlus)
        Assert.Equal(Map.terrainType.Tundra, reread(6, 6).TerrainBase)
        Assert.True(reread(6, 8).StartLoc)
        Assert.Equal(Map.terrainType.Coast, reread(1, 1).TerrainFill)
    End Sub

    <Fact>
    Public Sub TheCoastOfABicIsWrittenBackAsTheFileNumbersIt()
        Dim theMap As New Map(UI.Sample("bic"))
        theMap.changeTerrain(theMap.GetTileNo(5, 5), Map.terrainTypePlus.Coast, EditorState.BrushSizeX.size1x1)
        ' The record is built for BIC mode without saving, so the 29-byte length and the byte at
        ' index 11 (&H99 for Coast) can be checked directly.
        Dim record() As Byte = theMap(5, 5).getByteArrayForWrite(Map.BICMode.BIC)
        Assert.Equal(29, record.Length)
        Assert.Equal(&H99, CInt(record(11)))
    End Sub

    <Fact>
    Public Sub AResizedMapIsSavedAndReopenedWithItsNewTiles()
        Dim theMap As New Map(UI.Sample("bix"))
        ' The old 20 by 20 map is placed at offset (2,4) inside a new 22 by 24 map, so the start
        ' location at (10,10) moves to (12,14), and tile (0,0) lies outside the old area.
        theMap.ResizeMap(22, 24, New Rectangle(2, 4, 20, 20))
        Dim file As String = UI.TempFile("resized.bix")
        theMap.write2file(file)

        Dim reread As New Map(file)
        Assert.Equal(22 * 24, reread.NoOfTiles)
        ' A tile added by the resize reads back as Coast with image 6 and resource -1, meaning no
        ' resource.
        Assert.Equal(Map.terrainType.Coast, reread(0, 0).TerrainFill)
        Assert.Equal(6, reread(0, 0).ImageFile)
        Assert.Equal(-1, reread(0, 0).Resource)
        Assert.True(reread(12, 14).StartLoc)
        Assert.Equal(2, reread.NoOfConts)
    End Sub

    <Fact>
    Public Sub AMarshPastedIntoABicBecomesGrassland()
        UI.Run(Sub()
                   Dim biq As FEditor = UI.OpenEditor(UI.Sample("biq"))
                   ' The Marsh tile (4,5) of the BIQ sample is selected and copied through the
                   ' same menu handler that the Copy item uses.
                   biq.Selection.toggleSelectedTile(4, 5)
                   CallMember(Globals.MapMakerMain, "handleMenuItems", FMapMakerMain.menuCopyIndex)
                   Dim bic As FEditor = UI.OpenEditor(UI.Sample("bic"))
                   TileClipboard.setInsertXY(8, 9)
                   Globals.MapMakerMain.DoPaste(FMapMakerMain.PasteActions.PasteHere)
                   ' The BIC format has no Marsh, so the pasted tile becomes Grassland in both its
                   ' fill and its plus value, a message names the tile, and the source tile is
                   ' left as Marsh.
                   Assert.Equal(Map.terrainType.Grassland, bic.Map(8, 9).TerrainFill)
                   Assert.Equal(Map.terrainTypePlus.Grassland, bic.Map(8, 9).TerrainPlus)
                   Assert.Contains("Terrain changed from Marsh/Volcano on Tiles (8,9)", FieldOf(Globals.MapMakerMain, "TextBoxOutput").Text)
                   Assert.Equal(Map.terrainType.Marsh, biq.Map(4, 5).TerrainFill)

                   ' the other way round: a tile of the .bic pasted into a .biq is saved with it
                   Dim file As String = UI.TempFile("pasted.biq")
                   ' The sample is copied first so that saving the pasted map leaves the sample
                   ' itself untouched.
                   IO.File.Copy(UI.Sample("biq"), file, True)
                   bic.Selection.toggleSelectedTile(6, 6)
                   CallMember(Globals.MapMakerMain, "handleMenuItems", FMapMakerMain.menuCopyIndex)
                   UI.OpenEditor(file)
                   ' The insert point is still (8,9), set before the first paste, so the BIC tile
                   ' (6,6) lands at (8,9) of the BIQ copy.
                   Globals.MapMakerMain.DoPaste(FMapMakerMain.PasteActions.PasteHere)
                   ' An empty caption string means the save raised no dialog of any kind.
                   Assert.Equal("", UI.AnswerOK(Sub() CType(FieldOf(Globals.MapMakerMain, "MenuItemSave"), MenuItem).PerformClick()))
                   Dim saved As New Map(file)
                   Assert.Equal(bic.Map(6, 6).TerrainPlus, saved(8, 9).TerrainPlus)
                   UI.CloseEditors()
               End Sub)
    End Sub

End Class
