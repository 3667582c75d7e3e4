' Tracks which tiles of the owning editor's map are selected, storing them both as an array of
' tile coordinates and as the Selected flag on each Tile, and keeps the two in step. A drag goes
' through startSelection, moveSelection and endSelection, drawing an inverted frame in screen
' pixels; endSelection converts the box to tile corners, and selectTilesFromCords fills the array.
' Clicks toggle single tiles, and the Remove methods drop tiles by terrain or by land/water
' through DeselectTile. After changes, sortSelectedArea recomputes the bounding rectangle, and the
' IsAreaSelected setter updates the main form's menus and, when set False, unflags the stored
' tiles.
Option Strict On
Option Explicit On 

Public Class Selection

#Region "Events"
    ''' <summary>
    ''' UpdateScreen is raised after selection changes that need a repaint; ScrollEditor asks the
    ''' host to scroll by whole tiles along the given axis.
    ''' </summary>
    Public Event UpdateScreen()
    Public Event ScrollEditor(ByVal fScrollHorz As Boolean, ByVal scrollAmount As Integer)
#End Region

#Region "Class Level Variables"
    ' Class References
    Private mOwnerEditor As FEditor

    ' Selection Data
    Private mSelectedAreaRect As Rectangle
    ''' <summary>
    ''' Filled row by row when built from a box and in click order when toggled; set to Nothing
    ''' whenever the selection is cleared.
    ''' </summary>
    Private mSelectedTilesCords() As System.Drawing.Point

    ' Selection Status Flags
    Private mfSelecting As Boolean
    Private mfAreaSelected As Boolean

    ' Selection Box from MouseDown to MouseUp
    Private mSelectBox As Rectangle
#End Region

#Region "New & Init"
    Sub New(ByVal parentEditor As FEditor)
        mOwnerEditor = parentEditor
    End Sub

#End Region

