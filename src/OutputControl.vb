''' <summary>
''' Keeps a bounded, newest-first log of messages and shows all of it as the Text of one Windows
''' Forms control. The typed AddMessage overloads only build text and pass it to the string
''' overload, which shifts the buffer, stores the new line at index 0 and rewrites the control's
''' Text. The array is allocated only through the MaxNoMessages setter, so an instance made with the
''' empty constructor needs InitOutput before any message is added.
''' </summary>
Public Class OutputControl
#Region "Class Level Vars"
    Private mControl As System.Windows.Forms.Control
    Private msMessages() As String
    ''' <summary>
    ''' Capacity used until a valid maximum is set.
    ''' </summary>
    Private mlMaxNoMessages As Integer = 40
    Private mlCurrentNoMessages As Integer

#End Region

#Region "New & Init"
    Sub New()
    End Sub

    Sub New(ByVal TargetControl As System.Windows.Forms.Control, ByVal lMaxNoMessages As Integer)
        mControl = TargetControl
        Me.MaxNoMessages = lMaxNoMessages
    End Sub

    Sub InitOutput(ByVal TargetControl As System.Windows.Forms.Control, ByVal lMaxNoMessages As Integer)
        mControl = TargetControl
        Me.MaxNoMessages = lMaxNoMessages
    End Sub

#End Region

#Region "Properties"
    Public ReadOnly Property CurrentNoMessages() As Integer
        Get
            Return mlCurrentNoMessages
        End Get
    End Property
    Public Property MaxNoMessages() As Integer
        Get
            Return Me.mlMaxNoMessages
        End Get
        Set(ByVal Value As Integer)
            ' Values outside 1 to 10000 are ignored, but the buffer is still resized to the
            ' current maximum, so a rejected first value still allocates the default 40 slots. A
            ' smaller maximum drops the oldest messages past it.
            If Value > 0 And Value <= 10000 Then
                mlMaxNoMessages = Value
            End If
            If mlCurrentNoMessages > mlMaxNoMessages Then mlCurrentNoMessages = mlMaxNoMessages

            ' Preserve keeps the lowest indexes, which hold the newest messages, so a smaller
            ' capacity discards the oldest.
            ReDim Preserve Me.msMessages(mlMaxNoMessages - 1)
        End Set
    End Property
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Only the first lNoInList points are read, so the array may be longer than the count; points
    ''' (2,3) and (4,5) give "(2,3) (4,5) " with a trailing space.
    ''' </summary>
    Private Shared Function GetTileNosList(ByVal lListCords() As Point, ByVal lNoInList As Integer) As String
        Dim ci As Integer
        Dim sMessage As String

        For ci = 0 To lNoInList - 1
            sMessage += "(" & lListCords(ci).X.ToString & "," & lListCords(ci).Y.ToString & ") "
        Next

        Return sMessage
    End Function
    ''' <summary>
    ''' Each list makes its own log line, and only when its count is above zero; the terrain line is
    ''' added first, so it shows below the resource line.
    ''' </summary>
    Public Sub AddMessage(ByVal sMapName As String, ByVal lNoTerrainChanges As Integer, ByVal terrainModifiedOnTiles() As Point, ByVal lNoResourcesDeleted As Integer, ByVal resourceDeletedOnTiles() As Point)
        Dim sMessage As String

        If lNoTerrainChanges > 0 Then
            sMessage = "Terrain changed from Marsh/Volcano on Tiles " & GetTileNosList(terrainModifiedOnTiles, lNoTerrainChanges)
            AddMessage(sMapName, sMessage)
        End If

        If lNoResourcesDeleted > 0 Then
            sMessage = "ResourceID > Max Resources = Deleted, on Tiles " & GetTileNosList(resourceDeletedOnTiles, lNoResourcesDeleted)
            AddMessage(sMapName, sMessage)
        End If
    End Sub

    Public Sub AddMessage(ByVal sMapName As String, ByVal direction As Map.FlipDirection)
        Dim sMessage As String

        sMessage = "Flipped Clipboard Data in " & direction.ToString
        AddMessage(sMapName, sMessage)
    End Sub

    Public Sub AddMessage(ByVal sMapName As String, ByVal sMsg As String)
        Dim ci As Integer
        Dim sT As String

        ' move all the messages back one 
        If mlCurrentNoMessages < mlMaxNoMessages Then
            mlCurrentNoMessages += 1
        End If

        ' Runs downward so each entry is copied before it is overwritten, and at capacity the
        ' oldest is lost; with capacity 3 holding A, B, C, adding D leaves D, A, B.
        For ci = mlCurrentNoMessages - 2 To 0 Step -1
            msMessages(ci + 1) = msMessages(ci)
            sT = msMessages(ci + 1) & System.Environment.NewLine & sT
        Next

        ' add new message at top
        msMessages(0) = "[" & sMapName & "]  " & sMsg
        sT = msMessages(0) & System.Environment.NewLine & sT

        ' place the final message to the target control
        mControl.Text = sT
    End Sub

    ''' <summary>
    ''' ReDim without Preserve gives a fresh, empty array at the current capacity.
    ''' </summary>
    Public Sub PurgeMessages()
        mlCurrentNoMessages = 0
        ReDim msMessages(Me.mlMaxNoMessages - 1)

        mControl.Text = ""
    End Sub
#End Region


End Class
