Partial Class FMiniMap
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Trace.WriteLine("FMiniMap disposing")
        If disposing Then
            If mBmapMiniMap IsNot Nothing Then
                mBmapMiniMap.Dispose()
            End If
            whitePen.Dispose()
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents PictureBoxMiniMap As System.Windows.Forms.PictureBox
    Friend WithEvents ToolBarMiniMap As System.Windows.Forms.ToolBar
    Friend WithEvents ImageListMiniMap As System.Windows.Forms.ImageList
    Friend WithEvents tbutHeatMap As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutHumidityMap As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutGeography As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutZoomIn As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutZoomOut As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutRefresh As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbutsep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ButtonRefresh As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FMiniMap))
        Me.PictureBoxMiniMap = New System.Windows.Forms.PictureBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.ToolBarMiniMap = New System.Windows.Forms.ToolBar
        Me.tbutGeography = New System.Windows.Forms.ToolBarButton
        Me.tbutHeatMap = New System.Windows.Forms.ToolBarButton
        Me.tbutHumidityMap = New System.Windows.Forms.ToolBarButton
        Me.tbutSep1 = New System.Windows.Forms.ToolBarButton
        Me.tbutZoomIn = New System.Windows.Forms.ToolBarButton
        Me.tbutZoomOut = New System.Windows.Forms.ToolBarButton
        Me.tbutsep2 = New System.Windows.Forms.ToolBarButton
        Me.tbutRefresh = New System.Windows.Forms.ToolBarButton
        Me.ImageListMiniMap = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonRefresh = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'PictureBoxMiniMap
        '
        Me.PictureBoxMiniMap.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxMiniMap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBoxMiniMap.Location = New System.Drawing.Point(0, 24)
        Me.PictureBoxMiniMap.Name = "PictureBoxMiniMap"
        Me.PictureBoxMiniMap.Size = New System.Drawing.Size(184, 100)
        Me.PictureBoxMiniMap.TabIndex = 0
        Me.PictureBoxMiniMap.TabStop = False
        '
        'ToolBarMiniMap
        '
        Me.ToolBarMiniMap.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBarMiniMap.AutoSize = False
        Me.ToolBarMiniMap.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbutGeography, Me.tbutHeatMap, Me.tbutHumidityMap, Me.tbutSep1, Me.tbutZoomIn, Me.tbutZoomOut, Me.tbutsep2, Me.tbutRefresh})
        Me.ToolBarMiniMap.ButtonSize = New System.Drawing.Size(16, 16)
        Me.ToolBarMiniMap.Divider = False
        Me.ToolBarMiniMap.DropDownArrows = True
        Me.ToolBarMiniMap.ImageList = Me.ImageListMiniMap
        Me.ToolBarMiniMap.Location = New System.Drawing.Point(0, 0)
        Me.ToolBarMiniMap.Name = "ToolBarMiniMap"
        Me.ToolBarMiniMap.ShowToolTips = True
        Me.ToolBarMiniMap.Size = New System.Drawing.Size(184, 24)
        Me.ToolBarMiniMap.TabIndex = 1
        Me.ToolBarMiniMap.Wrappable = False
        '
        'tbutGeography
        '
        Me.tbutGeography.ImageIndex = 0
        Me.tbutGeography.Pushed = True
        Me.tbutGeography.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutGeography.Visible = False
        '
        'tbutHeatMap
        '
        Me.tbutHeatMap.ImageIndex = 2
        Me.tbutHeatMap.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutHeatMap.Visible = False
        '
        'tbutHumidityMap
        '
        Me.tbutHumidityMap.ImageIndex = 1
        Me.tbutHumidityMap.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutHumidityMap.Visible = False
        '
        'tbutSep1
        '
        Me.tbutSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.tbutSep1.Visible = False
        '
        'tbutZoomIn
        '
        Me.tbutZoomIn.ImageIndex = 3
        Me.tbutZoomIn.ToolTipText = "Zoom In"
        '
        'tbutZoomOut
        '
        Me.tbutZoomOut.ImageIndex = 4
        Me.tbutZoomOut.ToolTipText = "Zoom Out"
        '
        'tbutsep2
        '
        Me.tbutsep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbutRefresh
        '
        Me.tbutRefresh.ImageIndex = 5
        Me.tbutRefresh.Pushed = True
        Me.tbutRefresh.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbutRefresh.ToolTipText = "Auto-Refresh"
        '
        'ImageListMiniMap
        '
        Me.ImageListMiniMap.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListMiniMap.ImageStream = CType(resources.GetObject("ImageListMiniMap.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListMiniMap.TransparentColor = System.Drawing.Color.Silver
        '
        'ButtonRefresh
        '
        Me.ButtonRefresh.Enabled = False
        Me.ButtonRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonRefresh.Location = New System.Drawing.Point(84, 4)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(48, 16)
        Me.ButtonRefresh.TabIndex = 2
        Me.ButtonRefresh.Text = "refresh"
        Me.ButtonRefresh.Visible = False
        '
        'FMiniMap
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScale = False
        Me.ClientSize = New System.Drawing.Size(184, 125)
        Me.Controls.Add(Me.ButtonRefresh)
        Me.Controls.Add(Me.ToolBarMiniMap)
        Me.Controls.Add(Me.PictureBoxMiniMap)
        Me.Location = New System.Drawing.Point(740, 100)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "FMiniMap"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FMiniMap"
        Me.ResumeLayout(False)

    End Sub

End Class
