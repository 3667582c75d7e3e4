''' <summary>
''' Picks one of the named colours for a graph column (fText False) or for its text (fText True).
''' The sample shows the text colour on the background colour, following the pick.
''' </summary>
Public Class FColorSystemPicker

    Private mfText As Boolean
    Private mColor As Drawing.Color

    Public Sub New(ByVal backColor As Drawing.Color, ByVal foreColor As Drawing.Color, ByVal fText As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mfText = fText
        LabelSample.BackColor = backColor
        LabelSample.ForeColor = foreColor
        If mfText Then
            Me.Text = "Pick Text Colour"
            mColor = foreColor
        Else
            Me.Text = "Pick Column Colour"
            mColor = backColor
        End If

        ' Options keeps the colours by name, so only named colours are offered.
        Dim known As KnownColor
        For Each known In [Enum].GetValues(GetType(KnownColor))
            If Not Drawing.Color.FromKnownColor(known).IsSystemColor Then ListColors.Items.Add(known.ToString)
        Next
        ListColors.SelectedItem = mColor.Name
    End Sub

    ''' <summary>
    ''' The colour picked, once the dialog closes with OK.
    ''' </summary>
    Public ReadOnly Property Color() As Drawing.Color
        Get
            Return mColor
        End Get
    End Property

    Private Sub ListColors_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListColors.SelectedIndexChanged
        If ListColors.SelectedItem Is Nothing Then Exit Sub
        mColor = Drawing.Color.FromName(CStr(ListColors.SelectedItem))
        If mfText Then
            LabelSample.ForeColor = mColor
        Else
            LabelSample.BackColor = mColor
        End If
    End Sub

    Private Sub FColorSystemPicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A saved location of 0,0 counts as never saved, so the designer location is kept.
        If Not Globals.Options.PrefsColorPicker.Location.Equals(New Point(0, 0)) Then
            Me.Location = Globals.Options.PrefsColorPicker.Location
        End If
    End Sub

    Private Sub FColorSystemPicker_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Globals.Options.PrefsColorPicker.Location = Me.Location
    End Sub

End Class
