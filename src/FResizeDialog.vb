' Lets the user pick a new size for the editor's map, see where the old map image will sit inside
' it, and apply the resize. The width and height boxes feed newWidthCheckvalue and
' newHeightCheckValue, which keep sizes even and set the ranges of the paired edge boxes. The edge
' box handlers keep each pair summing to the size change and store the left and top offsets, then
' checkforChange calls updateMap to rebuild the source and destination rectangles that Paint
' draws. Dragging the preview image with the mouse sets the left and top boxes instead, and
' doResize passes the chosen size and placement to the map. The mfLoading flag silences the change
' handlers while values are set from code.
Imports System.Drawing
Imports System.Windows.Forms

Public Class FResizeDialog
    Inherits FenreTor.FormMapBase

    ' take these settings from the old resize form
    Private Const ScreenPosX As Integer = 160 - 4
    Private Const ScreenPosY As Integer = 16
    ''' <summary>
    ''' Destination rectangle on the form for the old map's bitmap. updateMap rebuilds it from the
    ''' offsets, dragging moves it directly, and the mouse handlers use it for hit-testing.
    ''' </summary>
    Private oldDRect As Rectangle
    ''' <summary>
    ''' Part of the bitmap drawn into oldDRect; it is cropped on a side when an offset is negative
    ''' or the new size is smaller.
    ''' </summary>
    Private oldSRect As Rectangle

    ''' <summary>
    ''' Map width times 2, so width, left and right values in this dialog all share these doubled
    ''' units and are halved again in doResize.
    ''' </summary>
    Private mlCurrentWidth As Integer
    Private mlCurrentHeight As Integer

    ''' <summary>
    ''' True while controls are filled from code; the size and edge box checks and handlers return
    ''' at once while it is set.
    ''' </summary>
    Private mfLoading As Boolean
    Private mCurrentEditor As FEditor
    Private mlNewWidth As Integer
    Private mlNewHeight As Integer
    ''' <summary>
    ''' Signed placement of the old map inside the new one: positive adds space before it on that
    ''' side, negative crops that many units off it.
    ''' </summary>
    Private mlNewOffsetLeft As Integer
    Private mlNewOffsetTop As Integer
    ''' <summary>
    ''' True when the chosen size differs from the current one; buttonOK resizes only then.
    ''' </summary>
    Private mfChanged As Boolean
    Private mlNewTerrainIndex As Integer
    Private mfDragging As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Sub New(ByVal thisEditor As FEditor)
        MyBase.New()
        mCurrentEditor = thisEditor
        mfLoading = True   ' don't respond to change events when loading up the form
        InitializeComponent()
    End Sub


    Private Sub FResizer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setOwner(mCurrentEditor.Map, Globals.MapMakerMain.ProgressBarLoad)
        Dim myR As New Rectangle(ScreenPosX, ScreenPosY, 600, 300)

        initialiseScreen(myR, FormMapBase.ScreenResizeMode.FixedScreenKeepRatio)
        ' set2current fills the boxes with the current size and zero offsets, and leaves mfLoading
        ' False on return.
        set2current()

        LabelInfo.Text = "Due to the nature of isometric grids resizing is only done in increments of 2. " & _
            "Use the alignment boxes to specify on which side(s) of the map the resize occurs." & FenreTorPublic.sNL & _
            " Any narrowing resizing causes a permanent loss of map data, as with all operations with mapTweaker you should ensure you have a backup of your bix file before altering." & FenreTorPublic.sNL & _
            "note: If you cancel during the redrawing of the map there is no rollback and the bix data will be abandoned and it's window closed!"

        Text = "Resizing " & mCurrentEditor.Map.Name

        With mCurrentEditor.Map
            ' One name per terrain of the map, in index order, so SelectedIndex matches the
            ' terrain index used for the fill brush.
            Dim myStrings(mCurrentEditor.Map.NoOfTerrains - 1) As String
            Dim myi As Integer
            For myi = 0 To myStrings.Length - 1
                myStrings(myi) = mCurrentEditor.Map.GetTerrain(myi).Name
            Next
            TerrainUpDown.Items.Clear()
            TerrainUpDown.Items.AddRange(myStrings)
            ' Index 11 is the default fill terrain, the same value
            ' TerrainUpDown_SelectedItemChanged falls back to when nothing is selected.
            TerrainUpDown.SelectedIndex = 11
        End With
        mfLoading = False
        resetMiniMap()
        ' The first draw shows the unchanged map: new size equals current and the offsets are
        ' zero.
        updateMap()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Resets the dialog to the map's present size. Current and new sizes become equal and all four
    ''' edge boxes are pinned to a 0..0 range, so a following checkforChange disables Apply.
    ''' </summary>
    Private Sub set2current()
        With mCurrentEditor
            mlCurrentWidth = .Map.Width * 2
            mlCurrentHeight = .Map.Height
            mlNewWidth = mlCurrentWidth
            mlNewHeight = mlCurrentHeight
        End With
        LabelWidth.Text = mlNewWidth.ToString
        LabelHeight.Text = mlNewHeight.ToString
        ' Suppresses the handlers while the boxes are set; otherwise each assignment would rerun
        ' the checks and the edge handlers partway through the reset.
        mfLoading = True
        newWidth.Value = mlNewWidth
        newHeight.Value = mlNewHeight
        newLeft.Value = 0
        newRight.Value = 0
        newTop.Value = 0
        newBottom.Value = 0
        newLeft.Minimum = 0
        newLeft.Maximum = 0
        newRight.Minimum = 0
        newRight.Maximum = 0
        newTop.Minimum = 0
        newTop.Maximum = 0
        newBottom.Minimum = 0
        newBottom.Maximum = 0
        mlNewOffsetLeft = 0
        mlNewOffsetTop = 0
        mfLoading = False
    End Sub

    ''' <summary>
    ''' Works out where the old map's bitmap lands in the preview for the chosen new size and
    ''' offsets. Scale is preview pixels per unit of the new size. For example, ScreenWidth 600 and
    ''' new width 240 give 2.5, so a current width of 200 spans 500 pixels and a left offset of 20
    ''' shifts it 50 pixels right.
    ''' </summary>
    Private Sub updateMap()
        ResizeScreenBounds(mlNewWidth, mlNewHeight)

        Dim myScaleX As Double = ScreenWidth / mlNewWidth
        Dim myScaleY As Double = ScreenHeight / mlNewHeight
        ' Convert.ToInt32 on a Double rounds to the nearest value, ties to even, rather than
        ' truncating.
        Dim myoldW As Integer = Convert.ToInt32(myScaleX * mlCurrentWidth)
        Dim myoldH As Integer = Convert.ToInt32(myScaleY * mlCurrentHeight)
        Dim myNewOffX As Integer = Convert.ToInt32(myScaleX * mlNewOffsetLeft)
        Dim myNewOffY As Integer = Convert.ToInt32(myScaleY * mlNewOffsetTop)

        Dim x, y, w, h As Integer
        Dim sx, sy, sw, sh As Integer

        ' ok what we want to do is keep screen pixel size constant
        ' we shrink source (screen) image if new map is bigger
        ' and grow it if it ain't
        If myNewOffX > 0 Then
            x = ScreenLeft + myNewOffX
            sx = 0
        Else
            x = ScreenLeft
            ' With a non-positive offset, the image starts at the preview edge and the cropped
            ' units are skipped in the bitmap instead. A 400-pixel bitmap of width 200 with offset
            ' -10 starts at source x 20.
            sx = Convert.ToInt32(getBitMap.Width / mlCurrentWidth * (0 - mlNewOffsetLeft))
        End If
        If myNewOffY > 0 Then
            y = ScreenTop + myNewOffY
            sy = 0
        Else
            y = ScreenTop
            sy = Convert.ToInt32(getBitMap.Height / mlCurrentHeight * (0 - mlNewOffsetTop))
        End If

        ' the width of the image (mlScreenW) won't change
        ' its the size  that it gets displayed at that will, that is what we want to 
        ' use to determine what part of mlScreenW to display
        If myoldW > ScreenWidth Then
            w = ScreenWidth
            ' Here the old map is wider than the preview, so only the new width's worth of it
            ' fits: a 400-pixel bitmap, current 200 and new 180 give a 360-pixel source strip.
            sw = Convert.ToInt32(getBitMap.Width / mlCurrentWidth * mlNewWidth)
        Else
            ' Otherwise the whole bitmap is scaled into myoldW pixels, leaving the rest of the
            ' preview for the terrain fill.
            w = myoldW
            sw = getBitMap.Width
        End If
        If myoldH > ScreenHeight Then
            h = ScreenHeight
            sh = Convert.ToInt32(getBitMap.Height / mlCurrentHeight * mlNewHeight)
        Else
            h = myoldH
            sh = getBitMap.Height
        End If
        oldDRect = New Rectangle(x, y, w, h)
        oldSRect = New Rectangle(sx, sy, sw, sh)
    End Sub

    ''' <summary>
    ''' Maps a form point to tile coordinates in the new map, or -1,-1 outside the preview. It
    ''' removes the gap between the destination and source origins, divides by the scale, and halves
    ''' the width units back to tiles. Odd rows add 1 for the staggered isometric layout.
    ''' </summary>
    Private Sub TileCordsFromScreenXY( _
            ByRef tileX As Integer, _
            ByRef tileY As Integer, _
            ByVal screenX As Integer, _
            ByVal screenY As Integer)

        If mScreenDisplayRect.Contains(screenX, screenY) = False Then
            tileX = -1
            tileY = -1
            Exit Sub
        End If

        Dim myScaleX As Double = ScreenWidth / mlNewWidth
        Dim myScaleY As Double = ScreenHeight / mlNewHeight
        Dim myoldW As Integer = Convert.ToInt32(myScaleX * mlCurrentWidth)
        Dim myoldH As Integer = Convert.ToInt32(myScaleY * mlCurrentHeight)

        screenX -= (oldDRect.X - oldSRect.X)
        screenY -= (oldDRect.Y - oldSRect.Y)
        Dim tY As Integer = Convert.ToInt32(screenY / myScaleY) - 1 + mlNewOffsetTop
        Dim tX As Integer = Convert.ToInt32(((screenX / myScaleX) - 1) * 0.5) + (tY And 1) + mlNewOffsetLeft

        tileX = tX
        tileY = tY
    End Sub

    Private Sub FResizer_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The fill shows the added area in the chosen terrain. When neither dimension grows, the
        ' offsets are at most zero and the image spans the full screen width and height, so no
        ' fill is needed.
        If mlNewWidth > mlCurrentWidth OrElse mlNewHeight > mlCurrentHeight Then
            ' display filler of new terrain outside image
            e.Graphics.FillRectangle(sharedGFX.TerrainBrush(mlNewTerrainIndex), mScreenDisplayRect)
        End If
        e.Graphics.DrawImage(getBitMap, oldDRect, oldSRect, GraphicsUnit.Pixel)
        drawBorderAroundDisplayRect(e.Graphics)
    End Sub

    Private Sub newHeight_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles newHeight.Validating
        ' catch values entered 
        newHeightCheckValue()

    End Sub

    Private Sub newHeight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles newHeight.ValueChanged
        ' catch spin lift
        newHeightCheckValue()
    End Sub

    ''' <summary>
    ''' Runs on every spin and typed entry. An odd height is bumped to the next even value, or to
    ''' the previous one at the maximum. That assignment raises ValueChanged again, so the even
    ''' branch runs on the second pass.
    ''' </summary>
    Private Sub newHeightCheckValue()
        If mfLoading Then Exit Sub
        mlNewHeight = newHeight.Value
        If (mlNewHeight And 1) = 1 Then
            ' shouldn't get odd value if we are controlling the settings but just in case ...
            If mlNewHeight + 1 <= newHeight.Maximum Then
                newHeight.Value = mlNewHeight + 1
            Else
                newHeight.Value = mlNewHeight - 1
            End If
        Else
            Dim mlnewP As Integer

            ' Total change that top and bottom must split. For current 100 and new 96 this gives
            ' -4, so both boxes take -4..0, and with top at 0 bottom becomes -4.
            mlnewP = mlNewHeight - mlCurrentHeight
            ' Both ranges are widened before either is narrowed. NumericUpDown clamps a value
            ' into its new range and its handler sets the other box to mlnewP minus it, which
            ' then lies inside that box's widened range.
            If mlnewP < 0 Then
                newTop.Minimum = mlnewP
                newBottom.Minimum = mlnewP
                newTop.Maximum = 0
                newBottom.Maximum = 0
                newBottom.Value = mlnewP - newTop.Value
            Else
                newTop.Maximum = mlnewP
                newBottom.Maximum = mlnewP
                newTop.Minimum = 0
                newBottom.Minimum = 0
                newBottom.Value = mlnewP - newTop.Value
            End If
        End If

    End Sub

    Private Sub newWidth_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles newWidth.Validating
        ' catch values entered 
        newWidthCheckvalue()
    End Sub

    Private Sub newWidth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles newWidth.ValueChanged
        ' catch spin lift
        newWidthCheckvalue()
    End Sub

    ''' <summary>
    ''' Width counterpart of newHeightCheckValue, in doubled width units; the left and right boxes
    ''' share the change the same way.
    ''' </summary>
    Private Sub newWidthCheckvalue()
        If mfLoading Then Exit Sub
        mlNewWidth = newWidth.Value
        If (mlNewWidth And 1) = 1 Then
            ' shouldn't get odd value if we are controlling the settings but just in case ...
            If mlNewWidth + 1 <= newWidth.Maximum Then
                newWidth.Value = mlNewWidth + 1
            Else
                newWidth.Value = mlNewWidth - 1
            End If
        Else
            Dim mlnewP As Integer

            mlnewP = mlNewWidth - mlCurrentWidth
            ' As for the height: both ranges are widened before either is narrowed.
            If mlnewP < 0 Then
                newLeft.Minimum = mlnewP
                newRight.Minimum = mlnewP
                newLeft.Maximum = 0
                newRight.Maximum = 0
                newRight.Value = mlnewP - newLeft.Value
            Else
                newLeft.Maximum = mlnewP
                newRight.Maximum = mlnewP
                newLeft.Minimum = 0
                newRight.Minimum = 0
                newRight.Value = mlnewP - newLeft.Value
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps top plus bottom equal to the height change and records the top offset. Setting
    ''' newBottom runs its handler, which writes the same top value back, so no further change event
    ''' follows.
    ''' </summary>
    Private Sub newTop_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles newTop.ValueChanged
        If mfLoading Then Exit Sub
        Dim mlnewP As Integer
        mlnewP = mlNewHeight - mlCurrentHeight
        mlNewOffsetTop = newTop.Value
        newBottom.Value = mlnewP - mlNewOffsetTop
        checkforChange()
    End Sub

    ''' <summary>
    ''' Repeats the ValueChanged work for values typed into the box.
    ''' </summary>
    Private Sub newTop_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles newTop.Validating
        If mfLoading Then Exit Sub
        Dim mlnewP As Integer
        mlnewP = mlNewHeight - mlCurrentHeight
        mlNewOffsetTop = newTop.Value
        newBottom.Value = mlnewP - mlNewOffsetTop
        checkforChange()
    End Sub

    ''' <summary>
    ''' mlNewOffsetTop is read from newTop before top is recomputed. If the assignment changes
    ''' newTop, newTop_ValueChanged runs and stores the new offset.
    ''' </summary>
    Private Sub newBottom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles newBottom.ValueChanged
        If mfLoading Then Exit Sub
        Dim mlnewP As Integer
        mlnewP = mlNewHeight - mlCurrentHeight
        ' watch it last number thats dominant 
        mlNewOffsetTop = newTop.Value
        newTop.Value = mlnewP - newBottom.Value
        checkforChange()
    End Sub

    Private Sub newBottom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles newBottom.Validating
        If mfLoading Then Exit Sub
        Dim mlnewP As Integer
        mlnewP = mlNewHeight - mlCurrentHeight
        ' watch it last number thats dominant 
        mlNewOffsetTop = newTop.Value
        newTop.Value = mlnewP - newBottom.Value
        checkforChange()
    End Sub

    ''' <summary>
    ''' Sets right to the remaining width change before storing the left offset, keeping left plus
    ''' right equal to new minus current width.
    ''' </summary>
    Private Sub newLeft_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles newLeft.ValueChanged
        If mfLoading Then Exit Sub
        Dim mlnewP As Integer
        mlnewP = mlNewWidth - mlCurrentWidth
        ' watch it last number thats dominant 
        newRight.Value = mlnewP - newLeft.Value
        mlNewOffsetLeft = newLeft.Value
        checkforChange()
    End Sub

    Private Sub newLeft_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles newLeft.Validating
        If mfLoading Then Exit Sub
        Dim mlnewP As Integer
        mlnewP = mlNewWidth - mlCurrentWidth
        ' watch it last number thats dominant 
        newRight.Value = mlnewP - newLeft.Value
        mlNewOffsetLeft = newLeft.Value
        checkforChange()
    End Sub

    Private Sub newRight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles newRight.ValueChanged
        If mfLoading Then Exit Sub
        Dim mlnewP As Integer
        mlnewP = mlNewWidth - mlCurrentWidth
        ' watch it last number thats dominant 
        newLeft.Value = mlnewP - newRight.Value
        mlNewOffsetLeft = newLeft.Value
        checkforChange()
    End Sub

    Private Sub newRight_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles newRight.Validating
        If mfLoading Then Exit Sub
        Dim mlnewP As Integer
        mlnewP = mlNewWidth - mlCurrentWidth
        ' watch it last number thats dominant 
        newLeft.Value = mlnewP - newRight.Value
        mlNewOffsetLeft = newLeft.Value
        checkforChange()
    End Sub

    ''' <summary>
    ''' Apply is enabled only for a size change. Offsets alone cannot count, because with equal
    ''' sizes each edge box range is 0..0. Either way the preview is rebuilt and redrawn.
    ''' </summary>
    Private Sub checkforChange()
        If (mlNewWidth <> mlCurrentWidth) OrElse (mlNewHeight <> mlCurrentHeight) Then
            mfChanged = True
            ButtonApply.Enabled = True
        Else
            mfChanged = False
            ButtonApply.Enabled = False
        End If
        updateMap()
        Me.Invalidate()
    End Sub

    Private Sub doResize()
        ' Places the old map in the new one in real tiles: left offset and width are halved, top
        ' and height are used as they are. A doubled width of 200 with left offset 20 becomes a
        ' 100-tile-wide rectangle at x 10.
        Dim myRect As New Rectangle(mlNewOffsetLeft \ 2, mlNewOffsetTop, mlCurrentWidth \ 2, mlCurrentHeight)
        mCurrentEditor.Map.ResizeMap(mlNewWidth \ 2, mlNewHeight, myRect)

        mCurrentEditor.InitialiseMap()  ' reinitialise FEditor
        ' After reinitialising, an unloaded map means the resize did not complete. The dialog then
        ' closes with Abort and no success message is logged.
        If mCurrentEditor.Map.IsLoaded = False Then
            Globals.Output.AddMessage(mCurrentEditor.Map.Name, "Aborted Resize - Map data lost!")
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Exit Sub
        End If
        resetMiniMap()
        mCurrentEditor.Invalidate()  ' forces re-draw of image
        Dim myMapName As String = mCurrentEditor.Map.Name
        Globals.Output.AddMessage(myMapName, _
            "Resized Map: " & _
                FenreTorPublic.Cords2String(mlCurrentWidth, mlCurrentHeight) & " => " & _
                FenreTorPublic.Cords2String(mlNewWidth, mlNewHeight))
        ' The status panel receives the dialog's own values, in which the width is doubled.
        Globals.MapMakerMain.updateStatusPanelMap(myMapName, mlNewWidth, mlNewHeight)

    End Sub

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        ' With an unchanged size, OK closes without touching the map.
        If mfChanged = True Then
            doResize()
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub ButtonApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonApply.Click
        doResize()
        ' After resizing, the dialog stays open. set2current takes the resized map as the new
        ' current size, updateMap redraws it, and checkforChange disables Apply until a new size
        ' is chosen.
        If mCurrentEditor IsNot Nothing Then
            ' generally forget about old image (getting too confusing) 
            set2current()
            updateMap()
            checkforChange()
        End If
    End Sub

    ''' <summary>
    ''' Records the fill terrain that Paint uses and shows its index and name; index 11 is the
    ''' fallback.
    ''' </summary>
    Private Sub TerrainUpDown_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TerrainUpDown.SelectedItemChanged
        With TerrainUpDown
            If .SelectedItem IsNot Nothing Then
                LabelTerrainSelected.Text = .SelectedIndex.ToString & "  " & .SelectedItem.ToString
                mlNewTerrainIndex = .SelectedIndex
            Else
                mlNewTerrainIndex = 11
            End If
        End With
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' While dragging, the image is centred on the cursor and clamped inside the screen bounds, and
    ''' each move logs the cursor and image positions to the output. Over the image the cursor shows
    ''' SizeAll.
    ''' </summary>
    Private Sub FResizer_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Dim tileX As Integer
        Dim tileY As Integer

        TileCordsFromScreenXY(tileX, tileY, e.X, e.Y)
        If mfDragging Then

            Dim newSX As Integer = e.X - (oldDRect.Width \ 2)
            Dim newSY As Integer = e.Y - (oldDRect.Height \ 2)
            If newSX < ScreenLeft Then newSX = ScreenLeft Else If newSX > ScreenRight - oldDRect.Width Then newSX = ScreenRight - oldDRect.Width
            If newSY < ScreenTop Then newSY = ScreenTop Else If newSY > ScreenBottom - oldDRect.Height Then newSY = ScreenBottom - oldDRect.Height
            Dim msg As String = e.X & "," & e.Y & "   " & newSX & "," & newSY
            Globals.Output.AddMessage(mCurrentEditor.Map.Name, msg)
            oldDRect.X = newSX
            oldDRect.Y = newSY
            Me.Invalidate()
        End If
        If oldDRect.Contains(e.X, e.Y) Then
            Me.Cursor = Cursors.SizeAll
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub FResizer_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' A drag starts only when the left button is pressed on the image itself.
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso oldDRect.Contains(e.X, e.Y) Then
            mfDragging = True
        End If
    End Sub

    Private Sub FResizer_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If mfDragging Then
            mfDragging = False
            ' The drop position is clamped the same way as during the move before it is converted
            ' to offsets.
            Dim newSX As Integer = e.X - (oldDRect.Width \ 2)
            Dim newSY As Integer = e.Y - (oldDRect.Height \ 2)
            If newSX < ScreenLeft Then newSX = ScreenLeft Else If newSX > ScreenRight - oldDRect.Width Then newSX = ScreenRight - oldDRect.Width
            If newSY < ScreenTop Then newSY = ScreenTop Else If newSY > ScreenBottom - oldDRect.Height Then newSY = ScreenBottom - oldDRect.Height
            ' The dropped position is kept only if the whole image lies inside the display
            ' rectangle. It sets the left and top offsets, in the boxes' steps of 2, and
            ' updateMap then rebuilds oldDRect from the offsets.
            If mScreenDisplayRect.Contains(New Rectangle(newSX, newSY, oldDRect.Width, oldDRect.Height)) Then
                ' Multiplies the pixel distance by new units per pixel, then halves, rounds and
                ' doubles it: 50 pixels in a 600-pixel preview of width 240 gives 20. Setting the
                ' box runs newLeft_ValueChanged, which updates the right box and the offset.
                newLeft.Value = CInt((newSX - ScreenLeft) * mlNewWidth / ScreenWidth / 2) * 2
                newTop.Value = CInt((newSY - ScreenTop) * mlNewHeight / ScreenHeight / 2) * 2
            End If
            updateMap()
            Me.Invalidate()
        End If

    End Sub

End Class
