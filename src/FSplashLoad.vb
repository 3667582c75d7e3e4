''' <summary>
''' The splash shown while the program starts. Its timer only ticks once the main window's message
''' loop runs, and then closes it; it keeps ticking, as Mono ignores a close while a dialog (the
''' first start's folder dialog) disables the other windows.
''' </summary>
Public Class FSplashLoad

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub TimerClose_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerClose.Tick
        Me.Close()
    End Sub

End Class
