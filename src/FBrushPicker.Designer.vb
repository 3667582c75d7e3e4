Partial Public Class FBrushPicker
   Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Protected WithEvents dropDownBrushes As System.Windows.Forms.ComboBox
    Protected WithEvents ButtonCancel As System.Windows.Forms.Button
    Protected WithEvents ButtonOK As System.Windows.Forms.Button
    Protected WithEvents LabelSelect As System.Windows.Forms.Label
    Protected WithEvents LabelValid As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.dropDownBrushes = New System.Windows.Forms.ComboBox
		Me.ButtonCancel = New System.Windows.Forms.Button
		Me.ButtonOK = New System.Windows.Forms.Button
		Me.LabelSelect = New System.Windows.Forms.Label
		Me.LabelValid = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'dropDownBrushes
		'
		Me.dropDownBrushes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.dropDownBrushes.Location = New System.Drawing.Point(40, 36)
		Me.dropDownBrushes.Name = "dropDownBrushes"
		Me.dropDownBrushes.Size = New System.Drawing.Size(148, 21)
		Me.dropDownBrushes.TabIndex = 0
		'
		'ButtonCancel
		'
		Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.ButtonCancel.Location = New System.Drawing.Point(124, 84)
		Me.ButtonCancel.Name = "ButtonCancel"
		Me.ButtonCancel.Size = New System.Drawing.Size(76, 24)
		Me.ButtonCancel.TabIndex = 2
		Me.ButtonCancel.Text = "Cancel"
		'
		'ButtonOK
		'
		Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.ButtonOK.Location = New System.Drawing.Point(32, 84)
		Me.ButtonOK.Name = "ButtonOK"
		Me.ButtonOK.Size = New System.Drawing.Size(76, 24)
		Me.ButtonOK.TabIndex = 1
		Me.ButtonOK.Text = "&OK"
		'
		'LabelSelect
		'
		Me.LabelSelect.Location = New System.Drawing.Point(40, 12)
		Me.LabelSelect.Name = "LabelSelect"
		Me.LabelSelect.Size = New System.Drawing.Size(148, 16)
		Me.LabelSelect.TabIndex = 3
		Me.LabelSelect.Text = "Select a brush:"
		Me.LabelSelect.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'LabelValid
		'
		Me.LabelValid.Enabled = False
		Me.LabelValid.Location = New System.Drawing.Point(28, 64)
		Me.LabelValid.Name = "LabelValid"
		Me.LabelValid.Size = New System.Drawing.Size(188, 16)
		Me.LabelValid.TabIndex = 4
		Me.LabelValid.Text = "Not a valid choice for non-BIQ files"
		Me.LabelValid.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.LabelValid.Visible = False
		'
		'FBrushPicker
		'
		Me.AcceptButton = Me.ButtonOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(228, 127)
		Me.Controls.Add(Me.LabelValid)
		Me.Controls.Add(Me.LabelSelect)
		Me.Controls.Add(Me.ButtonOK)
		Me.Controls.Add(Me.ButtonCancel)
		Me.Controls.Add(Me.dropDownBrushes)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FBrushPicker"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Select Brush"
		Me.TopMost = True
		Me.ResumeLayout(False)

	End Sub

End Class
