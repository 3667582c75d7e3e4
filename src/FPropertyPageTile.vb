' A tool window that shows one map tile's properties for the editor it was opened from, and lets
' the user edit the tile's resource and four bonus flags. showPropertyPage binds the editor and
' fills the tile-number combo through updatePage; the combo's selection change then drives
' updateTile, which refills every label and the resource list. Edits go to the map and editor as
' they happen, and the tile value saved when that tile was selected is put back to undo them. The
' mfUpdating flag mutes the event handlers while the code itself sets controls, and closing with
' pending changes restores the saved tile.
Option Strict On
Option Explicit On 

Public Class FPropertyPageTile

	Private mfExpanded As Boolean
	' show extended layout
	Private currentEditor As FEditor
	' display data of currentEditor
	Private mTileBackup As Tile
	' backup of tile for restore
	Private mlTileBackupNo As Int32
	' index of final tile
	Private mfDataChanged As Boolean
	' whether tile data changed.
	Private msTitleText As String
	' just the title text
	Private mfUpdating As Boolean = True
	' whether UI is updating from tile change
	Private mCurrentGoodsIndexArray() As Int32
	' array matching resource_name list with mission resource index

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		' mfUpdating starts True so that control events raised inside InitializeComponent are
		' ignored, and it is released only after the designer setup is done.
		mfUpdating = False
	End Sub

	Public ReadOnly Property IsShowing() As Boolean
		Get
			Return MyBase.Visible
		End Get
	End Property

	Private Property DataChanged() As Boolean
		Get
			Return mfDataChanged
		End Get
		Set(ByVal Value As Boolean)
			' Apply is enabled exactly while changes are pending; setting False does not remove
			' the asterisk, which goes only when showPropertyPage rebuilds the title.
			ButtonApply.Enabled = Value
			mfDataChanged = Value
			If mfDataChanged Then
				' add the "modified" asterisk to the top of the title.
				Me.Text = msTitleText & "* " & currentEditor.Map.Name
			End If
		End Set
	End Property
	Public Sub showPropertyPage(ByVal thisEditor As FEditor)
		' Without a tile number the page opens on tile 0.
		showPropertyPage(thisEditor, 0)
	End Sub
	Public Sub showPropertyPage(ByVal thisEditor As FEditor, ByVal lTileNo As Int32)
		Dim fSkipTilelist As Boolean = False
		' For the same editor the existing tile list is kept and only the selection moves.
		If Object.Equals(currentEditor, thisEditor) Then
			' same editor
			fSkipTilelist = True
		Else
			currentEditor = thisEditor
		End If

		' push RW status button
		Globals.MapMakerMain.tbutTileInfo.Pushed = True
		Globals.MapMakerMain.MenuItemTileProperties.Checked = True

		' push the menu item button, turn checkbox on
		currentEditor.ContextMenuEdit.MenuItems(8).Checked = True
		' Tile Properties

		msTitleText = "Tile Properties [" & lTileNo & "]"
		Me.Text = msTitleText & " " & currentEditor.Map.Name

		' updatePage sets the combo selection, which raises ComboTileNo_SelectedIndexChanged, and
		' that handler loads the tile through updateTile.
		updatePage(lTileNo, fSkipTilelist)

		MyBase.WindowState = FormWindowState.Normal
		MyBase.Show()
	End Sub
	Public Sub updatePage(ByVal lTileNo As Int32, ByVal fSkipTileList As Boolean)
		Dim lLoop As Int32
		If Not fSkipTileList Then
			With currentEditor.Map
				' Entries are shown 1-based with leading spaces, so combo index equals tile index;
				' with 3 tiles the items are "   1", "   2", "   3".
				Dim straTileList() As String = _
				  New String(.NoOfTiles - 1) {}
				For lLoop = 0 To .NoOfTiles - 1
					straTileList(lLoop) = "   " & (lLoop + 1).ToString
				Next
				ComboTileNo.Items.Clear()
				ComboTileNo.Items.AddRange(straTileList)
			End With
		End If
		' lTileNo must lie in 0 to NoOfTiles - 1.
		ComboTileNo.SelectedIndex = CType(lTileNo, Int32)
	End Sub
	Private Sub updateTile()
		Dim lTileNo As Int32 = ComboTileNo.SelectedIndex
		With currentEditor.Map
			mfUpdating = True
			' updating: disable events
			Dim lLoop, lCount As Int32
			Dim thisTile As Tile = .Tile(lTileNo)
			' Both arrays are sized for "None" plus every resource and trimmed below; with 5
			' resources where the fill terrain allows 1 and 3, straGoods becomes {"None", name1,
			' name3} and the index array {-1, 1, 3}.
			mCurrentGoodsIndexArray = _
			  New Int32(0 To .NoOfResources) {}
			Dim straGoods() As String = _
			  New String(0 To .NoOfResources) {}
			' update resources
			mCurrentGoodsIndexArray(0) = -1
			straGoods(0) = "None"
			For lLoop = 0 To .NoOfResources - 1
				If .GetTerrain(CType(thisTile.TerrainFill, Int32))(lLoop) Then
					lCount += 1
					straGoods(lCount) = .GetResource(lLoop).Name
					mCurrentGoodsIndexArray(lCount) = lLoop
				End If
			Next
			ReDim Preserve straGoods(0 To lCount)
			ReDim Preserve mCurrentGoodsIndexArray(0 To lCount)
			ComboResources.Items.Clear()
			ComboResources.Items.AddRange(straGoods)
			' mfUpdating is still True here, so this selection does not reach
			' ComboResources_SelectedIndexChanged.
			ComboResources.SelectedItem = .GetResource(thisTile.Resource).Name

			' The option picks the real or fake X for the first label, while LabelFakeXYcord
			' always shows the fake X.
			If Globals.Options.ShowInternalCords = True Then
				LabelXYcord.Text = thisTile.XCoOrd.ToString & ", " & thisTile.YCoOrd.ToString
			Else
				LabelXYcord.Text = thisTile.FakeXCoOrd.ToString & ", " & thisTile.YCoOrd.ToString
			End If
			LabelFakeXYcord.Text = thisTile.FakeXCoOrd.ToString & ", " & thisTile.YCoOrd.ToString
			LabelTerrainSimple.Text = .TerrainBonusString(lTileNo)

			LabelTerrainBase.Text = .GetTerrain(CType(thisTile.TerrainBase, Int32)).Name
			LabelTerrainFill.Text = .GetTerrain(CType(thisTile.TerrainFill, Int32)).Name

			CheckBonusGrassland.Checked = thisTile.BonusGL
			CheckStartLoc.Checked = thisTile.StartLoc
			CheckSnowy.Checked = thisTile.SnowyMounts
			CheckPine.Checked = thisTile.PineForest
			LabelImageNo.Text = thisTile.Image.ToString
			LabelImageFile.Text = thisTile.ImageFile.ToString
			LabelOverlay.Text = thisTile.Overlay.ToString
			LabelBorder.Text = thisTile.Border.ToString
			LabelBonuses.Text = CType(thisTile.Bonuses, Int32).ToString
			LabelResource.Text = thisTile.Resource.ToString
			LabelRiverConnection.Text = thisTile.RiverConnection.ToString
			LabelRiverCrossing.Text = thisTile.RiverCrossing.ToString
			LabelVictoryLoc.Text = thisTile.VictoryLocation.ToString
			LabelContinent.Text = thisTile.Continent.ToString
			LabelDataLength.Text = thisTile.LengthByteData.ToString
			LabelRuin.Text = thisTile.Ruin.ToString
			LabelFog.Text = thisTile.FogOfWar.ToString

			mfUpdating = False
			' updating done: enable events
		End With
	End Sub

	Private Sub ComboTileNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboTileNo.SelectedIndexChanged
		' index changed: so update the lbl fields
		If Not mfUpdating Then
			Dim result As DialogResult = DialogResult.Yes
			' mlTileBackupNo is still the previously shown tile, so the question concerns that
			' tile and not the newly chosen one.
			If mfDataChanged Then
				result = MessageBox.Show("Keep changes to tile " & mlTileBackupNo & "?", _
				  "Tile data changed", MessageBoxButtons.YesNoCancel, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
			End If
			Select Case result
				Case DialogResult.Yes
					updateTile()
					mlTileBackupNo = ComboTileNo.SelectedIndex
					mTileBackup = currentEditor.Map.Tile(mlTileBackupNo)
					DataChanged = False

				Case DialogResult.No
					' restoreBackup must run before mlTileBackupNo is reassigned, because it
					' writes the saved tile back to that old index; it also clears DataChanged.
					restoreBackup()
					updateTile()
					mlTileBackupNo = ComboTileNo.SelectedIndex
					mTileBackup = currentEditor.Map.Tile(mlTileBackupNo)

				' Cancel puts the combo back on the old tile with events muted, so this handler
				' does not run again.
				Case DialogResult.Cancel
					' cancel
					mfUpdating = True
					' ignore events
					ComboTileNo.SelectedIndex = CType(mlTileBackupNo, Int32)
					mfUpdating = False
					' enable events
				Case Else
			End Select
		End If
	End Sub
	''' <summary>
	''' One handler serves all four checkboxes and sends all four states at once, whichever box
	''' changed.
	''' </summary>
	Private Sub CheckStartLoc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBonusGrassland.CheckedChanged, CheckStartLoc.CheckedChanged, CheckSnowy.CheckedChanged, CheckPine.CheckedChanged
		If Not mfUpdating Then
			Dim lTileNo As Int32 = ComboTileNo.SelectedIndex
			currentEditor.Map.changeBonuses(lTileNo, CheckBonusGrassland.Checked, CheckStartLoc.Checked, CheckSnowy.Checked, CheckPine.Checked)
			updateTile()
			DataChanged = True
		End If
	End Sub
	Private Sub ComboResources_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboResources.SelectedIndexChanged
		' update Resource type of tile
		If Not mfUpdating Then
			Dim lTileNo, lResNo As Int32
			lTileNo = ComboTileNo.SelectedIndex
			' Converts the combo position into a resource index; position 0, "None", gives -1.
			lResNo = mCurrentGoodsIndexArray(ComboResources.SelectedIndex)
			' Labels refresh and the page becomes dirty only when changeResource returns True.
			If currentEditor.changeResource(lTileNo, lResNo) Then
				updateTile()
				DataChanged = True
			End If
		End If
	End Sub
	Private Sub restoreBackup()
		' Puts the saved tile back at mlTileBackupNo.
		currentEditor.Map.Tile(mlTileBackupNo) = mTileBackup
		' undo changes
		DataChanged = False
		' just reset the flag, since we already
		' got user permission to reset.
		currentEditor.Invalidate()
		' redraw to show the change.
	End Sub
	Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
		' Clearing the flag first keeps the Closing handler from restoring the saved tile, so OK
		' keeps the edits.
		DataChanged = False
		' no action needed
		Me.Close()
	End Sub

	Private Sub ButtonApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonApply.Click
		' Edits are already in the map, so Apply only clears the pending state.
		DataChanged = False
		' no action as properties already update.
	End Sub

	Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
		' Closing with pending changes leads the Closing handler to restore the saved tile.
		Me.Close()
	End Sub
	Private Sub FPropertyPageTile_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
		With Globals.MapMakerMain
			Dim tmpEditor As FEditor = .ActiveEditorChild
			' The toolbar button and menu checks are cleared only while an editor child is active.
			If Not tmpEditor Is Nothing Then
				' form was closed with a RMB click, not menu item
				.tbutTileInfo.Pushed = False
				.MenuItemTileProperties.Checked = False
				tmpEditor.ContextMenuEdit.MenuItems(8).Checked = False
				' Tile Properties
			End If
		End With
	End Sub
	Private Sub FPropertyPageTile_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' The window position is saved on every close and reused by the Load handler.
		Globals.Options.PrefsTilePage.Location = Me.Location
		If mfDataChanged Then
			' attempting to close with unsaved changes
			restoreBackup()
			currentEditor.Invalidate()
		End If
	End Sub
	Private Sub FPropertyPageTile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		With Globals.Options.PrefsTilePage
			' A saved location of (0, 0) counts as none saved, so the form keeps its default
			' position.
			If Not .Location.Equals(New Drawing.Point(0, 0)) Then Me.Location = Globals.Options.PrefsTilePage.Location
		End With
	End Sub

End Class
