Partial Public Class FPropertyPageMap
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Trace.WriteLine("FPropertyPageMap Disposing")
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents TextBoxScenarioFolders As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAddSearchFolder As System.Windows.Forms.Button
    Friend WithEvents LabelSize As System.Windows.Forms.Label
    Friend WithEvents LabelDistance As System.Windows.Forms.Label
    Friend WithEvents TabControlMapPage As System.Windows.Forms.TabControl
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents LabelNoTiles As System.Windows.Forms.Label
    Friend WithEvents LabelBICMode As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelNoCivs As System.Windows.Forms.Label
    Friend WithEvents LabelNoResources As System.Windows.Forms.Label
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents ComboAmountResources As System.Windows.Forms.ComboBox
    Friend WithEvents TabPageGeneralMapInfo As System.Windows.Forms.TabPage
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TabPageDetailedMapInfo As System.Windows.Forms.TabPage
    Friend WithEvents TextBoxMapDescription As System.Windows.Forms.TextBox
    Friend WithEvents textboxMapTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ButtonApply As System.Windows.Forms.Button
    Friend WithEvents ButtonChangeMode As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LabelAmountResources As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LabelContinents As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LabelIslands As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonApply = New System.Windows.Forms.Button
        Me.buttonOK = New System.Windows.Forms.Button
        Me.TabControlMapPage = New System.Windows.Forms.TabControl
        Me.TabPageDetailedMapInfo = New System.Windows.Forms.TabPage
        Me.ButtonChangeMode = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.LabelBICMode = New System.Windows.Forms.Label
        Me.LabelVersion = New System.Windows.Forms.Label
        Me.LabelContinents = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.LabelIslands = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.LabelAmountResources = New System.Windows.Forms.Label
        Me.ComboAmountResources = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.LabelNoResources = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.LabelNoCivs = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.LabelNoTiles = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.LabelDistance = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelSize = New System.Windows.Forms.Label
        Me.TabPageGeneralMapInfo = New System.Windows.Forms.TabPage
        Me.ButtonAddSearchFolder = New System.Windows.Forms.Button
        Me.TextBoxScenarioFolders = New System.Windows.Forms.TextBox
        Me.TextBoxMapDescription = New System.Windows.Forms.TextBox
        Me.textboxMapTitle = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabControlMapPage.SuspendLayout()
        Me.TabPageDetailedMapInfo.SuspendLayout()
        Me.TabPageGeneralMapInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(192, 360)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(48, 24)
        Me.ButtonCancel.TabIndex = 24
        Me.ButtonCancel.Text = "&Cancel"
        '
        'ButtonApply
        '
        Me.ButtonApply.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.ButtonApply.Enabled = False
        Me.ButtonApply.Location = New System.Drawing.Point(244, 360)
        Me.ButtonApply.Name = "ButtonApply"
        Me.ButtonApply.Size = New System.Drawing.Size(52, 24)
        Me.ButtonApply.TabIndex = 23
        Me.ButtonApply.Text = "&Apply"
        '
        'buttonOK
        '
        Me.buttonOK.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.buttonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.buttonOK.Location = New System.Drawing.Point(140, 360)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(48, 24)
        Me.buttonOK.TabIndex = 22
        Me.buttonOK.Text = "&OK"
        '
        'TabControlMapPage
        '
        Me.TabControlMapPage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlMapPage.Controls.Add(Me.TabPageDetailedMapInfo)
        Me.TabControlMapPage.Controls.Add(Me.TabPageGeneralMapInfo)
        Me.TabControlMapPage.Location = New System.Drawing.Point(4, 4)
        Me.TabControlMapPage.Name = "TabControlMapPage"
        Me.TabControlMapPage.SelectedIndex = 0
        Me.TabControlMapPage.Size = New System.Drawing.Size(300, 348)
        Me.TabControlMapPage.TabIndex = 25
        '
        'TabPageDetailedMapInfo
        '
        Me.TabPageDetailedMapInfo.Controls.Add(Me.ButtonChangeMode)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.Label7)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.LabelBICMode)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.LabelVersion)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.LabelContinents)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.Label10)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.LabelIslands)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.Label5)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.LabelAmountResources)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.ComboAmountResources)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.Label3)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.LabelNoResources)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.Label6)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.LabelNoCivs)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.Label4)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.LabelNoTiles)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.Label11)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.LabelDistance)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.Label2)
        Me.TabPageDetailedMapInfo.Controls.Add(Me.LabelSize)
        Me.TabPageDetailedMapInfo.Location = New System.Drawing.Point(4, 22)
        Me.TabPageDetailedMapInfo.Name = "TabPageDetailedMapInfo"
        Me.TabPageDetailedMapInfo.Size = New System.Drawing.Size(292, 322)
        Me.TabPageDetailedMapInfo.TabIndex = 1
        Me.TabPageDetailedMapInfo.Text = "Map Details"
        '
        'ButtonChangeMode
        '
        Me.ButtonChangeMode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonChangeMode.Location = New System.Drawing.Point(168, 284)
        Me.ButtonChangeMode.Name = "ButtonChangeMode"
        Me.ButtonChangeMode.Size = New System.Drawing.Size(84, 20)
        Me.ButtonChangeMode.TabIndex = 48
        Me.ButtonChangeMode.Text = "change Mode"
        Me.ButtonChangeMode.Visible = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(80, 132)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(116, 20)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "Continents (inc water)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelBICMode
        '
        Me.LabelBICMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelBICMode.Location = New System.Drawing.Point(32, 288)
        Me.LabelBICMode.Name = "LabelBICMode"
        Me.LabelBICMode.Size = New System.Drawing.Size(128, 16)
        Me.LabelBICMode.TabIndex = 46
        Me.LabelBICMode.Text = "BIC Mode:  BIX"
        '
        'LabelVersion
        '
        Me.LabelVersion.Location = New System.Drawing.Point(32, 260)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(220, 16)
        Me.LabelVersion.TabIndex = 45
        Me.LabelVersion.Text = "BIC File Version: "
        '
        'LabelContinents
        '
        Me.LabelContinents.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelContinents.Location = New System.Drawing.Point(196, 132)
        Me.LabelContinents.Name = "LabelContinents"
        Me.LabelContinents.Size = New System.Drawing.Size(56, 20)
        Me.LabelContinents.TabIndex = 44
        Me.LabelContinents.Text = "Label1"
        Me.LabelContinents.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(96, 76)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(92, 20)
        Me.Label10.TabIndex = 43
        Me.Label10.Text = "Max no of civs:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelIslands
        '
        Me.LabelIslands.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelIslands.Location = New System.Drawing.Point(196, 104)
        Me.LabelIslands.Name = "LabelIslands"
        Me.LabelIslands.Size = New System.Drawing.Size(56, 20)
        Me.LabelIslands.TabIndex = 42
        Me.LabelIslands.Text = "Label1"
        Me.LabelIslands.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 220)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "Total No of:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelAmountResources
        '
        Me.LabelAmountResources.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelAmountResources.Location = New System.Drawing.Point(196, 220)
        Me.LabelAmountResources.Name = "LabelAmountResources"
        Me.LabelAmountResources.Size = New System.Drawing.Size(56, 20)
        Me.LabelAmountResources.TabIndex = 40
        Me.LabelAmountResources.Text = "Label1"
        Me.LabelAmountResources.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboAmountResources
        '
        Me.ComboAmountResources.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboAmountResources.Location = New System.Drawing.Point(80, 220)
        Me.ComboAmountResources.Name = "ComboAmountResources"
        Me.ComboAmountResources.Size = New System.Drawing.Size(112, 21)
        Me.ComboAmountResources.TabIndex = 39
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(100, 192)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "Resource Types:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelNoResources
        '
        Me.LabelNoResources.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelNoResources.Location = New System.Drawing.Point(196, 188)
        Me.LabelNoResources.Name = "LabelNoResources"
        Me.LabelNoResources.Size = New System.Drawing.Size(56, 20)
        Me.LabelNoResources.TabIndex = 37
        Me.LabelNoResources.Text = "Label1"
        Me.LabelNoResources.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(88, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 20)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "No of Islands:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelNoCivs
        '
        Me.LabelNoCivs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelNoCivs.Location = New System.Drawing.Point(196, 76)
        Me.LabelNoCivs.Name = "LabelNoCivs"
        Me.LabelNoCivs.Size = New System.Drawing.Size(56, 20)
        Me.LabelNoCivs.TabIndex = 35
        Me.LabelNoCivs.Text = "Label1"
        Me.LabelNoCivs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(92, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 20)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "Total No of Tiles:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelNoTiles
        '
        Me.LabelNoTiles.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelNoTiles.Location = New System.Drawing.Point(196, 48)
        Me.LabelNoTiles.Name = "LabelNoTiles"
        Me.LabelNoTiles.Size = New System.Drawing.Size(56, 20)
        Me.LabelNoTiles.TabIndex = 33
        Me.LabelNoTiles.Text = "Label1"
        Me.LabelNoTiles.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(76, 160)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(120, 20)
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "Distance between civs:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelDistance
        '
        Me.LabelDistance.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelDistance.Location = New System.Drawing.Point(196, 160)
        Me.LabelDistance.Name = "LabelDistance"
        Me.LabelDistance.Size = New System.Drawing.Size(56, 20)
        Me.LabelDistance.TabIndex = 31
        Me.LabelDistance.Text = "Label1"
        Me.LabelDistance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(96, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 20)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Map size:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelSize
        '
        Me.LabelSize.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelSize.Location = New System.Drawing.Point(168, 16)
        Me.LabelSize.Name = "LabelSize"
        Me.LabelSize.Size = New System.Drawing.Size(84, 20)
        Me.LabelSize.TabIndex = 29
        Me.LabelSize.Text = "Label1"
        Me.LabelSize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPageGeneralMapInfo
        '
        Me.TabPageGeneralMapInfo.Controls.Add(Me.ButtonAddSearchFolder)
        Me.TabPageGeneralMapInfo.Controls.Add(Me.TextBoxScenarioFolders)
        Me.TabPageGeneralMapInfo.Controls.Add(Me.TextBoxMapDescription)
        Me.TabPageGeneralMapInfo.Controls.Add(Me.textboxMapTitle)
        Me.TabPageGeneralMapInfo.Controls.Add(Me.Label8)
        Me.TabPageGeneralMapInfo.Controls.Add(Me.Label9)
        Me.TabPageGeneralMapInfo.Controls.Add(Me.Label1)
        Me.TabPageGeneralMapInfo.Location = New System.Drawing.Point(4, 22)
        Me.TabPageGeneralMapInfo.Name = "TabPageGeneralMapInfo"
        Me.TabPageGeneralMapInfo.Size = New System.Drawing.Size(292, 322)
        Me.TabPageGeneralMapInfo.TabIndex = 0
        Me.TabPageGeneralMapInfo.Text = "General"
        '
        'ButtonAddSearchFolder
        '
        Me.ButtonAddSearchFolder.Location = New System.Drawing.Point(264, 272)
        Me.ButtonAddSearchFolder.Name = "ButtonAddSearchFolder"
        Me.ButtonAddSearchFolder.Size = New System.Drawing.Size(20, 16)
        Me.ButtonAddSearchFolder.TabIndex = 28
        Me.ButtonAddSearchFolder.Text = ".."
        Me.ButtonAddSearchFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxScenarioFolders
        '
        Me.TextBoxScenarioFolders.Location = New System.Drawing.Point(8, 268)
        Me.TextBoxScenarioFolders.Name = "TextBoxScenarioFolders"
        Me.TextBoxScenarioFolders.ReadOnly = True
        Me.TextBoxScenarioFolders.Size = New System.Drawing.Size(256, 20)
        Me.TextBoxScenarioFolders.TabIndex = 26
        Me.TextBoxScenarioFolders.Text = ""
        '
        'TextBoxMapDescription
        '
        Me.TextBoxMapDescription.Location = New System.Drawing.Point(8, 64)
        Me.TextBoxMapDescription.Multiline = True
        Me.TextBoxMapDescription.Name = "TextBoxMapDescription"
        Me.TextBoxMapDescription.ReadOnly = True
        Me.TextBoxMapDescription.Size = New System.Drawing.Size(276, 180)
        Me.TextBoxMapDescription.TabIndex = 22
        Me.TextBoxMapDescription.Text = "Description"
        '
        'textboxMapTitle
        '
        Me.textboxMapTitle.Location = New System.Drawing.Point(8, 24)
        Me.textboxMapTitle.Name = "textboxMapTitle"
        Me.textboxMapTitle.ReadOnly = True
        Me.textboxMapTitle.Size = New System.Drawing.Size(276, 20)
        Me.textboxMapTitle.TabIndex = 21
        Me.textboxMapTitle.Text = "Title"
        Me.textboxMapTitle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(92, 16)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Map Description:"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 16)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Map Title:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 252)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 16)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Scenario Search Folders:"
        '
        'FPropertyPageMap
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(306, 387)
        Me.Controls.Add(Me.TabControlMapPage)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonApply)
        Me.Controls.Add(Me.buttonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(500, 200)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(212, 360)
        Me.Name = "FPropertyPageMap"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Map Properties"
        Me.TabControlMapPage.ResumeLayout(False)
        Me.TabPageDetailedMapInfo.ResumeLayout(False)
        Me.TabPageGeneralMapInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
