''' <summary>
''' The splash shown while the program starts. Its timer only ticks once the main window's message
''' loop runs, and then closes it.
''' </summary>
Public Class FSplashLoad

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub TimerClose_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerClose.Tick
        TimerClose.Stop()
        Me.Close()
    End Sub

End Class
