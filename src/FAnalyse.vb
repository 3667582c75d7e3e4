' Builds an AnalysisCollection for the map held by an FEditor, from either the whole map or the
' tiles in the editor's selection. It shows the result as a ListView with a Total row plus one row
' per continent, and as a graph of the selected rows. analyseMap is the entry point: DoAnalysis
' rebuilds the collection, the list view and the column dropdowns; DoColumnChecks shows or hides
' columns from the checkboxes and their CheckedListBox dropdowns; getGraphInfo feeds the selected
' rows' shown values into mGraph, which PictureGraph's Paint handler draws. The shared flag
' mfUpdating is set while the form changes checks or selections itself, so the event handlers skip
' rebuilds until it is cleared. Editor map changes and the Refresh button rerun the analysis,
' keeping the dropdown checks and, where the rows still exist, the selected rows.
Imports System.Math
Imports System.Drawing.Bitmap

Public Class FAnalyse

    ''' <summary>
    ''' Replaced by a new list view on every populateListview. Because the field is WithEvents, each
    ''' assignment moves the SelectedIndexChanged, MouseLeave and ColumnClick handlers to the new
    ''' control.
    ''' </summary>
    Private WithEvents mListView As System.Windows.Forms.ListView
    ''' <summary>
    ''' WithEvents, so setting it in analyseMap hooks MapDataChanged, which reruns the analysis on
    ''' every map change.
    ''' </summary>
    Private WithEvents currentEditor As FEditor

    ''' <summary>
    ''' Rebuilt by DoAnalysis. Other code looks up a continent by using the number in its row text
    ''' as the collection index, and SumOfAll backs the Total row.
    ''' </summary>
    Private mCurrentAnalysis As AnalysisCollection
    Private mGraph As New Graph
    ''' <summary>
    ''' Number of columns the graph is given: the shown Size, Starts, terrain, Bonus Grassland and
    ''' resource columns. DoColumnChecks counts these and never counts Is Land, because getGraphInfo
    ''' does not plot it.
    ''' </summary>
    Private mlNumCols As Integer
    ''' <summary>
    ''' Auto-sized width of each list view column when first laid out, indexed by column. It is
    ''' restored when a hidden (zero-width) column is shown again.
    ''' </summary>
    Private mlColWidths() As Integer
    ''' <summary>
    ''' True while the form sets checks or selections itself, so handlers skip rebuilding the graph
    ''' for each step. It starts True so events raised during InitializeComponent do nothing.
    ''' </summary>
    Private mfUpdating As Boolean = True
    ''' <summary>
    ''' Last size and location seen while the window was in the normal state; written to the options
    ''' on closing.
    ''' </summary>
    Private mPrefs As New FormPreferences
    Private mAnalyseMode As AnalysisMode

    ''' <summary>
    ''' Resource indexes of each type, in the order of the matching dropdown's items. Dropdown item
    ''' i stands for resource index mlStrategicRes(i) (likewise for the other two), which is also
    ''' its offset among the resource columns.
    ''' </summary>
    Private mlStrategicRes() As Integer
    Private mlLuxuryRes() As Integer
    Private mlBonusRes() As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Tag = "Analyser"
        ' From here on, handlers wired up by InitializeComponent may act.
        mfUpdating = False
    End Sub


    ''' <summary>
    ''' Reruns the analysis on any map change, keeping the selected rows; OverrideRefresh is not
    ''' used.
    ''' </summary>
    Private Sub currentEditor_MapDataChanged(ByVal OverrideRefresh As Boolean) Handles currentEditor.MapDataChanged
        RefreshGraph()
    End Sub


    Public Enum AnalysisMode
        Map
        Selection
    End Enum

    ''' <summary>
    ''' Only stores the mode; it takes effect at the next analysis.
    ''' </summary>
    Public Property AnalyseMode() As AnalysisMode
        Get
            Return mAnalyseMode
        End Get
        Set(ByVal Mode As AnalysisMode)
            mAnalyseMode = Mode
        End Set
    End Property

    ''' <summary>
    ''' Reads through currentEditor, so it can be used only once analyseMap has set an editor.
    ''' </summary>
    Private ReadOnly Property currentMap() As Map
        Get
            Return currentEditor.Map
        End Get
    End Property


    ''' <summary>
    ''' Binds the form to an editor, runs a fresh analysis with every dropdown item checked, selects
    ''' the Total row and shows the form. Setup runs with mfUpdating True, so setting the toggles
    ''' and checkboxes does not start column checks or a refresh against half-built state.
    ''' </summary>
    Public Sub analyseMap(ByVal thisEditor As FEditor)
        currentEditor = thisEditor

        mfUpdating = True

        'set backcolor of Graph; col 0 is background col
        PictureGraph.BackColor = Globals.Options.GraphColumnColor(0)

        'if selection is empty, set analysis mode to map 
        If Not thisEditor.Selection.IsAreaSelected Then
            ' Selection mode needs selected tiles, so the mode is forced back to Map and its
            ' toggle is disabled.
            mAnalyseMode = AnalysisMode.Map
            toggleSelectionAnalysis.Enabled = False
        Else
            toggleSelectionAnalysis.Enabled = True
        End If


        Text = currentMap.Name & " - analysing " & mAnalyseMode.ToString

        ' Checking a toggle can raise toggleAnalysisMode_CheckedChanged; with mfUpdating True,
        ' that handler only recolours the toggles and sets the mode, without refreshing.
        If mAnalyseMode = AnalysisMode.Map Then
            toggleMapAnalysis.Checked = True
        Else
            toggleSelectionAnalysis.Checked = True
        End If

        ' False, so every dropdown item starts checked instead of keeping earlier checks.
        DoAnalysis(False)

        'set all checkboxes to true
        CheckGeneral.Checked = True
        CheckTerrain.Checked = True
        CheckStrats.Checked = True
        CheckLuxes.Checked = True
        CheckBonuses.Checked = True
        CheckShowLines.Checked = True
        CheckVertText.Checked = True


        ' Cleared first so that selecting the Total row (row 0) below reaches the graph through
        ' SelectedIndexChanged.
        mfUpdating = False

        'select first row
        mListView.Items(0).Selected = True

        ' Sizes the columns to the checks, then rebuilds the graph with the new column count.
        DoColumnChecks()

        'show form
        Show()

    End Sub


    ''' <summary>
    ''' Reruns the analysis in the current mode, keeping the dropdown checks. The row selection is
    ''' then restored by continent rather than by row position, because the list view is recreated
    ''' unsorted.
    ''' </summary>
    Private Sub RefreshGraph()

        mfUpdating = True

        'set backcolor of Graph; col 0 is background col
        PictureGraph.BackColor = Globals.Options.GraphColumnColor(0)

        'keep track of selections
        Dim lIDs() As Integer
        Dim i As Integer
        With mListView.SelectedIndices
            ' With nothing selected this makes an empty array (upper bound -1), so the reselect
            ' loop below does not run.
            ReDim lIDs(.Count - 1)

            For i = 0 To .Count - 1
                Dim sID As String
                sID = mListView.Items.Item(.Item(i)).Text
                ' Each selection is stored as its row in the new, unsorted list: Total is row 0
                ' and continent ID n is row n + 1. For example, a selected row reading "4" is
                ' reselected as row 5, wherever a column sort had moved it.
                If sID = " Total" Then
                    lIDs(i) = 0
                Else
                    Dim lcontID As Integer
                    lcontID = Convert.ToInt32(sID)
                    lIDs(i) = lcontID + 1
                End If
            Next i
        End With


        'do the analysis
        DoAnalysis(True)

        'reselect previously selected items, if possible
        For i = 0 To lIDs.GetUpperBound(0)
            ' Skips rows that no longer exist, e.g. when the new analysis has fewer continents.
            If lIDs(i) <= mListView.Items.Count - 1 Then
                mListView.Items(lIDs(i)).Selected = True
            End If
        Next

        ' Cleared only after reselecting, so each reselection does not rebuild the graph;
        ' DoColumnChecks rebuilds it once.
        mfUpdating = False

        DoColumnChecks()

    End Sub


    Private Sub ButtonRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRefresh.Click
        RefreshGraph()
    End Sub

    ''' <summary>
    ''' fKeepCurrentColumnChecks is passed on to the dropdowns: True keeps each item's check by
    ''' position, False checks every item.
    ''' </summary>
    Private Sub DoAnalysis(ByVal fKeepCurrentColumnChecks As Boolean)
        'reset continent information
        If mAnalyseMode = AnalysisMode.Map Then
            mCurrentAnalysis = New AnalysisCollection(currentMap)
        Else
            With currentMap
                ' Selection mode analyses only the selected tiles but passes the map's counts of
                ' continents, resources and terrains.
                mCurrentAnalysis = New AnalysisCollection(.GetTiles(currentEditor.Selection.SelectedTilesArray), .NoOfConts, .NoOfResources, .NoOfTerrains)
            End With
        End If

        'refresh listview with new data
        populateListview()
        'refresh dropdowns with appropriate data
        populateDropDowns(fKeepCurrentColumnChecks)

    End Sub


    ''' <summary>
    ''' Fills the five dropdowns in the same order as the list view columns they control. It also
    ''' refreshes the three resource-index arrays that DoColumnChecks and getGraphInfo use to map
    ''' dropdown items to resources.
    ''' </summary>
    Private Sub populateDropDowns(ByVal fKeepCurrentColumnChecks As Boolean)

        Dim sList(2) As String
        ' Items 0 to 2 match list view columns 1 to 3. Item 0 only hides or shows a column, since
        ' the graph has no IsLand value.
        sList(0) = "IsLand"
        sList(1) = "Size"
        sList(2) = "Start Locations"
        populateDropDownBox(dropDownGeneral, sList, fKeepCurrentColumnChecks)

        'terrains menu
        Dim ubound As Integer = currentMap.NoOfTerrains
        ' One entry more than the terrain count: entries 0 to NoOfTerrains - 1 name terrains and
        ' the last is Bonus Grassland, mirroring the terrain columns.
        ReDim sList(ubound)


        Dim i As Integer
        For i = 0 To ubound - 1 'no of terrains
            sList(i) = currentMap.GetTerrain(i).Name
        Next

        sList(ubound) = "Bonus Grassland"
        populateDropDownBox(dropDownTerrain, sList, fKeepCurrentColumnChecks)

        'resource division menus


        mlStrategicRes = currentMap.GetResourcesIndexes(Goods.resourceType.Strategic)
        mlLuxuryRes = currentMap.GetResourcesIndexes(Goods.resourceType.Luxury)
        mlBonusRes = currentMap.GetResourcesIndexes(Goods.resourceType.Bonus)

        ' A type with no resources gives ubound -1 and an empty list, leaving that dropdown empty.
        ubound = mlStrategicRes.Length - 1
        ReDim sList(ubound)
        For i = 0 To ubound
            sList(i) = currentMap.GetResource(mlStrategicRes(i)).Name
        Next i
        populateDropDownBox(dropDownStrats, sList, fKeepCurrentColumnChecks)

        ubound = mlLuxuryRes.Length - 1
        ReDim sList(ubound)
        For i = 0 To ubound
            sList(i) = currentMap.GetResource(mlLuxuryRes(i)).Name
        Next i
        populateDropDownBox(dropDownLuxes, sList, fKeepCurrentColumnChecks)

        ubound = mlBonusRes.Length - 1
        ReDim sList(ubound)
        For i = 0 To ubound
            sList(i) = currentMap.GetResource(mlBonusRes(i)).Name
        Next i
        populateDropDownBox(dropDownBonuses, sList, fKeepCurrentColumnChecks)

    End Sub


    ''' <summary>
    ''' Replaces the box's items with sList and restores checks by position, so new item i gets the
    ''' check old item i had; with fKeepCurrentColumnChecks False every item is checked. Keeping
    ''' checks reads the old item at each new index, so the box must already hold at least as many
    ''' items as sList.
    ''' </summary>
    Private Sub populateDropDownBox(ByVal thisBox As CheckedListBox, ByVal sList() As String, ByVal fKeepCurrentColumnChecks As Boolean)

        'retrieve current settings, then clear box &
        'c reset it to current settings
        Dim fChecks() As Boolean    'list to store current settings
        Dim i As Integer            'count
        Dim ubound As Integer       'array bound

        ubound = sList.GetLength(0) - 1
        ReDim fChecks(ubound)

        For i = 0 To ubound
            If fKeepCurrentColumnChecks = True Then
                fChecks(i) = thisBox.GetItemChecked(i)
            Else
                fChecks(i) = True
            End If
        Next

        ' The checks are read above because clearing the items discards them.
        thisBox.Items.Clear()
        thisBox.Items.AddRange(sList)

        For i = 0 To ubound
            thisBox.SetItemChecked(i, fChecks(i))
        Next

    End Sub

    ''' <summary>
    ''' Builds a fresh list view from mCurrentAnalysis and swaps it into PanelBottom in place of the
    ''' old one.
    ''' </summary>
    Private Sub populateListview()

        ' This local shadows the field of the same name until the field is assigned at the end.
        Dim mListView As ListView = New ListView
        Dim lvItem() As ListViewItem
        Dim lCols, lConts, lContCounter As Integer

        lConts = mCurrentAnalysis.Count
        ' One slot per continent plus slot 0 for the Total row.
        ReDim lvItem(lConts)
        ' Highest column index. The 4 fixed columns (Continent, Is Land, Size, No Starts), the
        ' terrains, Bonus Grassland and the resources give lCols + 1 columns. For example, 3
        ' terrains and 5 resources give lCols 12: terrains in columns 4 to 6, Bonus Grassland in
        ' 7, resources in 8 to 12.
        lCols = currentMap.NoOfTerrains + currentMap.NoOfResources + 4


        'create listview
        With mListView
            .LabelEdit = False
            .MultiSelect = True
            .FullRowSelect = True
            .AllowColumnReorder = True
            .GridLines = True
            .HideSelection = True
            .LabelWrap = False
            .View = View.Details
        End With

        'add information from fields as column headers
        ReDim mlColWidths(lCols)

        'add general columns
        mListView.Columns.Add("Continent", -2, HorizontalAlignment.Left)
        ' A width of -2 sizes each column to its header text; these widths are recorded below for
        ' DoColumnChecks.
        mListView.Columns.Add("Is Land?", -2, HorizontalAlignment.Left)
        mListView.Columns.Add("Size", -2, HorizontalAlignment.Left)
        mListView.Columns.Add("No Starts", -2, HorizontalAlignment.Left)

        'add terrain columns

        Dim i As Integer
        For i = 0 To currentMap.NoOfTerrains - 1
            mListView.Columns.Add(currentMap.GetTerrain(i).Name, -2, HorizontalAlignment.Left)
        Next i
        mListView.Columns.Add("Bonus Grassland", -2, HorizontalAlignment.Left)

        'add resource cols
        For i = 0 To currentMap.NoOfResources - 1
            mListView.Columns.Add(currentMap.GetResource(i).Name, -2, HorizontalAlignment.Left)
        Next i


        ' Widths are captured before any rows are added, so they fit the headers.
        For i = 0 To lCols
            mlColWidths(i) = mListView.Columns.Item(i).Width
        Next

        'add information from continents in listitems in row
        With mCurrentAnalysis.SumOfAll
            ' The Total row shows "-" for Is Land and Bonus Grassland; the other cells come from
            ' SumOfAll.
            lvItem(0) = New ListViewItem(" Total")
            lvItem(0).SubItems.Add("-")
            lvItem(0).SubItems.Add(.NoTiles.ToString)
            lvItem(0).SubItems.Add(.NoStartLocs.ToString)

            'add terrain info
            For i = 0 To currentMap.NoOfTerrains - 1
                lvItem(0).SubItems.Add(.AmountOfTerrain(i).ToString)
            Next i
            lvItem(0).SubItems.Add("-")

            'add resource/bonus info
            For i = 0 To currentMap.NoOfResources - 1
                lvItem(0).SubItems.Add(.AmountOfResource(i).ToString)
            Next i

        End With

        ' Row lContCounter shows collection item lContCounter - 1, so rows follow the collection's
        ' order one place below Total.
        For lContCounter = 1 To lConts
            With mCurrentAnalysis.Item(lContCounter - 1)

                lvItem(lContCounter) = New ListViewItem(.ContIDstring)
                lvItem(lContCounter).SubItems.Add(.strType)
                lvItem(lContCounter).SubItems.Add(.NoTiles.ToString)
                lvItem(lContCounter).SubItems.Add(.NoStartLocs.ToString)

                'add terrain info
                For i = 0 To currentMap.NoOfTerrains - 1
                    lvItem(lContCounter).SubItems.Add(.AmountOfTerrain(i).ToString)
                Next i
                lvItem(lContCounter).SubItems.Add(.AmountOfBonusGrasslandTerrain.ToString)

                'add resource/bonus info
                For i = 0 To currentMap.NoOfResources - 1
                    lvItem(lContCounter).SubItems.Add(.AmountOfResource(i).ToString)
                Next i

            End With
        Next lContCounter

        mListView.Items.AddRange(lvItem)

        With mListView
            .Dock = DockStyle.Fill
            .Visible = True
            .Name = "ListViewAnalysis"
        End With
        ' The old view is removed and disposed before the new one takes its place.
        PanelBottom.Controls.Clear()
        If Me.mListView IsNot Nothing Then Me.mListView.Dispose()

        ' Assigning the field next rewires the WithEvents handlers to this control.
        PanelBottom.Controls.Add(mListView)

        'assign mlistview to global mlistview
        Me.mListView = mListView
        'show listview
        mListView.Show()

    End Sub


    ''' <summary>
    ''' Any of the five category checkboxes reruns the column layout, unless the form is setting
    ''' them itself.
    ''' </summary>
    Private Sub ColumnChecks(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckGeneral.CheckedChanged, CheckTerrain.CheckedChanged, CheckStrats.CheckedChanged, CheckLuxes.CheckedChanged, CheckBonuses.CheckedChanged
        If Not mfUpdating Then
            DoColumnChecks()
        End If
    End Sub


    ''' <summary>
    ''' Hides a column by setting its width to 0 and shows it by restoring its recorded width. A
    ''' column is shown only when both its category checkbox and its dropdown item are checked.
    ''' Columns are walked in layout order while mlNumCols counts the shown ones the graph will
    ''' plot; then the graph data is rebuilt and repainted. Column 0 (Continent) is not touched.
    ''' </summary>
    Private Sub DoColumnChecks()
        'now sort out which columns to show

        Dim lcol As Integer = 1
        Dim iCount As Integer
        ' lcol starts at 1 to skip the Continent column; mlNumCols is recounted from zero on each
        ' call.
        mlNumCols = 0

        'show or hide general columns
        For iCount = 0 To 2
            If CheckGeneral.Checked And dropDownGeneral.GetItemChecked(iCount) Then
                ' Item 0 is Is Land, which has a column but no graph value, so it is not counted.
                If iCount > 0 Then mlNumCols += 1
                mListView.Columns(lcol).Width = mlColWidths(lcol)
            Else
                mListView.Columns(lcol).Width = 0
            End If
            lcol += 1
        Next
        'show or hide terrain columns
        For iCount = 0 To currentMap.NoOfTerrains
            ' The loop runs to NoOfTerrains inclusive, so its last pass handles Bonus Grassland.
            ' Afterwards lcol is the first resource column, e.g. 1 + 3 + 4 = 8 with 3 terrains.
            If CheckTerrain.Checked And dropDownTerrain.GetItemChecked(iCount) Then
                mlNumCols += 1
                mListView.Columns(lcol).Width = mlColWidths(lcol)
            Else
                mListView.Columns(lcol).Width = 0
            End If
            lcol += 1
        Next

        'show or hide resource/bonus columns
        ' lcol stays at the first resource column, and each entry's column is found by its
        ' resource index, as the columns are laid out in resource order.
        For iCount = 0 To dropDownStrats.Items.Count - 1
            If CheckStrats.Checked And dropDownStrats.GetItemChecked(iCount) Then
                mlNumCols += 1
                mListView.Columns(lcol + mlStrategicRes(iCount)).Width = mlColWidths(lcol + mlStrategicRes(iCount))
            Else
                mListView.Columns(lcol + mlStrategicRes(iCount)).Width = 0
            End If
        Next

        For iCount = 0 To dropDownLuxes.Items.Count - 1
            If CheckLuxes.Checked And dropDownLuxes.GetItemChecked(iCount) Then
                mlNumCols += 1
                mListView.Columns(lcol + mlLuxuryRes(iCount)).Width = mlColWidths(lcol + mlLuxuryRes(iCount))
            Else
                mListView.Columns(lcol + mlLuxuryRes(iCount)).Width = 0
            End If
        Next

        For iCount = 0 To dropDownBonuses.Items.Count - 1
            If CheckBonuses.Checked And dropDownBonuses.GetItemChecked(iCount) Then
                mlNumCols += 1
                mListView.Columns(lcol + mlBonusRes(iCount)).Width = mlColWidths(lcol + mlBonusRes(iCount))
            Else
                mListView.Columns(lcol + mlBonusRes(iCount)).Width = 0
            End If
        Next

        ' Called after the count because the graph is sized by mlNumCols.
        getGraphInfo()
        PictureGraph.Invalidate()
    End Sub

    'method to pass continent ID to select in the listview
    Public Sub selectContinent(ByVal lcontID As Integer)

        ' Rows are set with mfUpdating True so each change does not rebuild the graph; it is
        ' rebuilt once below. Only rows whose text equals lcontID end up selected and Total is
        ' deselected, so an ID with no row leaves nothing selected.
        mfUpdating = True

        Dim i As Integer
        For i = 0 To mListView.Items.Count - 1
            Dim sID As String
            sID = mListView.Items(i).Text
            If sID <> " Total" Then
                Dim lID As Integer
                lID = Convert.ToInt32(mListView.Items(i).Text)

                If lID = lcontID Then
                    mListView.Items(i).Selected = True
                    mListView.Items(i).EnsureVisible()
                Else
                    mListView.Items(i).Selected = False
                End If
            Else
                mListView.Items(i).Selected = False
            End If
        Next i

        mfUpdating = False
        getGraphInfo()
        PictureGraph.Invalidate()
    End Sub


    ''' <summary>
    ''' Passes mGraph the column count and the number of selected rows. For each selected row j it
    ''' adds a named value per checked graph column and colours the row to match. Row j takes colour
    ''' (j Mod 16) + 1, so colours run from 1 to 16 and repeat after 16 rows, with colour 0 kept for
    ''' the graph background. With no row selected it exits before touching the rows or the graph,
    ''' so the graph keeps its last data.
    ''' </summary>
    Private Sub getGraphInfo()
        Dim ubound, j As Integer
        With mListView.SelectedIndices
            ubound = .Count
            If ubound = 0 Then Exit Sub

            'reset colors of listview
            For j = 0 To mListView.Items.Count - 1
                mListView.Items(j).BackColor = Color.GhostWhite
                mListView.Items(j).ForeColor = Color.Black
            Next

            'begin the Graph update
            mGraph.beginUpdate(mlNumCols, ubound)

            'add the information from each relevant continent in turn
            For j = 0 To .Count - 1 'select each continent's information
                Dim lID As Integer
                Dim sID As String
                Dim thisContinent As AnalysisContinent


                lID = .Item(j) 'get ID of information currently being processed
                ' Valid rows run from 0 to Count (Total plus Count continents), so a larger index
                ' stops the update.
                If lID > mCurrentAnalysis.Count Then Exit Sub
                If lID < 0 Then Exit Sub

                'selectContinent listitem & set its backcolor
                mListView.Items(lID).BackColor = Globals.Options.GraphColumnColor((j Mod 16) + 1)
                mListView.Items(lID).ForeColor = Globals.Options.GraphTextColor((j Mod 16) + 1)
                sID = mListView.Items(lID).Text


                ' Row positions stop matching continent IDs once rows are sorted, so the continent
                ' is found from the row text.
                If sID = " Total" Then
                    thisContinent = mCurrentAnalysis.SumOfAll
                Else
                    thisContinent = mCurrentAnalysis(Convert.ToInt32(sID))
                End If

                'add parameters for each checked column in turn
                'general
                If CheckGeneral.Checked Then
                    ' Item 0 (IsLand) is skipped; only Size and Starts are plotted.
                    If dropDownGeneral.GetItemChecked(1) Then
                        mGraph.addColValue(j, "Size", thisContinent.NoTiles)
                    End If
                    If dropDownGeneral.GetItemChecked(2) Then
                        mGraph.addColValue(j, "Starts", thisContinent.NoStartLocs)
                    End If
                End If

                'terrain
                If CheckTerrain.Checked Then
                    Dim i As Integer
                    For i = 0 To currentMap.NoOfTerrains - 1
                        If dropDownTerrain.GetItemChecked(i) Then
                            mGraph.addColValue(j, currentMap.GetTerrain(i).Name, thisContinent.AmountOfTerrain(i))
                        End If
                    Next i
                    ' The last terrain dropdown item is Bonus Grassland.
                    If dropDownTerrain.GetItemChecked(currentMap.NoOfTerrains) Then
                        mGraph.addColValue(j, "BonusGL", thisContinent.AmountOfBonusGrasslandTerrain)
                    End If

                End If
                'strats
                If CheckStrats.Checked Then
                    Dim i As Integer
                    Dim u As Integer
                    u = dropDownStrats.Items.Count - 1
                    For i = 0 To u
                        If dropDownStrats.GetItemChecked(i) Then
                            ' Dropdown item i maps to resource index mlStrategicRes(i), for both
                            ' the name and the amount.
                            mGraph.addColValue(j, _
                               currentMap.GetResource(mlStrategicRes(i)).Name, thisContinent.AmountOfResource(mlStrategicRes(i)))
                        End If
                    Next i
                End If

                'luxes
                If CheckLuxes.Checked Then
                    Dim i As Integer
                    Dim u As Integer
                    u = dropDownLuxes.Items.Count - 1
                    For i = 0 To u
                        If dropDownLuxes.GetItemChecked(i) Then

                            mGraph.addColValue(j, _
                               currentMap.GetResource(mlLuxuryRes(i)).Name, thisContinent.AmountOfResource(mlLuxuryRes(i)))
                        End If
                    Next i
                End If

                'bonuses
                If CheckBonuses.Checked Then
                    Dim i As Integer
                    Dim u As Integer
                    u = dropDownBonuses.Items.Count - 1
                    For i = 0 To u
                        If dropDownBonuses.GetItemChecked(i) Then
                            mGraph.addColValue(j, _
                               currentMap.GetResource(mlBonusRes(i)).Name, thisContinent.AmountOfResource(mlBonusRes(i)))
                        End If
                    Next i
                End If

            Next j 'end of row for the listview

        End With

    End Sub

    ''' <summary>
    ''' Handles selection changes made by the user; selections made by the form run with mfUpdating
    ''' True and refresh the graph afterwards.
    ''' </summary>
    Private Sub ListViewAnalysis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mListView.SelectedIndexChanged
        If Not mfUpdating Then
            getGraphInfo()
            PictureGraph.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Shared by the Select All, Select Land and Select Water buttons, which are told apart by
    ''' sender. Total is always deselected, and Land and Water select each continent by its IsLand
    ''' value.
    ''' </summary>
    Private Sub ButtonSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectAll.Click, ButtonSelectLand.Click, ButtonSelectWater.Click
        mfUpdating = True
        Dim clickedButton As Button = CType(sender, Button)


        Dim i, lID As Integer
        With mListView
            For i = 0 To .Items.Count - 1
                Dim sID As String
                sID = .Items(i).Text
                If sID = " Total" Then
                    .Items(i).Selected = False
                Else
                    lID = Convert.ToInt32(sID)
                    Dim fIsLand As Boolean
                    fIsLand = mCurrentAnalysis(lID).IsLand
                    If (clickedButton Is ButtonSelectAll) _
                    OrElse (clickedButton Is ButtonSelectLand And fIsLand) _
                    OrElse (clickedButton Is ButtonSelectWater And Not fIsLand) Then
                        .Items(i).Selected = True
                    Else
                        .Items(i).Selected = False
                    End If
                End If
            Next i

        End With


        mfUpdating = False

        getGraphInfo()
        PictureGraph.Invalidate()

    End Sub

    Private Sub PictureGraph_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureGraph.Paint
        ' Draws the graph from mGraph's current data at the picture's size, reading the line and
        ' vertical-text options at paint time.
        mGraph.paintGraph(e.Graphics, PictureGraph.Size, CheckShowLines.Checked, CheckVertText.Checked)
    End Sub

    Private Sub CheckShowLinesVertText_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckShowLines.CheckedChanged, CheckVertText.CheckedChanged
        ' These options only change drawing, so a repaint is enough and the graph data is not
        ' reloaded.
        PictureGraph.Invalidate()
    End Sub

    Private Sub Splitter1_Move(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Splitter1.Move
        ' The graph is drawn to the picture's size, so layout changes need a repaint.
        PictureGraph.Invalidate()
    End Sub


    Private Sub PanelGraph_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelTop.Resize
        PictureGraph.Invalidate()
    End Sub

    Private Sub ListViewAnalysis_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mListView.MouseLeave
        PictureGraph.Focus()
    End Sub


    ''' <summary>
    ''' Hovering over a category checkbox shows its dropdown and hides the other four.
    ''' </summary>
    Private Sub CheckResources_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckGeneral.MouseHover, CheckTerrain.MouseHover, CheckStrats.MouseHover, CheckLuxes.MouseHover, CheckBonuses.MouseHover
        Dim CheckLeftVisible As CheckBox = CType(sender, CheckBox)
        setDropDownsOff(CheckLeftVisible)
    End Sub

    ''' <summary>
    ''' Shows only the dropdown belonging to CheckLeftVisible; a checkbox that is none of the five
    ''' hides them all.
    ''' </summary>
    Private Sub setDropDownsOff(ByVal CheckLeftVisible As CheckBox)

        If CheckLeftVisible Is CheckGeneral Then
            dropDownGeneral.Visible = True
        Else
            dropDownGeneral.Visible = False
        End If

        If CheckLeftVisible Is CheckTerrain Then
            dropDownTerrain.Visible = True
        Else
            dropDownTerrain.Visible = False
        End If

        If CheckLeftVisible Is CheckStrats Then
            dropDownStrats.Visible = True
        Else
            dropDownStrats.Visible = False
        End If

        If CheckLeftVisible Is CheckLuxes Then
            dropDownLuxes.Visible = True
        Else
            dropDownLuxes.Visible = False
        End If

        If CheckLeftVisible Is CheckBonuses Then
            dropDownBonuses.Visible = True
        Else
            dropDownBonuses.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck is raised before the item's checked state changes, so DoColumnChecks is posted
    ''' to run once the change is made.
    ''' </summary>
    Private Sub dropdownResources_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles dropDownGeneral.ItemCheck, dropDownTerrain.ItemCheck, dropDownStrats.ItemCheck, dropDownLuxes.ItemCheck, dropDownBonuses.ItemCheck
        If Not mfUpdating Then
            BeginInvoke(New MethodInvoker(AddressOf DoColumnChecks))
        End If
    End Sub

    ''' <summary>
    ''' Selection changes inside a dropdown also rerun the column layout unless the form is
    ''' updating.
    ''' </summary>
    Private Sub dropdownBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dropDownGeneral.SelectedIndexChanged, dropDownTerrain.SelectedIndexChanged, dropDownStrats.SelectedIndexChanged, dropDownLuxes.SelectedIndexChanged, dropDownBonuses.SelectedIndexChanged
        If Not mfUpdating Then
            DoColumnChecks()
        End If
    End Sub

    Private Sub dropDownBonuses_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dropDownGeneral.Validated, dropDownBonuses.Validated, dropDownLuxes.Validated, dropDownTerrain.Validated, dropDownStrats.Validated
        ' A dropdown hides itself once it has been validated.
        CType(sender, CheckedListBox).Visible = False
    End Sub

    Private Sub PanelTop_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelTop.MouseEnter, PictureGraph.MouseEnter
        ' A new checkbox matches none of the five, so every dropdown hides when the pointer enters
        ' the graph area.
        Dim noMatchingCheckBox As New CheckBox
        setDropDownsOff(noMatchingCheckBox)
    End Sub

    Private Sub FAnalyse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set icon
        Dim myAssembly As System.Reflection.Assembly
        myAssembly = System.Reflection.Assembly.GetExecutingAssembly
        ' The icon is read from the assembly's embedded resource with this manifest name.
        Me.Icon = New Icon(myAssembly.GetManifestResourceStream("FenreTor.analyse.ico"))

        With Globals.Options.PrefsAnalyse
            ' A zero size or location means none was saved, so the designer's default is kept.
            If Not .Size.Equals(New Size(0, 0)) Then Me.Size = .Size
            If Not .Location.Equals(New Point(0, 0)) Then
                Me.Location = .Location
            End If
        End With

    End Sub

    Private Sub FAnalyse_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        With Globals.Options.PrefsAnalyse
            ' Saves mPrefs rather than the current bounds, so a maximised or minimised window
            ' stores its last normal size and location.
            .Size = mPrefs.Size
            .Location = mPrefs.Location
        End With

        ' mGraph is disposed here, so no graph drawing can follow the closing of the form, and
        ' map changes no longer reach it.
        mGraph.dispose()
        RemoveHandler currentEditor.MapDataChanged, AddressOf currentEditor_MapDataChanged
    End Sub


    Private Sub FAnalyse_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Only bounds seen in the normal state are recorded.
        If WindowState = FormWindowState.Normal Then
            With mPrefs
                .Size = Me.Size
                .Location = Me.Location
            End With
        End If
    End Sub

    ''' <summary>
    ''' Static locals keep the last sorted column and order between clicks: clicking the same column
    ''' again flips fSortOrder, and a different column sets it True. Sorting moves rows, which is
    ''' why other code finds continents by row text.
    ''' </summary>
    Private Sub ListViewAnalysis_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles mListView.ColumnClick
        'sorting variables
        Static fSortOrder As Boolean, lSortColumn As Integer

        If lSortColumn = e.Column Then
            fSortOrder = Not fSortOrder
        Else
            fSortOrder = True
        End If

        lSortColumn = e.Column

        mListView.ListViewItemSorter = New ListViewItemComparer(e.Column, fSortOrder)
        mListView.Sort()
    End Sub

    Public ReadOnly Property Editor() As FEditor
        Get
            Return currentEditor
        End Get
    End Property

    ''' <summary>
    ''' Handles only the selection toggle's CheckedChanged and reads toggleMapAnalysis to pick the
    ''' mode. The active toggle gets the light grey shade.
    ''' </summary>
    Private Sub toggleAnalysisMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toggleSelectionAnalysis.CheckedChanged
        If toggleMapAnalysis.Checked Then
            toggleMapAnalysis.BackColor = Color.FromArgb(224, 224, 224)
            toggleSelectionAnalysis.BackColor = Color.FromKnownColor(KnownColor.Control)
            mAnalyseMode = AnalysisMode.Map
        Else
            toggleMapAnalysis.BackColor = Color.FromKnownColor(KnownColor.Control)
            toggleSelectionAnalysis.BackColor = Color.FromArgb(224, 224, 224)
            mAnalyseMode = AnalysisMode.Selection
        End If

        'if update in progress do not change anything
        If Not mfUpdating Then
            RefreshGraph()
        End If
    End Sub

    ''' <summary>
    ''' Rechecks the editor's selection each time the form is activated and forces Map mode when no
    ''' area is selected. The mode change alone does not rerun the analysis.
    ''' </summary>
    Private Sub FAnalyse_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'if selection is empty, set analysis mode to map 
        If Not currentEditor.Selection.IsAreaSelected Then
            mAnalyseMode = AnalysisMode.Map
            toggleSelectionAnalysis.Enabled = False
        Else
            toggleSelectionAnalysis.Enabled = True
        End If
    End Sub

End Class
