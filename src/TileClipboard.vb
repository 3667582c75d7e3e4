''' <summary>
''' Shared, single-instance clipboard of map tiles. setTiles copies the editor's selected tiles,
''' shifts their coordinates to be relative to the selection rectangle's corner, records whether
''' that corner's row is odd, and renders a hover image of the copied shape. FlipClipboardTiles
''' rearranges the stored tiles in place. setInsertXY and getInsertAt hold the paste position, while
''' getTiles, StartsOdd and ContainsData supply what a paste reads. ContainsData becomes true only
''' after a copy completes.
''' </summary>
Public Class TileClipboard

#Region "Private Data"
    Private Shared mSelectedTiles() As Tile

    Private Shared mInsertCords As Point
    Private Shared mfStartOdd As Boolean
    Private Shared mfContainsData As Boolean
    Private Shared mSelectedAreaRect As Rectangle

    Private Shared bmpHoverArea As Bitmap
#End Region

#Region "Properties"
    Public Shared ReadOnly Property HoverBmp() As Bitmap
        Get
            Return bmpHoverArea
        End Get
    End Property
#End Region

#Region "Methods"
    'SetTiles; copy a group of tiles
    Public Shared Sub setTiles(ByVal fromEditor As FEditor)
        With fromEditor
            Cursor.Current = Cursors.WaitCursor
            Trace.AutoFlush = False
            Trace.Indent()
            Trace.WriteLineIf(DebugSwitch.TraceInfo, "Clipboard: setTiles")
            Trace.Indent()
            mSelectedAreaRect = .Selection.SelectedAreaRect

            'get the Selected tiles...
            mSelectedTiles = .Map.GetTiles(.Selection.SelectedTilesArray)

            ' Odd rows are offset by half a tile, so the corner's parity must be kept once
            ' coordinates become relative.
            mfStartOdd = (mSelectedAreaRect.Y And 1) = 1

            'now convert those actual tile co-ords to relative coordinates..., and unselect them
            Dim i As Integer
            For i = 0 To mSelectedTiles.Length - 1
                Trace.WriteIf(DebugSwitch.TraceVerbose, "-add to clipboard; tile " & mSelectedTiles(i).XCoOrd & "," & mSelectedTiles(i).YCoOrd)
                ' A tile at (12,7) with the selection at (10,5) is stored as (2,2).
                mSelectedTiles(i).XCoOrd -= mSelectedAreaRect.X
                mSelectedTiles(i).YCoOrd -= mSelectedAreaRect.Y
                mSelectedTiles(i).Selected = False
                Trace.WriteLineIf(DebugSwitch.TraceVerbose, "  @ " & mSelectedTiles(i).XCoOrd & "," & mSelectedTiles(i).YCoOrd)
            Next
            Trace.WriteLineIf(DebugSwitch.TraceInfo, "No of Tiles Added = " & i)
            Output.AddMessage("Clipboard", i & " Tiles Copied to Clipboard from Map: " & .Map.Name)

            'make the graphics image to use for Clipboard hover...
            If Not bmpHoverArea Is Nothing Then bmpHoverArea.Dispose()
            ' One extra tile plus half a tile of width leaves room for offset odd rows; rows
            ' overlap, so height advances by half a tile per row.
            bmpHoverArea = New Bitmap(TileWidth * (mSelectedAreaRect.Width + 1) + TileWidthHalf, TileHeightHalf * (mSelectedAreaRect.Height + 1) + TileHeightHalf, Imaging.PixelFormat.Format32bppArgb)
            Dim g As Graphics = Graphics.FromImage(bmpHoverArea)
            g.Clear(Color.Empty)

            Dim lTempX, lTempY As Integer
            For i = 0 To mSelectedTiles.Length - 1
                ' Parity comes from the absolute row (relative Y plus selection Y): with the
                ' selection at Y=5, relative row 0 is odd and shifts right by half a tile.
                lTempX = mSelectedTiles(i).XCoOrd * TileWidth + (((mSelectedTiles(i).YCoOrd + mSelectedAreaRect.Y) And 1) * TileWidthHalf)
                lTempY = mSelectedTiles(i).YCoOrd * TileHeightHalf
                g.DrawImageUnscaled(sharedGFX.getBmapHoverTile(), lTempX, lTempY)
            Next
            g.Dispose()
            ' Color.Empty is zero ARGB, so the untouched background becomes transparent.
            bmpHoverArea.MakeTransparent(Color.Empty)
            Trace.Flush()
            Trace.AutoFlush = True
            Trace.Unindent()
            Trace.Unindent()
            Cursor.Current = Cursors.Default
            mfContainsData = True
        End With
    End Sub

    Public Shared Sub FlipClipboardTiles(ByVal direction As Map.FlipDirection)
        If mfContainsData Then
            ' The flipped result is copied into the existing array over its current length, so
            ' FlipTiles must return at least as many tiles.
            Array.Copy(Map.FlipTiles(direction, mSelectedTiles, mSelectedAreaRect.Size), mSelectedTiles, mSelectedTiles.Length)
            Output.AddMessage("Clipboard", direction)
        End If
    End Sub

    ''' <summary>
    ''' Stored as given, without checking against any map bounds.
    ''' </summary>
    Public Shared Sub setInsertXY(ByVal tileX As Integer, ByVal tileY As Integer)
        mInsertCords.Y = tileY
        mInsertCords.X = tileX
    End Sub

    Public Shared Function getInsertAt() As Point
        Return mInsertCords
    End Function

    Public Shared Function getTiles() As Tile()
        Return mSelectedTiles
    End Function

    Public Shared ReadOnly Property StartsOdd() As Boolean
        Get
            Return mfStartOdd
        End Get
    End Property

    Public Shared ReadOnly Property ContainsData() As Boolean
        Get
            Return mfContainsData
        End Get
    End Property
#End Region

End Class
