' Runs the MDI main window of the map editor. On Load it reads saved options and sets up graphics.
' It opens each map file in its own editor child window and saves the options again on Closing.
' Toolbar clicks and most menu clicks go through handleMenuItems as an integer index, and the
' menu…Index constants are the toolbar button positions, so both paths run the same code. Commands
' act on ActiveEditorChild, which resolves an analyser child to the editor behind it and yields
' Nothing when no map is active. MdiChildActivate keeps button and menu enabled states in step
' with the active child, and editors write the status bar through the updateStatusPanel methods.
Partial Public Class FMapMakerMain

#Region " Sub-Classes "

    ''' <summary>
    ''' Selects the branch DoPaste takes; the toolbar paste button and the paste-as-selection menu
    ''' item both use PasteAsHovering.
    ''' </summary>
    Enum PasteActions
        PasteAsNew = 0
        PasteHere = 1
        PasteAsHovering = 2
        PasteIntoSelection = 3
    End Enum

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The icon is read from an embedded manifest resource, so the name must match that
        ' resource's full name in the assembly; if it does not, the stream is Nothing and the Icon
        ' constructor throws, so the form is never created.
        Me.Icon = New System.Drawing.Icon( _
          System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream( _
            "FenreTor.civ3editblue.ico"))

    End Sub

    ''' <summary>
    ''' Each index equals the position of the matching button in tbar, because toolBar_ButtonClick
    ''' passes tbar.Buttons.IndexOf of the clicked button straight to handleMenuItems, while the
    ''' menu handlers pass these same constants. Moving or inserting toolbar buttons shifts the
    ''' positions, and the range cases in handleMenuItems also rely on the runs 14 to 19 and 21 to
    ''' 24 staying contiguous.
    ''' </summary>
    Public Const menuNewIndex As Integer = 0
    Public Const menuOpenIndex As Integer = 1
    Public Const menuSaveIndex As Integer = 2
    Public Const menuSaveAsIndex As Integer = 3
    Public Const menuCutIndex As Integer = 8
    Public Const menuCopyIndex As Integer = 9
    Public Const menuPasteIndex As Integer = 10
    Public Const menuGridIndex As Integer = 12
    Public Const menuTerrainIndex As Integer = 14
    Public Const menuResourceIndex As Integer = 15
    Public Const menuOverlayIndex As Integer = 16
    Public Const menuSelectIndex As Integer = 18
    Public Const menuArrowIndex As Integer = 19
    Public Const menuBrush1Index As Integer = 21
    Public Const menuBrush2Index As Integer = 22
    Public Const menuBrush3Index As Integer = 23
    Public Const menuBrush4Index As Integer = 24
    Public Const menuNudgeIndex As Integer = 26
    Public Const menuResizeIndex As Integer = 27
    Public Const menuHeatIndex As Integer = 28
    Public Const menuNextToolIndex As Integer = 29
    Public Const menuGenerateIndex As Integer = 31
    Public Const menuMapInfoIndex As Integer = 33
    Public Const menuTileInfoIndex As Integer = 34
    Public Const menuMiniMapIndex As Integer = 35
    Public Const menuAnalyseIndex As Integer = 36
    Public Const menuOptionsIndex As Integer = 38

    ''' <summary>
    ''' True while PanelInfo_MouseDown has collapsed the info panel to the bottom of the form;
    ''' mlPanellastHeight holds the splitter's Top from before collapsing so that the panel can be
    ''' restored to it.
    ''' </summary>
    Private mfPanelDown As Boolean
    Private mlPanellastHeight As Integer
    ''' <summary>
    ''' Tracks whether the floating toolbar window is shown in place of tbar; ToolBarFloat_Closing
    ''' clears it whenever that window closes.
    ''' </summary>
    Private mfFloatToolBar As Boolean
    Private WithEvents ToolBarFloat As FToolBar

    Private Sub FMapMakerMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Paired with the Trace.Unindent in FMapMakerMain_Closing.
        Trace.Indent()
        Trace.WriteLine("MapMakerMDIParent Loaded")

        ' Options must be read first, because the output setup on the next line and the saved
        ' window size below both come from Globals.Options.
        ReadOptionsXML()

        Output.InitOutput(TextBoxOutput, Globals.Options.NoOutputStrings)

        ' InitialiseGraphics reports whether the graphics could be set up; on False the user is
        ' told which files to check and the window shuts down.
        If InitialiseGraphics() Then
            ' The saved size and location are applied only once graphics have initialised. On
            ' failure the form closes without touching them. A saved size of 0,0 counts as never
            ' saved.
            If Not Globals.Options.PrefsMapMakerMain.Size.Equals(New Size(0, 0)) Then Me.Size = Globals.Options.PrefsMapMakerMain.Size
            Me.Location = Globals.Options.PrefsMapMakerMain.Location

            ' Builds the recent-files submenu from the options just read.
            updateFileMenuList()
            StatusBarMain.ShowPanels = True
        Else
            MessageBox.Show("Couldn't initialise GFX processor, please ensure all nessecary pcx files are present and try again." & _
                Environment.NewLine & "civ3MapMaker will now exit.", _
                "Initialisation Error", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation)
            ' Closed once the message loop runs: Mono's Application.Run fails on a form closed in Load.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the recent-files submenu from the six option slots 0 to 5. Walking from slot 5 down
    ''' to 0 and inserting each item at position 0 leaves them in ascending slot order, with slot 0
    ''' first. Empty slots are skipped. The label takes an accelerator from the slot number, so a
    ''' path in slot 0 shows as "&amp;1 " followed by the path.
    ''' </summary>
    Friend Sub updateFileMenuList()
        'Populate the MRU menuitem list.
        MenuItemFileList.MenuItems.Clear()
        Dim l As Integer
        For l = 5 To 0 Step -1
            Dim s As String = Globals.Options(l)
            If s <> "" Then
                ' The submenu and its separator are made visible here only when at least one slot
                ' holds a path; this method never hides them again.
                MenuItemFileList.Visible = True
                MenuItemFileSep2.Visible = True
                Dim mnu As New MenuItem("&" & (l + 1).ToString & " " & s)
                mnu.Visible = True
                AddHandler mnu.Click, AddressOf MenuItemFileList_Click
                MenuItemFileList.MenuItems.Add(0, mnu)
            End If
        Next l
    End Sub

    ' dunno where else to put this... onto the Editors...
    Private Sub FMapMakerMain_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MdiChildActivate
        ' Runs whenever the active MDI child changes, including when the last child closes and
        ' none is active. An active analyser counts as its editor here because ActiveEditorChild
        ' resolves it.
        Dim activeEditor As FEditor = ActiveEditorChild

        If Not activeEditor Is Nothing Then
            Dim Xselection As Boolean = activeEditor.Selection.IsAreaSelected

            tbutCut.Enabled = False
            ' Copy is enabled only if the newly active editor already has a selected area.
            tbutCopy.Enabled = Xselection
            tbutSave.Enabled = True
            tbutSaveAs.Enabled = True
            tbutNudge.Enabled = True
            tbutResize.Enabled = True
            tbutHeatMap.Enabled = True
            MenuItemCut.Enabled = False
            MenuItemCopy.Enabled = Xselection
            MenuItemSave.Enabled = True
            MenuItemSaveAs.Enabled = True
            MenuItemNudger.Enabled = True
            MenuItemResizer.Enabled = True
            MenuItemHeatMap.Enabled = True

            ' set Brush Type etc
            activeEditor.State.setToolBar2State(tbar)
            MenuItemGrid.Checked = tbutGrid.Pushed
            ' set Pastes
            If TileClipboard.ContainsData Then
                MenuItemPasteAsSelection.Enabled = True
                MenuItemPasteIntoSelection.Enabled = False
            End If
        Else
            ' With no editor active, the tool windows tied to a map are closed and the map
            ' commands are disabled.
            MiniMap.Close()
            MapPropertyPage.Close()
            TilePropertyPage.Close()

            tbutCut.Enabled = False
            tbutCopy.Enabled = False
            tbutSave.Enabled = False
            tbutSaveAs.Enabled = False
            tbutNudge.Enabled = False
            tbutResize.Enabled = False
            tbutHeatMap.Enabled = False
            MenuItemCut.Enabled = False
            MenuItemCopy.Enabled = False
            MenuItemSave.Enabled = False
            MenuItemSaveAs.Enabled = False
            MenuItemNudger.Enabled = False
            MenuItemResizer.Enabled = False
            MenuItemHeatMap.Enabled = False
            MenuItemPasteAsSelection.Enabled = False
            MenuItemPasteIntoSelection.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Repaints every editor child and skips the other children by their Tag. Is compares
    ''' references rather than text, so a Tag matches when it holds the same interned string object
    ''' as the literal.
    ''' </summary>
    Public Sub InvalidateAllEditorChildren()
        Dim c As Form
        For Each c In Me.MdiChildren
            If c.Tag Is "Editor" Then
                c.Invalidate()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the editor that commands should act on. That is the active editor child itself or,
    ''' for an active analyser, the editor the analyser belongs to. Any other child, or no child at
    ''' all, gives Nothing.
    ''' </summary>
    Public ReadOnly Property ActiveEditorChild() As FEditor
        Get
            Dim activeChild As Form = ActiveMdiChild
            If Not activeChild Is Nothing Then
                If activeChild.Tag Is "Editor" Then
                    Return CType(activeChild, FEditor)
                ElseIf activeChild.Tag Is "Analyser" Then
                    Return CType(activeChild, FAnalyse).Editor
                End If
            End If
            Return Nothing
        End Get
    End Property

    'a function to load an Editor window etc.
    Private Sub loadEditor(ByVal sFilename As String)

        ' The FEditor constructor reads the file, and Map.IsLoaded reports whether that worked.
        ' Only successful loads are added to the recent-files list and shown as children. A failed
        ' editor is logged under its map name and closed, so its window never appears.
        Cursor.Current = Cursors.WaitCursor
        Dim NEditor As New FEditor(sFilename)
        If NEditor.Map.IsLoaded Then
            Globals.Options.AddFilePath(sFilename)
            updateFileMenuList()
            NEditor.MdiParent = Me
            NEditor.Show()
        Else
            Output.AddMessage(NEditor.Map.Name, "Load Aborted")
            NEditor.Close()
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ' this is a MENU ACTION - sends the index of the menu item thats clicked on.
    Friend Sub handleMenuItems(ByVal lIndex As Integer)
        ' Dispatches a command by its toolbar position; an index with no matching case does
        ' nothing.
        Select Case lIndex
            ' create new Map...
            Case menuNewIndex
                MessageBox.Show("Create a new blank map with last generated dimensions" & Environment.NewLine & "[unimplemented]", _
                    "New Map")

                ' open Biq file
            Case menuOpenIndex
                Dim mydialog As New System.Windows.Forms.OpenFileDialog

                ' The filter order matters, because Save As derives FilterIndex from it: biq is
                ' first, bix second and bic third.
                mydialog.Filter = "biq files (*.biq)|*.biq|bix files (*.bix)|*.bix|bic files (*.bic)|*.bic|All files (*.*)|*.*"
                mydialog.Title = "Select .bix file to open"
                If mydialog.ShowDialog() = DialogResult.OK Then
                    loadEditor(mydialog.FileName)
                End If
                mydialog.Dispose()

                ' save map file
            Case menuSaveIndex
                Dim Editor As FEditor = ActiveEditorChild
                If Not Editor Is Nothing Then
                    ' Name and path are captured before writing so that log messages stay under
                    ' the name the map had when the save began; the window caption is refreshed
                    ' from Map.Name only after a successful write.
                    Dim sMap As String = Editor.Map.Name
                    Dim sFilePathName As String = Editor.Map.FilePathName

                    ' If the map reports its current extension as invalid, the save goes to the
                    ' same path with the extension swapped by ReplaceFileExt.
                    If Not Editor.Map.IsFileExtValid Then
                        sFilePathName = Editor.Map.ReplaceFileExt(sFilePathName)
                    End If

                    If Editor.Map.write2file(sFilePathName) Then
                        ' Update mapname etc.
                        Editor.Text = Editor.Map.Name
                        Output.AddMessage(sMap, "Saved " & Editor.Map.FilePathName)
                    Else
                        Output.AddMessage(sMap, "Write Failed! - " & Editor.Map.FilePathName)
                    End If
                End If

            Case menuSaveAsIndex
                Dim Editor As FEditor = ActiveEditorChild
                If Not Editor Is Nothing Then
                    Dim mydialog As New System.Windows.Forms.SaveFileDialog

                    With mydialog
                        .Filter = "biq files (*.biq)|*.biq|bix files (*.bix)|*.bix|bic files (*.bic)|*.bic|All files (*.*)|*.*"
                        ' FilterIndex is 1-based, so 3 - Mode maps Mode 0 to the third filter
                        ' (bic), Mode 1 to the second (bix) and Mode 2 to the first (biq).
                        .FilterIndex = 3 - Editor.Map.Mode
                        .Title = "Save " & Editor.Map.Name & " As..."
                        ' The suggested file name is the current path passed through
                        ' ReplaceFileExt, the same call plain Save uses for an invalid extension.
                        .FileName = Editor.Map.ReplaceFileExt(Editor.Map.FilePathName)
                        .OverwritePrompt = True
                        .AddExtension = True

                        If .ShowDialog() = DialogResult.OK Then
                            Dim sMapName As String = Editor.Map.Name
                            If Editor.Map.write2file(.FileName) Then
                                ' Update mapname etc.
                                Editor.Text = Editor.Map.Name

                                ' Only a successful Save As adds to the recent-files list; plain
                                ' Save leaves that list unchanged.
                                Globals.Options.AddFilePath(.FileName)
                                updateFileMenuList()
                                Output.AddMessage(sMapName, "Saved as " & Editor.Map.Name)
                            Else
                                Output.AddMessage(sMapName, "Write Failed! - " & .FileName)
                            End If
                        End If

                        .Dispose()
                    End With
                End If

                ' undo / redo
            Case 5, 6

                ' cut           
            Case menuCutIndex

                ' copy
            Case menuCopyIndex
                Dim Editor As FEditor = ActiveEditorChild
                If Not Editor Is Nothing Then
                    ' Copying needs a selected area. TileClipboard takes the selected tiles from
                    ' the editor, and then the paste button and paste-as-selection are enabled
                    ' while paste-as-new is switched off.
                    If Editor.Selection.IsAreaSelected Then
                        TileClipboard.setTiles(Editor)
                        tbutPaste.Enabled = True
                        MenuItemPasteAsNew.Enabled = False
                        MenuItemPasteAsSelection.Enabled = True
                    End If
                End If

                ' paste as new.
            Case menuPasteIndex
                ' The toolbar paste button places the clipboard as a hovering selection instead of
                ' inserting the tiles at once.
                DoPaste(PasteActions.PasteAsHovering)

                ' grid
            Case menuGridIndex
                Dim Editor As FEditor = ActiveEditorChild
                ' The grid state is read from tbutGrid.Pushed. MenuItemGrid_Click flips that
                ' button before calling here, so the menu and toolbar paths both see the new
                ' value, and the menu check follows it.
                Dim state As Boolean = tbutGrid.Pushed

                If Not Editor Is Nothing Then
                    Editor.State.GridToggle = state
                    ' Item 0 of the editor's context menu is kept in step with the grid state, so
                    ' that menu's layout must keep the grid entry first.
                    Editor.ContextMenuEdit.MenuItems(0).Checked = state
                    ' grid changes
                    Editor.Invalidate()
                End If

                MenuItemGrid.Checked = state
                ' TerrainPaint, ResourcePaint, OverlayPaint
            Case menuTerrainIndex To menuArrowIndex
                ' Tool buttons 14 to 19 work as one radio group: all of them are unpushed and
                ' their menu items unchecked, and then only the chosen one is set. The menu item
                ' for button n is MenuItemBrushes item n - 14, so Select (18) is item 4 and Arrow
                ' (19) is item 5.
                Dim buttonIndex As Integer = menuTerrainIndex
                Do
                    tbar.Buttons(buttonIndex).Pushed = False
                    MenuItemBrushes.MenuItems(buttonIndex - menuTerrainIndex).Checked = False
                    buttonIndex += 1
                Loop Until buttonIndex > menuArrowIndex
                tbar.Buttons(lIndex).Pushed = True
                MenuItemBrushes.MenuItems(lIndex - menuTerrainIndex).Checked = True
                Dim editor As FEditor = Me.ActiveEditorChild
                If Not editor Is Nothing Then
                    editor.State.setStateByIndex(lIndex)

                    ' Only the three painting tools open a brush picker. A cancelled picker leaves
                    ' the editor's previous BrushID in place, and Select and Arrow skip the
                    ' picker.
                    Select Case lIndex
                        Case menuTerrainIndex, _
                          menuResourceIndex, _
                          menuOverlayIndex
                            Dim bp As New FBrushPicker(editor, False)
                            If bp.ShowDialog() = DialogResult.OK Then
                                editor.State.BrushID = bp.selectedIndex
                            End If
                            bp.Dispose()
                    End Select
                End If

                ' Brush Size1..4
            Case menuBrush1Index To menuBrush4Index
                ' Brush size buttons 21 to 24 form a radio group the same way, with
                ' MenuItemBrushSizes item n - 21 for button n.
                Dim buttonIndex As Integer = menuBrush1Index
                Do
                    tbar.Buttons(buttonIndex).Pushed = False
                    MenuItemBrushSizes.MenuItems(buttonIndex - menuBrush1Index).Checked = False
                    buttonIndex += 1
                Loop Until buttonIndex > menuBrush4Index
                tbar.Buttons(lIndex).Pushed = True
                MenuItemBrushSizes.MenuItems(lIndex - menuBrush1Index).Checked = True
                Dim editor As FEditor = Me.ActiveEditorChild
                If Not editor Is Nothing Then
                    ' Brush size is stored zero-based, so Brush3 (index 23) sets BrushSize to 2.
                    editor.State.BrushSize = lIndex - menuBrush1Index
                End If

            Case menuNudgeIndex
                Dim Editor As FEditor = ActiveEditorChild
                If Not Editor Is Nothing Then
                    Dim dlg As New FNudgeMapDialog(Editor)

                    ' An Abort result from the dialog closes the editor window and any other
                    ' result leaves it open; the resize and heat map dialogs below follow the same
                    ' rule.
                    If dlg.ShowDialog(Me) = DialogResult.Abort Then
                        Editor.Close()
                    End If
                    dlg.Dispose()
                End If

            Case menuResizeIndex
                Dim Editor As FEditor = ActiveEditorChild
                If Not Editor Is Nothing Then
                    Dim dlg As New FResizeDialog(Editor)

                    If dlg.ShowDialog(Me) = DialogResult.Abort Then
                        Editor.Close()
                    End If

                    dlg.Dispose()
                End If

            Case menuHeatIndex
                Dim Editor As FEditor = ActiveEditorChild
                If Not Editor Is Nothing Then
                    Dim dlg As New FHeatDialog(Editor)

                    If dlg.ShowDialog(Me) = DialogResult.Abort Then
                        Editor.Close()
                    End If

                    dlg.Dispose()
                End If

            Case menuGenerateIndex

                ' mapinfo + associated properties dialogue
            Case menuMapInfoIndex
                ' The property page follows tbutMapInfo.Pushed. MenuItemMapProperties_Click flips
                ' that button before calling, so here it already holds the requested state. Item 9
                ' of the editor's context menu is checked when the page opens.
                If tbutMapInfo.Pushed Then
                    Dim Editor As FEditor = ActiveEditorChild
                    If Not Editor Is Nothing Then
                        MapPropertyPage.showPropertyPage(Editor.Map)

                        Editor.ContextMenuEdit.MenuItems(9).Checked = True
                    End If
                    MenuItemMapProperties.Checked = True
                Else
                    MapPropertyPage.Close()
                End If

            Case menuTileInfoIndex
                ' Follows the same pattern as map info, using the tile property page and item 8 of
                ' the editor's context menu.
                If tbutTileInfo.Pushed Then
                    Dim Editor As FEditor = ActiveEditorChild
                    If Not Editor Is Nothing Then
                        TilePropertyPage.showPropertyPage(Editor)

                        Editor.ContextMenuEdit.MenuItems(8).Checked = True
                    End If
                    MenuItemTileProperties.Checked = True
                Else
                    TilePropertyPage.Close()
                End If

            Case menuMiniMapIndex
                ' The mini map is shown or closed according to tbutMiniMap.Pushed, and the menu
                ' check is set to match in both branches.
                If tbutMiniMap.Pushed Then
                    Dim Editor As FEditor = ActiveEditorChild
                    If Not Editor Is Nothing Then
                        MiniMap.showMiniMap(Editor, True)
                        Editor.DoResize()
                    End If
                    MenuItemMiniMap.Checked = True
                Else
                    MiniMap.Close()
                    MenuItemMiniMap.Checked = False
                End If
                ' analyse
            Case menuAnalyseIndex
                Dim Editor As FEditor = ActiveEditorChild
                If Not Editor Is Nothing Then
                    ' ShowAnalyse supplies the analyser form. Making it an MDI child lets
                    ' ActiveEditorChild map it back to this editor whenever it is active.
                    Dim Analyse As FAnalyse = Editor.ShowAnalyse
                    Analyse.MdiParent = Me
                    Analyse.Show()
                    Output.AddMessage(Editor.Map.Name, "Loaded Analyser")
                End If

            Case menuOptionsIndex
                ' Options
                Dim options As New FOptions
                options.ShowDialog()
                options.Dispose()
        End Select
    End Sub

