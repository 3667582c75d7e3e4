Imports System.Drawing
Imports System.Windows.Forms

Partial Class FResizeDialog
    Inherits FenreTor.FormMapBase

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents newBottom As System.Windows.Forms.NumericUpDown
    Friend WithEvents newTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents newRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents newLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents newHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents newWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LabelHeight As System.Windows.Forms.Label
    Friend WithEvents LabelWidth As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelTerrainSelected As System.Windows.Forms.Label
    Friend WithEvents TerrainUpDown As System.Windows.Forms.DomainUpDown
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonApply As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents LabelInfo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FResizeDialog))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.newBottom = New System.Windows.Forms.NumericUpDown
        Me.newTop = New System.Windows.Forms.NumericUpDown
        Me.newRight = New System.Windows.Forms.NumericUpDown
        Me.newLeft = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.newHeight = New System.Windows.Forms.NumericUpDown
        Me.newWidth = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.LabelHeight = New System.Windows.Forms.Label
        Me.LabelWidth = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LabelTerrainSelected = New System.Windows.Forms.Label
        Me.TerrainUpDown = New System.Windows.Forms.DomainUpDown
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonApply = New System.Windows.Forms.Button
        Me.buttonOK = New System.Windows.Forms.Button
        Me.LabelInfo = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox3.SuspendLayout()
        CType(Me.newBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.newTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.newRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.newLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.newHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.newWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBarDisplay
        '
        Me.ToolBarDisplay.Name = "ToolBarDisplay"
        Me.ToolBarDisplay.Size = New System.Drawing.Size(152, 22)
        '
        'PanelToolBarDisplay
        '
        Me.PanelToolBarDisplay.Name = "PanelToolBarDisplay"
        Me.PanelToolBarDisplay.Size = New System.Drawing.Size(152, 24)
        '
        'ImageListMiniMap
        '
        Me.ImageListMiniMap.ImageStream = CType(resources.GetObject("ImageListMiniMap.ImageStream"), System.Windows.Forms.ImageListStreamer)
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.newBottom)
        Me.GroupBox3.Controls.Add(Me.newTop)
        Me.GroupBox3.Controls.Add(Me.newRight)
        Me.GroupBox3.Controls.Add(Me.newLeft)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 168)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(144, 140)
        Me.GroupBox3.TabIndex = 51
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Alignment"
        '
        'newBottom
        '
        Me.newBottom.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.newBottom.Location = New System.Drawing.Point(56, 108)
        Me.newBottom.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.newBottom.Name = "newBottom"
        Me.newBottom.Size = New System.Drawing.Size(60, 20)
        Me.newBottom.TabIndex = 36
        Me.newBottom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'newTop
        '
        Me.newTop.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.newTop.Location = New System.Drawing.Point(56, 84)
        Me.newTop.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.newTop.Name = "newTop"
        Me.newTop.Size = New System.Drawing.Size(60, 20)
        Me.newTop.TabIndex = 35
        Me.newTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'newRight
        '
        Me.newRight.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.newRight.Location = New System.Drawing.Point(56, 48)
        Me.newRight.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.newRight.Name = "newRight"
        Me.newRight.Size = New System.Drawing.Size(60, 20)
        Me.newRight.TabIndex = 34
        Me.newRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'newLeft
        '
        Me.newLeft.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.newLeft.Location = New System.Drawing.Point(56, 24)
        Me.newLeft.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.newLeft.Name = "newLeft"
        Me.newLeft.Size = New System.Drawing.Size(60, 20)
        Me.newLeft.TabIndex = 33
        Me.newLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 108)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 20)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "Bottom:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 84)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 20)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "Top:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 20)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Right:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 20)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Left:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.newHeight)
        Me.GroupBox2.Controls.Add(Me.newWidth)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.LabelHeight)
        Me.GroupBox2.Controls.Add(Me.LabelWidth)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 28)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(144, 136)
        Me.GroupBox2.TabIndex = 52
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Resize Map"
        '
        'newHeight
        '
        Me.newHeight.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.newHeight.Location = New System.Drawing.Point(76, 104)
        Me.newHeight.Maximum = New Decimal(New Integer() {362, 0, 0, 0})
        Me.newHeight.Minimum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.newHeight.Name = "newHeight"
        Me.newHeight.Size = New System.Drawing.Size(60, 20)
        Me.newHeight.TabIndex = 24
        Me.newHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.newHeight.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'newWidth
        '
        Me.newWidth.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.newWidth.Location = New System.Drawing.Point(8, 104)
        Me.newWidth.Maximum = New Decimal(New Integer() {362, 0, 0, 0})
        Me.newWidth.Minimum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.newWidth.Name = "newWidth"
        Me.newWidth.Size = New System.Drawing.Size(60, 20)
        Me.newWidth.TabIndex = 23
        Me.newWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.newWidth.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 20)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "New Dimensions:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(76, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 16)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Y"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelHeight
        '
        Me.LabelHeight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelHeight.Location = New System.Drawing.Point(76, 52)
        Me.LabelHeight.Name = "LabelHeight"
        Me.LabelHeight.Size = New System.Drawing.Size(60, 20)
        Me.LabelHeight.TabIndex = 1
        Me.LabelHeight.Text = "32"
        Me.LabelHeight.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelWidth
        '
        Me.LabelWidth.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelWidth.Location = New System.Drawing.Point(8, 52)
        Me.LabelWidth.Name = "LabelWidth"
        Me.LabelWidth.Size = New System.Drawing.Size(60, 20)
        Me.LabelWidth.TabIndex = 0
        Me.LabelWidth.Text = "32"
        Me.LabelWidth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 16)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "X"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(108, 20)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Current Dimensions:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.LabelTerrainSelected)
        Me.GroupBox1.Controls.Add(Me.TerrainUpDown)
        Me.GroupBox1.Controls.Add(Me.ButtonCancel)
        Me.GroupBox1.Controls.Add(Me.ButtonApply)
        Me.GroupBox1.Controls.Add(Me.buttonOK)
        Me.GroupBox1.Controls.Add(Me.LabelInfo)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 324)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(752, 72)
        Me.GroupBox1.TabIndex = 53
        Me.GroupBox1.TabStop = False
        '
        'LabelTerrainSelected
        '
        Me.LabelTerrainSelected.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelTerrainSelected.Location = New System.Drawing.Point(564, 16)
        Me.LabelTerrainSelected.Name = "LabelTerrainSelected"
        Me.LabelTerrainSelected.Size = New System.Drawing.Size(84, 20)
        Me.LabelTerrainSelected.TabIndex = 38
        Me.LabelTerrainSelected.Text = "Label2"
        Me.LabelTerrainSelected.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TerrainUpDown
        '
        Me.TerrainUpDown.Location = New System.Drawing.Point(652, 16)
        Me.TerrainUpDown.Name = "TerrainUpDown"
        Me.TerrainUpDown.Size = New System.Drawing.Size(92, 20)
        Me.TerrainUpDown.TabIndex = 37
        Me.TerrainUpDown.Text = "-new terrain-"
        Me.TerrainUpDown.Wrap = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(640, 44)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(48, 20)
        Me.ButtonCancel.TabIndex = 36
        Me.ButtonCancel.Text = "&Cancel"
        '
        'ButtonApply
        '
        Me.ButtonApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonApply.Enabled = False
        Me.ButtonApply.Location = New System.Drawing.Point(692, 44)
        Me.ButtonApply.Name = "ButtonApply"
        Me.ButtonApply.Size = New System.Drawing.Size(52, 20)
        Me.ButtonApply.TabIndex = 35
        Me.ButtonApply.Text = "&Apply"
        '
        'buttonOK
        '
        Me.buttonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.buttonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.buttonOK.Location = New System.Drawing.Point(584, 44)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(52, 20)
        Me.buttonOK.TabIndex = 34
        Me.buttonOK.Text = "&OK"
        '
        'LabelInfo
        '
        Me.LabelInfo.Location = New System.Drawing.Point(8, 16)
        Me.LabelInfo.Name = "LabelInfo"
        Me.LabelInfo.Size = New System.Drawing.Size(556, 52)
        Me.LabelInfo.TabIndex = 0
        Me.LabelInfo.Text = "Label1"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label1.Location = New System.Drawing.Point(160, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(600, 300)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = "screen image for positioning - delete me"
        Me.Label1.Visible = False
        '
        'FResizeDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(764, 401)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FResizeDialog"
        Me.Controls.SetChildIndex(Me.PanelToolBarDisplay, 0)
        Me.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.newBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.newTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.newRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.newLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.newHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.newWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
