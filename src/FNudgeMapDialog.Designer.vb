Partial Class FNudgeMapDialog
    Inherits FormMapBase

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelInfo As System.Windows.Forms.Label
    Friend WithEvents newShiftInY As System.Windows.Forms.NumericUpDown
    Friend WithEvents newShiftInX As System.Windows.Forms.NumericUpDown
    Friend WithEvents ButtonNudgeDown As System.Windows.Forms.Button
    Friend WithEvents ButtonNudgeUp As System.Windows.Forms.Button
    Friend WithEvents ButtonNudgeLeft As System.Windows.Forms.Button
    Friend WithEvents ButtonNudgeRight As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonApply As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxControls As System.Windows.Forms.GroupBox
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PanelNudgeButtons As System.Windows.Forms.Panel
    Friend WithEvents PanelNudgeControls As System.Windows.Forms.Panel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FNudgeMapDialog))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.LabelInfo = New System.Windows.Forms.Label
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonApply = New System.Windows.Forms.Button
        Me.buttonOK = New System.Windows.Forms.Button
        Me.GroupBoxControls = New System.Windows.Forms.GroupBox
        Me.PanelNudgeControls = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.newShiftInY = New System.Windows.Forms.NumericUpDown
        Me.newShiftInX = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.PanelNudgeButtons = New System.Windows.Forms.Panel
        Me.ButtonNudgeDown = New System.Windows.Forms.Button
        Me.ButtonNudgeUp = New System.Windows.Forms.Button
        Me.ButtonNudgeLeft = New System.Windows.Forms.Button
        Me.ButtonNudgeRight = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.GroupBox2.SuspendLayout()
        Me.GroupBoxControls.SuspendLayout()
        Me.PanelNudgeControls.SuspendLayout()
        CType(Me.newShiftInY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.newShiftInX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelNudgeButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelToolBarDisplay
        '
        Me.PanelToolBarDisplay.Name = "PanelToolBarDisplay"
        Me.PanelToolBarDisplay.Size = New System.Drawing.Size(100, 24)
        '
        'ToolBarDisplay
        '
        Me.ToolBarDisplay.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1})
        Me.ToolBarDisplay.Name = "ToolBarDisplay"
        Me.ToolBarDisplay.Size = New System.Drawing.Size(100, 22)
        '
        'ImageListMiniMap
        '
        Me.ImageListMiniMap.ImageStream = CType(resources.GetObject("ImageListMiniMap.ImageStream"), System.Windows.Forms.ImageListStreamer)
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.ButtonCancel)
        Me.GroupBox2.Controls.Add(Me.ButtonApply)
        Me.GroupBox2.Controls.Add(Me.buttonOK)
        Me.GroupBox2.Controls.Add(Me.LabelInfo)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 328)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(766, 64)
        Me.GroupBox2.TabIndex = 56
        Me.GroupBox2.TabStop = False
        '
        'LabelInfo
        '
        Me.LabelInfo.Location = New System.Drawing.Point(12, 16)
        Me.LabelInfo.Name = "LabelInfo"
        Me.LabelInfo.Size = New System.Drawing.Size(564, 44)
        Me.LabelInfo.TabIndex = 0
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(650, 32)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(48, 24)
        Me.ButtonCancel.TabIndex = 30
        Me.ButtonCancel.Text = "&Cancel"
        '
        'ButtonApply
        '
        Me.ButtonApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonApply.Enabled = False
        Me.ButtonApply.Location = New System.Drawing.Point(702, 32)
        Me.ButtonApply.Name = "ButtonApply"
        Me.ButtonApply.Size = New System.Drawing.Size(52, 24)
        Me.ButtonApply.TabIndex = 29
        Me.ButtonApply.Text = "&Apply"
        '
        'buttonOK
        '
        Me.buttonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.buttonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.buttonOK.Location = New System.Drawing.Point(594, 32)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(52, 24)
        Me.buttonOK.TabIndex = 28
        Me.buttonOK.Text = "&OK"
        '
        'GroupBoxControls
        '
        Me.GroupBoxControls.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxControls.Controls.Add(Me.PanelNudgeControls)
        Me.GroupBoxControls.Location = New System.Drawing.Point(4, 24)
        Me.GroupBoxControls.Name = "GroupBoxControls"
        Me.GroupBoxControls.Size = New System.Drawing.Size(116, 300)
        Me.GroupBoxControls.TabIndex = 57
        Me.GroupBoxControls.TabStop = False
        '
        'PanelNudgeControls
        '
        Me.PanelNudgeControls.Controls.Add(Me.Label5)
        Me.PanelNudgeControls.Controls.Add(Me.newShiftInY)
        Me.PanelNudgeControls.Controls.Add(Me.newShiftInX)
        Me.PanelNudgeControls.Controls.Add(Me.Label6)
        Me.PanelNudgeControls.Controls.Add(Me.PanelNudgeButtons)
        Me.PanelNudgeControls.Location = New System.Drawing.Point(4, 16)
        Me.PanelNudgeControls.Name = "PanelNudgeControls"
        Me.PanelNudgeControls.Size = New System.Drawing.Size(104, 120)
        Me.PanelNudgeControls.TabIndex = 59
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(4, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 16)
        Me.Label5.TabIndex = 56
        Me.Label5.Text = "Shift In Y"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'newShiftInY
        '
        Me.newShiftInY.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.newShiftInY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.newShiftInY.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.newShiftInY.Location = New System.Drawing.Point(56, 96)
        Me.newShiftInY.Minimum = New Decimal(New Integer() {2, 0, 0, -2147483648})
        Me.newShiftInY.Name = "newShiftInY"
        Me.newShiftInY.Size = New System.Drawing.Size(48, 22)
        Me.newShiftInY.TabIndex = 54
        Me.newShiftInY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'newShiftInX
        '
        Me.newShiftInX.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.newShiftInX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.newShiftInX.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.newShiftInX.Location = New System.Drawing.Point(56, 64)
        Me.newShiftInX.Minimum = New Decimal(New Integer() {2, 0, 0, -2147483648})
        Me.newShiftInX.Name = "newShiftInX"
        Me.newShiftInX.Size = New System.Drawing.Size(48, 22)
        Me.newShiftInX.TabIndex = 52
        Me.newShiftInX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(4, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 16)
        Me.Label6.TabIndex = 55
        Me.Label6.Text = "Shift In X"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelNudgeButtons
        '
        Me.PanelNudgeButtons.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelNudgeButtons.Controls.Add(Me.ButtonNudgeDown)
        Me.PanelNudgeButtons.Controls.Add(Me.ButtonNudgeUp)
        Me.PanelNudgeButtons.Controls.Add(Me.ButtonNudgeLeft)
        Me.PanelNudgeButtons.Controls.Add(Me.ButtonNudgeRight)
        Me.PanelNudgeButtons.Location = New System.Drawing.Point(4, 0)
        Me.PanelNudgeButtons.Name = "PanelNudgeButtons"
        Me.PanelNudgeButtons.Size = New System.Drawing.Size(100, 52)
        Me.PanelNudgeButtons.TabIndex = 50
        '
        'ButtonNudgeDown
        '
        Me.ButtonNudgeDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonNudgeDown.Location = New System.Drawing.Point(24, 24)
        Me.ButtonNudgeDown.Name = "ButtonNudgeDown"
        Me.ButtonNudgeDown.Size = New System.Drawing.Size(48, 24)
        Me.ButtonNudgeDown.TabIndex = 57
        Me.ButtonNudgeDown.Text = " Down"
        Me.ButtonNudgeDown.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonNudgeUp
        '
        Me.ButtonNudgeUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonNudgeUp.Location = New System.Drawing.Point(24, 0)
        Me.ButtonNudgeUp.Name = "ButtonNudgeUp"
        Me.ButtonNudgeUp.Size = New System.Drawing.Size(48, 24)
        Me.ButtonNudgeUp.TabIndex = 56
        Me.ButtonNudgeUp.Text = "Up"
        '
        'ButtonNudgeLeft
        '
        Me.ButtonNudgeLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonNudgeLeft.Location = New System.Drawing.Point(0, 0)
        Me.ButtonNudgeLeft.Name = "ButtonNudgeLeft"
        Me.ButtonNudgeLeft.Size = New System.Drawing.Size(24, 48)
        Me.ButtonNudgeLeft.TabIndex = 55
        Me.ButtonNudgeLeft.Text = "<"
        '
        'ButtonNudgeRight
        '
        Me.ButtonNudgeRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonNudgeRight.Location = New System.Drawing.Point(72, 0)
        Me.ButtonNudgeRight.Name = "ButtonNudgeRight"
        Me.ButtonNudgeRight.Size = New System.Drawing.Size(24, 48)
        Me.ButtonNudgeRight.TabIndex = 54
        Me.ButtonNudgeRight.Text = ">"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label1.Location = New System.Drawing.Point(144, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(600, 300)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = "screen image for positioning - delete me"
        Me.Label1.Visible = False
        '
        'FNudgeMapDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(774, 395)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBoxControls)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(360, 256)
        Me.Name = "FNudgeMapDialog"
        Me.Text = "NudgeDialog"
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.PanelToolBarDisplay, 0)
        Me.Controls.SetChildIndex(Me.GroupBoxControls, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBoxControls.ResumeLayout(False)
        Me.PanelNudgeControls.ResumeLayout(False)
        CType(Me.newShiftInY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.newShiftInX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelNudgeButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
