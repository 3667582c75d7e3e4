Option Strict On

''' <summary>
''' Bar chart with one group per column and one bar per continent inside each group, all scaled to
''' the largest value.
''' </summary>
Public Class Graph

  Private mlNumCols As Integer            ' number of columns to be drawn
  Private mlNoConts As Integer            ' number of continent entries for each column
  Private mlColNo As Integer              ' current column
  Private mlColValues(,) As Integer       ' list of value items to be displayed in each col entry
  Private mlMaxValue As Integer           ' The max value for all columns, used for scaling the chart
  Private msColNames() As String          ' Column key names

  Private Const colMargin As Integer = 4
  Private Const leftMargin As Integer = 30

  Private mBrushes(15) As SolidBrush      ' Collection of solidbrushes for column drawing
  Private textFont As New Font("Courier New", 8)
  Private textBrush As New SolidBrush(Color.Black)
  Private textFormat As New StringFormat
  Private linePen As New Pen(Color.DarkGray, 1)

  ''' <summary>
  ''' Must be called before addColValue. It resets the maximum and the column cursor and sizes the
  ''' value tables.
  ''' </summary>
  Public Sub beginUpdate(ByVal noCols As Integer, ByVal noConts As Integer)

    createBrushes()

    mlNumCols = noCols
    mlNoConts = noConts
    mlMaxValue = 0
    mlColNo = 0
    ReDim mlColValues(noCols - 1, noConts - 1)
    ReDim msColNames(noCols - 1)

  End Sub

  ''' <summary>
  ''' Calls fill columns in order for one continent. After mlNumCols calls the cursor wraps, and the
  ''' caller moves to the next contNo. With 3 columns and 2 continents, six calls fill (0..2,0) and
  ''' then (0..2,1).
  ''' </summary>
  Public Sub addColValue(ByVal contNo As Integer, ByVal sName As String, ByVal newValue As Integer)
    ' Adds the columns values for the given continent
    ' Restart at the first column once every column has been filled

    If mlColNo >= mlNumCols Then mlColNo = 0
    ' The maximum starts at 0 and sets the vertical scale, so negative values never lower it.
    If newValue > mlMaxValue Then mlMaxValue = newValue
    mlColValues(mlColNo, contNo) = newValue
    msColNames(mlColNo) = sName.Trim
    mlColNo += 1

  End Sub

    Overloads Sub paintGraph(ByVal g As Graphics, ByVal picSize As Size, ByVal fShowLines As Boolean, ByVal fVertText As Boolean)
        ' recalculates the graph according to current values, and redisplays

        Dim nColWidth As Integer
        Dim nEntryWidth As Integer

        If mlNumCols > 0 Then

            ' get the size of the picture box
            nColWidth = (picSize.Width - 8 - leftMargin) \ mlNumCols - 4
            nEntryWidth = nColWidth \ mlNoConts
            Dim PicBoxHeight As Integer = picSize.Height - 4

            ' Dim formats for filling the graph
            Dim fltScale As Double
            ' When every value is 0 the scale stays 0, and all bars have zero height.
            If mlMaxValue > 0 Then
                fltScale = PicBoxHeight / mlMaxValue
            End If

            Dim columns(mlNumCols - 1) As Rectangle

            Dim col, x, spcItm As Integer
            For spcItm = 0 To mlNoConts - 1
                For col = 0 To mlNumCols - 1
                    x = leftMargin + (col * (nColWidth + 4)) + (nEntryWidth * spcItm)
                    ' select the current item
                    columns(col) = Rectangle.FromLTRB(x, 4 + PicBoxHeight - Convert.ToInt32(mlColValues(col, spcItm) * fltScale), x + nEntryWidth, PicBoxHeight)
                Next
                ' Brushes are chosen by continent and repeat after 16. Each continent's bars
                ' across all columns are filled in one call.
                g.FillRectangles(mBrushes(spcItm Mod 16), columns)
            Next

            ' Draw the scale
            Dim step_, scaleHeight As Integer
            Dim scaleMark As Double
            ' Three labels at quarter heights. The maximum is drawn separately at the top.
            For step_ = 1 To 3
                scaleHeight = PicBoxHeight - Convert.ToInt32((PicBoxHeight / 4) * step_)
                scaleMark = (mlMaxValue / 4) * step_
                g.DrawString(scaleMark.ToString, Me.textFont, Me.textBrush, 4, scaleHeight)
            Next
            g.DrawString(mlMaxValue.ToString, Me.textFont, Me.textBrush, 4, 4)

            ' Draw Strings last so we don't have to redraw each line
            For col = 0 To mlNumCols - 1
                x = leftMargin + (col * (nColWidth + 4))
                If fVertText Then
                    ' libgdiplus draws nothing with StringFormatFlags.DirectionVertical, so the
                    ' label is turned a quarter clockwise, its column starting at x + 2.
                    Dim state As Drawing2D.GraphicsState = g.Save()
                    g.TranslateTransform(x + 2 + textFont.Height, 10)
                    g.RotateTransform(90)
                    g.DrawString(msColNames(col), Me.textFont, Me.textBrush, 0, 0)
                    g.Restore(state)
                Else
                    g.DrawString(msColNames(col), Me.textFont, Me.textBrush, x + 2, 10, Me.textFormat)
                End If
                If fShowLines Then g.DrawLine(Me.linePen, x - 2, 0, x - 2, PicBoxHeight)
            Next
        End If
    End Sub

  ''' <summary>
  ''' New brushes are built on every beginUpdate from column colours 1 to 16 of the options.
  ''' </summary>
  Private Sub createBrushes()
    ' Make our brushs
    Dim i As Integer
    For i = 0 To 15
      If mBrushes(i) IsNot Nothing Then mBrushes(i).Dispose()
      mBrushes(i) = New SolidBrush(Globals.Options.GraphColumnColor(i + 1))
    Next
  End Sub

  ''' <summary>
  ''' Releases the font, brushes, format and pen. The graph cannot paint afterwards.
  ''' </summary>
  Public Sub dispose()
    Dispose(True)
  End Sub

  Protected Sub dispose(ByVal disposing As Boolean)
    If disposing Then
      Me.textFont.Dispose()
      Me.textBrush.Dispose()
      Me.textFormat.Dispose()
      Me.linePen.Dispose()
      For i As Integer = 0 To 15
        If Me.mBrushes(i) IsNot Nothing Then Me.mBrushes(i).Dispose()
      Next
    End If
  End Sub

End Class
