Partial Class FPropertyPageTile
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Friend WithEvents LabelXYcord As System.Windows.Forms.Label
	Friend WithEvents LabelFakeXYcord As System.Windows.Forms.Label
	Friend WithEvents LabelContinent As System.Windows.Forms.Label
	Friend WithEvents LabelRiverCrossing As System.Windows.Forms.Label
	Friend WithEvents LabelBonuses As System.Windows.Forms.Label
	Friend WithEvents LabelOverlay As System.Windows.Forms.Label
	Friend WithEvents LabelVictoryLoc As System.Windows.Forms.Label
	Friend WithEvents LabelImageFile As System.Windows.Forms.Label
	Friend WithEvents ComboTileNo As System.Windows.Forms.ComboBox
	Friend WithEvents Label27 As System.Windows.Forms.Label
	Friend WithEvents Label25 As System.Windows.Forms.Label
	Friend WithEvents Label26 As System.Windows.Forms.Label
	Friend WithEvents Label24 As System.Windows.Forms.Label
	Friend WithEvents Label19 As System.Windows.Forms.Label
	Friend WithEvents Label20 As System.Windows.Forms.Label
	Friend WithEvents Label21 As System.Windows.Forms.Label
	Friend WithEvents Label22 As System.Windows.Forms.Label
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents LabelBorder As System.Windows.Forms.Label
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents LabelRiverConnection As System.Windows.Forms.Label
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents LabelImageNo As System.Windows.Forms.Label
	Friend WithEvents Label23 As System.Windows.Forms.Label
	Friend WithEvents ButtonCancel As System.Windows.Forms.Button
	Friend WithEvents ButtonApply As System.Windows.Forms.Button
	Friend WithEvents buttonOK As System.Windows.Forms.Button
	Friend WithEvents LabelTerrainBase As System.Windows.Forms.Label
	Friend WithEvents LabelTerrainFill As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents LabelTerrainSimple As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents CheckBonusGrassland As System.Windows.Forms.CheckBox
	Friend WithEvents CheckStartLoc As System.Windows.Forms.CheckBox
	Friend WithEvents CheckSnowy As System.Windows.Forms.CheckBox
	Friend WithEvents CheckPine As System.Windows.Forms.CheckBox
	Friend WithEvents ComboResources As System.Windows.Forms.ComboBox
	Friend WithEvents ComboImageNo As System.Windows.Forms.ComboBox
	Friend WithEvents LabelRuin As System.Windows.Forms.Label
	Friend WithEvents LabelFog As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
	Friend WithEvents TabPageProperties As System.Windows.Forms.TabPage
	Friend WithEvents TabPageAdvanced As System.Windows.Forms.TabPage
	Friend WithEvents ButtonChangeTileNo As System.Windows.Forms.Button
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents LabelResource As System.Windows.Forms.Label
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents LabelDataLength As System.Windows.Forms.Label
    'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FPropertyPageTile))
        Me.ComboImageNo = New System.Windows.Forms.ComboBox()
        Me.ComboResources = New System.Windows.Forms.ComboBox()
        Me.CheckPine = New System.Windows.Forms.CheckBox()
        Me.CheckSnowy = New System.Windows.Forms.CheckBox()
        Me.CheckStartLoc = New System.Windows.Forms.CheckBox()
        Me.CheckBonusGrassland = New System.Windows.Forms.CheckBox()
        Me.LabelTerrainSimple = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LabelTerrainFill = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelXYcord = New System.Windows.Forms.Label()
        Me.LabelFakeXYcord = New System.Windows.Forms.Label()
        Me.LabelContinent = New System.Windows.Forms.Label()
        Me.LabelRiverCrossing = New System.Windows.Forms.Label()
        Me.LabelBonuses = New System.Windows.Forms.Label()
        Me.LabelTerrainBase = New System.Windows.Forms.Label()
        Me.LabelOverlay = New System.Windows.Forms.Label()
        Me.LabelVictoryLoc = New System.Windows.Forms.Label()
        Me.LabelImageFile = New System.Windows.Forms.Label()
        Me.ComboTileNo = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LabelBorder = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.LabelRiverConnection = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.LabelImageNo = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonApply = New System.Windows.Forms.Button()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.LabelRuin = New System.Windows.Forms.Label()
        Me.LabelFog = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageProperties = New System.Windows.Forms.TabPage()
        Me.ButtonChangeTileNo = New System.Windows.Forms.Button()
        Me.TabPageAdvanced = New System.Windows.Forms.TabPage()
        Me.LabelResource = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelDataLength = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPageProperties.SuspendLayout()
        Me.TabPageAdvanced.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboImageNo
        '
        Me.ComboImageNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboImageNo.Location = New System.Drawing.Point(252, 208)
        Me.ComboImageNo.Name = "ComboImageNo"
        Me.ComboImageNo.Size = New System.Drawing.Size(72, 21)
        Me.ComboImageNo.TabIndex = 57
        Me.ComboImageNo.Visible = False
        '
        'ComboResources
        '
        Me.ComboResources.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboResources.Location = New System.Drawing.Point(108, 88)
        Me.ComboResources.Name = "ComboResources"
        Me.ComboResources.Size = New System.Drawing.Size(140, 21)
        Me.ComboResources.TabIndex = 55
        '
        'CheckPine
        '
        Me.CheckPine.Checked = True
        Me.CheckPine.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckPine.Location = New System.Drawing.Point(72, 76)
        Me.CheckPine.Name = "CheckPine"
        Me.CheckPine.Size = New System.Drawing.Size(100, 16)
        Me.CheckPine.TabIndex = 54
        Me.CheckPine.Text = "    Pine Forest"
        '
        'CheckSnowy
        '
        Me.CheckSnowy.Checked = True
        Me.CheckSnowy.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckSnowy.Location = New System.Drawing.Point(72, 56)
        Me.CheckSnowy.Name = "CheckSnowy"
        Me.CheckSnowy.Size = New System.Drawing.Size(120, 16)
        Me.CheckSnowy.TabIndex = 53
        Me.CheckSnowy.Text = "    Snowy Mountain"
        '
        'CheckStartLoc
        '
        Me.CheckStartLoc.Checked = True
        Me.CheckStartLoc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckStartLoc.Location = New System.Drawing.Point(72, 16)
        Me.CheckStartLoc.Name = "CheckStartLoc"
        Me.CheckStartLoc.Size = New System.Drawing.Size(120, 16)
        Me.CheckStartLoc.TabIndex = 52
        Me.CheckStartLoc.Text = "    Starting Location"
        '
        'CheckBonusGrassland
        '
        Me.CheckBonusGrassland.Checked = True
        Me.CheckBonusGrassland.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBonusGrassland.Location = New System.Drawing.Point(72, 36)
        Me.CheckBonusGrassland.Name = "CheckBonusGrassland"
        Me.CheckBonusGrassland.Size = New System.Drawing.Size(124, 16)
        Me.CheckBonusGrassland.TabIndex = 51
        Me.CheckBonusGrassland.Text = "    Bonus Grassland"
        '
        'LabelTerrainSimple
        '
        Me.LabelTerrainSimple.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelTerrainSimple.Location = New System.Drawing.Point(76, 52)
        Me.LabelTerrainSimple.Name = "LabelTerrainSimple"
        Me.LabelTerrainSimple.Size = New System.Drawing.Size(180, 20)
        Me.LabelTerrainSimple.TabIndex = 50
        Me.LabelTerrainSimple.Text = "terrainTypePlus"
        Me.LabelTerrainSimple.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 16)
        Me.Label3.TabIndex = 49
        Me.Label3.Text = "Terrain:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelTerrainFill
        '
        Me.LabelTerrainFill.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelTerrainFill.Location = New System.Drawing.Point(148, 120)
        Me.LabelTerrainFill.Name = "LabelTerrainFill"
        Me.LabelTerrainFill.Size = New System.Drawing.Size(72, 20)
        Me.LabelTerrainFill.TabIndex = 48
        Me.LabelTerrainFill.Text = "Label1"
        Me.LabelTerrainFill.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(40, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 20)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "Terr Fill:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelXYcord
        '
        Me.LabelXYcord.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelXYcord.Location = New System.Drawing.Point(148, 16)
        Me.LabelXYcord.Name = "LabelXYcord"
        Me.LabelXYcord.Size = New System.Drawing.Size(72, 20)
        Me.LabelXYcord.TabIndex = 46
        Me.LabelXYcord.Text = "Label1"
        Me.LabelXYcord.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelFakeXYcord
        '
        Me.LabelFakeXYcord.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelFakeXYcord.Location = New System.Drawing.Point(180, 16)
        Me.LabelFakeXYcord.Name = "LabelFakeXYcord"
        Me.LabelFakeXYcord.Size = New System.Drawing.Size(76, 20)
        Me.LabelFakeXYcord.TabIndex = 45
        Me.LabelFakeXYcord.Text = "Label1"
        Me.LabelFakeXYcord.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelContinent
        '
        Me.LabelContinent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelContinent.Location = New System.Drawing.Point(148, 264)
        Me.LabelContinent.Name = "LabelContinent"
        Me.LabelContinent.Size = New System.Drawing.Size(72, 20)
        Me.LabelContinent.TabIndex = 44
        Me.LabelContinent.Text = "Label1"
        Me.LabelContinent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelRiverCrossing
        '
        Me.LabelRiverCrossing.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelRiverCrossing.Location = New System.Drawing.Point(148, 48)
        Me.LabelRiverCrossing.Name = "LabelRiverCrossing"
        Me.LabelRiverCrossing.Size = New System.Drawing.Size(72, 20)
        Me.LabelRiverCrossing.TabIndex = 43
        Me.LabelRiverCrossing.Text = "Label1"
        Me.LabelRiverCrossing.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelBonuses
        '
        Me.LabelBonuses.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelBonuses.Location = New System.Drawing.Point(148, 144)
        Me.LabelBonuses.Name = "LabelBonuses"
        Me.LabelBonuses.Size = New System.Drawing.Size(72, 20)
        Me.LabelBonuses.TabIndex = 42
        Me.LabelBonuses.Text = "Label1"
        Me.LabelBonuses.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelTerrainBase
        '
        Me.LabelTerrainBase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelTerrainBase.Location = New System.Drawing.Point(148, 96)
        Me.LabelTerrainBase.Name = "LabelTerrainBase"
        Me.LabelTerrainBase.Size = New System.Drawing.Size(72, 20)
        Me.LabelTerrainBase.TabIndex = 41
        Me.LabelTerrainBase.Text = "Label1"
        Me.LabelTerrainBase.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelOverlay
        '
        Me.LabelOverlay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelOverlay.Location = New System.Drawing.Point(148, 288)
        Me.LabelOverlay.Name = "LabelOverlay"
        Me.LabelOverlay.Size = New System.Drawing.Size(72, 20)
        Me.LabelOverlay.TabIndex = 40
        Me.LabelOverlay.Text = "Label1"
        Me.LabelOverlay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelVictoryLoc
        '
        Me.LabelVictoryLoc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelVictoryLoc.Location = New System.Drawing.Point(148, 240)
        Me.LabelVictoryLoc.Name = "LabelVictoryLoc"
        Me.LabelVictoryLoc.Size = New System.Drawing.Size(72, 20)
        Me.LabelVictoryLoc.TabIndex = 39
        Me.LabelVictoryLoc.Text = "Label1"
        Me.LabelVictoryLoc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelImageFile
        '
        Me.LabelImageFile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelImageFile.Location = New System.Drawing.Point(148, 216)
        Me.LabelImageFile.Name = "LabelImageFile"
        Me.LabelImageFile.Size = New System.Drawing.Size(72, 20)
        Me.LabelImageFile.TabIndex = 38
        Me.LabelImageFile.Text = "Label1"
        Me.LabelImageFile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboTileNo
        '
        Me.ComboTileNo.BackColor = System.Drawing.SystemColors.Control
        Me.ComboTileNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTileNo.Location = New System.Drawing.Point(76, 16)
        Me.ComboTileNo.Name = "ComboTileNo"
        Me.ComboTileNo.Size = New System.Drawing.Size(64, 21)
        Me.ComboTileNo.TabIndex = 37
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(4, 20)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(72, 16)
        Me.Label27.TabIndex = 36
        Me.Label27.Text = "Tile Number:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(148, 20)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(32, 16)
        Me.Label25.TabIndex = 35
        Me.Label25.Text = "X, Y:               "
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(40, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(72, 20)
        Me.Label26.TabIndex = 34
        Me.Label26.Text = "internal X, Y:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(40, 240)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(64, 20)
        Me.Label24.TabIndex = 33
        Me.Label24.Text = "Victory Loc:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(40, 264)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(60, 20)
        Me.Label19.TabIndex = 32
        Me.Label19.Text = "Continent:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(40, 48)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(88, 20)
        Me.Label20.TabIndex = 31
        Me.Label20.Text = "River Crossing:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(40, 144)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(60, 20)
        Me.Label21.TabIndex = 30
        Me.Label21.Text = "Bonuses:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(40, 96)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(60, 20)
        Me.Label22.TabIndex = 29
        Me.Label22.Text = "Terr Base:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(40, 216)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 20)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Image File:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelBorder
        '
        Me.LabelBorder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelBorder.Location = New System.Drawing.Point(148, 312)
        Me.LabelBorder.Name = "LabelBorder"
        Me.LabelBorder.Size = New System.Drawing.Size(72, 20)
        Me.LabelBorder.TabIndex = 22
        Me.LabelBorder.Text = "Label1"
        Me.LabelBorder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(40, 192)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 20)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Image No:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelRiverConnection
        '
        Me.LabelRiverConnection.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelRiverConnection.Location = New System.Drawing.Point(148, 72)
        Me.LabelRiverConnection.Name = "LabelRiverConnection"
        Me.LabelRiverConnection.Size = New System.Drawing.Size(72, 20)
        Me.LabelRiverConnection.TabIndex = 20
        Me.LabelRiverConnection.Text = "Label1"
        Me.LabelRiverConnection.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(52, 88)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 20)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "Resource:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(40, 312)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 20)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "Border:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(40, 72)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 20)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "River Connection:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelImageNo
        '
        Me.LabelImageNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelImageNo.Location = New System.Drawing.Point(148, 192)
        Me.LabelImageNo.Name = "LabelImageNo"
        Me.LabelImageNo.Size = New System.Drawing.Size(72, 20)
        Me.LabelImageNo.TabIndex = 14
        Me.LabelImageNo.Text = "Label1"
        Me.LabelImageNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(40, 288)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(48, 20)
        Me.Label23.TabIndex = 28
        Me.Label23.Text = "Overlay:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(128, 456)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(76, 20)
        Me.ButtonCancel.TabIndex = 27
        Me.ButtonCancel.Text = "&Cancel"
        '
        'ButtonApply
        '
        Me.ButtonApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonApply.Enabled = False
        Me.ButtonApply.Location = New System.Drawing.Point(208, 456)
        Me.ButtonApply.Name = "ButtonApply"
        Me.ButtonApply.Size = New System.Drawing.Size(76, 20)
        Me.ButtonApply.TabIndex = 26
        Me.ButtonApply.Text = "&Apply"
        '
        'buttonOK
        '
        Me.buttonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.buttonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.buttonOK.Location = New System.Drawing.Point(48, 456)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(76, 20)
        Me.buttonOK.TabIndex = 25
        Me.buttonOK.Text = "&OK"
        '
        'LabelRuin
        '
        Me.LabelRuin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelRuin.Location = New System.Drawing.Point(148, 336)
        Me.LabelRuin.Name = "LabelRuin"
        Me.LabelRuin.Size = New System.Drawing.Size(72, 20)
        Me.LabelRuin.TabIndex = 62
        Me.LabelRuin.Text = "Label1"
        Me.LabelRuin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelFog
        '
        Me.LabelFog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelFog.Location = New System.Drawing.Point(148, 360)
        Me.LabelFog.Name = "LabelFog"
        Me.LabelFog.Size = New System.Drawing.Size(72, 20)
        Me.LabelFog.TabIndex = 60
        Me.LabelFog.Text = "Label1"
        Me.LabelFog.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(40, 360)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 20)
        Me.Label5.TabIndex = 59
        Me.Label5.Text = "Fog:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(40, 336)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 20)
        Me.Label6.TabIndex = 61
        Me.Label6.Text = "Ruin:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
        Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPageProperties)
        Me.TabControl1.Controls.Add(Me.TabPageAdvanced)
        Me.TabControl1.Location = New System.Drawing.Point(4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(280, 448)
        Me.TabControl1.TabIndex = 56
        '
        'TabPageProperties
        '
        Me.TabPageProperties.Controls.Add(Me.GroupBox2)
        Me.TabPageProperties.Controls.Add(Me.GroupBox1)
        Me.TabPageProperties.Controls.Add(Me.ButtonChangeTileNo)
        Me.TabPageProperties.Controls.Add(Me.ComboResources)
        Me.TabPageProperties.Controls.Add(Me.Label13)
        Me.TabPageProperties.Controls.Add(Me.Label25)
        Me.TabPageProperties.Controls.Add(Me.LabelTerrainSimple)
        Me.TabPageProperties.Controls.Add(Me.Label3)
        Me.TabPageProperties.Controls.Add(Me.LabelFakeXYcord)
        Me.TabPageProperties.Controls.Add(Me.Label27)
        Me.TabPageProperties.Controls.Add(Me.ComboTileNo)
        Me.TabPageProperties.Location = New System.Drawing.Point(4, 22)
        Me.TabPageProperties.Name = "TabPageProperties"
        Me.TabPageProperties.Size = New System.Drawing.Size(272, 422)
        Me.TabPageProperties.TabIndex = 0
        Me.TabPageProperties.Text = "General"
        '
        'ButtonChangeTileNo
        '
        Me.ButtonChangeTileNo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonChangeTileNo.Image = CType(resources.GetObject("ButtonChangeTileNo.Image"), System.Drawing.Image)
        Me.ButtonChangeTileNo.Location = New System.Drawing.Point(312, 16)
        Me.ButtonChangeTileNo.Name = "ButtonChangeTileNo"
        Me.ButtonChangeTileNo.Size = New System.Drawing.Size(16, 24)
        Me.ButtonChangeTileNo.TabIndex = 57
        '
        'TabPageAdvanced
        '
        Me.TabPageAdvanced.Controls.Add(Me.Label1)
        Me.TabPageAdvanced.Controls.Add(Me.LabelDataLength)
        Me.TabPageAdvanced.Controls.Add(Me.LabelResource)
        Me.TabPageAdvanced.Controls.Add(Me.Label4)
        Me.TabPageAdvanced.Controls.Add(Me.Label22)
        Me.TabPageAdvanced.Controls.Add(Me.Label9)
        Me.TabPageAdvanced.Controls.Add(Me.ComboImageNo)
        Me.TabPageAdvanced.Controls.Add(Me.Label15)
        Me.TabPageAdvanced.Controls.Add(Me.LabelBorder)
        Me.TabPageAdvanced.Controls.Add(Me.Label17)
        Me.TabPageAdvanced.Controls.Add(Me.Label20)
        Me.TabPageAdvanced.Controls.Add(Me.LabelImageNo)
        Me.TabPageAdvanced.Controls.Add(Me.Label23)
        Me.TabPageAdvanced.Controls.Add(Me.LabelVictoryLoc)
        Me.TabPageAdvanced.Controls.Add(Me.LabelRiverCrossing)
        Me.TabPageAdvanced.Controls.Add(Me.Label2)
        Me.TabPageAdvanced.Controls.Add(Me.LabelTerrainBase)
        Me.TabPageAdvanced.Controls.Add(Me.LabelOverlay)
        Me.TabPageAdvanced.Controls.Add(Me.LabelTerrainFill)
        Me.TabPageAdvanced.Controls.Add(Me.LabelXYcord)
        Me.TabPageAdvanced.Controls.Add(Me.LabelContinent)
        Me.TabPageAdvanced.Controls.Add(Me.LabelRiverConnection)
        Me.TabPageAdvanced.Controls.Add(Me.LabelBonuses)
        Me.TabPageAdvanced.Controls.Add(Me.Label6)
        Me.TabPageAdvanced.Controls.Add(Me.Label5)
        Me.TabPageAdvanced.Controls.Add(Me.LabelFog)
        Me.TabPageAdvanced.Controls.Add(Me.LabelRuin)
        Me.TabPageAdvanced.Controls.Add(Me.LabelImageFile)
        Me.TabPageAdvanced.Controls.Add(Me.Label11)
        Me.TabPageAdvanced.Controls.Add(Me.Label26)
        Me.TabPageAdvanced.Controls.Add(Me.Label24)
        Me.TabPageAdvanced.Controls.Add(Me.Label19)
        Me.TabPageAdvanced.Controls.Add(Me.Label21)
        Me.TabPageAdvanced.Location = New System.Drawing.Point(4, 22)
        Me.TabPageAdvanced.Name = "TabPageAdvanced"
        Me.TabPageAdvanced.Size = New System.Drawing.Size(272, 422)
        Me.TabPageAdvanced.TabIndex = 1
        Me.TabPageAdvanced.Text = "Advanced"
        '
        'LabelResource
        '
        Me.LabelResource.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelResource.Location = New System.Drawing.Point(148, 168)
        Me.LabelResource.Name = "LabelResource"
        Me.LabelResource.Size = New System.Drawing.Size(72, 20)
        Me.LabelResource.TabIndex = 64
        Me.LabelResource.Text = "Label1"
        Me.LabelResource.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(40, 168)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 20)
        Me.Label4.TabIndex = 63
        Me.Label4.Text = "Resource:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckSnowy)
        Me.GroupBox1.Controls.Add(Me.CheckStartLoc)
        Me.GroupBox1.Controls.Add(Me.CheckBonusGrassland)
        Me.GroupBox1.Controls.Add(Me.CheckPine)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 120)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(256, 100)
        Me.GroupBox1.TabIndex = 58
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Bonuses"
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(8, 224)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(256, 192)
        Me.GroupBox2.TabIndex = 59
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Overlays"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(40, 388)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "length of data:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelDataLength
        '
        Me.LabelDataLength.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelDataLength.Location = New System.Drawing.Point(148, 388)
        Me.LabelDataLength.Name = "LabelDataLength"
        Me.LabelDataLength.Size = New System.Drawing.Size(72, 20)
        Me.LabelDataLength.TabIndex = 66
        Me.LabelDataLength.Text = "Label1"
        Me.LabelDataLength.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FPropertyPageTile
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(286, 479)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonApply)
        Me.Controls.Add(Me.buttonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(600, 200)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(196, 300)
        Me.Name = "FPropertyPageTile"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Tile Properties"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageProperties.ResumeLayout(False)
        Me.TabPageAdvanced.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
