Partial Class FAnalyse
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents toggleSelectionAnalysis As System.Windows.Forms.RadioButton
    Friend WithEvents PictureGraph As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBoxGraphOptions As System.Windows.Forms.GroupBox
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxSelectType As System.Windows.Forms.GroupBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents ListViewAnalysis As System.Windows.Forms.ListView
    Friend WithEvents CheckTerrain As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTipAnalyse As System.Windows.Forms.ToolTip
    Friend WithEvents dropDownTerrain As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckGeneral As System.Windows.Forms.CheckBox
    Friend WithEvents dropdownResources2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents dropDownStrats As System.Windows.Forms.CheckedListBox
    Friend WithEvents ButtonRefresh As System.Windows.Forms.Button
    Friend WithEvents dropDownLuxes As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckStrats As System.Windows.Forms.CheckBox
    Friend WithEvents CheckLuxes As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonSelectAll As System.Windows.Forms.Button
    Friend WithEvents dropDownBonuses As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBoxCheckColumns As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonSelectWater As System.Windows.Forms.Button
    Friend WithEvents CheckBonuses As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonSelectLand As System.Windows.Forms.Button
    Friend WithEvents CheckVertText As System.Windows.Forms.CheckBox
    Friend WithEvents dropDownGeneral As System.Windows.Forms.CheckedListBox
    Friend WithEvents toggleMapAnalysis As System.Windows.Forms.RadioButton
    Friend WithEvents CheckShowLines As System.Windows.Forms.CheckBox

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Trace.WriteLine("FAnalyse disposing")

        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FAnalyse))
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.toggleSelectionAnalysis = New System.Windows.Forms.RadioButton()
        Me.toggleMapAnalysis = New System.Windows.Forms.RadioButton()
        Me.GroupBoxSelectType = New System.Windows.Forms.GroupBox()
        Me.ButtonSelectWater = New System.Windows.Forms.Button()
        Me.ButtonSelectLand = New System.Windows.Forms.Button()
        Me.ButtonSelectAll = New System.Windows.Forms.Button()
        Me.GroupBoxGraphOptions = New System.Windows.Forms.GroupBox()
        Me.CheckVertText = New System.Windows.Forms.CheckBox()
        Me.CheckShowLines = New System.Windows.Forms.CheckBox()
        Me.ButtonRefresh = New System.Windows.Forms.Button()
        Me.GroupBoxCheckColumns = New System.Windows.Forms.GroupBox()
        Me.CheckBonuses = New System.Windows.Forms.CheckBox()
        Me.CheckLuxes = New System.Windows.Forms.CheckBox()
        Me.CheckStrats = New System.Windows.Forms.CheckBox()
        Me.CheckGeneral = New System.Windows.Forms.CheckBox()
        Me.CheckTerrain = New System.Windows.Forms.CheckBox()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.ListViewAnalysis = New System.Windows.Forms.ListView()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.PictureGraph = New System.Windows.Forms.PictureBox()
        Me.ToolTipAnalyse = New System.Windows.Forms.ToolTip(Me.components)
        Me.dropDownTerrain = New System.Windows.Forms.CheckedListBox()
        Me.dropdownResources2 = New System.Windows.Forms.CheckedListBox()
        Me.dropDownStrats = New System.Windows.Forms.CheckedListBox()
        Me.dropDownLuxes = New System.Windows.Forms.CheckedListBox()
        Me.dropDownGeneral = New System.Windows.Forms.CheckedListBox()
        Me.dropDownBonuses = New System.Windows.Forms.CheckedListBox()
        Me.PanelTop.SuspendLayout()
        Me.GroupBoxSelectType.SuspendLayout()
        Me.GroupBoxGraphOptions.SuspendLayout()
        Me.GroupBoxCheckColumns.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.toggleSelectionAnalysis)
        Me.PanelTop.Controls.Add(Me.toggleMapAnalysis)
        Me.PanelTop.Controls.Add(Me.GroupBoxSelectType)
        Me.PanelTop.Controls.Add(Me.GroupBoxGraphOptions)
        Me.PanelTop.Controls.Add(Me.ButtonRefresh)
        Me.PanelTop.Controls.Add(Me.GroupBoxCheckColumns)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(640, 52)
        Me.PanelTop.TabIndex = 8
        '
        'toggleSelectionAnalysis
        '
        Me.toggleSelectionAnalysis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.toggleSelectionAnalysis.Appearance = System.Windows.Forms.Appearance.Button
        Me.toggleSelectionAnalysis.Enabled = False
        Me.toggleSelectionAnalysis.Image = CType(resources.GetObject("toggleSelectionAnalysis.Image"), System.Drawing.Image)
        Me.toggleSelectionAnalysis.Location = New System.Drawing.Point(592, 4)
        Me.toggleSelectionAnalysis.Name = "toggleSelectionAnalysis"
        Me.toggleSelectionAnalysis.Size = New System.Drawing.Size(44, 20)
        Me.toggleSelectionAnalysis.TabIndex = 26
        Me.ToolTipAnalyse.SetToolTip(Me.toggleSelectionAnalysis, "Analyse Selection")
        '
        'toggleMapAnalysis
        '
        Me.toggleMapAnalysis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.toggleMapAnalysis.Appearance = System.Windows.Forms.Appearance.Button
        Me.toggleMapAnalysis.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.toggleMapAnalysis.Checked = True
        Me.toggleMapAnalysis.Image = CType(resources.GetObject("toggleMapAnalysis.Image"), System.Drawing.Image)
        Me.toggleMapAnalysis.Location = New System.Drawing.Point(544, 4)
        Me.toggleMapAnalysis.Name = "toggleMapAnalysis"
        Me.toggleMapAnalysis.Size = New System.Drawing.Size(44, 20)
        Me.toggleMapAnalysis.TabIndex = 25
        Me.toggleMapAnalysis.TabStop = True
        Me.ToolTipAnalyse.SetToolTip(Me.toggleMapAnalysis, "Analyse Map")
        '
        'GroupBoxSelectType
        '
        Me.GroupBoxSelectType.Controls.Add(Me.ButtonSelectWater)
        Me.GroupBoxSelectType.Controls.Add(Me.ButtonSelectLand)
        Me.GroupBoxSelectType.Controls.Add(Me.ButtonSelectAll)
        Me.GroupBoxSelectType.Location = New System.Drawing.Point(4, -4)
        Me.GroupBoxSelectType.Name = "GroupBoxSelectType"
        Me.GroupBoxSelectType.Size = New System.Drawing.Size(164, 28)
        Me.GroupBoxSelectType.TabIndex = 22
        Me.GroupBoxSelectType.TabStop = False
        Me.ToolTipAnalyse.SetToolTip(Me.GroupBoxSelectType, "graph options")
        '
        'ButtonSelectWater
        '
        Me.ButtonSelectWater.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonSelectWater.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSelectWater.Location = New System.Drawing.Point(108, 8)
        Me.ButtonSelectWater.Name = "ButtonSelectWater"
        Me.ButtonSelectWater.Size = New System.Drawing.Size(48, 16)
        Me.ButtonSelectWater.TabIndex = 2
        Me.ButtonSelectWater.Text = "Water"
        '
        'ButtonSelectLand
        '
        Me.ButtonSelectLand.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonSelectLand.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSelectLand.Location = New System.Drawing.Point(56, 8)
        Me.ButtonSelectLand.Name = "ButtonSelectLand"
        Me.ButtonSelectLand.Size = New System.Drawing.Size(48, 16)
        Me.ButtonSelectLand.TabIndex = 1
        Me.ButtonSelectLand.Text = "Land"
        '
        'ButtonSelectAll
        '
        Me.ButtonSelectAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonSelectAll.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSelectAll.Location = New System.Drawing.Point(8, 8)
        Me.ButtonSelectAll.Name = "ButtonSelectAll"
        Me.ButtonSelectAll.Size = New System.Drawing.Size(44, 16)
        Me.ButtonSelectAll.TabIndex = 0
        Me.ButtonSelectAll.Text = "All"
        '
        'GroupBoxGraphOptions
        '
        Me.GroupBoxGraphOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxGraphOptions.Controls.Add(Me.CheckVertText)
        Me.GroupBoxGraphOptions.Controls.Add(Me.CheckShowLines)
        Me.GroupBoxGraphOptions.Location = New System.Drawing.Point(344, -4)
        Me.GroupBoxGraphOptions.Name = "GroupBoxGraphOptions"
        Me.GroupBoxGraphOptions.Size = New System.Drawing.Size(196, 28)
        Me.GroupBoxGraphOptions.TabIndex = 19
        Me.GroupBoxGraphOptions.TabStop = False
        Me.ToolTipAnalyse.SetToolTip(Me.GroupBoxGraphOptions, "graph options")
        '
        'CheckVertText
        '
        Me.CheckVertText.Location = New System.Drawing.Point(96, 8)
        Me.CheckVertText.Name = "CheckVertText"
        Me.CheckVertText.Size = New System.Drawing.Size(80, 16)
        Me.CheckVertText.TabIndex = 4
        Me.CheckVertText.Text = "vertical text"
        Me.ToolTipAnalyse.SetToolTip(Me.CheckVertText, "If checked show column labels in graph as vertical")
        '
        'CheckShowLines
        '
        Me.CheckShowLines.Location = New System.Drawing.Point(16, 8)
        Me.CheckShowLines.Name = "CheckShowLines"
        Me.CheckShowLines.Size = New System.Drawing.Size(80, 16)
        Me.CheckShowLines.TabIndex = 3
        Me.CheckShowLines.Text = "show lines"
        Me.ToolTipAnalyse.SetToolTip(Me.CheckShowLines, "If checked show lines between fields in graph")
        '
        'ButtonRefresh
        '
        Me.ButtonRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonRefresh.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonRefresh.Location = New System.Drawing.Point(544, 28)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(92, 16)
        Me.ButtonRefresh.TabIndex = 24
        Me.ButtonRefresh.Text = "Refresh"
        Me.ToolTipAnalyse.SetToolTip(Me.ButtonRefresh, "update data from map")
        '
        'GroupBoxCheckColumns
        '
        Me.GroupBoxCheckColumns.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxCheckColumns.Controls.Add(Me.CheckBonuses)
        Me.GroupBoxCheckColumns.Controls.Add(Me.CheckLuxes)
        Me.GroupBoxCheckColumns.Controls.Add(Me.CheckStrats)
        Me.GroupBoxCheckColumns.Controls.Add(Me.CheckGeneral)
        Me.GroupBoxCheckColumns.Controls.Add(Me.CheckTerrain)
        Me.GroupBoxCheckColumns.Location = New System.Drawing.Point(4, 20)
        Me.GroupBoxCheckColumns.Name = "GroupBoxCheckColumns"
        Me.GroupBoxCheckColumns.Size = New System.Drawing.Size(536, 28)
        Me.GroupBoxCheckColumns.TabIndex = 20
        Me.GroupBoxCheckColumns.TabStop = False
        Me.ToolTipAnalyse.SetToolTip(Me.GroupBoxCheckColumns, "select which columns should be displayed in table")
        '
        'CheckBonuses
        '
        Me.CheckBonuses.Location = New System.Drawing.Point(288, 8)
        Me.CheckBonuses.Name = "CheckBonuses"
        Me.CheckBonuses.Size = New System.Drawing.Size(68, 16)
        Me.CheckBonuses.TabIndex = 26
        Me.CheckBonuses.Text = "Bonuses"
        '
        'CheckLuxes
        '
        Me.CheckLuxes.Location = New System.Drawing.Point(220, 8)
        Me.CheckLuxes.Name = "CheckLuxes"
        Me.CheckLuxes.Size = New System.Drawing.Size(56, 16)
        Me.CheckLuxes.TabIndex = 25
        Me.CheckLuxes.Text = "Luxes"
        '
        'CheckStrats
        '
        Me.CheckStrats.Location = New System.Drawing.Point(148, 8)
        Me.CheckStrats.Name = "CheckStrats"
        Me.CheckStrats.Size = New System.Drawing.Size(56, 16)
        Me.CheckStrats.TabIndex = 24
        Me.CheckStrats.Text = "Strats"
        '
        'CheckGeneral
        '
        Me.CheckGeneral.Location = New System.Drawing.Point(8, 8)
        Me.CheckGeneral.Name = "CheckGeneral"
        Me.CheckGeneral.Size = New System.Drawing.Size(64, 16)
        Me.CheckGeneral.TabIndex = 23
        Me.CheckGeneral.Text = "General"
        '
        'CheckTerrain
        '
        Me.CheckTerrain.Location = New System.Drawing.Point(84, 8)
        Me.CheckTerrain.Name = "CheckTerrain"
        Me.CheckTerrain.Size = New System.Drawing.Size(60, 16)
        Me.CheckTerrain.TabIndex = 19
        Me.CheckTerrain.Text = "Terrain"
        '
        'PanelBottom
        '
        Me.PanelBottom.Controls.Add(Me.ListViewAnalysis)
        Me.PanelBottom.Controls.Add(Me.PictureBox1)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottom.Location = New System.Drawing.Point(0, 189)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(640, 96)
        Me.PanelBottom.TabIndex = 9
        '
        'ListViewAnalysis
        '
        Me.ListViewAnalysis.Alignment = System.Windows.Forms.ListViewAlignment.SnapToGrid
        Me.ListViewAnalysis.AllowColumnReorder = True
        Me.ListViewAnalysis.BackColor = System.Drawing.Color.GhostWhite
        Me.ListViewAnalysis.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewAnalysis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewAnalysis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewAnalysis.FullRowSelect = True
        Me.ListViewAnalysis.GridLines = True
        Me.ListViewAnalysis.LabelWrap = False
        Me.ListViewAnalysis.Location = New System.Drawing.Point(0, 0)
        Me.ListViewAnalysis.Name = "ListViewAnalysis"
        Me.ListViewAnalysis.Size = New System.Drawing.Size(640, 96)
        Me.ListViewAnalysis.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListViewAnalysis.TabIndex = 12
        Me.ToolTipAnalyse.SetToolTip(Me.ListViewAnalysis, "check which continents to display in graph")
        Me.ListViewAnalysis.View = System.Windows.Forms.View.Details
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.SeaShell
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(-106, -37)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(776, 297)
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 185)
        Me.Splitter1.MinExtra = 45
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(640, 4)
        Me.Splitter1.TabIndex = 10
        Me.Splitter1.TabStop = False
        '
        'PictureGraph
        '
        Me.PictureGraph.BackColor = System.Drawing.Color.SeaShell
        Me.PictureGraph.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureGraph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureGraph.Location = New System.Drawing.Point(0, 52)
        Me.PictureGraph.Name = "PictureGraph"
        Me.PictureGraph.Size = New System.Drawing.Size(640, 133)
        Me.PictureGraph.TabIndex = 17
        Me.PictureGraph.TabStop = False
        '
        'ToolTipAnalyse
        '
        Me.ToolTipAnalyse.AutoPopDelay = 5000
        Me.ToolTipAnalyse.InitialDelay = 500
        Me.ToolTipAnalyse.ReshowDelay = 200
        '
        'dropDownTerrain
        '
        Me.dropDownTerrain.BackColor = System.Drawing.Color.GhostWhite
        Me.dropDownTerrain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dropDownTerrain.CheckOnClick = True
        Me.dropDownTerrain.Items.AddRange(New Object() {"d"})
        Me.dropDownTerrain.Location = New System.Drawing.Point(92, 44)
        Me.dropDownTerrain.Name = "dropDownTerrain"
        Me.dropDownTerrain.Size = New System.Drawing.Size(108, 137)
        Me.dropDownTerrain.TabIndex = 18
        Me.dropDownTerrain.Visible = False
        '
        'dropdownResources2
        '
        Me.dropdownResources2.BackColor = System.Drawing.Color.GhostWhite
        Me.dropdownResources2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dropdownResources2.CheckOnClick = True
        Me.dropdownResources2.Items.AddRange(New Object() {"d"})
        Me.dropdownResources2.Location = New System.Drawing.Point(500, 100)
        Me.dropdownResources2.Name = "dropdownResources2"
        Me.dropdownResources2.Size = New System.Drawing.Size(108, 167)
        Me.dropdownResources2.TabIndex = 24
        Me.dropdownResources2.Visible = False
        '
        'dropDownStrats
        '
        Me.dropDownStrats.BackColor = System.Drawing.Color.GhostWhite
        Me.dropDownStrats.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dropDownStrats.CheckOnClick = True
        Me.dropDownStrats.Items.AddRange(New Object() {"d"})
        Me.dropDownStrats.Location = New System.Drawing.Point(156, 44)
        Me.dropDownStrats.Name = "dropDownStrats"
        Me.dropDownStrats.Size = New System.Drawing.Size(108, 122)
        Me.dropDownStrats.TabIndex = 26
        Me.dropDownStrats.Visible = False
        '
        'dropDownLuxes
        '
        Me.dropDownLuxes.BackColor = System.Drawing.Color.GhostWhite
        Me.dropDownLuxes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dropDownLuxes.CheckOnClick = True
        Me.dropDownLuxes.Items.AddRange(New Object() {"d"})
        Me.dropDownLuxes.Location = New System.Drawing.Point(228, 44)
        Me.dropDownLuxes.Name = "dropDownLuxes"
        Me.dropDownLuxes.Size = New System.Drawing.Size(108, 122)
        Me.dropDownLuxes.TabIndex = 27
        Me.dropDownLuxes.Visible = False
        '
        'dropDownGeneral
        '
        Me.dropDownGeneral.BackColor = System.Drawing.Color.GhostWhite
        Me.dropDownGeneral.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dropDownGeneral.CheckOnClick = True
        Me.dropDownGeneral.Items.AddRange(New Object() {"IsLand", "Size", "Start Locations"})
        Me.dropDownGeneral.Location = New System.Drawing.Point(16, 44)
        Me.dropDownGeneral.Name = "dropDownGeneral"
        Me.dropDownGeneral.Size = New System.Drawing.Size(102, 47)
        Me.dropDownGeneral.TabIndex = 28
        Me.dropDownGeneral.Visible = False
        '
        'dropDownBonuses
        '
        Me.dropDownBonuses.BackColor = System.Drawing.Color.GhostWhite
        Me.dropDownBonuses.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dropDownBonuses.CheckOnClick = True
        Me.dropDownBonuses.Items.AddRange(New Object() {"d"})
        Me.dropDownBonuses.Location = New System.Drawing.Point(296, 44)
        Me.dropDownBonuses.Name = "dropDownBonuses"
        Me.dropDownBonuses.Size = New System.Drawing.Size(108, 122)
        Me.dropDownBonuses.TabIndex = 29
        Me.dropDownBonuses.Visible = False
        '
        'FAnalyse
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(640, 285)
        Me.Controls.Add(Me.dropdownResources2)
        Me.Controls.Add(Me.dropDownBonuses)
        Me.Controls.Add(Me.dropDownLuxes)
        Me.Controls.Add(Me.dropDownStrats)
        Me.Controls.Add(Me.dropDownTerrain)
        Me.Controls.Add(Me.dropDownGeneral)
        Me.Controls.Add(Me.PictureGraph)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.PanelBottom)
        Me.Controls.Add(Me.PanelTop)
        Me.Location = New System.Drawing.Point(50, 250)
        Me.MinimumSize = New System.Drawing.Size(472, 312)
        Me.Name = "FAnalyse"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Map Analysis"
        Me.PanelTop.ResumeLayout(False)
        Me.GroupBoxSelectType.ResumeLayout(False)
        Me.GroupBoxGraphOptions.ResumeLayout(False)
        Me.GroupBoxCheckColumns.ResumeLayout(False)
        Me.PanelBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
