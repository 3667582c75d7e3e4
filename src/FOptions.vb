''' <summary>
''' Provides the options dialog: the constructor copies the current settings from Globals.Options
''' and Globals.DebugSwitch into the controls, and ApplyChanges copies them back when OK or Apply is
''' clicked. The graph colour rows are built in code rather than by the designer, and clicking a row
''' opens a colour picker whose result is held in the labels until the next apply. While mfLoading
''' is True, the change handlers leave the Apply button alone, so filling the controls at start-up
''' does not count as an edit. On closing, the form's size, position and selected tab are written
''' back to PrefsOptions.
''' </summary>
Public Class FOptions

    ''' <summary>
    ''' Starts True so that the CheckedChanged and ValueChanged events raised while the constructor
    ''' fills the controls do not enable Apply; it is cleared only at the end of New.
    ''' </summary>
    Private mfLoading As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Runs before the settings block below, which sets PanelColors.BackColor, so the panel and
        ' its labels already exist.
        loadColorLabels()

        LabelLogInfo.Text = "The Logging Level determines how often debug information is written to debuglog.txt." & _
            " High levels give more information but slow down execution, (for the highest level this may become very noticeable!)." & FenreTorPublic.sNL & _
            "Generally you can turn logging off but for bug reports set it to verbose and submit the debuglog.txt file with a description of the error."

        With Globals.Options()
            'screen settings
            MaxMessagesPicker.Value = .NoOutputStrings
            LabelCurrentNoMessages.Text = Globals.Output.CurrentNoMessages.ToString
            cordStyleInternal.Checked = .ShowInternalCords
            ' The two cord style options are kept as opposites, so exactly one of them starts
            ' checked.
            cordStyleNormal.Checked = Not (cordStyleInternal.Checked)
            showResDesc.Checked = .ShowResDesc
            showContDesc.Checked = .ShowContDesc
            updateMiniMap.Checked = .UpdateMiniMap
            overlayGfx.Checked = .mOverlays.SwitchAll
            overlayBG.Checked = .mOverlays.BonusGL
            overlayForest.Checked = .mOverlays.Forest
            overlayJungle.Checked = .mOverlays.Jungle
            overlayHills.Checked = .mOverlays.Hills
            overlayMountains.Checked = .mOverlays.Mountains
            overlayPineForest.Checked = .mOverlays.PineForest
            overlaySnowyMounts.Checked = .mOverlays.SnowyMountains
            overlayMarsh.Checked = .mOverlays.Marsh
            overlayVolcano.Checked = .mOverlays.Volcanos
            overlayStartLocs.Checked = .mOverlays.StartLocs
            overlayResources.Checked = .mOverlays.Resources
            'log level
            Select Case Globals.DebugSwitch.Level
                Case TraceLevel.Off
                    Me.debugLevel0.Checked = True
                Case TraceLevel.Error
                    Me.debugLevel1.Checked = True
                Case TraceLevel.Warning
                    Me.debugLevel2.Checked = True
                Case TraceLevel.Info
                    Me.debugLevel3.Checked = True
                Case TraceLevel.Verbose
                    Me.debugLevel4.Checked = True
            End Select
            'form location and selected tab
            With .PrefsOptions
                ' A saved location of (0,0) is taken to mean no position was stored, so neither
                ' the tab nor the position is restored in that case.
                If .Location.Equals(New Drawing.Point(0, 0)) = False Then
                    Me.TabControl1.SelectedTab = Me.TabControl1.TabPages(.TabIndex)
                    Me.Location = .Location
                End If

            End With
            ' The panel's background follows column colour 0, which matches the update done in
            ' LabelColor_MouseDown when index 0 changes.
            Me.PanelColors.BackColor = Globals.Options.GraphColumnColor(0)
        End With
        mfLoading = False
    End Sub

    ''' <summary>
    ''' Upper bound 16 gives 17 slots, indices 0 to 16, matching the loops in loadColorLabels and
    ''' ApplyChanges.
    ''' </summary>
    Private mColorLabels(16) As System.Windows.Forms.Label
    Private mColorNameLabels(16) As System.Windows.Forms.Label
    Private mTerrainColorLabels(11) As System.Windows.Forms.Label

    'Creates the panel full of graph column colour labels
    Private Sub loadColorLabels()

        Dim iCount As Integer
        Dim newLabel, newNameLabel As System.Windows.Forms.Label

        ' Rows sit 16 pixels apart starting at y=8: row 3 is at 3*16+8=56, and the last row, 16,
        ' is at 264.
        For iCount = 0 To 16
            newLabel = New System.Windows.Forms.Label
            newLabel.Size = New Drawing.Size(28, 12)
            newLabel.Location = New Drawing.Point(12, iCount * 16 + 8)
            newLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            newLabel.BackColor = Globals.Options.GraphColumnColor(iCount)
            ' The row index is stored in Tag as text, and both mouse handlers convert it back to
            ' pick the matching array slot.
            newLabel.Tag = iCount.ToString
            newLabel.Name = "LabColor" + iCount.ToString
            Me.PanelColors.Controls.Add(newLabel)
            newLabel.Visible = True
            'add it to the array
            mColorLabels(iCount) = newLabel
            AddHandler newLabel.MouseDown, AddressOf LabelColor_MouseDown

            newNameLabel = New System.Windows.Forms.Label
            ' Mono draws no text in a label lower than a line of its font (13 px).
            newNameLabel.Size = New Drawing.Size(102, 14)
            newNameLabel.Location = New Drawing.Point(48, iCount * 16 + 8)
            ' The name label copies the swatch colour and shows its Color.Name, and ApplyChanges
            ' later saves that text as the column colour name.
            newNameLabel.BackColor = newLabel.BackColor
            newNameLabel.ForeColor = Globals.Options.GraphTextColor(iCount)
            newNameLabel.Text = newLabel.BackColor.Name
            newNameLabel.Tag = iCount.ToString
            newNameLabel.Name = "LabelColorName" + iCount.ToString
            Me.PanelColors.Controls.Add(newNameLabel)
            newNameLabel.Visible = True
            'add it to the array
            mColorNameLabels(iCount) = newNameLabel
            AddHandler newNameLabel.MouseDown, AddressOf LabelName_MouseDown
        Next iCount

    End Sub

    'Handles displaying the Name FColorSystemPicker
    Private Sub LabelName_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim lneedsColor As Integer
        Dim fColorText As FColorSystemPicker

        ' The sender is always one of the name labels created in loadColorLabels, so its Tag holds
        ' an index from 0 to 16.
        lneedsColor = Convert.ToInt32(DirectCast(sender, System.Windows.Forms.Label).Tag)

        fColorText = _
            New FColorSystemPicker(mColorNameLabels(lneedsColor).BackColor, mColorNameLabels(lneedsColor).ForeColor, True)

        ' Only the text colour changes, and only when the dialog returns OK. Apply is enabled
        ' directly, with no mfLoading check, because this can only happen after loading has
        ' finished.
        If (fColorText.ShowDialog = DialogResult.OK) Then
            mColorNameLabels(lneedsColor).ForeColor = fColorText.Color
            ButtonApply.Enabled = True
        End If
        ' The picker is disposed whether or not the user confirmed.
        fColorText.Dispose()

    End Sub

    'Handles displaying the BackColor FColorSystemPicker
    Private Sub LabelColor_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim lneedsColor As Integer
        Dim fColorText As FColorSystemPicker

        lneedsColor = Convert.ToInt32(DirectCast(sender, System.Windows.Forms.Label).Tag)

        ' The picker opens with the row's current colours and the flag False. If the user
        ' confirms, the chosen colour becomes the background of both the swatch and its name
        ' label.
        fColorText = _
            New FColorSystemPicker(mColorNameLabels(lneedsColor).BackColor, mColorNameLabels(lneedsColor).ForeColor, False)

        If (fColorText.ShowDialog = DialogResult.OK) Then
            mColorLabels(lneedsColor).BackColor = fColorText.Color
            mColorNameLabels(lneedsColor).BackColor = fColorText.Color
            ' The label text is updated too, because ApplyChanges reads the column colour back
            ' from this text rather than from BackColor.
            mColorNameLabels(lneedsColor).Text = fColorText.Color.Name
            'modify the background color of the panel
            If lneedsColor = 0 Then PanelColors.BackColor = mColorLabels(0).BackColor
            ButtonApply.Enabled = True
        End If
        fColorText.Dispose()

    End Sub

    ''' <summary>
    ''' Writes every control value back to the shared options, then refreshes the views that depend
    ''' on them, and finally disables Apply to mark that nothing is pending.
    ''' </summary>
    Private Sub ApplyChanges()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim i As Integer
        With Globals.Options
            'general
            .ShowInternalCords = cordStyleInternal.Checked
            .ShowResDesc = showResDesc.Checked
            .ShowContDesc = showContDesc.Checked
            'graph column colours
            For i = 0 To 16
                ' Colours are saved by name: the column colour comes from the name label's text,
                ' and the text colour comes from its ForeColor name.
                .GraphColumnColorName(i) = mColorNameLabels(i).Text
                .GraphTextColorName(i) = mColorNameLabels(i).ForeColor.Name
            Next
            'terrain gfx
            .mOverlays.SwitchAll = overlayGfx.Checked
            .mOverlays.BonusGL = overlayBG.Checked
            .mOverlays.Forest = overlayForest.Checked
            .mOverlays.Jungle = overlayJungle.Checked
            .mOverlays.Hills = overlayHills.Checked
            .mOverlays.Mountains = overlayMountains.Checked
            .mOverlays.PineForest = overlayPineForest.Checked
            .mOverlays.SnowyMountains = overlaySnowyMounts.Checked
            .mOverlays.Volcanos = overlayVolcano.Checked
            .mOverlays.Marsh = overlayMarsh.Checked
            .mOverlays.StartLocs = overlayStartLocs.Checked
            .mOverlays.Resources = overlayResources.Checked
            ' Called after all the overlay flags have been set, so that anything it reads from the
            ' options already holds the new values.
            Call sharedGFX.changeCurrentTerrainGfx()
            'minimap
            .UpdateMiniMap = updateMiniMap.Checked
            ' The minimap refresh setting is passed on at once, but only while the minimap toolbar
            ' button is pushed.
            If Globals.MapMakerMain.tbutMiniMap.Pushed Then Call Globals.MiniMap.ToggleRefresh(.UpdateMiniMap)
            'max messages
            .NoOutputStrings = MaxMessagesPicker.Value
        End With
        ' The output window's limit is set as well as the stored option, so the new maximum takes
        ' effect without a restart.
        Globals.Output.MaxNoMessages = MaxMessagesPicker.Value

        With Globals.DebugSwitch
            'log level
            If (debugLevel0.Checked) Then
                .Level = TraceLevel.Off
            ElseIf (debugLevel1.Checked) Then
                .Level = TraceLevel.Error
            ElseIf (debugLevel2.Checked) Then
                .Level = TraceLevel.Warning
            ElseIf (debugLevel3.Checked) Then
                .Level = TraceLevel.Info
            ElseIf (debugLevel4.Checked) Then
                .Level = TraceLevel.Verbose
            End If
            ' Records the level that is now in force, after the change.
            Trace.WriteLine("DebugLogLevel=" & .Level.ToString)
        End With

        ' Runs last, so that the editor windows redraw using the settings already written above.
        Globals.MapMakerMain.InvalidateAllEditorChildren()

        ButtonApply.Enabled = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Shared by the general option checkboxes; only user changes made after loading enable Apply.
    ''' </summary>
    Private Sub cordStyleCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cordStyleInternal.CheckedChanged, cordStyleNormal.CheckedChanged, showResDesc.CheckedChanged, showContDesc.CheckedChanged, showNormalOptions.CheckedChanged, showAdvancedOptions.CheckedChanged, updateMiniMap.CheckedChanged
        If Not mfLoading Then
            ButtonApply.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' OK and Apply run the same code.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        Call ApplyChanges()
    End Sub

    Private Sub ButtonApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonApply.Click
        Call ApplyChanges()
    End Sub

    ''' <summary>
    ''' Saves the size, position and tab index every time the form closes, whether or not changes
    ''' were applied. The constructor restores the tab and position from these values.
    ''' </summary>
    Private Sub FOptions_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        With Globals.Options.PrefsOptions
            .Size = Me.Size
            .Location = Me.Location
            .TabIndex = Me.TabControl1.TabPages.IndexOf(TabControl1.SelectedTab)
        End With
    End Sub

    ''' <summary>
    ''' All five log-level radio buttons share this handler.
    ''' </summary>
    Private Sub debugLevel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debugLevel4.CheckedChanged, debugLevel3.CheckedChanged, debugLevel2.CheckedChanged, debugLevel1.CheckedChanged, debugLevel0.CheckedChanged
        If Not mfLoading Then
            ButtonApply.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Overlay checkboxes take effect only when changes are applied, so this handler just enables
    ''' Apply.
    ''' </summary>
    Private Sub overlays_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles overlayBG.CheckedChanged, overlayForest.CheckedChanged, overlayHills.CheckedChanged, overlayMountains.CheckedChanged, overlayPineForest.CheckedChanged, overlaySnowyMounts.CheckedChanged, overlayStartLocs.CheckedChanged, overlayGfx.CheckedChanged, overlayJungle.CheckedChanged, overlayMarsh.CheckedChanged, overlayVolcano.CheckedChanged, overlayResources.CheckedChanged
        If Not mfLoading Then
            ButtonApply.Enabled = True
        End If
    End Sub

    Private Sub MaxMessagesPicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxMessagesPicker.ValueChanged
        If Not mfLoading Then
            ButtonApply.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Takes effect immediately, without Apply, and then refreshes the count label so it shows the
    ''' result of the purge.
    ''' </summary>
    Private Sub ButtonPurgeMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPurgeMessages.Click
        Call Globals.Output.PurgeMessages()
        LabelCurrentNoMessages.Text = Globals.Output.CurrentNoMessages.ToString
    End Sub
End Class
