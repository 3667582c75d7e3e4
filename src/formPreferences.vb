''' <summary>
''' Stores a form's saved location and size, plus the tab index for tabbed forms.
''' </summary>
<Serializable()> Public Class FormPreferences


    Public Location As Point
    Public Size As Size

    Public Sub New()

    End Sub


End Class

<Serializable()> Public Class FormPreferencesTabbed
    Inherits FormPreferences
    Public TabIndex As Integer
End Class
