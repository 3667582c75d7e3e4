''' <summary>
''' Holds a tile's coordinates and heat level, and turns that level into a colour for drawing.
''' IncHeat and DecHeat move the level and keep it within 0–19, while the HeatLevel setter stores
''' any value unchecked. Colour reads the current level on every call, so the colour follows each
''' change.
''' </summary>
Public Class HeatTile

    Private mlXcord As Integer
    Private mlYcord As Integer
    Private mHeatLevel As HeatMap.HeatLevel


    Public Sub New(ByVal Xcord As Integer, ByVal Ycord As Integer, ByVal Heat As HeatMap.HeatLevel)
        Me.mlXcord = Xcord
        Me.mlYcord = Ycord
        Me.mHeatLevel = Heat
    End Sub

    ''' <summary>
    ''' Colour ramp with steps of 42 per level. Blue fades to level 6, red rises from level 6 to 12,
    ''' and green falls from level 12. Level 0 gives (0,255,255), level 9 gives (126,255,0), and
    ''' level 19 gives (255,0,0).
    ''' </summary>
    Default ReadOnly Property Colour(ByVal lAlphaLevel As Integer) As Color
        Get
            Dim Rvalue As Integer, Gvalue As Integer, Bvalue As Integer
            If CType(mHeatLevel, Integer) >= 12 Then
                Gvalue = 255 - (CType(mHeatLevel, Integer) - 12) * 42
                ' This only takes effect from level 19: level 18 gives 255-6*42=3, while level 19
                ' gives -39, which is held at 0.
                If Gvalue < 0 Then Gvalue = 0
                Rvalue = 255
            Else : Gvalue = 255
            End If

            If CType(mHeatLevel, Integer) < 12 Then
                ' Red stays 0 up to level 6, then climbs 42 per level to 210 at level 11. From
                ' level 12 the branch above sets it to 255.
                Rvalue = (CType(mHeatLevel, Integer) - 6) * 42
                If Rvalue > 255 Then Rvalue = 255
                If Rvalue < 0 Then Rvalue = 0
            End If

            If (CType(mHeatLevel, Integer) <= 6) Then
                Bvalue = 255 - (CType(mHeatLevel, Integer) * 42)
                If Bvalue < 0 Then Bvalue = 0
            Else : Bvalue = 0
            End If

            ' lAlphaLevel is passed straight to FromArgb, which throws ArgumentException for
            ' values outside 0–255.
            Colour = System.Drawing.Color.FromArgb(lAlphaLevel, Rvalue, Gvalue, Bvalue)
        End Get
    End Property


    Public Property HeatLevel() As HeatMap.HeatLevel
        Get
            HeatLevel = mHeatLevel
        End Get
        Set(ByVal Value As HeatMap.HeatLevel)
            mHeatLevel = Value
        End Set
    End Property

    Public Overloads Function IncHeat(ByVal lStep As Integer) As HeatMap.HeatLevel
        ' The level stops at 19.
        If CType(mHeatLevel, Integer) < 19 Then
            ' Math.Min makes a large step land on 19 instead of going past it: level 17 with step
            ' 5 gives 19.
            mHeatLevel = Math.Min(CType(mHeatLevel, Integer) + lStep, 19)
        End If
        IncHeat = mHeatLevel
    End Function

    Public Overloads Function DecHeat(ByVal lStep As Integer) As HeatMap.HeatLevel
        ' The level stops at 0.
        If CType(mHeatLevel, Integer) > 0 Then
            ' Likewise, level 2 with step 5 gives 0.
            mHeatLevel = Math.Max(CType(mHeatLevel, Integer) - lStep, 0)
        End If
        DecHeat = mHeatLevel
    End Function

    Public Overloads Function DecHeat() As HeatMap.HeatLevel
        DecHeat = DecHeat(1)
    End Function

    Public Overloads Function IncHeat() As HeatMap.HeatLevel
        IncHeat = IncHeat(1)
    End Function

End Class
