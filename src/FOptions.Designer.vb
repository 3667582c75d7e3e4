Partial Class FOptions
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents overlayForest As System.Windows.Forms.CheckBox
    Friend WithEvents overlayPineForest As System.Windows.Forms.CheckBox
    Friend WithEvents overlayHills As System.Windows.Forms.CheckBox
    Friend WithEvents overlayBG As System.Windows.Forms.CheckBox
    Friend WithEvents overlayMountains As System.Windows.Forms.CheckBox
    Friend WithEvents TabOptionsTerrain As System.Windows.Forms.TabPage
    Friend WithEvents overlayResources As System.Windows.Forms.CheckBox
    Friend WithEvents overlaySnowyMounts As System.Windows.Forms.CheckBox
    Friend WithEvents overlayStartLocs As System.Windows.Forms.CheckBox
    Friend WithEvents overlayGfx As System.Windows.Forms.CheckBox
    Friend WithEvents overlayJungle As System.Windows.Forms.CheckBox
    Friend WithEvents updateMiniMap As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PanelTerrainColors As System.Windows.Forms.Panel
    Friend WithEvents TabCutCopyPaste As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelLogInfo As System.Windows.Forms.Label
    Friend WithEvents debugLevel4 As System.Windows.Forms.RadioButton
    Friend WithEvents debugLevel3 As System.Windows.Forms.RadioButton
    Friend WithEvents debugLevel2 As System.Windows.Forms.RadioButton
    Friend WithEvents debugLevel1 As System.Windows.Forms.RadioButton
    Friend WithEvents debugLevel0 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PanelMapGfx As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents overlayMarsh As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents overlayVolcano As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonApply As System.Windows.Forms.Button
    Friend WithEvents LabelMaxMessages As System.Windows.Forms.Label
    Friend WithEvents MaxMessagesPicker As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonPurgeMessages As System.Windows.Forms.Button
    Friend WithEvents TabOptionsLog As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LabelCurrentNoMessages As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents cordStyleNormal As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents cordStyleInternal As System.Windows.Forms.RadioButton
    Friend WithEvents showContDesc As System.Windows.Forms.CheckBox
    Friend WithEvents showAdvancedOptions As System.Windows.Forms.RadioButton
    Friend WithEvents showNormalOptions As System.Windows.Forms.RadioButton
    Friend WithEvents TabOptionsGeneral As System.Windows.Forms.TabPage
    Friend WithEvents TabOptionsAnalyse As System.Windows.Forms.TabPage
    Friend WithEvents showResDesc As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxColors As System.Windows.Forms.GroupBox
    Friend WithEvents PanelColors As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabOptionsGeneral = New System.Windows.Forms.TabPage
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.LabelCurrentNoMessages = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ButtonPurgeMessages = New System.Windows.Forms.Button
        Me.MaxMessagesPicker = New System.Windows.Forms.NumericUpDown
        Me.LabelMaxMessages = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.updateMiniMap = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cordStyleInternal = New System.Windows.Forms.RadioButton
        Me.cordStyleNormal = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.showContDesc = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.showResDesc = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.showNormalOptions = New System.Windows.Forms.RadioButton
        Me.showAdvancedOptions = New System.Windows.Forms.RadioButton
        Me.TabOptionsTerrain = New System.Windows.Forms.TabPage
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.overlayResources = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.overlayStartLocs = New System.Windows.Forms.CheckBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.PanelMapGfx = New System.Windows.Forms.Panel
        Me.overlayVolcano = New System.Windows.Forms.CheckBox
        Me.overlayMarsh = New System.Windows.Forms.CheckBox
        Me.overlayJungle = New System.Windows.Forms.CheckBox
        Me.overlayGfx = New System.Windows.Forms.CheckBox
        Me.overlayMountains = New System.Windows.Forms.CheckBox
        Me.overlayBG = New System.Windows.Forms.CheckBox
        Me.overlayHills = New System.Windows.Forms.CheckBox
        Me.overlayPineForest = New System.Windows.Forms.CheckBox
        Me.overlayForest = New System.Windows.Forms.CheckBox
        Me.overlaySnowyMounts = New System.Windows.Forms.CheckBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.PanelTerrainColors = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.TabOptionsLog = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.debugLevel4 = New System.Windows.Forms.RadioButton
        Me.debugLevel3 = New System.Windows.Forms.RadioButton
        Me.debugLevel2 = New System.Windows.Forms.RadioButton
        Me.debugLevel1 = New System.Windows.Forms.RadioButton
        Me.debugLevel0 = New System.Windows.Forms.RadioButton
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.LabelLogInfo = New System.Windows.Forms.Label
        Me.TabOptionsAnalyse = New System.Windows.Forms.TabPage
        Me.GroupBoxColors = New System.Windows.Forms.GroupBox
        Me.PanelColors = New System.Windows.Forms.Panel
        Me.TabCutCopyPaste = New System.Windows.Forms.TabPage
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonApply = New System.Windows.Forms.Button
        Me.buttonOK = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabOptionsGeneral.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.MaxMessagesPicker, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabOptionsTerrain.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.PanelMapGfx.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.PanelTerrainColors.SuspendLayout()
        Me.TabOptionsLog.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabOptionsAnalyse.SuspendLayout()
        Me.GroupBoxColors.SuspendLayout()
        Me.TabCutCopyPaste.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabOptionsGeneral)
        Me.TabControl1.Controls.Add(Me.TabOptionsTerrain)
        Me.TabControl1.Controls.Add(Me.TabOptionsLog)
        Me.TabControl1.Controls.Add(Me.TabOptionsAnalyse)
        Me.TabControl1.Controls.Add(Me.TabCutCopyPaste)
        Me.TabControl1.Location = New System.Drawing.Point(4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(412, 364)
        Me.TabControl1.TabIndex = 0
        '
        'TabOptionsGeneral
        '
        Me.TabOptionsGeneral.Controls.Add(Me.GroupBox11)
        Me.TabOptionsGeneral.Controls.Add(Me.GroupBox4)
        Me.TabOptionsGeneral.Controls.Add(Me.GroupBox1)
        Me.TabOptionsGeneral.Controls.Add(Me.GroupBox3)
        Me.TabOptionsGeneral.Controls.Add(Me.GroupBox2)
        Me.TabOptionsGeneral.Location = New System.Drawing.Point(4, 22)
        Me.TabOptionsGeneral.Name = "TabOptionsGeneral"
        Me.TabOptionsGeneral.Size = New System.Drawing.Size(404, 338)
        Me.TabOptionsGeneral.TabIndex = 0
        Me.TabOptionsGeneral.Text = "General"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.LabelCurrentNoMessages)
        Me.GroupBox11.Controls.Add(Me.Label4)
        Me.GroupBox11.Controls.Add(Me.ButtonPurgeMessages)
        Me.GroupBox11.Controls.Add(Me.MaxMessagesPicker)
        Me.GroupBox11.Controls.Add(Me.LabelMaxMessages)
        Me.GroupBox11.Location = New System.Drawing.Point(16, 244)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(376, 80)
        Me.GroupBox11.TabIndex = 2
        Me.GroupBox11.TabStop = False
        '
        'LabelCurrentNoMessages
        '
        Me.LabelCurrentNoMessages.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelCurrentNoMessages.Location = New System.Drawing.Point(164, 44)
        Me.LabelCurrentNoMessages.Name = "LabelCurrentNoMessages"
        Me.LabelCurrentNoMessages.Size = New System.Drawing.Size(60, 20)
        Me.LabelCurrentNoMessages.TabIndex = 4
        Me.LabelCurrentNoMessages.Text = "55432"
        Me.LabelCurrentNoMessages.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(140, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Current no. of Messages"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPurgeMessages
        '
        Me.ButtonPurgeMessages.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonPurgeMessages.Location = New System.Drawing.Point(260, 44)
        Me.ButtonPurgeMessages.Name = "ButtonPurgeMessages"
        Me.ButtonPurgeMessages.Size = New System.Drawing.Size(100, 20)
        Me.ButtonPurgeMessages.TabIndex = 2
        Me.ButtonPurgeMessages.Text = "Purge Messages"
        Me.ButtonPurgeMessages.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MaxMessagesPicker
        '
        Me.MaxMessagesPicker.Location = New System.Drawing.Point(36, 44)
        Me.MaxMessagesPicker.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.MaxMessagesPicker.Name = "MaxMessagesPicker"
        Me.MaxMessagesPicker.Size = New System.Drawing.Size(60, 20)
        Me.MaxMessagesPicker.TabIndex = 1
        Me.MaxMessagesPicker.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaxMessagesPicker.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'LabelMaxMessages
        '
        Me.LabelMaxMessages.Location = New System.Drawing.Point(12, 20)
        Me.LabelMaxMessages.Name = "LabelMaxMessages"
        Me.LabelMaxMessages.Size = New System.Drawing.Size(116, 16)
        Me.LabelMaxMessages.TabIndex = 0
        Me.LabelMaxMessages.Text = "Max no. of Messages"
        Me.LabelMaxMessages.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.updateMiniMap)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 188)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(376, 48)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        '
        'updateMiniMap
        '
        Me.updateMiniMap.Checked = True
        Me.updateMiniMap.CheckState = System.Windows.Forms.CheckState.Checked
        Me.updateMiniMap.Location = New System.Drawing.Point(24, 20)
        Me.updateMiniMap.Name = "updateMiniMap"
        Me.updateMiniMap.Size = New System.Drawing.Size(192, 16)
        Me.updateMiniMap.TabIndex = 3
        Me.updateMiniMap.Text = "update MiniMap on every change"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cordStyleInternal)
        Me.GroupBox1.Controls.Add(Me.cordStyleNormal)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(376, 68)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'cordStyleInternal
        '
        Me.cordStyleInternal.Checked = True
        Me.cordStyleInternal.Location = New System.Drawing.Point(24, 40)
        Me.cordStyleInternal.Name = "cordStyleInternal"
        Me.cordStyleInternal.Size = New System.Drawing.Size(140, 20)
        Me.cordStyleInternal.TabIndex = 3
        Me.cordStyleInternal.TabStop = True
        Me.cordStyleInternal.Text = "Internal XY cords"
        '
        'cordStyleNormal
        '
        Me.cordStyleNormal.Location = New System.Drawing.Point(24, 20)
        Me.cordStyleNormal.Name = "cordStyleNormal"
        Me.cordStyleNormal.Size = New System.Drawing.Size(140, 20)
        Me.cordStyleNormal.TabIndex = 2
        Me.cordStyleNormal.Text = "civ3Edit style XY cords"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.showContDesc)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.showResDesc)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 92)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(376, 84)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        '
        'showContDesc
        '
        Me.showContDesc.Location = New System.Drawing.Point(24, 56)
        Me.showContDesc.Name = "showContDesc"
        Me.showContDesc.Size = New System.Drawing.Size(128, 16)
        Me.showContDesc.TabIndex = 2
        Me.showContDesc.Text = "show Continent ID"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(180, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Status panel (Terrain) text;"
        '
        'showResDesc
        '
        Me.showResDesc.Checked = True
        Me.showResDesc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.showResDesc.Location = New System.Drawing.Point(24, 32)
        Me.showResDesc.Name = "showResDesc"
        Me.showResDesc.Size = New System.Drawing.Size(128, 16)
        Me.showResDesc.TabIndex = 0
        Me.showResDesc.Text = "show resource type "
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label3.Location = New System.Drawing.Point(268, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 32)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Label3"
        Me.Label3.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.showNormalOptions)
        Me.GroupBox2.Controls.Add(Me.showAdvancedOptions)
        Me.GroupBox2.Location = New System.Drawing.Point(24, 264)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(220, 56)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Visible = False
        '
        'showNormalOptions
        '
        Me.showNormalOptions.Checked = True
        Me.showNormalOptions.Location = New System.Drawing.Point(16, 12)
        Me.showNormalOptions.Name = "showNormalOptions"
        Me.showNormalOptions.Size = New System.Drawing.Size(140, 20)
        Me.showNormalOptions.TabIndex = 2
        Me.showNormalOptions.TabStop = True
        Me.showNormalOptions.Text = "show normal options"
        '
        'showAdvancedOptions
        '
        Me.showAdvancedOptions.Location = New System.Drawing.Point(16, 32)
        Me.showAdvancedOptions.Name = "showAdvancedOptions"
        Me.showAdvancedOptions.Size = New System.Drawing.Size(140, 20)
        Me.showAdvancedOptions.TabIndex = 1
        Me.showAdvancedOptions.Text = "show advanced options"
        '
        'TabOptionsTerrain
        '
        Me.TabOptionsTerrain.Controls.Add(Me.GroupBox10)
        Me.TabOptionsTerrain.Controls.Add(Me.GroupBox8)
        Me.TabOptionsTerrain.Controls.Add(Me.GroupBox7)
        Me.TabOptionsTerrain.Controls.Add(Me.Label13)
        Me.TabOptionsTerrain.Controls.Add(Me.Label14)
        Me.TabOptionsTerrain.Controls.Add(Me.Label15)
        Me.TabOptionsTerrain.Location = New System.Drawing.Point(4, 22)
        Me.TabOptionsTerrain.Name = "TabOptionsTerrain"
        Me.TabOptionsTerrain.Size = New System.Drawing.Size(404, 338)
        Me.TabOptionsTerrain.TabIndex = 3
        Me.TabOptionsTerrain.Text = "Map Gfx"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Panel1)
        Me.GroupBox10.Location = New System.Drawing.Point(212, 8)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(176, 324)
        Me.GroupBox10.TabIndex = 36
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Overlay Graphics"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.CheckBox4)
        Me.Panel1.Controls.Add(Me.overlayResources)
        Me.Panel1.Controls.Add(Me.CheckBox7)
        Me.Panel1.Controls.Add(Me.CheckBox10)
        Me.Panel1.Controls.Add(Me.overlayStartLocs)
        Me.Panel1.Location = New System.Drawing.Point(4, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(168, 300)
        Me.Panel1.TabIndex = 1
        '
        'CheckBox4
        '
        Me.CheckBox4.Enabled = False
        Me.CheckBox4.Location = New System.Drawing.Point(12, 140)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(132, 20)
        Me.CheckBox4.TabIndex = 8
        Me.CheckBox4.Text = "some overlay"
        '
        'overlayResources
        '
        Me.overlayResources.Checked = True
        Me.overlayResources.CheckState = System.Windows.Forms.CheckState.Checked
        Me.overlayResources.Location = New System.Drawing.Point(12, 96)
        Me.overlayResources.Name = "overlayResources"
        Me.overlayResources.Size = New System.Drawing.Size(144, 20)
        Me.overlayResources.TabIndex = 7
        Me.overlayResources.Text = "Resources"
        '
        'CheckBox7
        '
        Me.CheckBox7.Enabled = False
        Me.CheckBox7.Location = New System.Drawing.Point(12, 184)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(144, 20)
        Me.CheckBox7.TabIndex = 4
        Me.CheckBox7.Text = "some overlay"
        '
        'CheckBox10
        '
        Me.CheckBox10.Enabled = False
        Me.CheckBox10.Location = New System.Drawing.Point(12, 224)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(144, 20)
        Me.CheckBox10.TabIndex = 1
        Me.CheckBox10.Text = "some overlay"
        '
        'overlayStartLocs
        '
        Me.overlayStartLocs.Checked = True
        Me.overlayStartLocs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.overlayStartLocs.Location = New System.Drawing.Point(12, 52)
        Me.overlayStartLocs.Name = "overlayStartLocs"
        Me.overlayStartLocs.Size = New System.Drawing.Size(144, 20)
        Me.overlayStartLocs.TabIndex = 7
        Me.overlayStartLocs.Text = "Start Locs"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.PanelMapGfx)
        Me.GroupBox8.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(180, 324)
        Me.GroupBox8.TabIndex = 35
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Terrain Graphics"
        '
        'PanelMapGfx
        '
        Me.PanelMapGfx.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PanelMapGfx.BackColor = System.Drawing.SystemColors.Control
        Me.PanelMapGfx.Controls.Add(Me.overlayVolcano)
        Me.PanelMapGfx.Controls.Add(Me.overlayMarsh)
        Me.PanelMapGfx.Controls.Add(Me.overlayJungle)
        Me.PanelMapGfx.Controls.Add(Me.overlayGfx)
        Me.PanelMapGfx.Controls.Add(Me.overlayMountains)
        Me.PanelMapGfx.Controls.Add(Me.overlayBG)
        Me.PanelMapGfx.Controls.Add(Me.overlayHills)
        Me.PanelMapGfx.Controls.Add(Me.overlayPineForest)
        Me.PanelMapGfx.Controls.Add(Me.overlayForest)
        Me.PanelMapGfx.Controls.Add(Me.overlaySnowyMounts)
        Me.PanelMapGfx.Location = New System.Drawing.Point(8, 16)
        Me.PanelMapGfx.Name = "PanelMapGfx"
        Me.PanelMapGfx.Size = New System.Drawing.Size(168, 300)
        Me.PanelMapGfx.TabIndex = 0
        '
        'overlayVolcano
        '
        Me.overlayVolcano.Checked = True
        Me.overlayVolcano.CheckState = System.Windows.Forms.CheckState.Checked
        Me.overlayVolcano.Location = New System.Drawing.Point(12, 232)
        Me.overlayVolcano.Name = "overlayVolcano"
        Me.overlayVolcano.Size = New System.Drawing.Size(144, 20)
        Me.overlayVolcano.TabIndex = 14
        Me.overlayVolcano.Text = "Volcanos"
        '
        'overlayMarsh
        '
        Me.overlayMarsh.Checked = True
        Me.overlayMarsh.CheckState = System.Windows.Forms.CheckState.Checked
        Me.overlayMarsh.Location = New System.Drawing.Point(12, 160)
        Me.overlayMarsh.Name = "overlayMarsh"
        Me.overlayMarsh.Size = New System.Drawing.Size(144, 20)
        Me.overlayMarsh.TabIndex = 13
        Me.overlayMarsh.Text = "Marsh"
        '
        'overlayJungle
        '
        Me.overlayJungle.Checked = True
        Me.overlayJungle.CheckState = System.Windows.Forms.CheckState.Checked
        Me.overlayJungle.Location = New System.Drawing.Point(12, 136)
        Me.overlayJungle.Name = "overlayJungle"
        Me.overlayJungle.Size = New System.Drawing.Size(144, 20)
        Me.overlayJungle.TabIndex = 9
        Me.overlayJungle.Text = "Jungle"
        '
        'overlayGfx
        '
        Me.overlayGfx.Checked = True
        Me.overlayGfx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.overlayGfx.Location = New System.Drawing.Point(24, 20)
        Me.overlayGfx.Name = "overlayGfx"
        Me.overlayGfx.Size = New System.Drawing.Size(132, 20)
        Me.overlayGfx.TabIndex = 8
        Me.overlayGfx.Text = "Terrain Graphics ON"
        '
        'overlayMountains
        '
        Me.overlayMountains.Checked = True
        Me.overlayMountains.CheckState = System.Windows.Forms.CheckState.Checked
        Me.overlayMountains.Location = New System.Drawing.Point(12, 208)
        Me.overlayMountains.Name = "overlayMountains"
        Me.overlayMountains.Size = New System.Drawing.Size(144, 20)
        Me.overlayMountains.TabIndex = 5
        Me.overlayMountains.Text = "Mountains "
        '
        'overlayBG
        '
        Me.overlayBG.Checked = True
        Me.overlayBG.CheckState = System.Windows.Forms.CheckState.Checked
        Me.overlayBG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.overlayBG.Location = New System.Drawing.Point(12, 64)
        Me.overlayBG.Name = "overlayBG"
        Me.overlayBG.Size = New System.Drawing.Size(144, 20)
        Me.overlayBG.TabIndex = 4
        Me.overlayBG.Text = "BonusGL"
        '
        'overlayHills
        '
        Me.overlayHills.Checked = True
        Me.overlayHills.CheckState = System.Windows.Forms.CheckState.Checked
        Me.overlayHills.Location = New System.Drawing.Point(12, 184)
        Me.overlayHills.Name = "overlayHills"
        Me.overlayHills.Size = New System.Drawing.Size(144, 20)
        Me.overlayHills.TabIndex = 3
        Me.overlayHills.Text = "Hills "
        '
        'overlayPineForest
        '
        Me.overlayPineForest.Checked = True
        Me.overlayPineForest.CheckState = System.Windows.Forms.CheckState.Checked
        Me.overlayPineForest.Location = New System.Drawing.Point(12, 112)
        Me.overlayPineForest.Name = "overlayPineForest"
        Me.overlayPineForest.Size = New System.Drawing.Size(144, 20)
        Me.overlayPineForest.TabIndex = 2
        Me.overlayPineForest.Text = "Pine Forest"
        '
        'overlayForest
        '
        Me.overlayForest.Checked = True
        Me.overlayForest.CheckState = System.Windows.Forms.CheckState.Checked
        Me.overlayForest.Location = New System.Drawing.Point(12, 88)
        Me.overlayForest.Name = "overlayForest"
        Me.overlayForest.Size = New System.Drawing.Size(144, 20)
        Me.overlayForest.TabIndex = 1
        Me.overlayForest.Text = "Forest"
        '
        'overlaySnowyMounts
        '
        Me.overlaySnowyMounts.Checked = True
        Me.overlaySnowyMounts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.overlaySnowyMounts.Location = New System.Drawing.Point(12, 256)
        Me.overlaySnowyMounts.Name = "overlaySnowyMounts"
        Me.overlaySnowyMounts.Size = New System.Drawing.Size(120, 20)
        Me.overlaySnowyMounts.TabIndex = 6
        Me.overlaySnowyMounts.Text = "Snowy Mountains "
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button1)
        Me.GroupBox7.Controls.Add(Me.PanelTerrainColors)
        Me.GroupBox7.Location = New System.Drawing.Point(-104, 324)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(144, 324)
        Me.GroupBox7.TabIndex = 34
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Terrain Colours"
        Me.GroupBox7.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 292)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(112, 20)
        Me.Button1.TabIndex = 36
        Me.Button1.Text = "set default colours"
        Me.Button1.Visible = False
        '
        'PanelTerrainColors
        '
        Me.PanelTerrainColors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PanelTerrainColors.BackColor = System.Drawing.SystemColors.Control
        Me.PanelTerrainColors.Controls.Add(Me.Label10)
        Me.PanelTerrainColors.Location = New System.Drawing.Point(8, 16)
        Me.PanelTerrainColors.Name = "PanelTerrainColors"
        Me.PanelTerrainColors.Size = New System.Drawing.Size(128, 268)
        Me.PanelTerrainColors.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(148, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Label10"
        Me.Label10.Visible = False
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label13.Location = New System.Drawing.Point(288, 304)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 16)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Label13"
        Me.Label13.Visible = False
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label14.Location = New System.Drawing.Point(328, 304)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(32, 16)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "Label14"
        Me.Label14.Visible = False
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label15.Location = New System.Drawing.Point(368, 304)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(32, 16)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Label15"
        Me.Label15.Visible = False
        '
        'TabOptionsLog
        '
        Me.TabOptionsLog.Controls.Add(Me.GroupBox6)
        Me.TabOptionsLog.Controls.Add(Me.GroupBox5)
        Me.TabOptionsLog.Location = New System.Drawing.Point(4, 22)
        Me.TabOptionsLog.Name = "TabOptionsLog"
        Me.TabOptionsLog.Size = New System.Drawing.Size(404, 338)
        Me.TabOptionsLog.TabIndex = 2
        Me.TabOptionsLog.Text = "Logging"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.debugLevel4)
        Me.GroupBox6.Controls.Add(Me.debugLevel3)
        Me.GroupBox6.Controls.Add(Me.debugLevel2)
        Me.GroupBox6.Controls.Add(Me.debugLevel1)
        Me.GroupBox6.Controls.Add(Me.debugLevel0)
        Me.GroupBox6.Location = New System.Drawing.Point(16, 160)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(372, 164)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(124, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Debug Logging Level:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'debugLevel4
        '
        Me.debugLevel4.Location = New System.Drawing.Point(148, 136)
        Me.debugLevel4.Name = "debugLevel4"
        Me.debugLevel4.Size = New System.Drawing.Size(84, 20)
        Me.debugLevel4.TabIndex = 4
        Me.debugLevel4.Text = "Verbose"
        '
        'debugLevel3
        '
        Me.debugLevel3.Location = New System.Drawing.Point(148, 112)
        Me.debugLevel3.Name = "debugLevel3"
        Me.debugLevel3.Size = New System.Drawing.Size(84, 20)
        Me.debugLevel3.TabIndex = 3
        Me.debugLevel3.Text = "Info"
        '
        'debugLevel2
        '
        Me.debugLevel2.Location = New System.Drawing.Point(148, 88)
        Me.debugLevel2.Name = "debugLevel2"
        Me.debugLevel2.Size = New System.Drawing.Size(84, 20)
        Me.debugLevel2.TabIndex = 2
        Me.debugLevel2.Text = "Warning"
        '
        'debugLevel1
        '
        Me.debugLevel1.Checked = True
        Me.debugLevel1.Location = New System.Drawing.Point(148, 64)
        Me.debugLevel1.Name = "debugLevel1"
        Me.debugLevel1.Size = New System.Drawing.Size(84, 20)
        Me.debugLevel1.TabIndex = 1
        Me.debugLevel1.TabStop = True
        Me.debugLevel1.Text = "Error"
        '
        'debugLevel0
        '
        Me.debugLevel0.Location = New System.Drawing.Point(148, 40)
        Me.debugLevel0.Name = "debugLevel0"
        Me.debugLevel0.Size = New System.Drawing.Size(84, 20)
        Me.debugLevel0.TabIndex = 0
        Me.debugLevel0.Text = "None"
        Me.ToolTip1.SetToolTip(Me.debugLevel0, "command line /0 or /none")
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.LabelLogInfo)
        Me.GroupBox5.Location = New System.Drawing.Point(16, 12)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(372, 140)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        '
        'LabelLogInfo
        '
        Me.LabelLogInfo.Location = New System.Drawing.Point(20, 24)
        Me.LabelLogInfo.Name = "LabelLogInfo"
        Me.LabelLogInfo.Size = New System.Drawing.Size(344, 108)
        Me.LabelLogInfo.TabIndex = 5
        Me.LabelLogInfo.Text = "Label2"
        '
        'TabOptionsAnalyse
        '
        Me.TabOptionsAnalyse.Controls.Add(Me.GroupBoxColors)
        Me.TabOptionsAnalyse.Location = New System.Drawing.Point(4, 22)
        Me.TabOptionsAnalyse.Name = "TabOptionsAnalyse"
        Me.TabOptionsAnalyse.Size = New System.Drawing.Size(404, 338)
        Me.TabOptionsAnalyse.TabIndex = 1
        Me.TabOptionsAnalyse.Text = "Analyser Colours"
        '
        'GroupBoxColors
        '
        Me.GroupBoxColors.Controls.Add(Me.PanelColors)
        Me.GroupBoxColors.Location = New System.Drawing.Point(80, 8)
        Me.GroupBoxColors.Name = "GroupBoxColors"
        Me.GroupBoxColors.Size = New System.Drawing.Size(236, 324)
        Me.GroupBoxColors.TabIndex = 33
        Me.GroupBoxColors.TabStop = False
        Me.GroupBoxColors.Text = "Graph Column Colours"
        '
        'PanelColors
        '
        Me.PanelColors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PanelColors.BackColor = System.Drawing.Color.SeaShell
        Me.PanelColors.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelColors.Location = New System.Drawing.Point(8, 16)
        Me.PanelColors.Name = "PanelColors"
        Me.PanelColors.Size = New System.Drawing.Size(220, 300)
        Me.PanelColors.TabIndex = 0
        '
        'TabCutCopyPaste
        '
        Me.TabCutCopyPaste.Controls.Add(Me.GroupBox9)
        Me.TabCutCopyPaste.Location = New System.Drawing.Point(4, 22)
        Me.TabCutCopyPaste.Name = "TabCutCopyPaste"
        Me.TabCutCopyPaste.Size = New System.Drawing.Size(404, 338)
        Me.TabCutCopyPaste.TabIndex = 4
        Me.TabCutCopyPaste.Text = "Cut/Copy/Paste"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.RadioButton3)
        Me.GroupBox9.Controls.Add(Me.RadioButton2)
        Me.GroupBox9.Controls.Add(Me.RadioButton1)
        Me.GroupBox9.Controls.Add(Me.Label12)
        Me.GroupBox9.Controls.Add(Me.Label11)
        Me.GroupBox9.Location = New System.Drawing.Point(16, 80)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(372, 164)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Default Paste Action"
        '
        'RadioButton3
        '
        Me.RadioButton3.Enabled = False
        Me.RadioButton3.Location = New System.Drawing.Point(120, 120)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(180, 20)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "Paste Into Selection"
        '
        'RadioButton2
        '
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(120, 96)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(180, 20)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Paste As Hovering Selection"
        '
        'RadioButton1
        '
        Me.RadioButton1.Enabled = False
        Me.RadioButton1.Location = New System.Drawing.Point(120, 72)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "Paste As New"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(4, 44)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(364, 16)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = " (the right-click and main menu options are unaffected)"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 28)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(228, 16)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Pasting from the toolbar does this action:"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(274, 372)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(68, 24)
        Me.ButtonCancel.TabIndex = 27
        Me.ButtonCancel.Text = "&Cancel"
        '
        'ButtonApply
        '
        Me.ButtonApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonApply.Enabled = False
        Me.ButtonApply.Location = New System.Drawing.Point(346, 372)
        Me.ButtonApply.Name = "ButtonApply"
        Me.ButtonApply.Size = New System.Drawing.Size(68, 24)
        Me.ButtonApply.TabIndex = 26
        Me.ButtonApply.Text = "&Apply"
        '
        'buttonOK
        '
        Me.buttonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.buttonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.buttonOK.Location = New System.Drawing.Point(202, 372)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(68, 24)
        Me.buttonOK.TabIndex = 25
        Me.buttonOK.Text = "&OK"
        '
        'FOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(418, 398)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonApply)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Location = New System.Drawing.Point(400, 200)
        Me.MinimumSize = New System.Drawing.Size(424, 420)
        Me.Name = "FOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "MapTweaker Options"
        Me.TabControl1.ResumeLayout(False)
        Me.TabOptionsGeneral.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        CType(Me.MaxMessagesPicker, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TabOptionsTerrain.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.PanelMapGfx.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.PanelTerrainColors.ResumeLayout(False)
        Me.TabOptionsLog.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.TabOptionsAnalyse.ResumeLayout(False)
        Me.GroupBoxColors.ResumeLayout(False)
        Me.TabCutCopyPaste.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
