Partial Class FormMapBase
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Trace.WriteLine("FormMapBASE_Dispose, (disposing= " & disposing.ToString & ")")

        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            If Not mBmapMiniMap(0) Is Nothing Then mBmapMiniMap(0).Dispose()
            If Not mBmapMiniMap(1) Is Nothing Then mBmapMiniMap(1).Dispose()
            If Not mBmapMiniMap(2) Is Nothing Then mBmapMiniMap(2).Dispose()
        End If
        MyBase.Dispose(disposing)

    End Sub

    Protected WithEvents ImageListMiniMap As System.Windows.Forms.ImageList

    Protected WithEvents PanelToolBarDisplay As System.Windows.Forms.Panel
    Protected WithEvents ToolBarDisplay As System.Windows.Forms.ToolBar
    Protected WithEvents tbButtonMapHighDef As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbButtonMapLowDef As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbButtonGrid As System.Windows.Forms.ToolBarButton

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormMapBase))
        Me.ImageListMiniMap = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelToolBarDisplay = New System.Windows.Forms.Panel
        Me.ToolBarDisplay = New System.Windows.Forms.ToolBar
        Me.tbButtonMapHighDef = New System.Windows.Forms.ToolBarButton
        Me.tbButtonMapLowDef = New System.Windows.Forms.ToolBarButton
        Me.tbButtonGrid = New System.Windows.Forms.ToolBarButton
        Me.PanelToolBarDisplay.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageListMiniMap
        '
        Me.ImageListMiniMap.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListMiniMap.ImageStream = CType(resources.GetObject("ImageListMiniMap.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListMiniMap.TransparentColor = System.Drawing.Color.Silver
        '
        'PanelToolBarDisplay
        '
        Me.PanelToolBarDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.PanelToolBarDisplay.Controls.Add(ToolBarDisplay)
        Me.PanelToolBarDisplay.Location = New System.Drawing.Point(0, 0)
        Me.PanelToolBarDisplay.Name = "PanelToolBarDisplay"
        Me.PanelToolBarDisplay.Size = New System.Drawing.Size(72, 24)
        Me.PanelToolBarDisplay.TabIndex = 50
        '
        'ToolBarDisplay
        '
        Me.ToolBarDisplay.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBarDisplay.AutoSize = False
        Me.ToolBarDisplay.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbButtonMapHighDef, Me.tbButtonMapLowDef, Me.tbButtonGrid})
        Me.ToolBarDisplay.Divider = False
        Me.ToolBarDisplay.DropDownArrows = True
        Me.ToolBarDisplay.ImageList = Me.ImageListMiniMap
        Me.ToolBarDisplay.Location = New System.Drawing.Point(0, 0)
        Me.ToolBarDisplay.Name = "ToolBarDisplay"
        Me.ToolBarDisplay.ShowToolTips = True
        Me.ToolBarDisplay.Size = New System.Drawing.Size(72, 22)
        Me.ToolBarDisplay.TabIndex = 15
        Me.ToolBarDisplay.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'tbButtonMapHighDef
        '
        Me.tbButtonMapHighDef.ImageIndex = 1
        Me.tbButtonMapHighDef.Pushed = True
        Me.tbButtonMapHighDef.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        '
        'tbButtonMapLowDef
        '
        Me.tbButtonMapLowDef.ImageIndex = 0
        Me.tbButtonMapLowDef.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        '
        'tbButtonGrid
        '
        Me.tbButtonGrid.ImageIndex = 5
        Me.tbButtonGrid.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        '
        'FormMapBase
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(716, 369)
        Me.Controls.Add(PanelToolBarDisplay)
        Me.Name = "FormMapBase"
        Me.Text = "FormMapBase"
        Me.PanelToolBarDisplay.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
