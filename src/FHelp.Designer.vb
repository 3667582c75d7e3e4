Partial Class FHelp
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''NOTE: The following procedure is required by the Windows Form Designer
    ''It can be modified using the Windows Form Designer.  
    ''Do not modify it using the code editor.
    Friend WithEvents TextReadMe As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TextReadMe = New System.Windows.Forms.TextBox
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TextReadMe
        '
        Me.TextReadMe.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.TextReadMe.Location = New System.Drawing.Point(4, 4)
        Me.TextReadMe.Multiline = True
        Me.TextReadMe.Name = "TextReadMe"
        Me.TextReadMe.ReadOnly = True
        Me.TextReadMe.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextReadMe.Size = New System.Drawing.Size(584, 396)
        Me.TextReadMe.TabIndex = 0
        Me.TextReadMe.Text = ""
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Location = New System.Drawing.Point(516, 404)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(52, 20)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "OK"
        '
        'FHelp
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(592, 425)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.TextReadMe)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "FHelp"
        Me.Text = "MapMaker ReadMe"
        Me.ResumeLayout(False)

    End Sub

End Class
