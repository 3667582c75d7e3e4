''' <summary>
''' Provides a column comparer for sorting ListView items and a dialog that lets the user pick a
''' brush from a drop-down list. The comparer orders items by the text of one subitem and flips the
''' sign of the result for descending order. The form's constructor picks a mode from the deselect
''' flag or the editor's current tool, then setDialogInfo fills the list and preselects the editor's
''' brush. Changing the selection blocks OK for Marsh or Volcano unless the map is in BIQ mode, and
''' OK copies the chosen index into selectedIndex for the caller to read.
''' </summary>
Friend Class ListViewItemComparer
   Implements IComparer

   Public Sub New()
      ' sortType keeps its default of False, so this comparer sorts in descending order.
      col = 0
   End Sub

   Public Sub New(ByVal column As Integer, ByVal sortAscending As Boolean)
      col = column
      sortType = sortAscending
   End Sub

   Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
    Implements IComparer.Compare
      ' String.Compare is culture-sensitive. For "a" against "b" it returns a negative value, so
      ' descending order returns a positive one and puts "b" first.
      Dim c As Integer = String.Compare( _
       CType(x, ListViewItem).SubItems(col).Text, _
       CType(y, ListViewItem).SubItems(col).Text)
      If sortType Then Return c Else Return -c
   End Function

   Private col As Integer
   Private sortType As Boolean
End Class

Partial Public Class FBrushPicker
   Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

   Public Enum PickerMode
      Deselect
      Terrain
      Resource
      Overlay
   End Enum

   ''' <summary>
   ''' If the current tool matches none of the cases below, this stays at its default of 0, which is
   ''' Deselect, and the title is not changed.
   ''' </summary>
   Private mPickMode As PickerMode
   Private mMapMode As Map.BICMode
   Private mSelectedIndex As Integer

   Public Property selectedIndex() As Integer
      Get
         Return mSelectedIndex
      End Get
      Set(ByVal Value As Integer)
         mSelectedIndex = Value
      End Set
   End Property

   Public Sub New(ByVal currentEditor As FEditor, ByVal DeselectTerrain As Boolean)
      MyBase.New()

      InitializeComponent()
      mMapMode = currentEditor.Map.Mode
      If DeselectTerrain Then
         Me.Text = "Remove Selected Terrain"
         LabelSelect.Text = "Pick Terrain To Deselect:"
         mPickMode = PickerMode.Deselect
      Else
         Select Case currentEditor.State.CurrentTool
         Case EditorState.ToolState.PaintTerrain
            Me.Text = "Select Terrain"
            mPickMode = PickerMode.Terrain
         Case EditorState.ToolState.PaintResource
            Me.Text = "Select Resource"
            mPickMode = PickerMode.Resource
         Case EditorState.ToolState.PaintOverlay
            Me.Text = "Select Overlay"
            mPickMode = PickerMode.Overlay
         End Select
      End If

      setDialogInfo(currentEditor)
   End Sub

   Private Sub setDialogInfo(ByVal editorOwner As FEditor)
      Dim brushNames() As String
      Dim ii As Integer

      Select Case mPickMode
      Case PickerMode.Deselect, PickerMode.Terrain
         ' Deselect and Terrain list the same names, in index order, which lets the handler below
         ' cast a list index straight to terrainTypePlus.
         ReDim brushNames(editorOwner.Map.NoOfTerrainsPlus - 1)
         For ii = 0 To editorOwner.Map.NoOfTerrainsPlus - 1
            brushNames(ii) = editorOwner.Map.TerrainPlusName(ii)
         Next
      Case PickerMode.Resource
         ReDim brushNames(editorOwner.Map.NoOfResources - 1)
         For ii = 0 To editorOwner.Map.NoOfResources - 1
            brushNames(ii) = editorOwner.Map.GetResource(ii).Name
         Next
      Case PickerMode.Overlay
         ' Overlay mode always lists three fixed entries, so BrushID must be 0 to 2 here.
         ReDim brushNames(2)
         brushNames(0) = "none"
         brushNames(1) = "still none"
         brushNames(2) = "zero"
      End Select

      dropDownBrushes.Items.Clear()
      dropDownBrushes.Items.AddRange(brushNames)

      ' Setting SelectedIndex raises SelectedIndexChanged, so the Marsh or Volcano check also runs
      ' on the preselected brush. A BrushID outside the list makes the ComboBox throw.
      dropDownBrushes.SelectedIndex = editorOwner.State.BrushID
   End Sub

   Private Sub FBrushPicker_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
      dropDownBrushes.Focus()
   End Sub

   Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
      ' Only copies the index. Closing the dialog happens elsewhere.
      mSelectedIndex = dropDownBrushes.SelectedIndex
   End Sub

    Private Sub dropDownBrushes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dropDownBrushes.SelectedIndexChanged
        ' Resource and Overlay choices never change ButtonOK or LabelValid.
        If mPickMode = PickerMode.Terrain Or mPickMode = PickerMode.Deselect Then
            Dim SelectedType As Map.terrainTypePlus = CType(dropDownBrushes.SelectedIndex, Map.terrainTypePlus)
            If mMapMode <> Map.BICMode.BIQ And _
                ((SelectedType = Map.terrainTypePlus.Marsh) Or (SelectedType = Map.terrainTypePlus.Volcano)) Then
                ButtonOK.Enabled = False
                LabelValid.Visible = True
            Else
                ButtonOK.Enabled = True
                LabelValid.Visible = False
            End If
        End If
    End Sub
End Class
