Public Class FNudgeMapDialog

    Private Const ScreenPosX As Integer = 152
    Private Const ScreenPosY As Integer = 24

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private currentEditor As FEditor

    Public Sub New(ByVal thisEditor As FEditor)
        MyBase.New()
        ' Load reads currentEditor.Map, and only this constructor sets currentEditor.
        currentEditor = thisEditor
        InitializeComponent()
    End Sub

    Private Sub FNudge_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.LabelInfo.Text = "The nudge-map gives a rough approximation of the maps final appearance " & _
                            "based on the current minimap." & _
                            FenreTorPublic.sNL & "note: If you cancel during the redrawing of the map there is no rollback " & _
                            "and the bix data will be abandoned and it's window closed!"

        'init map, progress bar, etc.
        setOwner(currentEditor.Map, Globals.MapMakerMain.ProgressBarLoad)

        Me.Text = "Nudge Map - " & Me.ownerMap.Name
        ' X runs in half-tile steps, so the preview width is twice the map width. For example, a
        ' map 64 wide gives 128, the buttons step by 2, and doNudge passes 128-based values halved
        ' back to map units.
        mlWidthInTiles = Me.ownerMap.Width * 2
        mlHeightInTiles = Me.ownerMap.Height

        ' Maximum equals the count and the designer Minimum is -2. Stepping the arrow past either
        ' end lands on the count or -2, and the setter wraps that to 0 or count-2.
        Me.newShiftInX.Maximum = mlWidthInTiles
        Me.newShiftInY.Maximum = mlHeightInTiles

        initialiseScreen( _
                            New System.Drawing.Rectangle(ScreenPosX, ScreenPosY, 600, 300), _
                            FormMapBase.ScreenResizeMode.FixedScreenKeepRatioResizeBounds)

        'set form size
        Me.Width = ScreenRight + 20
        Dim formHeight As Integer = ScreenBottom + 96
        ' This keeps the form from being too short when the fitted screen is small.
        If formHeight < 268 Then
            formHeight = 268
        End If
        Me.Height = formHeight

        'centre the nudgebox pane
        If Me.GroupBoxControls.Height < 184 Then
            Me.PanelNudgeControls.Height = Me.GroupBoxControls.Height - 24
            Me.PanelNudgeControls.Top = 16
        Else
            Me.PanelNudgeControls.Height = 160
            ' GroupBoxControls is anchored top and bottom, so it follows the form height. For
            ' example, a height of 300 gives (300 - 160 - 32) \ 2 = 54.
            Dim locTop As Integer = (Me.GroupBoxControls.Height - Me.PanelNudgeControls.Height - 32) \ 2
            Me.PanelNudgeControls.Top = locTop
        End If

        NudgeDisplay()
    End Sub

    ''' <summary>
    ''' Index 0 is the piece drawn at the screen origin and index 1 is the piece drawn at the shift
    ''' offset, for X (first) and Y (second).
    ''' </summary>
    Private dRect(1, 1) As Rectangle
    Private sRect(1, 1) As Rectangle

    Private mlWidthInTiles, mlHeightInTiles As Integer
    Private mfChanged As Boolean

    Private Sub NudgeDisplay()

        ' This converts the tile shift to preview pixels. For example, 600 / 128 * 10 = 46.875,
        ' which rounds to 47.
        Dim tileShiftX As Integer = CInt(ScreenWidth / mlWidthInTiles * ShiftInX)
        Dim tileShiftY As Integer = CInt(ScreenHeight / mlHeightInTiles * ShiftInY)

        'note: drawing normal-left/shifted-right and normal-top/shifted-bottom first 
        'because this determines zorder for the shifted bix which may partially overlap 
        'the top/left(if shifted) rectangle if shifted a long way - necessary for overlapping 
        'third bix in the middle when shifting vertically and horizontally at a similar value.

        'draw the adjusted borders for each bix (normal-left/shifted-right)
        'then draw the shifted borders for each adjacent bix (shifted-left/normal-right)
        Dim lowerX As Integer
        Dim lowerY As Integer
        Dim upperX As Integer
        Dim upperY As Integer

        For k As Integer = 0 To 1
            For l As Integer = 0 To 1
                If k = 0 Then
                    lowerX = 0
                    ' Using Mod keeps a zero shift at 0 rather than ScreenWidth, so the origin
                    ' piece copies the full bitmap width.
                    upperX = (ScreenWidth - tileShiftX) Mod ScreenWidth
                Else
                    lowerX = tileShiftX
                    upperX = 0
                End If
                If l = 0 Then
                    lowerY = 0
                    upperY = (ScreenHeight - tileShiftY) Mod ScreenHeight
                Else
                    lowerY = tileShiftY
                    upperY = 0
                End If

                'sRect is source-rectangle to be copied into dRect
                Dim righterX As Integer
                If k = 1 Then
                    ' With a zero shift this gives -1, which is a degenerate rectangle. Paint
                    ' skips the index-1 pieces when that axis is unshifted.
                    righterX = ((ScreenWidth - tileShiftX) Mod ScreenWidth) - 1
                Else
                    righterX = ScreenWidth - 1
                End If
                Dim lowerMiddleY As Integer
                If l = 1 Then
                    lowerMiddleY = ((ScreenHeight - tileShiftY) Mod ScreenHeight) - 1
                Else
                    lowerMiddleY = ScreenHeight - 1
                End If
                sRect(k, l) = Rectangle.FromLTRB(upperX, upperY, righterX, lowerMiddleY)
                'dRect is destination-rectangle into which sRect will be copied
                Dim rightX As Integer = righterX - upperX + lowerX
                Dim bottomY As Integer = lowerMiddleY - upperY + lowerY

                dRect(k, l) = Rectangle.FromLTRB(lowerX, lowerY, rightX, bottomY)
                ' Only the destination moves into the form's screen area. The source stays in
                ' bitmap coordinates.
                dRect(k, l).Offset(ScreenOffset)

            Next
        Next

    End Sub


    Private Sub FNudge_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        'left-normal-top-normal 
        e.Graphics.DrawImage(getBitMap(), dRect(0, 0), sRect(0, 0), GraphicsUnit.Pixel)

        'the shifted componets - left-normal-top-shifted etc
        'note: if shiftx & shifty are both zero - do nothing at all
        If Not mlShiftXAxis = 0 Then
            ' The wrapped pieces are drawn after the origin piece, so they lie on top where the
            ' pieces overlap.
            e.Graphics.DrawImage(getBitMap(), dRect(1, 0), sRect(1, 0), GraphicsUnit.Pixel)
        End If
        If Not mlShiftYAxis = 0 Then
            e.Graphics.DrawImage(getBitMap(), dRect(0, 1), sRect(0, 1), GraphicsUnit.Pixel)
        End If
        'final one - the 4-square
        If Not (mlShiftXAxis = 0) And Not (mlShiftYAxis = 0) Then
            e.Graphics.DrawImage(getBitMap(), dRect(1, 1), sRect(1, 1), GraphicsUnit.Pixel)
        End If

        drawBorderAroundDisplayRect(e.Graphics)

        'draw markers defining the extent of the minimap.
        e.Graphics.DrawString("0", _
                                sharedGFX.FontCourierMedium, _
                                sharedGFX.BlackBrush, _
                                ScreenLeft, ScreenTop - 20)

        ' The right-hand marker shows the doubled width, matching the X shift units.
        e.Graphics.DrawString(mlWidthInTiles.ToString(), _
                                sharedGFX.FontCourierMedium, _
                                sharedGFX.BlackBrush, _
                                ScreenRight - 30, ScreenTop - 20)

        e.Graphics.DrawString("0", _
                                sharedGFX.FontCourierMedium, _
                                sharedGFX.BlackBrush, _
                                ScreenLeft - 30, ScreenTop)

        e.Graphics.DrawString(mlHeightInTiles.ToString(), _
                                sharedGFX.FontCourierMedium, _
                                sharedGFX.BlackBrush, _
                                ScreenLeft - 30, ScreenBottom - 20)

    End Sub


    Private mlShiftXAxis As Integer
    Private Property ShiftInY() As Integer 'property - shift in y
        Get
            Return mlShiftYAxis
        End Get
        Set(ByVal Value As Integer)
            'mod, or negative modulus, to ensure that the value is within 0-(ownerMap.Height-1)
            Value = Value Mod mlHeightInTiles
            If Value < 0 Then
                Value = mlHeightInTiles + Value
            End If
            mlShiftYAxis = Value
            ' Writing the box raises ValueChanged, which calls this setter again with the same
            ' value. NumericUpDown does not raise ValueChanged for an unchanged value, so the
            ' recursion stops there.
            newShiftInY.Value = Value
            showNudge()
        End Set
    End Property

    Private mlShiftYAxis As Integer
    Private Property ShiftInX() As Integer  'property - shift in x
        Get
            Return mlShiftXAxis
        End Get
        Set(ByVal Value As Integer)
            'mod, or negative modulus, to ensure that the value is within 0-(ownerMap.Width-1)
            Value = Value Mod mlWidthInTiles
            If Value < 0 Then
                Value = mlWidthInTiles + Value
            End If
            mlShiftXAxis = Value
            newShiftInX.Value = Value
            showNudge()
        End Set
    End Property

    Private Sub showNudge()
        ' mfChanged marks a shift that has not been applied yet, and OK acts on it.
        If Not (mlShiftXAxis = 0) OrElse Not (mlShiftYAxis = 0) Then
            ButtonApply.Enabled = True
            mfChanged = True
        Else
            ButtonApply.Enabled = False
            mfChanged = False
        End If

        NudgeDisplay()

        Me.Invalidate()
    End Sub

    Private Sub doNudge()
        'make the changes to the hills, items and tree colour in the minimaps
        currentEditor.Map.NudgeMap(mlShiftXAxis \ 2, mlShiftYAxis)

        'show the alterations from the redrawn bix bitmaps.
        currentEditor.Invalidate()

        ' The log records the doubled X value, not the halved value that was passed to NudgeMap.
        Globals.Output.AddMessage(currentEditor.Map.Name, "Nudged Map ~ shiftX: " & mlShiftXAxis & " , shiftY: " & mlShiftYAxis)
    End Sub

    Private Sub ButtonApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonApply.Click
        ' doNudge reads the shift fields, so it must run before they are zeroed.
        doNudge()
        Me.resetMiniMap()

        'reset the values in the pan-boxes to zero
        ShiftInX = 0
        ShiftInY = 0

    End Sub
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        ' OK has DialogResult OK, so the form closes after this handler runs. After Apply,
        ' mfChanged is false, so the shift is not applied twice.
        If mfChanged Then
            'if the user clicks apply and it's reset to 0x0 
            'then the changes will already have been done.
            doNudge()
        End If
    End Sub

    Private Sub ButtonNudgeRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNudgeRight.Click
        ShiftInX += 2
    End Sub

    Private Sub ButtonNudgeLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNudgeLeft.Click
        ShiftInX -= 2
    End Sub

    Private Sub ButtonNudgeDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNudgeDown.Click
        ShiftInY += 2
    End Sub

    Private Sub ButtonNudgeUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNudgeUp.Click
        ShiftInY -= 2
    End Sub

    Private Sub newShiftInY_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles newShiftInY.ValueChanged
        ShiftInY = Decimal.ToInt32(newShiftInY.Value)
    End Sub
    Private Sub newShiftInY_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles newShiftInY.Validating
        Dim Value As Integer = Decimal.ToInt32(newShiftInY.Value)

        ' This wraps a typed value into the range 0 to count-1 using the same rule as the ShiftInY
        ' setter.
        If mlHeightInTiles <= Value Then
            Value = Value Mod mlHeightInTiles
            newShiftInY.Value = Value
        ElseIf Value < 0 Then
            Value = mlHeightInTiles + Value
            newShiftInY.Value = Value
        End If

    End Sub
    Private Sub newShiftInX_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles newShiftInX.ValueChanged
        ShiftInX = Decimal.ToInt32(newShiftInX.Value)
    End Sub
    Private Sub newShiftInX_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles newShiftInX.Validating
        Dim Value As Integer = Decimal.ToInt32(newShiftInX.Value)

        If mlWidthInTiles <= Value Then
            Value = Value Mod mlWidthInTiles
            newShiftInX.Value = Value
        ElseIf Value < 0 Then
            Value = mlWidthInTiles + Value
            newShiftInX.Value = Value
        End If

    End Sub

End Class
