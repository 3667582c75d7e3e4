Partial Class FEditor

    'Form overrides dispose to clean up the component list. 
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer 
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PanelInfo As System.Windows.Forms.Panel
    Friend WithEvents lvInfo As System.Windows.Forms.ListView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonExpand As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbButtonKeepRatio As System.Windows.Forms.ToolBarButton
    Friend WithEvents sep As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbButtonShowPanel As System.Windows.Forms.ToolBarButton
    Friend WithEvents ContextMenuEdit As System.Windows.Forms.ContextMenu
    Friend WithEvents HScroller As System.Windows.Forms.HScrollBar
    Friend WithEvents VScroller As System.Windows.Forms.VScrollBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PanelLVInfo As System.Windows.Forms.Panel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FEditor))
        Me.PanelInfo = New System.Windows.Forms.Panel
        Me.PanelLVInfo = New System.Windows.Forms.Panel
        Me.lvInfo = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButtonExpand = New System.Windows.Forms.Button
        Me.tbButtonKeepRatio = New System.Windows.Forms.ToolBarButton
        Me.sep = New System.Windows.Forms.ToolBarButton
        Me.ContextMenuEdit = New System.Windows.Forms.ContextMenu
        Me.HScroller = New System.Windows.Forms.HScrollBar
        Me.VScroller = New System.Windows.Forms.VScrollBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.tbButtonShowPanel = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.PanelInfo.SuspendLayout()
        Me.PanelLVInfo.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBarDisplay
        '
        Me.ToolBarDisplay.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.tbButtonShowPanel})
        Me.ToolBarDisplay.Name = "ToolBarDisplay"
        Me.ToolBarDisplay.Size = New System.Drawing.Size(136, 20)
        '
        'PanelToolBarDisplay
        '
        Me.PanelToolBarDisplay.Name = "PanelToolBarDisplay"
        Me.PanelToolBarDisplay.Size = New System.Drawing.Size(136, 24)
        Me.PanelToolBarDisplay.Visible = False
        '
        'ImageListMiniMap
        '
        Me.ImageListMiniMap.ImageStream = CType(resources.GetObject("ImageListMiniMap.ImageStream"), System.Windows.Forms.ImageListStreamer)
        '
        'PanelInfo
        '
        Me.PanelInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PanelInfo.Controls.Add(Me.PanelLVInfo)
        Me.PanelInfo.Controls.Add(Me.Panel1)
        Me.PanelInfo.Location = New System.Drawing.Point(4, 28)
        Me.PanelInfo.Name = "PanelInfo"
        Me.PanelInfo.Size = New System.Drawing.Size(160, 404)
        Me.PanelInfo.TabIndex = 51
        Me.PanelInfo.Visible = False
        '
        'PanelLVInfo
        '
        Me.PanelLVInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PanelLVInfo.Controls.Add(Me.lvInfo)
        Me.PanelLVInfo.Location = New System.Drawing.Point(4, 100)
        Me.PanelLVInfo.Name = "PanelLVInfo"
        Me.PanelLVInfo.Size = New System.Drawing.Size(152, 300)
        Me.PanelLVInfo.TabIndex = 18
        '
        'lvInfo
        '
        Me.lvInfo.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvInfo.GridLines = True
        Me.lvInfo.Location = New System.Drawing.Point(0, 0)
        Me.lvInfo.Name = "lvInfo"
        Me.lvInfo.Size = New System.Drawing.Size(152, 300)
        Me.lvInfo.TabIndex = 18
        Me.lvInfo.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Continent"
        Me.ColumnHeader1.Width = 71
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = ""
        Me.ColumnHeader2.Width = 73
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ButtonExpand)
        Me.Panel1.Location = New System.Drawing.Point(4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(152, 92)
        Me.Panel1.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label1.Location = New System.Drawing.Point(20, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 16)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Initialising..."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label1.Visible = False
        '
        'ButtonExpand
        '
        Me.ButtonExpand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonExpand.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonExpand.Location = New System.Drawing.Point(88, 8)
        Me.ButtonExpand.Name = "ButtonExpand"
        Me.ButtonExpand.Size = New System.Drawing.Size(32, 16)
        Me.ButtonExpand.TabIndex = 1
        Me.ButtonExpand.Text = "<<"
        '
        'tbButtonKeepRatio
        '
        Me.tbButtonKeepRatio.ImageIndex = 6
        Me.tbButtonKeepRatio.Pushed = True
        Me.tbButtonKeepRatio.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        '
        'sep
        '
        Me.sep.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'HScroller
        '
        Me.HScroller.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HScroller.Location = New System.Drawing.Point(164, 420)
        Me.HScroller.Name = "HScroller"
        Me.HScroller.Size = New System.Drawing.Size(580, 12)
        Me.HScroller.TabIndex = 52
        '
        'VScroller
        '
        Me.VScroller.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VScroller.Location = New System.Drawing.Point(744, 0)
        Me.VScroller.Name = "VScroller"
        Me.VScroller.Size = New System.Drawing.Size(12, 420)
        Me.VScroller.TabIndex = 53
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbButtonShowPanel
        '
        Me.tbButtonShowPanel.ImageIndex = 7
        Me.tbButtonShowPanel.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        '
        'FEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(756, 433)
        Me.ContextMenu = Me.ContextMenuEdit
        Me.Controls.Add(Me.VScroller)
        Me.Controls.Add(Me.HScroller)
        Me.Controls.Add(Me.PanelInfo)
        Me.KeyPreview = False
        Me.Name = "FEditor"
        Me.Controls.SetChildIndex(Me.PanelToolBarDisplay, 0)
        Me.Controls.SetChildIndex(Me.PanelInfo, 0)
        Me.Controls.SetChildIndex(Me.HScroller, 0)
        Me.Controls.SetChildIndex(Me.VScroller, 0)
        Me.PanelInfo.ResumeLayout(False)
        Me.PanelLVInfo.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
