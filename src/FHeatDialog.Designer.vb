Partial Class FHeatDialog

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents ButtonCancel As System.Windows.Forms.Button
	Friend WithEvents ButtonApply As System.Windows.Forms.Button
	Friend WithEvents buttonOK As System.Windows.Forms.Button
	Friend WithEvents LabelInfo As System.Windows.Forms.Label
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents tbButtonHeat As System.Windows.Forms.ToolBarButton
	Friend WithEvents tbButtonHumidity As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToggleShowOverlay As System.Windows.Forms.CheckBox
	Friend WithEvents AlphaTrack As System.Windows.Forms.TrackBar
	Friend WithEvents LabelAlphaValue As System.Windows.Forms.Label

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FHeatDialog))
		Me.Label1 = New System.Windows.Forms.Label
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.ButtonCancel = New System.Windows.Forms.Button
		Me.ButtonApply = New System.Windows.Forms.Button
		Me.buttonOK = New System.Windows.Forms.Button
		Me.LabelInfo = New System.Windows.Forms.Label
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.ToggleShowOverlay = New System.Windows.Forms.CheckBox
		Me.tbButtonHeat = New System.Windows.Forms.ToolBarButton
		Me.tbButtonHumidity = New System.Windows.Forms.ToolBarButton
		Me.AlphaTrack = New System.Windows.Forms.TrackBar
		Me.LabelAlphaValue = New System.Windows.Forms.Label
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		CType(Me.AlphaTrack, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'ToolBarDisplay
		'
		Me.ToolBarDisplay.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbButtonHeat, Me.tbButtonHumidity})
		Me.ToolBarDisplay.Name = "ToolBarDisplay"
		'
		'PanelToolBarDisplay
		'
		Me.PanelToolBarDisplay.Name = "PanelToolBarDisplay"
		'
		'ImageListMiniMap
		'
		Me.ImageListMiniMap.ImageStream = CType(resources.GetObject("ImageListMiniMap.ImageStream"), System.Windows.Forms.ImageListStreamer)
		'
		'tbButtonGrid
		'
		Me.tbButtonGrid.Visible = False
		'
		'tbButtonMapHighDef
		'
		Me.tbButtonMapHighDef.Visible = False
		'
		'tbButtonMapLowDef
		'
		Me.tbButtonMapLowDef.Visible = False
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.AppWorkspace
		Me.Label1.Location = New System.Drawing.Point(160, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(600, 300)
		Me.Label1.TabIndex = 60
		Me.Label1.Text = "screen image for positioning - delete me"
		Me.Label1.Visible = False
		'
		'GroupBox2
		'
		Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox2.Controls.Add(Me.ButtonCancel)
		Me.GroupBox2.Controls.Add(Me.ButtonApply)
		Me.GroupBox2.Controls.Add(Me.buttonOK)
		Me.GroupBox2.Controls.Add(Me.LabelInfo)
		Me.GroupBox2.Location = New System.Drawing.Point(4, 328)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(764, 64)
		Me.GroupBox2.TabIndex = 59
		Me.GroupBox2.TabStop = False
		'
		'ButtonCancel
		'
		Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.ButtonCancel.Location = New System.Drawing.Point(648, 32)
		Me.ButtonCancel.Name = "ButtonCancel"
		Me.ButtonCancel.Size = New System.Drawing.Size(48, 24)
		Me.ButtonCancel.TabIndex = 30
		Me.ButtonCancel.Text = "&Cancel"
		'
		'ButtonApply
		'
		Me.ButtonApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ButtonApply.Enabled = False
		Me.ButtonApply.Location = New System.Drawing.Point(700, 32)
		Me.ButtonApply.Name = "ButtonApply"
		Me.ButtonApply.Size = New System.Drawing.Size(52, 24)
		Me.ButtonApply.TabIndex = 29
		Me.ButtonApply.Text = "&Apply"
		'
		'buttonOK
		'
		Me.buttonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.buttonOK.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.buttonOK.Location = New System.Drawing.Point(592, 32)
		Me.buttonOK.Name = "buttonOK"
		Me.buttonOK.Size = New System.Drawing.Size(52, 24)
		Me.buttonOK.TabIndex = 28
		Me.buttonOK.Text = "&OK"
		'
		'LabelInfo
		'
		Me.LabelInfo.Location = New System.Drawing.Point(12, 16)
		Me.LabelInfo.Name = "LabelInfo"
		Me.LabelInfo.Size = New System.Drawing.Size(564, 44)
		Me.LabelInfo.TabIndex = 0
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.LabelAlphaValue)
		Me.GroupBox1.Controls.Add(Me.ToggleShowOverlay)
		Me.GroupBox1.Controls.Add(Me.AlphaTrack)
		Me.GroupBox1.Location = New System.Drawing.Point(4, 28)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(128, 300)
		Me.GroupBox1.TabIndex = 61
		Me.GroupBox1.TabStop = False
		'
		'ToggleShowOverlay
		'
		Me.ToggleShowOverlay.Appearance = System.Windows.Forms.Appearance.Button
		Me.ToggleShowOverlay.Location = New System.Drawing.Point(24, 16)
		Me.ToggleShowOverlay.Name = "ToggleShowOverlay"
		Me.ToggleShowOverlay.Size = New System.Drawing.Size(84, 24)
		Me.ToggleShowOverlay.TabIndex = 62
		Me.ToggleShowOverlay.Text = "HeatMap OFF"
		Me.ToggleShowOverlay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'tbButtonHeat
		'
		Me.tbButtonHeat.ImageIndex = 2
		Me.tbButtonHeat.Pushed = True
		Me.tbButtonHeat.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
		'
		'tbButtonHumidity
		'
		Me.tbButtonHumidity.ImageIndex = 1
		Me.tbButtonHumidity.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
		'
		'AlphaTrack
		'
		Me.AlphaTrack.Location = New System.Drawing.Point(16, 68)
		Me.AlphaTrack.Maximum = 255
		Me.AlphaTrack.Name = "AlphaTrack"
		Me.AlphaTrack.Size = New System.Drawing.Size(100, 42)
		Me.AlphaTrack.TabIndex = 62
		Me.AlphaTrack.TickFrequency = 26
		Me.AlphaTrack.TickStyle = System.Windows.Forms.TickStyle.TopLeft
		Me.AlphaTrack.Value = 127
		'
		'LabelAlphaValue
		'
		Me.LabelAlphaValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelAlphaValue.Location = New System.Drawing.Point(0, 104)
		Me.LabelAlphaValue.Name = "LabelAlphaValue"
		Me.LabelAlphaValue.Size = New System.Drawing.Size(128, 16)
		Me.LabelAlphaValue.TabIndex = 62
		Me.LabelAlphaValue.Text = "Blend Gfx 50%"
		Me.LabelAlphaValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'FHeatDialog
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(772, 393)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.GroupBox2)
		Me.Name = "FHeatDialog"
		Me.Controls.SetChildIndex(Me.PanelToolBarDisplay, 0)
		Me.Controls.SetChildIndex(Me.GroupBox2, 0)
		Me.Controls.SetChildIndex(Me.Label1, 0)
		Me.Controls.SetChildIndex(Me.GroupBox1, 0)
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		CType(Me.AlphaTrack, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