#Region "Properties"
    Public Property Selecting() As Boolean
        Get
            Return Me.mfSelecting
        End Get
        Set(ByVal Value As Boolean)
            mfSelecting = Value
        End Set
    End Property

    Public Property IsAreaSelected() As Boolean
        Get
            Return Me.mfAreaSelected
        End Get
        Set(ByVal Value As Boolean)
            mfAreaSelected = Value

            ' activate the ways we can copy this tile selectipon to other maps
            With Globals.MapMakerMain
                ' Every selection-dependent command follows Value, except invert and
                ' paste-into-selection, which this setter always disables.
                .tbutCopy.Enabled = Value
                .MenuItemCopy.Enabled = Value

                ' cant invert a selection, messes to much with the water tiles
                .MenuItemSelectionInvert.Enabled = False

                .MenuItemSelectionContract.Enabled = Value
                .MenuItemSelectionExpand.Enabled = Value

                ' enable the old way of adjusting selections
                .MenuItemSelectionCords.Enabled = Value

                ' removing some tiles of a type
                .MenuItemSelectionRemoveTerrain.Enabled = Value
                .MenuItemSelectionRemoveLand.Enabled = Value
                .MenuItemSelectionRemoveWater.Enabled = Value

                .MenuItemPasteIntoSelection.Enabled = False

            End With

            ' if Area not selected and we have a selectedTilesArray then rest IsSelected flag on all tiles 
            If Not mfAreaSelected AndAlso mSelectedTilesCords IsNot Nothing Then
                Dim ci As Integer
                Dim tempTile As Tile
                For ci = 0 To mSelectedTilesCords.Length - 1
                    ' The tile is read, changed and written back through the map indexer so that
                    ' the flag reaches the stored tile; setting True never touches tiles.
                    tempTile = Me.mOwnerEditor.Map(mSelectedTilesCords(ci).X, mSelectedTilesCords(ci).Y)
                    tempTile.Selected = False
                    Me.mOwnerEditor.Map(mSelectedTilesCords(ci).X, mSelectedTilesCords(ci).Y) = tempTile
                Next
                mSelectedTilesCords = Nothing
            End If
        End Set
    End Property


    ''' <summary>
    ''' Returns the live array, not a copy, so a caller that changes it changes the selection
    ''' without updating any tile flags.
    ''' </summary>
    Public ReadOnly Property SelectedTilesArray() As Point()
        Get
            Return mSelectedTilesCords
        End Get
    End Property

    ''' <summary>
    ''' Built with Rectangle.FromLTRB from the extreme tile columns and rows, so Right and Bottom
    ''' are the last column and row themselves: tiles (2,5) and (4,7) give X 2, Y 5, width 2, height
    ''' 2, and a single tile gives width 0.
    ''' </summary>
    Public ReadOnly Property SelectedAreaRect() As Rectangle
        Get
            Return mSelectedAreaRect
        End Get
    End Property

#End Region

#Region "Selection - MouseEvents"
    ''' <summary>
    ''' The offset is added to the mouse point because DrawReversibleFrame draws in screen
    ''' coordinates; endSelection subtracts it again.
    ''' </summary>
    Public Sub startSelection(ByVal eX As Integer, ByVal eY As Integer, ByVal offset As Point)
        mfSelecting = True

        ' draw initial Selection first time
        mSelectBox = New Rectangle(eX + offset.X, eY + offset.Y, 1, 1)
        ' DrawReversibleFrame inverts the pixels under the frame, so drawing the same rectangle
        ' again erases it; mSelectBox must be unchanged between a draw and the erase that follows
        ' it.
        ControlPaint.DrawReversibleFrame(mSelectBox, Color.Empty, FrameStyle.Dashed)
    End Sub

    Public Sub moveSelection(ByVal X As Integer, ByVal Y As Integer, ByVal offset As Point, ByVal scrollX As Integer, ByVal scrollY As Integer)
        ' erase previous rectangle
        ControlPaint.DrawReversibleFrame(mSelectBox, Color.Empty, FrameStyle.Dashed)

        If Not scrollX = 0 Then
            ' The anchor is moved back by scrollX whole tiles before the editor is asked to scroll
            ' by the same amount; scrollX = 2 moves it 64 pixels left.
            mSelectBox.X -= scrollX * TileWidth
            RaiseEvent ScrollEditor(True, scrollX)
        End If

        If Not scrollY = 0 Then
            mSelectBox.Y -= scrollY * TileHeight
            RaiseEvent ScrollEditor(False, scrollY)
        End If

        ' draw next rectangle
        mSelectBox.Width = X + offset.X - mSelectBox.Left
        ' Width and height are measured from the anchor and turn negative when dragging up or
        ' left; setSelectedTilesArray puts the corners in order later.
        mSelectBox.Height = Y + offset.Y - mSelectBox.Top
        ControlPaint.DrawReversibleFrame(mSelectBox, Color.Empty, FrameStyle.Dashed)
    End Sub

    Public Sub endSelection(ByVal offset As Point)
        mfSelecting = False

        ControlPaint.DrawReversibleFrame(mSelectBox, Color.Empty, FrameStyle.Dashed)
        ' Removes the offset added in startSelection, so the box is back in the coordinates passed
        ' to tileXYfromScreenXY.
        mSelectBox.Offset(-offset.X, -offset.Y)

        Cursor.Current = Cursors.WaitCursor
        setSelectedTilesArray(mSelectBox)
        Cursor.Current = Cursors.Default
    End Sub

    Public Sub SelectAllTiles()
        Dim xC(1) As Integer
        Dim yC(1) As Integer

        ' if this is called from a click then we want to select everything
        xC(0) = 0
        xC(1) = Me.mOwnerEditor.Map.Width - 1
        yC(0) = 0
        yC(1) = Me.mOwnerEditor.Map.Height - 1

        Cursor.Current = Cursors.WaitCursor
        ' Passing the map's tile count as the growth step makes the first allocation that large.
        selectTilesFromCords(xC, yC, Me.mOwnerEditor.Map.NoOfTiles)
        Cursor.Current = Cursors.Default

        ' update the screen
        RaiseEvent UpdateScreen()
    End Sub

    Private Sub setSelectedTilesArray(ByVal selectedArea As Rectangle)
        Cursor.Current = Cursors.WaitCursor
        ' The two Indent calls are matched by two Unindent calls at the end; AutoFlush is off
        ' while tracing and is restored after a single Flush.
        Trace.Indent()
        Trace.AutoFlush = False

        If Globals.DebugSwitch.TraceError Then
            Trace.WriteLine("Selection Object [" & mOwnerEditor.Map.Name & "]: setSelectedTilesArray")
        End If
        Trace.Indent()

        Dim ci As Integer
        Dim screenXC(1) As Integer
        Dim screenYC(1) As Integer
        Dim tileXC(1) As Integer
        Dim tileYC(1) As Integer

        ' A drag up or left leaves a negative width, so Left is greater than Right; the swaps make
        ' index 0 the smaller screen value on each axis.
        If selectedArea.Left > selectedArea.Right Then
            screenXC(0) = selectedArea.Right
            screenXC(1) = selectedArea.Left
        Else
            screenXC(0) = selectedArea.Left
            screenXC(1) = selectedArea.Right
        End If

        If selectedArea.Top > selectedArea.Bottom Then
            screenYC(0) = selectedArea.Bottom
            screenYC(1) = selectedArea.Top
        Else
            screenYC(0) = selectedArea.Top
            screenYC(1) = selectedArea.Bottom
        End If

        For ci = 0 To 1
            ' Each corner is converted separately and may land outside the map; here invalid tiles
            ' are only traced, and IsTileXYvalid filters them later.
            mOwnerEditor.tileXYfromScreenXY(screenXC(ci), screenYC(ci), tileXC(ci), tileYC(ci))

            If Globals.DebugSwitch.TraceInfo Then
                Trace.WriteLine("screenXY(" & CStr(ci) & "): " & CStr(screenXC(ci)) & "," & CStr(screenYC(ci)) & "  ; tileXY(" & CStr(ci) & "): " & CStr(tileXC(ci)) & "," & CStr(tileYC(ci)))
                Trace.WriteLineIf(Not mOwnerEditor.Map.IsTileXYvalid(tileXC(ci), tileYC(ci)), "! Tile Is Not Valid !  ")
            End If
        Next

        ' The product is only a starting size: selectTilesFromCords raises it to at least 100 and
        ' grows the array as needed. Corners (3,4) and (7,9) give 4 * 5 = 20.
        selectTilesFromCords(tileXC, tileYC, Math.Abs((tileXC(1) - tileXC(0)) * (tileYC(1) - tileYC(0))))

        Trace.Flush()
        Trace.AutoFlush = True
        Trace.Unindent()
        Trace.Unindent()
        Cursor.Current = Cursors.Default

    End Sub
    Private Sub selectTilesFromCords(ByVal Xcords() As Integer, ByVal Ycords() As Integer, ByVal noCords2AddInc As Integer)
        ' The count is both the first size and the growth step; a one-row drag gives 0, which
        ' becomes 100, and a full array then grows from 100 to 200 and so on.
        If noCords2AddInc < 100 Then noCords2AddInc = 100

        Dim screenY, screenX As Integer
        Dim tileCi As Integer
        Dim tileLimit As Integer = noCords2AddInc

        ' Clearing first unflags every tile of the previous selection before the new array
        ' replaces it.
        Me.IsAreaSelected = False
        ReDim Me.mSelectedTilesCords(tileLimit - 1)

        ' Columns are put in order here, but rows run from Ycords(0) to Ycords(1) as given, so
        ' rows are covered only when Ycords(0) is not greater than Ycords(1).
        Dim leftX, rightX As Integer
        If Xcords(0) > Xcords(1) Then
            leftX = Xcords(1)
            rightX = Xcords(0)
        Else
            leftX = Xcords(0)
            rightX = Xcords(1)
        End If

        ' add all the cordinates to the TileArray
        For screenY = Ycords(0) To Ycords(1)
            For screenX = leftX To rightX
                ' screenXY might be < than 0
                If Me.mOwnerEditor.Map.IsTileXYvalid(screenX, screenY) Then
                    'Trace the tile added
                    If Globals.DebugSwitch.TraceVerbose Then
                        Dim sMsg() As String = {"- add ", screenX.ToString, ", ", screenY.ToString, " to selectedTilesArray"}
                        Trace.WriteLine(String.Concat(sMsg))
                    End If

                    ' Cant index array i.e. item(TileCi) past item(TileLimit -1) so if we need to go past the end enlarge the array by noCords2Add
                    If tileCi >= tileLimit Then
                        tileLimit += noCords2AddInc
                        ReDim Preserve Me.mSelectedTilesCords(tileLimit - 1)
                    End If
                    ' Only coordinates that pass IsTileXYvalid reach this point, so tileCi counts
                    ' the tiles kept, not the tiles visited.
                    Me.mSelectedTilesCords(tileCi) = New Point(screenX, screenY)

                    ' mark this tile as selected
                    Dim tempTile As Tile = Me.mOwnerEditor.Map(screenX, screenY)
                    tempTile.Selected = True
                    Me.mOwnerEditor.Map(screenX, screenY) = tempTile

                    ' increment as we have added another point to the tilecordsarray

                    tileCi += 1
                End If
            Next
        Next

        If tileCi > 0 Then
            ' Trims the spare slots so that Length equals the number of selected tiles, which
            ' toggleSelectedTile, DeselectTile and the Remove methods rely on.
            ReDim Preserve Me.mSelectedTilesCords(tileCi - 1)
            Me.IsAreaSelected = True
        Else
            ' No valid tile: the empty slots are dropped, so nothing counts as selected.
            Me.mSelectedTilesCords = Nothing
        End If

        ' sort the selected area corners 
        sortSelectedArea()
    End Sub

    ''' <summary>
    ''' Clicking a selected tile removes it, and clicking any other tile appends it. The search is
    ''' linear over the whole selection, and Point.Equals matches on both X and Y.
    ''' </summary>
    Public Sub toggleSelectedTile(ByVal tileX As Integer, ByVal tileY As Integer)
        Dim ci As Integer
        Dim removeIndex As Integer = -1
        Dim selectPoint As New System.Drawing.Point(tileX, tileY)

        ' Check if this tile is already selected 
        If mSelectedTilesCords IsNot Nothing Then

            ' Run a linear search over the array and see if the tile we have clicked on is already selected
            For ci = 0 To mSelectedTilesCords.Length - 1
                If mSelectedTilesCords(ci).Equals(selectPoint) Then
                    removeIndex = ci
                    Exit For
                End If
            Next
        End If

        Trace.Indent()
        Trace.Indent()

        If removeIndex >= 0 Then
            ' the tile is already selected so deselect it and shuffle everthing in the seelctedTiles array back one
            DeselectTile(removeIndex)
        Else
            ' add the tile to the selectedTileCords array
            ' Is this the first tile we have selected?

            If mSelectedTilesCords Is Nothing Then
                ' if so, then dimension the Point Array (ReDim Preseve hates it when arrays are Nothing!)
                ReDim mSelectedTilesCords(0)
                ' The one-slot array exists before the flag is set, and setting True only enables
                ' the menus.
                Me.IsAreaSelected = True
            Else
                Trace.WriteLineIf(Globals.DebugSwitch.TraceVerbose, "Selecting Tile: " & CStr(tileX) & "," & CStr(tileY))

                ' else we expand the array by 1
                ReDim Preserve mSelectedTilesCords(mSelectedTilesCords.Length)
            End If

            ' add the new tile to the end of the selectedTilesCords
            mSelectedTilesCords(mSelectedTilesCords.Length - 1) = selectPoint

            ' mark this tile as selected
            Dim tempTile As Tile = Me.mOwnerEditor.Map(tileX, tileY)
            tempTile.Selected = True
            Me.mOwnerEditor.Map(tileX, tileY) = tempTile
        End If

        ' recalulate the max & min X & Y of the mSelectedTilesCords array
        sortSelectedArea()

        Trace.Unindent()
        Trace.Unindent()
    End Sub

    ''' <summary>
    ''' Land removes tiles whose IsLand is True, and Water removes those where it is False.
    ''' </summary>
    Enum WaterOrLand
        Water = 0
        Land = 1
    End Enum

    Public Sub RemoveTilesOfTerrain(ByVal terrainID As Map.terrainTypePlus)
        ' Needs a current selection, because the array's Length is read first. toRemove is sized
        ' to the whole selection as an upper bound on matches.
        Dim toRemove(mSelectedTilesCords.Length - 1) As Integer
        Cursor.Current = Cursors.WaitCursor

        Trace.WriteLineIf(Globals.DebugSwitch.TraceVerbose, "Deselecting Tiles of Type : " & terrainID.ToString)

        Dim ci As Integer
        Dim noToRemove As Integer
        Dim currentTile As Tile
        ' Indexes are collected in a first pass because DeselectTile shifts the array while it
        ' removes.
        For ci = 0 To mSelectedTilesCords.Length - 1

            currentTile = mOwnerEditor.Map(mSelectedTilesCords(ci).X, mSelectedTilesCords(ci).Y)

            If currentTile.TerrainPlus = terrainID Then
                toRemove(noToRemove) = ci
                noToRemove += 1
            End If
        Next

        If noToRemove > 0 Then
            ' Removing from the highest index down keeps the stored indexes valid: with 2 and 5 to
            ' remove, taking 2 first would shift the tile at 5 to index 4.
            For ci = noToRemove - 1 To 0 Step -1
                DeselectTile(toRemove(ci))
            Next

            Dim noLeft As Integer = 0
            ' Removing the last tile sets the array to Nothing, so the remaining count falls back
            ' to 0.
            If mSelectedTilesCords IsNot Nothing Then noLeft = mSelectedTilesCords.Length

            Globals.Output.AddMessage(mOwnerEditor.Map.Name, noToRemove & " " & terrainID.ToString & " tiles removed from selected area. " & noLeft & " tiles left.")
            RaiseEvent UpdateScreen()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Public Sub RemoveTilesOfType(ByVal RemoveType As WaterOrLand)
        Dim toRemove(mSelectedTilesCords.Length - 1) As Integer
        Cursor.Current = Cursors.WaitCursor

        Trace.WriteLineIf(Globals.DebugSwitch.TraceVerbose, "Deselecting Tiles of Type (" & RemoveType.ToString & ")")

        Dim ci As Integer
        Dim noToRemove As Integer
        Dim currentTile As Tile
        For ci = 0 To mSelectedTilesCords.Length - 1

            currentTile = mOwnerEditor.Map(mSelectedTilesCords(ci).X, mSelectedTilesCords(ci).Y)

            ' Compares two Booleans: removing Land matches tiles with IsLand True, and removing
            ' Water matches those with IsLand False.
            If (RemoveType = WaterOrLand.Land) = currentTile.IsLand Then
                toRemove(noToRemove) = ci
                noToRemove += 1
            End If
        Next

        If noToRemove > 0 Then
            ' Uses the same highest-first order as RemoveTilesOfTerrain, for the same reason.
            For ci = noToRemove - 1 To 0 Step -1
                DeselectTile(toRemove(ci))
            Next

            Dim noLeft As Integer = 0
            If mSelectedTilesCords IsNot Nothing Then noLeft = mSelectedTilesCords.Length

            Globals.Output.AddMessage(mOwnerEditor.Map.Name, noToRemove & " " & RemoveType.ToString & " tiles removed from selected area. " & noLeft & " tiles left.")
            RaiseEvent UpdateScreen()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DeselectTile(ByVal indexOfSelectedCord As Integer)
        ' move all the elements after removeIndex back one 

        Dim ci, tileX, tileY As Integer
        ' The coordinates are read before the shift because the next entry overwrites this slot.
        With mSelectedTilesCords(indexOfSelectedCord)
            tileX = .X
            tileY = .Y
        End With
        Trace.WriteLineIf(Globals.DebugSwitch.TraceVerbose, "Deselecting Tile: " & CStr(tileX) & "," & CStr(tileY))
        ' Shifts later entries back one; for the last index the loop runs zero times.
        For ci = indexOfSelectedCord To Me.mSelectedTilesCords.Length - 2
            mSelectedTilesCords(ci) = mSelectedTilesCords(ci + 1)
        Next

        ' mark this tile as not selected
        Dim tempTile As Tile = Me.mOwnerEditor.Map(tileX, tileY)
        tempTile.Selected = False
        Me.mOwnerEditor.Map(tileX, tileY) = tempTile

        ' and decrement the array by one
        If Me.mSelectedTilesCords.Length > 1 Then
            ' An upper bound of Length - 2 shortens the array by one and drops the now-duplicated
            ' last entry.
            ReDim Preserve Me.mSelectedTilesCords(mSelectedTilesCords.Length - 2)
        Else
            ' The array is emptied before the flag is cleared, so the setter skips its clearing
            ' loop; this tile was already unflagged above.
            mSelectedTilesCords = Nothing
            Me.IsAreaSelected = False
        End If
    End Sub

    ''' <summary>
    ''' Scans every selected point for the extreme columns and rows, and the first point replaces
    ''' the Integer.MaxValue and MinValue starting values. With a Nothing array nothing changes, and
    ''' the previous rectangle stays.
    ''' </summary>
    Private Sub sortSelectedArea()
        Trace.Indent()
        Trace.Indent()
        If mSelectedTilesCords IsNot Nothing Then
            Dim arrayDim As Integer = mSelectedTilesCords.Length
            If arrayDim > 0 Then

                If Globals.DebugSwitch.TraceInfo Then Trace.WriteLine("selectedTilesCordArray [" & CStr(arrayDim) & "]")

                Dim Ci As Integer
                Dim minX As Integer = Integer.MaxValue
                Dim maxX As Integer = Integer.MinValue
                Dim minY As Integer = Integer.MaxValue
                Dim maxY As Integer = Integer.MinValue

                For Ci = 0 To arrayDim - 1
                    If mSelectedTilesCords(Ci).X <= minX Then minX = mSelectedTilesCords(Ci).X
                    If mSelectedTilesCords(Ci).X >= maxX Then maxX = mSelectedTilesCords(Ci).X
                    If mSelectedTilesCords(Ci).Y <= minY Then minY = mSelectedTilesCords(Ci).Y
                    If mSelectedTilesCords(Ci).Y >= maxY Then maxY = mSelectedTilesCords(Ci).Y
                Next

                ' calculate the selectedArea from the maxClicked, minClicked values
                Me.mSelectedAreaRect = Rectangle.FromLTRB(minX, minY, maxX, maxY)
                ' Setting True runs the setter again, which enables the selection menus.
                Me.IsAreaSelected = True
            Else
                Trace.WriteLineIf(Globals.DebugSwitch.TraceError, "No Valid Cords, area selection is Null")
                Me.IsAreaSelected = False
            End If
        End If
        Trace.Unindent()
        Trace.Unindent()
    End Sub


#End Region

End Class
