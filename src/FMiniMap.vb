''' <summary>
''' Shows a scaled picture of the active editor's map, with a white rectangle marking the part the
''' editor currently shows. showMiniMap binds the window to an editor and builds the bitmap.
''' ResizeMiniMap works out the scale ratios from the picture box and map sizes and keeps the window
''' width in step with the map's shape, and the Paint handler draws the bitmap and the scaled
''' rectangle. Editor events keep the rectangle current and, while the window is visible, rebuild
''' the bitmap either at once or through the refresh button, depending on the UpdateMiniMap option.
''' Left-button drags scroll the editor, and the normal-state bounds are saved to the options on
''' closing.
''' </summary>
Public Class FMiniMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents, so the Handles clauses below follow whichever editor is assigned here;
    ''' assigning another editor moves the subscriptions to it.
    ''' </summary>
    Private WithEvents currentEditor As FEditor
    Private mBmapMiniMap As Drawing.Bitmap
    Private whitePen As New Pen(Color.White)
    ''' <summary>
    ''' Holds the last size and location seen in the normal window state, so minimized or maximized
    ''' bounds are never written to the options.
    ''' </summary>
    Private mPrefs As New FormPreferences
    ''' <summary>
    ''' Kept in map coordinates; the ratios below turn it into picture box pixels.
    ''' </summary>
    Private mViewableRect As Rectangle
    ''' <summary>
    ''' Picture box pixels per map unit. With a picture box 200 wide and a map 400 wide, ratioX is
    ''' 0.5.
    ''' </summary>
    Private ratioX As Double, ratioY As Double

    ''' <summary>
    ''' These values are toolbar button indices, matched against IndexOf in
    ''' ToolBarMiniMap_ButtonClick; indices 3 and 6 have no case.
    ''' </summary>
    Public Const menuDisplayNormal As Integer = 0
    Public Const menuDisplayHeat As Integer = 1
    Public Const menuDisplayHumid As Integer = 2
    Public Const menuDisplayZoomout As Integer = 4
    Public Const menuDisplayZoomIn As Integer = 5
    Public Const menuDisplayRefresh As Integer = 7

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

    Public ReadOnly Property IsShowing() As Boolean
        Get
            Return Visible
        End Get
    End Property


    Public Function getMiniMap() As Drawing.Bitmap
        Return mBmapMiniMap
    End Function

    Public Function refreshMiniMap() As Boolean
        ' The bitmap is built first so the ratios and the repaint use the current map.
        createMiniMap()
        ResizeMiniMap()
        PictureBoxMiniMap.Invalidate()
        Return True
    End Function

    Public Function showMiniMap(ByVal activeEditor As FEditor, ByVal fShow As Boolean) As Boolean
        ' The bitmap is rebuilt only when the editor changes; the same editor just gets a resize
        ' and a repaint. activeEditor must not be Nothing, because its Map is read at once.
        If Not Object.Equals(currentEditor, activeEditor) Then
            currentEditor = activeEditor
            Text = currentEditor.Map.Name
            createMiniMap()
        End If
        ResizeMiniMap()
        If fShow Then
            Show()
            WindowState = FormWindowState.Normal
        End If
        PictureBoxMiniMap.Invalidate()
        Return True
    End Function

    Private Sub createMiniMap()
        ' The old bitmap is disposed before it is replaced.
        If mBmapMiniMap IsNot Nothing Then mBmapMiniMap.Dispose()
        mBmapMiniMap = FormMapBase.drawMiniMapBig(currentEditor.Map, Drawing2D.SmoothingMode.None,
            Globals.MapMakerMain.ProgressBarLoad)
        ' 52 pixels of window frame plus 100 scaled by the map's Y/X ratio; with RatioYX 0.5 the
        ' minimum height is 102. The width of 108 is 8 plus the same 100.
        Dim y As Int32 = CInt(52 + (100 * currentEditor.Map.RatioYX))
        MinimumSize = New Size(108, y)
    End Sub
    Private Sub PictureBoxMiniMap_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
            Handles PictureBoxMiniMap.Paint
        Dim r As New Rectangle(0, 0, PictureBoxMiniMap.Width, PictureBoxMiniMap.Height)

        ' The bitmap is stretched over the whole picture box, so its scale matches ratioX and
        ' ratioY.
        e.Graphics.DrawImage(mBmapMiniMap, r)
        e.Graphics.DrawRectangle(whitePen, viewingRect)
    End Sub
    Private Function viewingRect() As Rectangle
        ' Each edge is scaled on its own. With both ratios 0.5, the map rectangle
        ' (100,40)-(300,140) is drawn as (50,20)-(150,70).
        Return Rectangle.FromLTRB(CInt(mViewableRect.Left * ratioX), CInt(mViewableRect.Top * ratioY), _
            CInt(mViewableRect.Right * ratioX), CInt(mViewableRect.Bottom * ratioY))
    End Function
    Private Sub FMiniMap_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = New Icon(Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FenreTor.minimap.ico"))
        With Globals.Options
            ' A zero location or size means nothing was saved, so the designer's defaults are
            ' kept.
            If Not .PrefsMiniMap.Location.Equals(New Point(0, 0)) Then
                Location = .PrefsMiniMap.Location
            End If
            If Not .PrefsMiniMap.Size.Equals(New Size(0, 0)) Then Size = .PrefsMiniMap.Size
            ' The toolbar toggle shows the auto-refresh setting; the manual button appears only
            ' when auto-refresh is off.
            tbutRefresh.Pushed = .UpdateMiniMap
            ButtonRefresh.Visible = Not .UpdateMiniMap
        End With
    End Sub

    Private Sub FMiniMap_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If Globals.MapMakerMain.ActiveMdiChild IsNot Nothing Then
            Globals.MapMakerMain.tbutMiniMap.Pushed = False
        End If
    End Sub
    Private Sub ResizeMiniMap()
        If currentEditor IsNot Nothing Then
            ' When the Width assignment below changes the width, it raises Resize, which runs this
            ' method again and works out the ratios for the new size.
            ratioX = PictureBoxMiniMap.Width / currentEditor.Map.Width
            ratioY = PictureBoxMiniMap.Height / currentEditor.Map.Height
            If WindowState = FormWindowState.Normal Then
                ' The width follows from the height, less the 8 and 52 pixels of frame. Height 252
                ' with RatioXY 1.5 gives 8 + 200 * 1.5 = 308.
                Width = CInt(8 + ((Height - 52) * currentEditor.Map.RatioXY))
                With mPrefs
                    .Size = Size
                    .Location = Location
                End With
            End If

        End If
    End Sub
    Private Sub FMiniMap_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ResizeMiniMap()
        PictureBoxMiniMap.Invalidate()
    End Sub


    Private Sub ButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles ButtonRefresh.Click
        refreshMiniMap()
        ' The button stays disabled until MapDataChanged reports another change.
        ButtonRefresh.Enabled = False
    End Sub

    Public Sub ToggleRefresh(ByVal fOnOff As Boolean)
        Globals.Options.UpdateMiniMap = fOnOff
        tbutRefresh.Pushed = fOnOff
        ButtonRefresh.Visible = Not fOnOff
        If fOnOff Then
            ' turn on automatic refreshes:
            If ButtonRefresh.Enabled Then
                ' An enabled button means a change is waiting, so it is drawn as soon as
                ' auto-refresh is turned on.
                refreshMiniMap()
                ButtonRefresh.Enabled = False
            End If
        Else
            ' turn off refreshes:
            ButtonRefresh.Enabled = False
        End If
    End Sub
    Private Sub ToolBarMiniMap_ButtonClick(ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarMiniMap.ButtonClick
        Select Case ToolBarMiniMap.Buttons.IndexOf(e.Button)
            Case menuDisplayNormal
                ' do nothing - just the map
            Case menuDisplayHeat
                ' do nothing - we aren't using these buttons
            Case menuDisplayHumid
                ' do nothing - we aren't using these buttons
            Case menuDisplayZoomout
                zoomOut()
            Case menuDisplayZoomIn
                zoomIn()
            Case menuDisplayRefresh
                ' The toggle button has already changed its Pushed state by the time this event
                ' runs, so its new state is passed on.
                ToggleRefresh(tbutRefresh.Pushed)
        End Select
    End Sub
    Private Sub zoomIn()
        ' Mono doesn't hold MinimumSize when Height is set in code, so the floor set in
        ' createMiniMap is kept here.
        Height = Math.Max(Height - 50, MinimumSize.Height)
        ResizeMiniMap()
        PictureBoxMiniMap.Invalidate()
    End Sub
    Private Sub zoomOut()
        ' Only the height is set here; ResizeMiniMap then widens the window to keep the map's
        ' shape.
        Height += 50
        ResizeMiniMap()
        PictureBoxMiniMap.Invalidate()
    End Sub

    Private Sub FMiniMap_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles MyBase.MouseWheel
        ' A positive delta makes the window smaller and a negative one makes it larger.
        If e.Delta > 0 Then
            zoomIn()
        ElseIf e.Delta < 0 Then
            zoomOut()
        End If
    End Sub

    Private Sub currentEditor_viewingRectChanged(ByVal viewingRect As Rectangle) _
            Handles currentEditor.viewingRectChanged
        mViewableRect = viewingRect
        PictureBoxMiniMap.Invalidate()
    End Sub
    Private Sub currentEditor_viewingRectScrolled(ByVal x As Integer, ByVal y As Integer) _
            Handles currentEditor.viewingRectScrolled
        ' Scrolling moves the rectangle but keeps its width and height.
        mViewableRect.X = x
        mViewableRect.Y = y
        PictureBoxMiniMap.Invalidate()
    End Sub

    Private Sub PictureBoxMiniMap_MoveViewableMap(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.MouseEventArgs) _
          Handles PictureBoxMiniMap.MouseDown, PictureBoxMiniMap.MouseMove
        If e.Button = MouseButtons.Left Then
            If e.X >= 0 And e.Y >= 0 And e.X <= PictureBoxMiniMap.Width And e.Y <= PictureBoxMiniMap.Height Then
                ' Move the viewable map to this point:
                Dim x As Integer = CInt(e.X / ratioX), y As Integer = CInt(e.Y / ratioY)
                Dim xMax As Integer, yMax As Integer
                ' Center view on the clicked point:
                x = x - (mViewableRect.Width \ 2)
                y = y - (mViewableRect.Height \ 2)
                ' Largest top/left position within the map
                xMax = currentEditor.Map.Width - mViewableRect.Width
                yMax = currentEditor.Map.Height - mViewableRect.Height
                ' Adjust view within boundaries of map:
                If x > xMax Then x = xMax
                If x < 0 Then x = 0
                ' why is y coord in special minimap ratio?
                If y > yMax Then
                    y = (yMax \ 2) + 1
                Else
                    y = y \ 2
                End If
                If y < 0 Then y = 0

                ' The editor's scroll change is expected to come back through viewingRectScrolled,
                ' which moves the white rectangle.
                currentEditor.setScrollValues(x, y)
            End If
        End If
    End Sub
    Private Sub FMiniMap_Closing(ByVal sender As System.Object, _
            ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Only the normal-state bounds recorded in ResizeMiniMap are saved.
        With Globals.Options.PrefsMiniMap
            .Size = mPrefs.Size
            .Location = mPrefs.Location
        End With
    End Sub


    Private Sub currentEditor_MapDataChanged(ByVal OverrideRefresh As Boolean) _
            Handles currentEditor.MapDataChanged
        ' While the window is hidden, changes are ignored and the refresh button is left as it is.
        If Visible Then
            If Globals.Options.UpdateMiniMap OrElse OverrideRefresh Then
                refreshMiniMap()
            Else
                ButtonRefresh.Enabled = True
            End If
        End If
    End Sub
End Class
