''' <summary>
''' Shows a map's properties in a form: showPropertyPage stores the map in myMap, fills every label
''' and the resource list through updatePage, then restores and shows the window, and the other
''' handlers read that same myMap, so they rely on that call coming first. Picking a resource in the
''' combo box refreshes its total. The window position is read from Globals.Options.PrefsMapPage on
''' load and saved back while closing, and once closed the form unchecks the main window's toolbar
''' button and menu entries when an editor child is active.
''' </summary>
Public Class FPropertyPageMap

    Private myMap As Map

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public ReadOnly Property IsShowing() As Boolean
        Get
            Return Me.Visible
        End Get
    End Property

    Public Sub showPropertyPage(ByVal currentMap As Map)
        myMap = currentMap
        updatePage()
        Me.WindowState = FormWindowState.Normal
        Me.Show()
    End Sub

    Private Sub updatePage()
        Dim i As Integer
        With myMap
            Me.Text = "Map Properties - " & .Name
            textboxMapTitle.Text = .Title
            TextBoxMapDescription.Text = .Description
            LabelVersion.Text = "BIC File Version: " + .VersionString
            LabelBICMode.Text = "BIC Mode:   " + .Mode.ToString


            TextBoxScenarioFolders.Text = .ScenarioSearchFolders
            ' With ShowInternalCords off, the width is doubled for display, so a map stored as 50
            ' by 100 reads "100 x 100".
            If Globals.Options.ShowInternalCords = True Then
                LabelSize.Text = .Width.ToString & " x " & .Height.ToString
            Else
                LabelSize.Text = (.Width * 2).ToString & " x " & .Height.ToString
            End If
            LabelNoTiles.Text = .NoOfTiles.ToString
            LabelNoCivs.Text = .NoOfCivs.ToString
            LabelIslands.Text = .NoOfLandContinents.ToString
            LabelContinents.Text = .NoOfConts.ToString
            LabelDistance.Text = .DistanceCivsApart.ToString
            LabelNoResources.Text = .NoOfResources.ToString
            ' do the list of resources
            Dim resArray(CInt(.NoOfResources - 1)) As String
            For i = 0 To myMap.NoOfResources - 1
                resArray(i) = .GetResource(i).Name
            Next
            ComboAmountResources.Items.Clear()
            ComboAmountResources.Items.AddRange(resArray)
            ' Setting the first entry also raises SelectedIndexChanged, which writes the same
            ' total that the next line writes.
            ComboAmountResources.SelectedIndex = 0
            LabelAmountResources.Text = .GetResource(0).TotalNo.ToString
        End With
    End Sub

    Private Sub ComboAmountResources_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboAmountResources.SelectedIndexChanged
        ' Items were added in resource order, so the selected index is passed straight to
        ' GetResource.
        LabelAmountResources.Text = myMap.GetResource(ComboAmountResources.SelectedIndex).TotalNo.ToString
    End Sub

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub


    Private Sub FPropertyPageMap_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' close button of the form now checked
        Dim editor As FEditor
        With MapMakerMain
            editor = .ActiveEditorChild
            ' With no active editor child nothing is unchecked, since the context menu belongs to
            ' that editor.
            If Not IsNothing(editor) Then
                .tbutMapInfo.Pushed = False
                .MenuItemMapProperties.Checked = False
                editor.ContextMenuEdit.MenuItems(9).Checked = False
            End If
        End With

    End Sub

    ''' <summary>
    ''' Closing runs before Closed, so the position is saved while the form still holds its final
    ''' location.
    ''' </summary>
    Private Sub FPropertyPageMap_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Trace.WriteLine("FPropertyPageMap_Closing")
        With Globals.Options.PrefsMapPage
            .Location = Me.Location
        End With
    End Sub

    Private Sub FPropertyPageMap_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Globals.Options.PrefsMapPage
            Me.Location = .Location
        End With
    End Sub

    Private Sub ButtonAddSearchFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddSearchFolder.Click
        If myMap.NoOfScenarioFolders > 0 Then
            Dim folderList As String
            Dim folder As String
            For Each folder In myMap.ScenarioFolders
                ' String.Concat treats the initial Nothing as empty, so the text becomes each
                ' folder name followed by sNL.
                folderList = String.Concat(folderList, folder, sNL)
            Next
            MessageBox.Show(folderList, myMap.NoOfScenarioFolders.ToString & " Scenario Folders")
        End If
    End Sub

    Private Sub ButtonChangeMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChangeMode.Click

    End Sub

End Class
