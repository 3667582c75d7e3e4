<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FToolBar
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Insert any initialization after the InitializeComponent() call

    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tbutNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutOpen As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutUndo As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutRedo As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutCut As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutCopy As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutPaste As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutGrid As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutTerrain As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutResource As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutOverlay As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSelectRegion As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutArrow As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutNudge As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutResize As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutBrush1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutBrush2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutBrush3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutBrush4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutGenerate As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutMapInfo As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutTileInfo As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutMiniMap As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutAnalyse As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutOptions As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSelectFree As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelToolBorder As System.Windows.Forms.Label
    Friend WithEvents LabelClose As System.Windows.Forms.Label
    Friend WithEvents tbar As System.Windows.Forms.ToolBar
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FToolBar))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tbar = New System.Windows.Forms.ToolBar
        Me.tbutNew = New System.Windows.Forms.ToolBarButton
        Me.tbutOpen = New System.Windows.Forms.ToolBarButton
        Me.tbutSave = New System.Windows.Forms.ToolBarButton
        Me.tbutSep1 = New System.Windows.Forms.ToolBarButton
        Me.tbutUndo = New System.Windows.Forms.ToolBarButton
        Me.tbutRedo = New System.Windows.Forms.ToolBarButton
        Me.tbutSep2 = New System.Windows.Forms.ToolBarButton
        Me.tbutCut = New System.Windows.Forms.ToolBarButton
        Me.tbutCopy = New System.Windows.Forms.ToolBarButton
        Me.tbutPaste = New System.Windows.Forms.ToolBarButton
        Me.tbutSep3 = New System.Windows.Forms.ToolBarButton
        Me.tbutGrid = New System.Windows.Forms.ToolBarButton
        Me.tbutSep4 = New System.Windows.Forms.ToolBarButton
        Me.tbutTerrain = New System.Windows.Forms.ToolBarButton
        Me.tbutResource = New System.Windows.Forms.ToolBarButton
        Me.tbutOverlay = New System.Windows.Forms.ToolBarButton
        Me.tbutSep5 = New System.Windows.Forms.ToolBarButton
        Me.tbutSelectRegion = New System.Windows.Forms.ToolBarButton
        Me.tbutArrow = New System.Windows.Forms.ToolBarButton
        Me.tbutSep9 = New System.Windows.Forms.ToolBarButton
        Me.tbutNudge = New System.Windows.Forms.ToolBarButton
        Me.tbutResize = New System.Windows.Forms.ToolBarButton
        Me.tbutSep6 = New System.Windows.Forms.ToolBarButton
        Me.tbutBrush1 = New System.Windows.Forms.ToolBarButton
        Me.tbutBrush2 = New System.Windows.Forms.ToolBarButton
        Me.tbutBrush3 = New System.Windows.Forms.ToolBarButton
        Me.tbutBrush4 = New System.Windows.Forms.ToolBarButton
        Me.tbutSep7 = New System.Windows.Forms.ToolBarButton
        Me.tbutGenerate = New System.Windows.Forms.ToolBarButton
        Me.tbutSep8 = New System.Windows.Forms.ToolBarButton
        Me.tbutMapInfo = New System.Windows.Forms.ToolBarButton
        Me.tbutTileInfo = New System.Windows.Forms.ToolBarButton
        Me.tbutMiniMap = New System.Windows.Forms.ToolBarButton
        Me.tbutAnalyse = New System.Windows.Forms.ToolBarButton
        Me.tbutSep10 = New System.Windows.Forms.ToolBarButton
        Me.tbutOptions = New System.Windows.Forms.ToolBarButton
        Me.tbutSep11 = New System.Windows.Forms.ToolBarButton
        Me.tbutSelectFree = New System.Windows.Forms.ToolBarButton
        Me.LabelToolBorder = New System.Windows.Forms.Label
        Me.LabelClose = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Silver
        '
        'tbar
        '
        Me.tbar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbutNew, Me.tbutOpen, Me.tbutSave, Me.tbutSep1, Me.tbutUndo, Me.tbutRedo, Me.tbutSep2, Me.tbutCut, Me.tbutCopy, Me.tbutPaste, Me.tbutSep3, Me.tbutGrid, Me.tbutSep4, Me.tbutTerrain, Me.tbutResource, Me.tbutOverlay, Me.tbutSep5, Me.tbutSelectRegion, Me.tbutArrow, Me.tbutSep9, Me.tbutNudge, Me.tbutResize, Me.tbutSep6, Me.tbutBrush1, Me.tbutBrush2, Me.tbutBrush3, Me.tbutBrush4, Me.tbutSep7, Me.tbutGenerate, Me.tbutSep8, Me.tbutMapInfo, Me.tbutTileInfo, Me.tbutMiniMap, Me.tbutAnalyse, Me.tbutSep10, Me.tbutOptions, Me.tbutSep11, Me.tbutSelectFree})
        Me.tbar.Divider = False
        Me.tbar.Dock = System.Windows.Forms.DockStyle.None
        Me.tbar.DropDownArrows = True
        Me.tbar.ImageList = Me.ImageList1
        Me.tbar.Location = New System.Drawing.Point(4, 0)
        Me.tbar.Name = "tbar"
        Me.tbar.ShowToolTips = True
        Me.tbar.Size = New System.Drawing.Size(444, 26)
        Me.tbar.TabIndex = 2
        Me.tbar.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        Me.tbar.Wrappable = False
        '
        'tbutNew
        '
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
        Me.tbutSave.ToolTipText = "Save As..."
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
        Me.tbutCopy.ImageIndex = 4
        Me.tbutCopy.ToolTipText = "Copy Selection"
        '
        'tbutPaste
        '
        Me.tbutPaste.ImageIndex = 5
        Me.tbutPaste.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.tbutPaste.ToolTipText = "Paste As New"
        '
        'tbutSep3
        '
        Me.tbutSep3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.tbutSep3.Visible = False
        '
        'tbutGrid
        '
        Me.tbutGrid.ImageIndex = 13
        Me.tbutGrid.Pushed = True
        Me.tbutGrid.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutGrid.ToolTipText = "Toggle Grid"
        Me.tbutGrid.Visible = False
        '
        'tbutSep4
        '
        Me.tbutSep4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbutTerrain
        '
        Me.tbutTerrain.ImageIndex = 14
        Me.tbutTerrain.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutTerrain.ToolTipText = "paint Terrain"
        Me.tbutTerrain.Visible = False
        '
        'tbutResource
        '
        Me.tbutResource.ImageIndex = 15
        Me.tbutResource.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutResource.ToolTipText = "paint Resource"
        '
        'tbutOverlay
        '
        Me.tbutOverlay.Enabled = False
        Me.tbutOverlay.ImageIndex = 16
        Me.tbutOverlay.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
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
        Me.tbutSelectRegion.ToolTipText = "Select Tool"
        '
        'tbutArrow
        '
        Me.tbutArrow.ImageIndex = 27
        Me.tbutArrow.Pushed = True
        Me.tbutArrow.ToolTipText = "Arrow"
        '
        'tbutSep9
        '
        Me.tbutSep9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
        'tbutSep6
        '
        Me.tbutSep6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.tbutSep6.Visible = False
        '
        'tbutBrush1
        '
        Me.tbutBrush1.ImageIndex = 17
        Me.tbutBrush1.Pushed = True
        Me.tbutBrush1.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutBrush1.Visible = False
        '
        'tbutBrush2
        '
        Me.tbutBrush2.ImageIndex = 18
        Me.tbutBrush2.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutBrush2.Visible = False
        '
        'tbutBrush3
        '
        Me.tbutBrush3.ImageIndex = 19
        Me.tbutBrush3.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutBrush3.Visible = False
        '
        'tbutBrush4
        '
        Me.tbutBrush4.ImageIndex = 20
        Me.tbutBrush4.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutBrush4.Visible = False
        '
        'tbutSep7
        '
        Me.tbutSep7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.tbutSep7.Visible = False
        '
        'tbutGenerate
        '
        Me.tbutGenerate.ImageIndex = 21
        Me.tbutGenerate.Visible = False
        '
        'tbutSep8
        '
        Me.tbutSep8.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
        'LabelToolBorder
        '
        Me.LabelToolBorder.BackColor = System.Drawing.Color.Navy
        Me.LabelToolBorder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelToolBorder.ForeColor = System.Drawing.Color.White
        Me.LabelToolBorder.Location = New System.Drawing.Point(0, 56)
        Me.LabelToolBorder.Name = "LabelToolBorder"
        Me.LabelToolBorder.Size = New System.Drawing.Size(432, 12)
        Me.LabelToolBorder.TabIndex = 3
        Me.LabelToolBorder.Text = "   Map Tweaker Control"
        Me.LabelToolBorder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelClose
        '
        Me.LabelClose.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.LabelClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelClose.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelClose.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelClose.Location = New System.Drawing.Point(432, 56)
        Me.LabelClose.Name = "LabelClose"
        Me.LabelClose.Size = New System.Drawing.Size(12, 12)
        Me.LabelClose.TabIndex = 4
        Me.LabelClose.Text = "X"
        Me.LabelClose.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FToolBar
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(458, 26)
        Me.Controls.Add(Me.LabelClose)
        Me.Controls.Add(Me.LabelToolBorder)
        Me.Controls.Add(Me.tbar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FToolBar"
        Me.ShowInTaskbar = False
        Me.Text = "   Map Tweaker Control"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
