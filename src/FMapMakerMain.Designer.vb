Partial Public Class FMapMakerMain
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        System.Diagnostics.Trace.WriteLine("FMapMakerMain disposing")
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.   
    ' Do not modify it using the code editor.
    Friend WithEvents tbutNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutOpen As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutUndo As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutRedo As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutCut As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutCopy As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutPaste As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutGrid As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSelectRegion As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSelectFree As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutAnalyse As System.Windows.Forms.ToolBarButton
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents tbutResource As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutMapInfo As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutOverlay As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutBrush1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutBrush2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutBrush3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutBrush4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutGenerate As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutTerrain As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbar As System.Windows.Forms.ToolBar
    Friend WithEvents tbutMiniMap As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutTileInfo As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents statusPanelXYcords As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarMain As System.Windows.Forms.StatusBar
    Friend WithEvents StatusPanelHelp As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusPanelBrush As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusPanelTile As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusPanelMapSize As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusPanelMap As System.Windows.Forms.StatusBarPanel
    Friend WithEvents tbutOptions As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItemNew As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemOpen As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemFileSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemFileSep2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemExit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemFileList As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemCut As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemCopy As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPasteAsNew As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPasteIntoSelection As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPasteHere As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemGrid As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemMapProperties As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemTileProperties As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemMiniMap As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemAnalyser As System.Windows.Forms.MenuItem
    Friend WithEvents tbutArrow As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutNudge As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutResize As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItemResizer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemNudger As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemTerrainPaint As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemResourcePaint As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemOverlayPaint As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemSelectTool As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemArrow As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemOptions As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemHelp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemBugReport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemBrushes As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPasteAsSelection As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemCords As System.Windows.Forms.MenuItem
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ProgressBarLoad As System.Windows.Forms.ProgressBar
    Friend WithEvents PanelInfo As System.Windows.Forms.Panel
    Friend WithEvents ButtonInfoOff As System.Windows.Forms.Button
    Friend WithEvents TextBoxOutput As System.Windows.Forms.TextBox
    Friend WithEvents MenuItemInfoPanel As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemFloatToolBar As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemBrushSizes As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemBrushSize1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemBrushSize2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemBrushSize3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemBrushSize4 As System.Windows.Forms.MenuItem
    Friend WithEvents tbutHeatMap As ToolBarButton
    Friend WithEvents MenuItemFlipTiles As MenuItem
    Friend WithEvents MenuItemFlipXClipboard As MenuItem
    Friend WithEvents MenuItemFlipYClipboard As MenuItem
    Friend WithEvents MenuItemFlipXSelected As MenuItem
    Friend WithEvents MenuItemFlipYSelected As MenuItem
    Friend WithEvents tbutNext As ToolBarButton
    Friend WithEvents MenuItemSelectionAll As MenuItem
    Friend WithEvents MenuItemSelectionExpand As MenuItem
    Friend WithEvents MenuItemSelectionContract As MenuItem
    Friend WithEvents MenuItemSelectionCords As MenuItem
    Friend WithEvents MenuItemSelectionInvert As MenuItem
    Friend WithEvents MenuItemSelectionNone As MenuItem
    Friend WithEvents MenuItemSelectionRemoveTerrain As MenuItem
    Friend WithEvents MenuItemSelectionRemoveWater As MenuItem
    Friend WithEvents MenuItemSelectionRemoveLand As MenuItem
    Friend WithEvents MenuItemFileTop As MenuItem
    Friend WithEvents MenuItemEditTop As MenuItem
    Friend WithEvents MenuItemPasteList As MenuItem
    Friend WithEvents MenuItemClipboardTop As MenuItem
    Friend WithEvents MenuItemsepCl5 As MenuItem
    Friend WithEvents MenuItemViewTop As MenuItem
    Friend WithEvents MenuItemsep11 As MenuItem
    Friend WithEvents MenuItemsepVw2 As MenuItem
    Friend WithEvents MenuItemToolsTop As MenuItem
    Friend WithEvents MenuItemSepTls1 As MenuItem
    Friend WithEvents MenuItemSepTls2 As MenuItem
    Friend WithEvents MenuItemSepFpTls1 As MenuItem
    Friend WithEvents MenuItemSepTls3 As MenuItem
    Friend WithEvents MenuItemSepTls4 As MenuItem
    Friend WithEvents MenuItemSelectionTop As MenuItem
    Friend WithEvents MenuItemModifySelectionList As MenuItem
    Friend WithEvents MenuItemWindowsTop As MenuItem
    Friend WithEvents MenuItemTileHorizontal As MenuItem
    Friend WithEvents MenuItemTileVertical As MenuItem
    Friend WithEvents MenuItemTileCascade As MenuItem
    Friend WithEvents MenuItemHelpTop As MenuItem
    Friend WithEvents MenuItemsepHlp As MenuItem
    Friend WithEvents MenuItemsepBrType As MenuItem
    Friend WithEvents ImageListToolBar As ImageList
    Friend WithEvents MenuItemSave As MenuItem
    Friend WithEvents MenuItemSaveAs As MenuItem
    Friend WithEvents tbutSave As ToolBarButton
    Friend WithEvents tbutSaveAs As ToolBarButton
    Friend WithEvents MenuItemHeatMap As MenuItem

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FMapMakerMain))
        Me.tbar = New System.Windows.Forms.ToolBar()
        Me.tbutNew = New System.Windows.Forms.ToolBarButton()
        Me.tbutOpen = New System.Windows.Forms.ToolBarButton()
        Me.tbutSave = New System.Windows.Forms.ToolBarButton()
        Me.tbutSaveAs = New System.Windows.Forms.ToolBarButton()
        Me.tbutSep1 = New System.Windows.Forms.ToolBarButton()
        Me.tbutUndo = New System.Windows.Forms.ToolBarButton()
        Me.tbutRedo = New System.Windows.Forms.ToolBarButton()
        Me.tbutSep2 = New System.Windows.Forms.ToolBarButton()
        Me.tbutCut = New System.Windows.Forms.ToolBarButton()
        Me.tbutCopy = New System.Windows.Forms.ToolBarButton()
        Me.tbutPaste = New System.Windows.Forms.ToolBarButton()
        Me.tbutSep3 = New System.Windows.Forms.ToolBarButton()
        Me.tbutGrid = New System.Windows.Forms.ToolBarButton()
        Me.tbutSep4 = New System.Windows.Forms.ToolBarButton()
        Me.tbutTerrain = New System.Windows.Forms.ToolBarButton()
        Me.tbutResource = New System.Windows.Forms.ToolBarButton()
        Me.tbutOverlay = New System.Windows.Forms.ToolBarButton()
        Me.tbutSep5 = New System.Windows.Forms.ToolBarButton()
        Me.tbutSelectRegion = New System.Windows.Forms.ToolBarButton()
        Me.tbutArrow = New System.Windows.Forms.ToolBarButton()
        Me.tbutSep6 = New System.Windows.Forms.ToolBarButton()
        Me.tbutBrush1 = New System.Windows.Forms.ToolBarButton()
        Me.tbutBrush2 = New System.Windows.Forms.ToolBarButton()
        Me.tbutBrush3 = New System.Windows.Forms.ToolBarButton()
        Me.tbutBrush4 = New System.Windows.Forms.ToolBarButton()
        Me.tbutSep7 = New System.Windows.Forms.ToolBarButton()
        Me.tbutNudge = New System.Windows.Forms.ToolBarButton()
        Me.tbutResize = New System.Windows.Forms.ToolBarButton()
        Me.tbutHeatMap = New System.Windows.Forms.ToolBarButton()
        Me.tbutNext = New System.Windows.Forms.ToolBarButton()
        Me.tbutSep8 = New System.Windows.Forms.ToolBarButton()
        Me.tbutGenerate = New System.Windows.Forms.ToolBarButton()
        Me.tbutSep9 = New System.Windows.Forms.ToolBarButton()
        Me.tbutMapInfo = New System.Windows.Forms.ToolBarButton()
        Me.tbutTileInfo = New System.Windows.Forms.ToolBarButton()
        Me.tbutMiniMap = New System.Windows.Forms.ToolBarButton()
        Me.tbutAnalyse = New System.Windows.Forms.ToolBarButton()
        Me.tbutSep10 = New System.Windows.Forms.ToolBarButton()
        Me.tbutOptions = New System.Windows.Forms.ToolBarButton()
        Me.tbutSep11 = New System.Windows.Forms.ToolBarButton()
        Me.tbutSelectFree = New System.Windows.Forms.ToolBarButton()
        Me.ImageListToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBarMain = New System.Windows.Forms.StatusBar()
        Me.StatusPanelHelp = New System.Windows.Forms.StatusBarPanel()
        Me.StatusPanelMap = New System.Windows.Forms.StatusBarPanel()
        Me.StatusPanelMapSize = New System.Windows.Forms.StatusBarPanel()
        Me.StatusPanelBrush = New System.Windows.Forms.StatusBarPanel()
        Me.StatusPanelTile = New System.Windows.Forms.StatusBarPanel()
        Me.statusPanelXYcords = New System.Windows.Forms.StatusBarPanel()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.MenuItemFileTop = New System.Windows.Forms.MenuItem()
        Me.MenuItemNew = New System.Windows.Forms.MenuItem()
        Me.MenuItemOpen = New System.Windows.Forms.MenuItem()
        Me.MenuItemSave = New System.Windows.Forms.MenuItem()
        Me.MenuItemSaveAs = New System.Windows.Forms.MenuItem()
        Me.MenuItemFileSep1 = New System.Windows.Forms.MenuItem()
        Me.MenuItemFileList = New System.Windows.Forms.MenuItem()
        Me.MenuItemFileSep2 = New System.Windows.Forms.MenuItem()
        Me.MenuItemExit = New System.Windows.Forms.MenuItem()
        Me.MenuItemEditTop = New System.Windows.Forms.MenuItem()
        Me.MenuItemCut = New System.Windows.Forms.MenuItem()
        Me.MenuItemCopy = New System.Windows.Forms.MenuItem()
        Me.MenuItemPasteList = New System.Windows.Forms.MenuItem()
        Me.MenuItemPasteHere = New System.Windows.Forms.MenuItem()
        Me.MenuItemPasteAsNew = New System.Windows.Forms.MenuItem()
        Me.MenuItemPasteIntoSelection = New System.Windows.Forms.MenuItem()
        Me.MenuItemPasteAsSelection = New System.Windows.Forms.MenuItem()
        Me.MenuItemClipboardTop = New System.Windows.Forms.MenuItem()
        Me.MenuItemsepCl5 = New System.Windows.Forms.MenuItem()
        Me.MenuItemViewTop = New System.Windows.Forms.MenuItem()
        Me.MenuItemGrid = New System.Windows.Forms.MenuItem()
        Me.MenuItemCords = New System.Windows.Forms.MenuItem()
        Me.MenuItemsep11 = New System.Windows.Forms.MenuItem()
        Me.MenuItemMiniMap = New System.Windows.Forms.MenuItem()
        Me.MenuItemsepVw2 = New System.Windows.Forms.MenuItem()
        Me.MenuItemFloatToolBar = New System.Windows.Forms.MenuItem()
        Me.MenuItemInfoPanel = New System.Windows.Forms.MenuItem()
        Me.MenuItemToolsTop = New System.Windows.Forms.MenuItem()
        Me.MenuItemBrushes = New System.Windows.Forms.MenuItem()
        Me.MenuItemTerrainPaint = New System.Windows.Forms.MenuItem()
        Me.MenuItemResourcePaint = New System.Windows.Forms.MenuItem()
        Me.MenuItemOverlayPaint = New System.Windows.Forms.MenuItem()
        Me.MenuItemsepBrType = New System.Windows.Forms.MenuItem()
        Me.MenuItemSelectTool = New System.Windows.Forms.MenuItem()
        Me.MenuItemArrow = New System.Windows.Forms.MenuItem()
        Me.MenuItemBrushSizes = New System.Windows.Forms.MenuItem()
        Me.MenuItemBrushSize1 = New System.Windows.Forms.MenuItem()
        Me.MenuItemBrushSize2 = New System.Windows.Forms.MenuItem()
        Me.MenuItemBrushSize3 = New System.Windows.Forms.MenuItem()
        Me.MenuItemBrushSize4 = New System.Windows.Forms.MenuItem()
        Me.MenuItemSepTls1 = New System.Windows.Forms.MenuItem()
        Me.MenuItemResizer = New System.Windows.Forms.MenuItem()
        Me.MenuItemNudger = New System.Windows.Forms.MenuItem()
        Me.MenuItemHeatMap = New System.Windows.Forms.MenuItem()
        Me.MenuItemSepTls2 = New System.Windows.Forms.MenuItem()
        Me.MenuItemFlipTiles = New System.Windows.Forms.MenuItem()
        Me.MenuItemFlipXSelected = New System.Windows.Forms.MenuItem()
        Me.MenuItemFlipYSelected = New System.Windows.Forms.MenuItem()
        Me.MenuItemSepFpTls1 = New System.Windows.Forms.MenuItem()
        Me.MenuItemFlipXClipboard = New System.Windows.Forms.MenuItem()
        Me.MenuItemFlipYClipboard = New System.Windows.Forms.MenuItem()
        Me.MenuItemSepTls3 = New System.Windows.Forms.MenuItem()
        Me.MenuItemMapProperties = New System.Windows.Forms.MenuItem()
        Me.MenuItemTileProperties = New System.Windows.Forms.MenuItem()
        Me.MenuItemAnalyser = New System.Windows.Forms.MenuItem()
        Me.MenuItemSepTls4 = New System.Windows.Forms.MenuItem()
        Me.MenuItemOptions = New System.Windows.Forms.MenuItem()
        Me.MenuItemSelectionTop = New System.Windows.Forms.MenuItem()
        Me.MenuItemSelectionAll = New System.Windows.Forms.MenuItem()
        Me.MenuItemSelectionNone = New System.Windows.Forms.MenuItem()
        Me.MenuItemSelectionInvert = New System.Windows.Forms.MenuItem()
        Me.MenuItemModifySelectionList = New System.Windows.Forms.MenuItem()
        Me.MenuItemSelectionRemoveTerrain = New System.Windows.Forms.MenuItem()
        Me.MenuItemSelectionRemoveWater = New System.Windows.Forms.MenuItem()
        Me.MenuItemSelectionRemoveLand = New System.Windows.Forms.MenuItem()
        Me.MenuItemSelectionExpand = New System.Windows.Forms.MenuItem()
        Me.MenuItemSelectionContract = New System.Windows.Forms.MenuItem()
        Me.MenuItemSelectionCords = New System.Windows.Forms.MenuItem()
        Me.MenuItemWindowsTop = New System.Windows.Forms.MenuItem()
        Me.MenuItemTileHorizontal = New System.Windows.Forms.MenuItem()
        Me.MenuItemTileVertical = New System.Windows.Forms.MenuItem()
        Me.MenuItemTileCascade = New System.Windows.Forms.MenuItem()
        Me.MenuItemHelpTop = New System.Windows.Forms.MenuItem()
        Me.MenuItemAbout = New System.Windows.Forms.MenuItem()
        Me.MenuItemsepHlp = New System.Windows.Forms.MenuItem()
        Me.MenuItemHelp = New System.Windows.Forms.MenuItem()
        Me.MenuItemBugReport = New System.Windows.Forms.MenuItem()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.ProgressBarLoad = New System.Windows.Forms.ProgressBar()
        Me.PanelInfo = New System.Windows.Forms.Panel()
        Me.ButtonInfoOff = New System.Windows.Forms.Button()
        Me.TextBoxOutput = New System.Windows.Forms.TextBox()
        CType(Me.StatusPanelHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusPanelMap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusPanelMapSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusPanelBrush, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusPanelTile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.statusPanelXYcords, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbar
        '
        Me.tbar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbutNew, Me.tbutOpen, Me.tbutSave, Me.tbutSaveAs, Me.tbutSep1, Me.tbutUndo, Me.tbutRedo, Me.tbutSep2, Me.tbutCut, Me.tbutCopy, Me.tbutPaste, Me.tbutSep3, Me.tbutGrid, Me.tbutSep4, Me.tbutTerrain, Me.tbutResource, Me.tbutOverlay, Me.tbutSep5, Me.tbutSelectRegion, Me.tbutArrow, Me.tbutSep6, Me.tbutBrush1, Me.tbutBrush2, Me.tbutBrush3, Me.tbutBrush4, Me.tbutSep7, Me.tbutNudge, Me.tbutResize, Me.tbutHeatMap, Me.tbutNext, Me.tbutSep8, Me.tbutGenerate, Me.tbutSep9, Me.tbutMapInfo, Me.tbutTileInfo, Me.tbutMiniMap, Me.tbutAnalyse, Me.tbutSep10, Me.tbutOptions, Me.tbutSep11, Me.tbutSelectFree})
        Me.tbar.DropDownArrows = True
        Me.tbar.ImageList = Me.ImageListToolBar
        Me.tbar.Location = New System.Drawing.Point(0, 0)
        Me.tbar.Name = "tbar"
        Me.tbar.ShowToolTips = True
        Me.tbar.Size = New System.Drawing.Size(808, 28)
        Me.tbar.TabIndex = 1
        Me.tbar.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        Me.tbar.Wrappable = False
        '
        'tbutNew
        '
        Me.tbutNew.Enabled = False
        Me.tbutNew.ImageIndex = 0
        Me.tbutNew.ToolTipText = "New"
        '
        'tbutOpen
        '
        Me.tbutOpen.ImageIndex = 1
        Me.tbutOpen.ToolTipText = "Open"
        '
        'tbutSave
        '
        Me.tbutSave.Enabled = False
        Me.tbutSave.ImageIndex = 2
        Me.tbutSave.ToolTipText = "Save File"
        '
        'tbutSaveAs
        '
        Me.tbutSaveAs.Enabled = False
        Me.tbutSaveAs.ImageIndex = 34
        Me.tbutSaveAs.ToolTipText = "Save As..."
        '
        'tbutSep1
        '
        Me.tbutSep1.Enabled = False
        Me.tbutSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbutUndo
        '
        Me.tbutUndo.ImageIndex = 6
        Me.tbutUndo.Visible = False
        '
        'tbutRedo
        '
        Me.tbutRedo.Enabled = False
        Me.tbutRedo.ImageIndex = 7
        Me.tbutRedo.Visible = False
        '
        'tbutSep2
        '
        Me.tbutSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.tbutSep2.Visible = False
        '
        'tbutCut
        '
        Me.tbutCut.Enabled = False
        Me.tbutCut.ImageIndex = 3
        Me.tbutCut.ToolTipText = "Cut"
        '
        'tbutCopy
        '
        Me.tbutCopy.Enabled = False
        Me.tbutCopy.ImageIndex = 4
        Me.tbutCopy.ToolTipText = "Copy Selection"
        '
        'tbutPaste
        '
        Me.tbutPaste.Enabled = False
        Me.tbutPaste.ImageIndex = 5
        Me.tbutPaste.ToolTipText = "Paste As New"
        '
        'tbutSep3
        '
        Me.tbutSep3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbutGrid
        '
        Me.tbutGrid.ImageIndex = 13
        Me.tbutGrid.Pushed = True
        Me.tbutGrid.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutGrid.ToolTipText = "Toggle Grid"
        '
        'tbutSep4
        '
        Me.tbutSep4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbutTerrain
        '
        Me.tbutTerrain.ImageIndex = 14
        Me.tbutTerrain.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutTerrain.ToolTipText = "select Terrain"
        '
        'tbutResource
        '
        Me.tbutResource.ImageIndex = 15
        Me.tbutResource.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutResource.ToolTipText = "select Resource"
        '
        'tbutOverlay
        '
        Me.tbutOverlay.Enabled = False
        Me.tbutOverlay.ImageIndex = 16
        Me.tbutOverlay.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutOverlay.Text = "select Overlay"
        Me.tbutOverlay.Visible = False
        '
        'tbutSep5
        '
        Me.tbutSep5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbutSelectRegion
        '
        Me.tbutSelectRegion.ImageIndex = 26
        Me.tbutSelectRegion.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutSelectRegion.ToolTipText = "Selection Tool"
        '
        'tbutArrow
        '
        Me.tbutArrow.ImageIndex = 27
        Me.tbutArrow.Pushed = True
        Me.tbutArrow.ToolTipText = "Arrow"
        '
        'tbutSep6
        '
        Me.tbutSep6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbutBrush1
        '
        Me.tbutBrush1.ImageIndex = 17
        Me.tbutBrush1.Pushed = True
        Me.tbutBrush1.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutBrush1.ToolTipText = "1x1"
        '
        'tbutBrush2
        '
        Me.tbutBrush2.ImageIndex = 18
        Me.tbutBrush2.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutBrush2.ToolTipText = "3x3  (radius 1)"
        '
        'tbutBrush3
        '
        Me.tbutBrush3.ImageIndex = 19
        Me.tbutBrush3.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutBrush3.ToolTipText = "5x5  (radius 2)"
        '
        'tbutBrush4
        '
        Me.tbutBrush4.ImageIndex = 20
        Me.tbutBrush4.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutBrush4.ToolTipText = "7x7  (radius 3)"
        '
        'tbutSep7
        '
        Me.tbutSep7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbutNudge
        '
        Me.tbutNudge.Enabled = False
        Me.tbutNudge.ImageIndex = 28
        Me.tbutNudge.ToolTipText = "Nudge Map"
        '
        'tbutResize
        '
        Me.tbutResize.Enabled = False
        Me.tbutResize.ImageIndex = 30
        Me.tbutResize.ToolTipText = "Resize Map"
        '
        'tbutHeatMap
        '
        Me.tbutHeatMap.Enabled = False
        Me.tbutHeatMap.ImageIndex = 33
        Me.tbutHeatMap.Visible = False
        '
        'tbutNext
        '
        Me.tbutNext.Enabled = False
        Me.tbutNext.ImageIndex = 33
        Me.tbutNext.Visible = False
        '
        'tbutSep8
        '
        Me.tbutSep8.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.tbutSep8.Visible = False
        '
        'tbutGenerate
        '
        Me.tbutGenerate.ImageIndex = 21
        Me.tbutGenerate.Visible = False
        '
        'tbutSep9
        '
        Me.tbutSep9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbutMapInfo
        '
        Me.tbutMapInfo.ImageIndex = 22
        Me.tbutMapInfo.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutMapInfo.ToolTipText = "Map Info"
        '
        'tbutTileInfo
        '
        Me.tbutTileInfo.ImageIndex = 23
        Me.tbutTileInfo.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutTileInfo.ToolTipText = "Tile Info"
        '
        'tbutMiniMap
        '
        Me.tbutMiniMap.ImageIndex = 24
        Me.tbutMiniMap.Pushed = True
        Me.tbutMiniMap.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutMiniMap.ToolTipText = "MiniMap"
        '
        'tbutAnalyse
        '
        Me.tbutAnalyse.ImageIndex = 12
        Me.tbutAnalyse.ToolTipText = "Analyse Tool"
        '
        'tbutSep10
        '
        Me.tbutSep10.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbutOptions
        '
        Me.tbutOptions.ImageIndex = 25
        Me.tbutOptions.ToolTipText = "Options"
        '
        'tbutSep11
        '
        Me.tbutSep11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbutSelectFree
        '
        Me.tbutSelectFree.ImageIndex = 10
        Me.tbutSelectFree.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutSelectFree.Visible = False
        '
        'ImageListToolBar
        '
        Me.ImageListToolBar.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListToolBar.ImageStream = CType(resources.GetObject("ImageListToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListToolBar.TransparentColor = System.Drawing.Color.Silver
        '
        'StatusBarMain
        '
        Me.StatusBarMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBarMain.Location = New System.Drawing.Point(0, 497)
        Me.StatusBarMain.Name = "StatusBarMain"
        Me.StatusBarMain.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusPanelHelp, Me.StatusPanelMap, Me.StatusPanelMapSize, Me.StatusPanelBrush, Me.StatusPanelTile, Me.statusPanelXYcords})
        Me.StatusBarMain.ShowPanels = True
        Me.StatusBarMain.Size = New System.Drawing.Size(808, 16)
        Me.StatusBarMain.TabIndex = 2
        Me.StatusBarMain.Text = "        Initialising GFX..."
        '
        'StatusPanelHelp
        '
        Me.StatusPanelHelp.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusPanelHelp.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.None
        Me.StatusPanelHelp.Text = "For Help, scream loudly"
        Me.StatusPanelHelp.Width = 122
        '
        'StatusPanelMap
        '
        Me.StatusPanelMap.MinWidth = 100
        Me.StatusPanelMap.Text = "Map: None"
        Me.StatusPanelMap.Width = 140
        '
        'StatusPanelBrush
        '
        Me.StatusPanelBrush.MinWidth = 100
        Me.StatusPanelBrush.Text = "Brush: None"
        Me.StatusPanelBrush.Width = 140
        '
        'StatusPanelTile
        '
        Me.StatusPanelTile.MinWidth = 100
        Me.StatusPanelTile.Width = 190
        '
        'statusPanelXYcords
        '
        Me.statusPanelXYcords.MinWidth = 100
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemFileTop, Me.MenuItemEditTop, Me.MenuItemClipboardTop, Me.MenuItemViewTop, Me.MenuItemToolsTop, Me.MenuItemSelectionTop, Me.MenuItemWindowsTop, Me.MenuItemHelpTop})
        '
        'MenuItemFileTop
        '
        Me.MenuItemFileTop.Index = 0
        Me.MenuItemFileTop.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemNew, Me.MenuItemOpen, Me.MenuItemSave, Me.MenuItemSaveAs, Me.MenuItemFileSep1, Me.MenuItemFileList, Me.MenuItemFileSep2, Me.MenuItemExit})
        Me.MenuItemFileTop.Text = "&File"
        '
        'MenuItemNew
        '
        Me.MenuItemNew.Enabled = False
        Me.MenuItemNew.Index = 0
        Me.MenuItemNew.Text = "&New"
        '
        'MenuItemOpen
        '
        Me.MenuItemOpen.Index = 1
        Me.MenuItemOpen.Text = "&Open"
        '
        'MenuItemSave
        '
        Me.MenuItemSave.Enabled = False
        Me.MenuItemSave.Index = 2
        Me.MenuItemSave.Text = "&Save"
        '
        'MenuItemSaveAs
        '
        Me.MenuItemSaveAs.Enabled = False
        Me.MenuItemSaveAs.Index = 3
        Me.MenuItemSaveAs.Text = "Save &As..."
        '
        'MenuItemFileSep1
        '
        Me.MenuItemFileSep1.Index = 4
        Me.MenuItemFileSep1.Text = "-"
        '
        'MenuItemFileList
        '
        Me.MenuItemFileList.Index = 5
        Me.MenuItemFileList.Text = "Recent &Files"
        Me.MenuItemFileList.Visible = False
        '
        'MenuItemFileSep2
        '
        Me.MenuItemFileSep2.Index = 6
        Me.MenuItemFileSep2.Text = "-"
        Me.MenuItemFileSep2.Visible = False
        '
        'MenuItemExit
        '
        Me.MenuItemExit.Index = 7
        Me.MenuItemExit.Text = "E&xit"
        '
        'MenuItemEditTop
        '
        Me.MenuItemEditTop.Index = 1
        Me.MenuItemEditTop.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemCut, Me.MenuItemCopy, Me.MenuItemPasteList})
        Me.MenuItemEditTop.Text = "&Edit"
        '
        'MenuItemCut
        '
        Me.MenuItemCut.Enabled = False
        Me.MenuItemCut.Index = 0
        Me.MenuItemCut.Text = "Cu&t"
        '
        'MenuItemCopy
        '
        Me.MenuItemCopy.Index = 1
        Me.MenuItemCopy.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.MenuItemCopy.Text = "&Copy"
        '
        'MenuItemPasteList
        '
        Me.MenuItemPasteList.Index = 2
        Me.MenuItemPasteList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemPasteHere, Me.MenuItemPasteAsNew, Me.MenuItemPasteIntoSelection, Me.MenuItemPasteAsSelection})
        Me.MenuItemPasteList.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.MenuItemPasteList.Text = "&Paste"
        '
        'MenuItemPasteHere
        '
        Me.MenuItemPasteHere.Index = 0
        Me.MenuItemPasteHere.Text = "Paste Here"
        Me.MenuItemPasteHere.Visible = False
        '
        'MenuItemPasteAsNew
        '
        Me.MenuItemPasteAsNew.Enabled = False
        Me.MenuItemPasteAsNew.Index = 1
        Me.MenuItemPasteAsNew.Text = "Paste as &New"
        '
        'MenuItemPasteIntoSelection
        '
        Me.MenuItemPasteIntoSelection.Enabled = False
        Me.MenuItemPasteIntoSelection.Index = 2
        Me.MenuItemPasteIntoSelection.Text = "Paste into &Selection"
        '
        'MenuItemPasteAsSelection
        '
        Me.MenuItemPasteAsSelection.Enabled = False
        Me.MenuItemPasteAsSelection.Index = 3
        Me.MenuItemPasteAsSelection.Text = "Paste &As Hovering Selection"
        '
        'MenuItemClipboardTop
        '
        Me.MenuItemClipboardTop.Index = 2
        Me.MenuItemClipboardTop.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemsepCl5})
        Me.MenuItemClipboardTop.Text = "&Clipboard"
        Me.MenuItemClipboardTop.Visible = False
        '
        'MenuItemsepCl5
        '
        Me.MenuItemsepCl5.Index = 0
        Me.MenuItemsepCl5.Text = "-"
        '
        'MenuItemViewTop
        '
        Me.MenuItemViewTop.Index = 3
        Me.MenuItemViewTop.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemGrid, Me.MenuItemCords, Me.MenuItemsep11, Me.MenuItemMiniMap, Me.MenuItemsepVw2, Me.MenuItemFloatToolBar, Me.MenuItemInfoPanel})
        Me.MenuItemViewTop.Text = "&View"
        '
        'MenuItemGrid
        '
        Me.MenuItemGrid.Checked = True
        Me.MenuItemGrid.Index = 0
        Me.MenuItemGrid.Shortcut = System.Windows.Forms.Shortcut.CtrlG
        Me.MenuItemGrid.Text = "&Grid"
        '
        'MenuItemCords
        '
        Me.MenuItemCords.Enabled = False
        Me.MenuItemCords.Index = 1
        Me.MenuItemCords.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftC
        Me.MenuItemCords.Text = "Grid &Coordinates"
        '
        'MenuItemsep11
        '
        Me.MenuItemsep11.Index = 2
        Me.MenuItemsep11.Text = "-"
        '
        'MenuItemMiniMap
        '
        Me.MenuItemMiniMap.Index = 3
        Me.MenuItemMiniMap.Shortcut = System.Windows.Forms.Shortcut.CtrlM
        Me.MenuItemMiniMap.Text = "&MiniMap"
        '
        'MenuItemsepVw2
        '
        Me.MenuItemsepVw2.Index = 4
        Me.MenuItemsepVw2.Text = "-"
        '
        'MenuItemFloatToolBar
        '
        Me.MenuItemFloatToolBar.Enabled = False
        Me.MenuItemFloatToolBar.Index = 5
        Me.MenuItemFloatToolBar.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftT
        Me.MenuItemFloatToolBar.Text = "Float Main ToolBar"
        '
        'MenuItemInfoPanel
        '
        Me.MenuItemInfoPanel.Checked = True
        Me.MenuItemInfoPanel.Index = 6
        Me.MenuItemInfoPanel.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        Me.MenuItemInfoPanel.Text = "Info Panel"
        '
        'MenuItemToolsTop
        '
        Me.MenuItemToolsTop.Index = 4
        Me.MenuItemToolsTop.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemBrushes, Me.MenuItemBrushSizes, Me.MenuItemSepTls1, Me.MenuItemResizer, Me.MenuItemNudger, Me.MenuItemHeatMap, Me.MenuItemSepTls2, Me.MenuItemFlipTiles, Me.MenuItemSepTls3, Me.MenuItemMapProperties, Me.MenuItemTileProperties, Me.MenuItemAnalyser, Me.MenuItemSepTls4, Me.MenuItemOptions})
        Me.MenuItemToolsTop.Text = "&Tools"
        '
        'MenuItemBrushes
        '
        Me.MenuItemBrushes.Index = 0
        Me.MenuItemBrushes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemTerrainPaint, Me.MenuItemResourcePaint, Me.MenuItemOverlayPaint, Me.MenuItemsepBrType, Me.MenuItemSelectTool, Me.MenuItemArrow})
        Me.MenuItemBrushes.Text = "&Brush Type"
        '
        'MenuItemTerrainPaint
        '
        Me.MenuItemTerrainPaint.Index = 0
        Me.MenuItemTerrainPaint.RadioCheck = True
        Me.MenuItemTerrainPaint.Text = "&Terrain"
        '
        'MenuItemResourcePaint
        '
        Me.MenuItemResourcePaint.Index = 1
        Me.MenuItemResourcePaint.RadioCheck = True
        Me.MenuItemResourcePaint.Text = "&Resource"
        '
        'MenuItemOverlayPaint
        '
        Me.MenuItemOverlayPaint.Enabled = False
        Me.MenuItemOverlayPaint.Index = 2
        Me.MenuItemOverlayPaint.RadioCheck = True
        Me.MenuItemOverlayPaint.Text = "&Overlay"
        Me.MenuItemOverlayPaint.Visible = False
        '
        'MenuItemsepBrType
        '
        Me.MenuItemsepBrType.Index = 3
        Me.MenuItemsepBrType.Text = "-"
        '
        'MenuItemSelectTool
        '
        Me.MenuItemSelectTool.Index = 4
        Me.MenuItemSelectTool.RadioCheck = True
        Me.MenuItemSelectTool.Text = "Select Tool"
        '
        'MenuItemArrow
        '
        Me.MenuItemArrow.Checked = True
        Me.MenuItemArrow.Index = 5
        Me.MenuItemArrow.RadioCheck = True
        Me.MenuItemArrow.Text = "&Arrow"
        '
        'MenuItemBrushSizes
        '
        Me.MenuItemBrushSizes.Index = 1
        Me.MenuItemBrushSizes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemBrushSize1, Me.MenuItemBrushSize2, Me.MenuItemBrushSize3, Me.MenuItemBrushSize4})
        Me.MenuItemBrushSizes.Text = "Brush &Size"
        '
        'MenuItemBrushSize1
        '
        Me.MenuItemBrushSize1.Checked = True
        Me.MenuItemBrushSize1.Index = 0
        Me.MenuItemBrushSize1.RadioCheck = True
        Me.MenuItemBrushSize1.Text = "&1x1"
        '
        'MenuItemBrushSize2
        '
        Me.MenuItemBrushSize2.Index = 1
        Me.MenuItemBrushSize2.RadioCheck = True
        Me.MenuItemBrushSize2.Text = "&2x2"
        '
        'MenuItemBrushSize3
        '
        Me.MenuItemBrushSize3.Index = 2
        Me.MenuItemBrushSize3.RadioCheck = True
        Me.MenuItemBrushSize3.Text = "&3x3"
        '
        'MenuItemBrushSize4
        '
        Me.MenuItemBrushSize4.Index = 3
        Me.MenuItemBrushSize4.RadioCheck = True
        Me.MenuItemBrushSize4.Text = "&4x4"
        '
        'MenuItemSepTls1
        '
        Me.MenuItemSepTls1.Index = 2
        Me.MenuItemSepTls1.Text = "-"
        '
        'MenuItemResizer
        '
        Me.MenuItemResizer.Index = 3
        Me.MenuItemResizer.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Me.MenuItemResizer.Text = "&Resize Map"
        '
        'MenuItemNudger
        '
        Me.MenuItemNudger.Index = 4
        Me.MenuItemNudger.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.MenuItemNudger.Text = "&Nudge Map"
        '
        'MenuItemHeatMap
        '
        Me.MenuItemHeatMap.Index = 5
        Me.MenuItemHeatMap.Text = "&Heat\Humidity"
        Me.MenuItemHeatMap.Visible = False
        '
        'MenuItemSepTls2
        '
        Me.MenuItemSepTls2.Index = 6
        Me.MenuItemSepTls2.Text = "-"
        Me.MenuItemSepTls2.Visible = False
        '
        'MenuItemFlipTiles
        '
        Me.MenuItemFlipTiles.Index = 7
        Me.MenuItemFlipTiles.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemFlipXSelected, Me.MenuItemFlipYSelected, Me.MenuItemSepFpTls1, Me.MenuItemFlipXClipboard, Me.MenuItemFlipYClipboard})
        Me.MenuItemFlipTiles.Text = "&Flip"
        Me.MenuItemFlipTiles.Visible = False
        '
        'MenuItemFlipXSelected
        '
        Me.MenuItemFlipXSelected.Enabled = False
        Me.MenuItemFlipXSelected.Index = 0
        Me.MenuItemFlipXSelected.Text = "&X axis (selected)"
        '
        'MenuItemFlipYSelected
        '
        Me.MenuItemFlipYSelected.Enabled = False
        Me.MenuItemFlipYSelected.Index = 1
        Me.MenuItemFlipYSelected.Text = "&Y axis (selected)"
        '
        'MenuItemSepFpTls1
        '
        Me.MenuItemSepFpTls1.Index = 2
        Me.MenuItemSepFpTls1.Text = "-"
        '
        'MenuItemFlipXClipboard
        '
        Me.MenuItemFlipXClipboard.Index = 3
        Me.MenuItemFlipXClipboard.Text = "X axis (ClipBoard)"
        '
        'MenuItemFlipYClipboard
        '
        Me.MenuItemFlipYClipboard.Index = 4
        Me.MenuItemFlipYClipboard.Text = "Y axis (ClipBoard)"
        '
        'MenuItemSepTls3
        '
        Me.MenuItemSepTls3.Index = 8
        Me.MenuItemSepTls3.Text = "-"
        '
        'MenuItemMapProperties
        '
        Me.MenuItemMapProperties.Index = 9
        Me.MenuItemMapProperties.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.MenuItemMapProperties.Text = "Ma&p Properties"
        '
        'MenuItemTileProperties
        '
        Me.MenuItemTileProperties.Index = 10
        Me.MenuItemTileProperties.Shortcut = System.Windows.Forms.Shortcut.CtrlT
        Me.MenuItemTileProperties.Text = "&Tile Properties"
        '
        'MenuItemAnalyser
        '
        Me.MenuItemAnalyser.Index = 11
        Me.MenuItemAnalyser.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.MenuItemAnalyser.Text = "&Analyser"
        '
        'MenuItemSepTls4
        '
        Me.MenuItemSepTls4.Index = 12
        Me.MenuItemSepTls4.Text = "-"
        '
        'MenuItemOptions
        '
        Me.MenuItemOptions.Index = 13
        Me.MenuItemOptions.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.MenuItemOptions.Text = "&Options"
        '
        'MenuItemSelectionTop
        '
        Me.MenuItemSelectionTop.Index = 5
        Me.MenuItemSelectionTop.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemSelectionAll, Me.MenuItemSelectionNone, Me.MenuItemSelectionInvert, Me.MenuItemModifySelectionList})
        Me.MenuItemSelectionTop.Text = "&Selection"
        '
        'MenuItemSelectionAll
        '
        Me.MenuItemSelectionAll.Index = 0
        Me.MenuItemSelectionAll.Text = "Select &All"
        '
        'MenuItemSelectionNone
        '
        Me.MenuItemSelectionNone.Index = 1
        Me.MenuItemSelectionNone.Text = "Select &None"
        '
        'MenuItemSelectionInvert
        '
        Me.MenuItemSelectionInvert.Enabled = False
        Me.MenuItemSelectionInvert.Index = 2
        Me.MenuItemSelectionInvert.Text = "Invert"
        '
        'MenuItemModifySelectionList
        '
        Me.MenuItemModifySelectionList.Index = 3
        Me.MenuItemModifySelectionList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemSelectionRemoveTerrain, Me.MenuItemSelectionRemoveWater, Me.MenuItemSelectionRemoveLand, Me.MenuItemSelectionExpand, Me.MenuItemSelectionContract, Me.MenuItemSelectionCords})
        Me.MenuItemModifySelectionList.Text = "&Modify"
        '
        'MenuItemSelectionRemoveTerrain
        '
        Me.MenuItemSelectionRemoveTerrain.Enabled = False
        Me.MenuItemSelectionRemoveTerrain.Index = 0
        Me.MenuItemSelectionRemoveTerrain.Text = "&Remove Terraintype"
        '
        'MenuItemSelectionRemoveWater
        '
        Me.MenuItemSelectionRemoveWater.Enabled = False
        Me.MenuItemSelectionRemoveWater.Index = 1
        Me.MenuItemSelectionRemoveWater.Text = "Remove &Water "
        '
        'MenuItemSelectionRemoveLand
        '
        Me.MenuItemSelectionRemoveLand.Enabled = False
        Me.MenuItemSelectionRemoveLand.Index = 2
        Me.MenuItemSelectionRemoveLand.Text = "Remove Land"
        '
        'MenuItemSelectionExpand
        '
        Me.MenuItemSelectionExpand.Enabled = False
        Me.MenuItemSelectionExpand.Index = 3
        Me.MenuItemSelectionExpand.Text = "&Expand"
        Me.MenuItemSelectionExpand.Visible = False
        '
        'MenuItemSelectionContract
        '
        Me.MenuItemSelectionContract.Enabled = False
        Me.MenuItemSelectionContract.Index = 4
        Me.MenuItemSelectionContract.Text = "&Contract"
        Me.MenuItemSelectionContract.Visible = False
        '
        'MenuItemSelectionCords
        '
        Me.MenuItemSelectionCords.Enabled = False
        Me.MenuItemSelectionCords.Index = 5
        Me.MenuItemSelectionCords.Text = "By Co-ordinates LTRB"
        Me.MenuItemSelectionCords.Visible = False
        '
        'MenuItemWindowsTop
        '
        Me.MenuItemWindowsTop.Index = 6
        Me.MenuItemWindowsTop.MdiList = True
        Me.MenuItemWindowsTop.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemTileHorizontal, Me.MenuItemTileVertical, Me.MenuItemTileCascade})
        Me.MenuItemWindowsTop.Text = "&Windows"
        '
        'MenuItemTileHorizontal
        '
        Me.MenuItemTileHorizontal.Index = 0
        Me.MenuItemTileHorizontal.Text = "Tile &Horizontal"
        '
        'MenuItemTileVertical
        '
        Me.MenuItemTileVertical.Index = 1
        Me.MenuItemTileVertical.Text = "Tile &Vertical"
        '
        'MenuItemTileCascade
        '
        Me.MenuItemTileCascade.Index = 2
        Me.MenuItemTileCascade.Text = "&Cascade"
        '
        'MenuItemHelpTop
        '
        Me.MenuItemHelpTop.Index = 7
        Me.MenuItemHelpTop.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemAbout, Me.MenuItemsepHlp, Me.MenuItemHelp, Me.MenuItemBugReport})
        Me.MenuItemHelpTop.MergeOrder = 1
        Me.MenuItemHelpTop.Text = "&Help"
        '
        'MenuItemAbout
        '
        Me.MenuItemAbout.Enabled = False
        Me.MenuItemAbout.Index = 0
        Me.MenuItemAbout.Text = "&About MapTweaker..."
        '
        'MenuItemsepHlp
        '
        Me.MenuItemsepHlp.Index = 1
        Me.MenuItemsepHlp.Text = "-"
        '
        'MenuItemHelp
        '
        Me.MenuItemHelp.Index = 2
        Me.MenuItemHelp.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.MenuItemHelp.Text = "&Help"
        '
        'MenuItemBugReport
        '
        Me.MenuItemBugReport.Index = 3
        Me.MenuItemBugReport.Text = "&Bug Report!"
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 477)
        Me.Splitter1.MinExtra = 100
        Me.Splitter1.MinSize = 16
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(808, 4)
        Me.Splitter1.TabIndex = 6
        Me.Splitter1.TabStop = False
        '
        'ProgressBarLoad
        '
        Me.ProgressBarLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBarLoad.Location = New System.Drawing.Point(6, 500)
        Me.ProgressBarLoad.Name = "ProgressBarLoad"
        Me.ProgressBarLoad.Size = New System.Drawing.Size(240, 12)
        Me.ProgressBarLoad.TabIndex = 10
        Me.ProgressBarLoad.Visible = False
        '
        'PanelInfo
        '
        Me.PanelInfo.Controls.Add(Me.ButtonInfoOff)
        Me.PanelInfo.Controls.Add(Me.TextBoxOutput)
        Me.PanelInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelInfo.Location = New System.Drawing.Point(0, 481)
        Me.PanelInfo.Name = "PanelInfo"
        Me.PanelInfo.Size = New System.Drawing.Size(808, 16)
        Me.PanelInfo.TabIndex = 4
        '
        'ButtonInfoOff
        '
        Me.ButtonInfoOff.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonInfoOff.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonInfoOff.Location = New System.Drawing.Point(772, 2)
        Me.ButtonInfoOff.Name = "ButtonInfoOff"
        Me.ButtonInfoOff.Size = New System.Drawing.Size(16, 16)
        Me.ButtonInfoOff.TabIndex = 1
        Me.ButtonInfoOff.Text = "X"
        '
        'TextBoxOutput
        '
        Me.TextBoxOutput.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxOutput.Location = New System.Drawing.Point(0, 0)
        Me.TextBoxOutput.Multiline = True
        Me.TextBoxOutput.Name = "TextBoxOutput"
        Me.TextBoxOutput.ReadOnly = True
        Me.TextBoxOutput.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxOutput.Size = New System.Drawing.Size(808, 16)
        Me.TextBoxOutput.TabIndex = 0
        Me.TextBoxOutput.Text = ""
        '
        'FMapMakerMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(808, 513)
        Me.Controls.Add(Me.ProgressBarLoad)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.PanelInfo)
        Me.Controls.Add(Me.tbar)
        Me.Controls.Add(Me.StatusBarMain)
        Me.IsMdiContainer = True
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(780, 540)
        Me.Name = "FMapMakerMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "civ3 MapTweaker"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.StatusPanelHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusPanelMap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusPanelMapSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusPanelBrush, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusPanelTile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.statusPanelXYcords, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