#Region " Handlers "

    Private Sub toolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbar.ButtonClick
        ' The clicked button's position in tbar is the command index; see the menu…Index
        ' constants.
        handleMenuItems(tbar.Buttons.IndexOf(e.Button))
    End Sub

    ' window management
    Private Sub HorizontallyTileWindows(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemTileHorizontal.Click
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub
    Private Sub VerticallyTileWindows(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemTileVertical.Click
        LayoutMdi(MdiLayout.TileVertical)
    End Sub
    Private Sub CascadeWindows(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemTileCascade.Click
        LayoutMdi(MdiLayout.Cascade)
    End Sub

    ' ** File **
    ' File Open/Save etc.
    Private Sub MenuItemNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemNew.Click
        handleMenuItems(menuNewIndex)
    End Sub
    Private Sub MenuItemOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemOpen.Click
        handleMenuItems(menuOpenIndex)
    End Sub
    Private Sub MenuItemSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSave.Click
        handleMenuItems(menuSaveIndex)
    End Sub
    Private Sub MenuItemSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSaveAs.Click
        handleMenuItems(menuSaveAsIndex)
    End Sub
    Private Sub MenuItemExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemExit.Click
        Me.Close()
    End Sub
    Private Sub MenuItemFileList_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Handler attached to each recent-file item by updateFileMenuList. The clicked item's
        ' position within the submenu is the index into msPrevFilePathList.
        Dim mi As MenuItem = CType(sender, MenuItem)
        loadEditor(Globals.Options.msPrevFilePathList(mi.Index))
    End Sub

    ' ** Edit **
    ' edit options
    Private Sub MenuItemCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCopy.Click
        handleMenuItems(menuCopyIndex)
    End Sub

    ''' <summary>
    ''' Performs a paste on the active editor. PasteHere inserts the clipboard tiles into the map at
    ''' once and repaints, and does nothing when the clipboard is empty or no editor is active.
    ''' PasteAsHovering only switches the editor's tool to HoverSelection and leaves placement to
    ''' the editor.
    ''' </summary>
    Public Sub DoPaste(ByVal PasteAction As PasteActions)
        Dim editor As FEditor = ActiveEditorChild

        Select Case PasteAction
            Case PasteActions.PasteHere
                If TileClipboard.ContainsData Then
                    If Not editor Is Nothing Then
                        With editor
                            .Map.InsertTiles()
                            .Invalidate()
                        End With
                    End If
                End If
            Case PasteActions.PasteAsNew
                MessageBox.Show("[unimplemented]" & Environment.NewLine & "paste as New  [create map section]")
            Case PasteActions.PasteAsHovering
                ' paste as hovering selection.
                If Not editor Is Nothing Then
                    editor.State.CurrentTool = EditorState.ToolState.HoverSelection
                End If
            Case PasteActions.PasteIntoSelection
                MessageBox.Show("[unimplemented]" & Environment.NewLine & _
                    "Paste " & TileClipboard.getTiles.Length & " tiles into selected area ", ActiveEditorChild.Map.Name)
        End Select
    End Sub

    Private Sub MenuItemPasteHere_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPasteHere.Click
        DoPaste(PasteActions.PasteHere)
    End Sub

    Private Sub MenuItemPasteAsNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPasteAsNew.Click
        DoPaste(PasteActions.PasteAsNew)
    End Sub
    Private Sub MenuItemPasteIntoSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPasteIntoSelection.Click
        DoPaste(PasteActions.PasteIntoSelection)
    End Sub
    Private Sub MenuPasteAsSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPasteAsSelection.Click
        DoPaste(PasteActions.PasteAsHovering)
    End Sub

    ' ** View **
    Private Sub MenuItemGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemGrid.Click
        ' toggle grid display
        tbutGrid.Pushed = Not (tbutGrid.Pushed)
        handleMenuItems(menuGridIndex)
    End Sub

    ' ** Tools **
    ' Selection Paint, Terrain Paint, Resource Paint
    Private Sub MenuItemTerrainPaint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemTerrainPaint.Click
        handleMenuItems(menuTerrainIndex)
    End Sub
    Private Sub MenuItemResourcePaint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemResourcePaint.Click
        handleMenuItems(menuResourceIndex)
    End Sub
    Private Sub MenuItemSelectTool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectTool.Click
        handleMenuItems(menuSelectIndex)
    End Sub

    Private Sub MenuItemArrow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemArrow.Click
        handleMenuItems(menuArrowIndex)
    End Sub

    'Brush Sizes.
    Private Sub MenuItemBrushSize1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemBrushSize1.Click
        handleMenuItems(menuBrush1Index)
    End Sub
    Private Sub MenuItemBrushSize2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemBrushSize2.Click
        handleMenuItems(menuBrush2Index)
    End Sub
    Private Sub MenuItemBrushSize3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemBrushSize3.Click
        handleMenuItems(menuBrush3Index)
    End Sub
    Private Sub MenuItemBrushSize4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemBrushSize4.Click
        handleMenuItems(menuBrush4Index)
    End Sub

    ' * Info Boxes and associated dialogues *
    ' Mapinfo
    Private Sub MenuItemMapProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMapProperties.Click
        ' The toolbar button is flipped first because handleMenuItems reads the requested state
        ' from it; the tile properties and mini map items below work the same way.
        tbutMapInfo.Pushed = Not (tbutMapInfo.Pushed)
        handleMenuItems(menuMapInfoIndex)
    End Sub
    ' Tile Properties
    Private Sub MenuItemTileProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemTileProperties.Click
        tbutTileInfo.Pushed = Not (tbutTileInfo.Pushed)
        handleMenuItems(menuTileInfoIndex)
    End Sub
    ' MiniMap
    Private Sub MenuItemMiniMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMiniMap.Click
        tbutMiniMap.Pushed = Not (tbutMiniMap.Pushed)
        handleMenuItems(menuMiniMapIndex)
    End Sub

    ' Analyse map Tool!
    Private Sub MenuItemAnalyser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemAnalyser.Click
        handleMenuItems(menuAnalyseIndex)
    End Sub

    ' resize etc.
    Private Sub MenuItemResizer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemResizer.Click
        handleMenuItems(menuResizeIndex)
    End Sub

    ' nudge etc.
    Private Sub MenuItemNudger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemNudger.Click
        handleMenuItems(menuNudgeIndex)
    End Sub

    'flip functions
    Private Sub MenuItemFlipXClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemFlipXClipboard.Click
        ' Flips the tiles held on the clipboard, not the tiles on the map.
        TileClipboard.FlipClipboardTiles(Map.FlipDirection.Xaxis)
    End Sub
    Private Sub MenuItemFlipYClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemFlipYClipboard.Click
        TileClipboard.FlipClipboardTiles(Map.FlipDirection.Yaxis)
    End Sub

    'select functions
    Private Sub MenuItemSelectionAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectionAll.Click
        Dim Editor As FEditor = ActiveEditorChild
        If Not Editor Is Nothing Then
            Editor.Selection.SelectAllTiles()
        End If
    End Sub

    Private Sub MenuItemSelectionNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectionNone.Click
        Dim editor As FEditor = ActiveEditorChild
        If Not editor Is Nothing Then
            ' Repaints only when a selection was actually cleared.
            If editor.Selection.IsAreaSelected Then
                editor.Selection.IsAreaSelected = False
                editor.Invalidate()
            End If
        End If
    End Sub

    Private Sub MenuItemSelectionInvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectionInvert.Click

    End Sub

    Private Sub MenuItemSelectionFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectionRemoveTerrain.Click
        Dim editor As FEditor = ActiveEditorChild
        If Not editor Is Nothing Then
            ' The picker is opened with True here, unlike the painting-tool picker. Its
            ' selectedIndex is cast to Map.terrainTypePlus, and tiles of that terrain are removed
            ' from the current selection. If no area is selected nothing is removed, although the
            ' picker is still shown first.
            Dim bp As New FBrushPicker(editor, True)
            If bp.ShowDialog() = DialogResult.OK Then
                Dim iTerrainType As Integer = bp.selectedIndex
                If editor.Selection.IsAreaSelected Then
                    editor.Selection.RemoveTilesOfTerrain(CType(iTerrainType, Map.terrainTypePlus))
                End If
            End If
            bp.Dispose()
        End If
    End Sub

    Private Sub MenuItemSelectionRemoveWater_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectionRemoveWater.Click
        Dim editor As FEditor = ActiveEditorChild
        If Not editor Is Nothing Then
            If editor.Selection.IsAreaSelected Then
                ' Removes water tiles from the selection and keeps land; the next handler does the
                ' opposite.
                editor.Selection.RemoveTilesOfType(Selection.WaterOrLand.Water)
            End If
        End If
    End Sub

    Private Sub MenuItemSelectionRemoveLand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectionRemoveLand.Click
        Dim editor As FEditor = ActiveEditorChild
        If Not editor Is Nothing Then
            If editor.Selection.IsAreaSelected Then
                editor.Selection.RemoveTilesOfType(Selection.WaterOrLand.Land)
            End If
        End If
    End Sub

    Private Sub MenuItemSelectionExpand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectionExpand.Click

    End Sub

    Private Sub MenuItemSelectionContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectionContract.Click

    End Sub
    Private Sub MenuItemSelectionCords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSelectionCords.Click

    End Sub

    ' ** Setup **
    Private Sub MenuItemOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemOptions.Click
        handleMenuItems(menuOptionsIndex)
    End Sub

    ' ** Help **
    Private Sub MenuItemHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemHelp.Click
        Dim Dlg As FHelp = New FHelp
        Dlg.ShowDialog()
        Dlg.Dispose()
    End Sub

    Private Sub MenuItemBugReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemBugReport.Click
        Dim Dlg As FHelp = New FHelp
        Dlg.ShowDialog()
        Dlg.Dispose()
    End Sub

#End Region

#Region " Misc "

    Friend Sub updateStatusPanelHelp(ByVal sHelp As String)

        ' An empty help string restores the default text and tooltip.
        If sHelp = "" Then
            StatusBarMain.Panels(0).Text = "For Help, scream loudly"
            StatusBarMain.Panels(0).ToolTipText = "press F1 for help"
        Else
            StatusBarMain.Panels(0).Text = sHelp
            StatusBarMain.Panels(0).ToolTipText = sHelp
        End If

    End Sub

    Friend Sub updateStatusPanelMap(ByVal sMapName As String, ByVal lWidth As Integer, ByVal lHeight As Integer)
        ' Panels are addressed by position: 0 help, 1 map name, 2 size, 3 brush, 4 terrain, 5 tile
        ' coordinates.
        StatusBarMain.Panels(1).Text = "Map: " & sMapName
        StatusBarMain.Panels(2).Text = "Size: " & lWidth.ToString & ", " & lHeight.ToString
    End Sub

    Friend Sub updateStatusPanelNullTile()
        ' Clears only the two tile panels and keeps the map name and size.
        StatusBarMain.Panels(4).Text = ""
        StatusBarMain.Panels(5).Text = ""

    End Sub

    Friend Sub updateStatusPanelNullMap()
        ' Clears the map and tile panels and leaves the help and brush panels as they are.
        StatusBarMain.Panels(1).Text = "Map: None"
        StatusBarMain.Panels(2).Text = ""
        StatusBarMain.Panels(4).Text = ""
        StatusBarMain.Panels(5).Text = ""

    End Sub

    Friend Sub updateStatusPanelTile(ByVal sTerrain As String, ByVal X As Integer, ByVal Y As Integer)
        StatusBarMain.Panels(4).Text = sTerrain
        ' For example, X 3 and Y 7 show as "X: 3   Y: 7".
        StatusBarMain.Panels(5).Text = "X: " & X.ToString & "   Y: " & Y.ToString
    End Sub

    Friend Sub updateStatusPanelBrush(ByVal sBrush As String)
        Dim font As Font = Me.Font
        StatusBarMain.Panels(3).Text = sBrush
    End Sub

#End Region

#Region " Shutdown "

    Private Sub FMapMakerMain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' Graphics are released only once the form has been disposed, after Closing has already
        ' saved the options.
        CloseGFX()
    End Sub

    Private Sub FMapMakerMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Size and location are stored before WriteOptionsXML so that they are written out; Load
        ' applies them again on the next start.
        With Globals.Options.PrefsMapMakerMain
            .Size = Me.Size
            .Location = Me.Location
        End With

        ' Child forms are closed before the options are written.
        CloseForms()
        WriteOptionsXML()

        Trace.WriteLine("MapMakerMDIParent Closing")
        Trace.Unindent()
    End Sub

#End Region

    Private Sub PanelInfo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelInfo.Paint

    End Sub

    Private Sub PanelInfo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelInfo.MouseDown
        ' if the top 12 pixels were clicked, then toggle the info panels.
        If e.Y < 12 Then
            If mfPanelDown Then
                ' put panel up:
                Splitter1.Top = mlPanellastHeight
                mfPanelDown = False
            Else
                ' put panel down:
                mlPanellastHeight = Splitter1.Top
                Splitter1.Top = Me.Height - 100
                mfPanelDown = True
            End If
        End If
    End Sub

    Private Sub ButtonInfoOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonInfoOff.Click
        ' Hides the panel and its splitter together and unchecks the menu item, so the next
        ' MenuItemInfoPanel_Click shows both again.
        MenuItemInfoPanel.Checked = False

        Splitter1.Visible = False
        PanelInfo.Visible = False
    End Sub

    Private Sub MenuItemInfoPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemInfoPanel.Click
        ' The menu check decides visibility: it is inverted and then applied to both the splitter
        ' and the panel.
        Dim bVisible As Boolean = Not (MenuItemInfoPanel.Checked)

        MenuItemInfoPanel.Checked = bVisible
        Splitter1.Visible = bVisible
        PanelInfo.Visible = bVisible
    End Sub

    Private Sub MenuItemFloatToolBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemFloatToolBar.Click
        ' Turning the option on hides tbar and opens a new floating toolbar. Turning it off only
        ' closes that window; ToolBarFloat_Closing then clears the flag, unchecks the menu and
        ' shows tbar again.
        mfFloatToolBar = Not (mfFloatToolBar)

        If mfFloatToolBar Then
            MenuItemFloatToolBar.Checked = mfFloatToolBar
            tbar.Visible = Not mfFloatToolBar

            ToolBarFloat = New FToolBar()
            ToolBarFloat.Show()
        Else
            ToolBarFloat.Close()
        End If
    End Sub

    Private Sub ToolBarFloat_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ToolBarFloat.Closing
        ' Runs on every close of the floating toolbar, whether the menu or the window itself
        ' closed it. Clearing the flag here means that after the user closes the window directly,
        ' the next menu click opens a new floating toolbar.
        mfFloatToolBar = False
        MenuItemFloatToolBar.Checked = False
        tbar.Visible = True
    End Sub

End Class
