#Region " Imports "

Imports System.Drawing.Imaging

#End Region

Public Class FHeatDialog
	Inherits FenreTor.FormMapBase

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	Public Sub New(ByVal thisEditor As FEditor)
		MyBase.New()
		currentEditor = thisEditor
		mfLoading = True

		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	Private currentEditor As FEditor
	Private Const ScreenPosX As Integer = 152
	Private Const ScreenPosY As Integer = 24

	Private mHeatMap As HeatMap
	Private mBmapHeatMap As Bitmap
	Private mlWidthInTiles As Integer
	Private mlHeightInTiles As Integer

	Private mfLoading As Boolean
	Private mfChanged As Boolean

	Private Sub FHeatMap_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		' Set Display Text
		LabelInfo.Text = "The HeatMap acts as a template for map generation." & sNL & _
		"note: If you resize the map the heatmap will need updating to be fully functional." & sNL & _
		"After altering the HeatMap toggle on/off to refresh transparency."
		' Set up screen
		setOwner(currentEditor.Map, MapMakerMain.ProgressBarLoad)
		Me.Text = "Heat Map - " & ownerMap.Name
		mlWidthInTiles = ownerMap.Width * 2
		mlHeightInTiles = ownerMap.Height
		Dim lHeight As Integer
		initialiseScreen(New Rectangle(ScreenPosX, ScreenPosY, 600, 300), ScreenResizeMode.FixedScreenKeepRatioResizeBounds)
		Me.Width = ScreenRight + 20
		lHeight = ScreenBottom + 96
		' Keeps the side controls visible on small maps.
		If lHeight < 268 Then lHeight = 268
		Me.Height = lHeight
		mHeatMap = New HeatMap(currentEditor.Map.Width, currentEditor.Map.Height)
		mfLoading = False
	End Sub

	Private Sub RefreshHeatMap()
		' Skipped until Load has set up ownerMap and mHeatMap; slider and toggle events can arrive
		' before that.
		If mfLoading = True Then Exit Sub

		' A 24-bit bitmap has no alpha channel, so this overlay covers the screen bitmap
		' completely when shown. The blend is made by drawing the heat colours over a minimap copy
		' inside drawHeatMap.
		If mBmapHeatMap IsNot Nothing Then mBmapHeatMap.Dispose()
		mBmapHeatMap = New Bitmap(mScreenDisplayRect.Width, mScreenDisplayRect.Height, PixelFormat.Format24bppRgb)
		Dim g As Graphics = Graphics.FromImage(mBmapHeatMap)
		Dim bmapMiniMap As Bitmap = drawMiniMap(ownerMap, Drawing2D.SmoothingMode.None, Nothing)
		Dim bmapHeat As Bitmap = drawHeatMap(bmapMiniMap, currentEditor.Map, mHeatMap, MapMakerMain.ProgressBarLoad)
		g.DrawImage(bmapHeat, New Rectangle(0, 0, mScreenDisplayRect.Width, mScreenDisplayRect.Height))
		g.Dispose()
		bmapHeat.Dispose()
		bmapMiniMap.Dispose()
	End Sub

	Private Sub FHeatMap_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint
		e.Graphics.DrawImage(getBitMap, ScreenPosX, ScreenPosY)
		If ToggleShowOverlay.Checked = True Then
			' mBmapHeatMap stays Nothing until RefreshHeatMap has run after loading.
			e.Graphics.DrawImage(mBmapHeatMap, ScreenPosX, ScreenPosY)
		End If
		drawBorderAroundDisplayRect(e.Graphics)
	End Sub

	Private Sub FHeatMap_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseMove
		Dim relX, relY As Integer
		TileCordsFromScreenXY(relX, relY, e.X, e.Y, mlWidthInTiles \ 2, mlHeightInTiles)
	End Sub


	''' <summary>
	''' Returns a new bitmap with each tile's heat colour drawn over a copy of bmapMap; bmapMap
	''' itself is left unchanged.
	''' </summary>
	Private Overloads Shared Function drawHeatMap(ByVal bmapMap As Bitmap, ByVal fromMap As Map, ByVal fromHeatMap As HeatMap, ByVal lRedrawProgressBar As ProgressBar) As Bitmap
		Dim returnBitMap As Bitmap
		Dim mx, my As Integer ' counter for following
		Dim mw, mh As Integer ' map width of items to draw

		mw = fromMap.Width
		mh = fromMap.Height

		Dim fUseProgressBar As Boolean = lRedrawProgressBar IsNot Nothing

		If fUseProgressBar Then
			With lRedrawProgressBar
				' One step per column.
				.Maximum = mw
				.Step = 1
				.Value = 0
				.Visible = True
			End With
		End If

		returnBitMap = New Bitmap(bmapMap)
		Dim g As Graphics = Graphics.FromImage(returnBitMap)
		g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
		g.CompositingMode = Drawing2D.CompositingMode.SourceOver
		Dim pn As New Pen(Color.Black)
		Dim p(5) As Point
		Dim cx, cy As Integer

		' the heatmap displayed is called after the bitmap (map) so that the background
		' is incorporated into the heatmap bitmap, and therefore affects the transparency 
		' in the minimap.  The relationship between the map width and height is 
		' int(no of tiles)/2.  tiles are numbered as a diamond pattern on this screen
		' and will go 0,0  1,0   2,0  3,0 ... x(max width-1), y max width.  
		For mx = 0 To mw - 1
			For my = 0 To mh - 1

				' The pen takes this tile's colour at the current Transparency.
				pn.Color = fromHeatMap(Map.GetTileNo(mx, my, mw))(fromHeatMap.Transparency)
				' Rows are two pixels apart and odd rows shift right by 2 to stagger the tiles,
				' e.g. mx=3, my=5 gives cx=14, cy=10.
				cx = 4 * mx + (my And 1) * 2
				cy = 4 * my \ 2
				' Six points three pixels high, joined in order as one polyline, outline one small
				' tile.
				p(0).X = cx + 1 : p(0).Y = cy
				p(1).X = cx + 2 : p(1).Y = cy
				p(2).X = cx : p(2).Y = cy + 1
				p(3).X = cx + 3 : p(3).Y = cy + 1
				p(4).X = cx + 1 : p(4).Y = cy + 2
				p(5).X = cx + 2 : p(5).Y = cy + 2

				g.DrawLines(pn, p)

			Next
			If fUseProgressBar Then lRedrawProgressBar.PerformStep()
		Next

		pn.Dispose()
		g.Dispose()
		If fUseProgressBar Then lRedrawProgressBar.Visible = False
		Return returnBitMap
	End Function

	''' <summary>
	''' Uses the same tile geometry as drawHeatMap; keep the two in step.
	''' </summary>
	Private Overloads Shared Sub drawHeatMapTile(ByVal newColor As Color, ByVal x As Integer, ByVal y As Integer, ByRef bmapHeatMap As Bitmap)

		Dim g As Graphics = Graphics.FromImage(bmapHeatMap)
		g.SmoothingMode = Drawing2D.SmoothingMode.None
		Dim pn As New Pen(newColor)
		Dim p(5) As Point
		Dim cx, cy As Integer

		cx = 4 * x + (y And 1) * 2
		cy = 4 * y \ 2
		p(0).X = cx + 1 : p(0).Y = cy
		p(1).X = cx + 2 : p(1).Y = cy
		p(2).X = cx : p(2).Y = cy + 1
		p(3).X = cx + 3 : p(3).Y = cy + 1
		p(4).X = cx + 1 : p(4).Y = cy + 2
		p(5).X = cx + 2 : p(5).Y = cy + 2

		g.DrawLines(pn, p)

		pn.Dispose()
		g.Dispose()
	End Sub

	Private Sub ToggleShowOverlay_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToggleShowOverlay.CheckedChanged
		If ToggleShowOverlay.Checked = True Then
			ToggleShowOverlay.Text = "HeatMap ON"
		Else
			ToggleShowOverlay.Text = "HeatMap OFF"
		End If
		' The bitmap is rebuilt before Invalidate, so Paint never draws a stale or unset overlay.
		RefreshHeatMap()
		Invalidate()
	End Sub


	Private Sub AlphaTrack_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles AlphaTrack.Scroll
		' Set Level Of Transparency
		mHeatMap.Transparency = AlphaTrack.Value
		LabelAlphaValue.Text = "Blend Gfx " & mHeatMap.TransPercent.ToString & "% (a=" & mHeatMap.Transparency & ")"
	End Sub

	Private Sub AlphaTrack_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles AlphaTrack.ValueChanged
		' ValueChanged comes before Scroll, so the new transparency is stored here for the redraw.
		If Not mfLoading Then mHeatMap.Transparency = AlphaTrack.Value
		RefreshHeatMap()
		Invalidate()
	End Sub
End Class
