''' <summary>
''' Sends each toolbar click to Globals.MapMakerMain as the clicked button's position, and sets a
''' fixed form width on load.
''' </summary>
Public Class FToolBar

    Private Sub tbar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbar.ButtonClick
        ' Reordering tbar.Buttons changes which action each button triggers, because the position
        ' is sent rather than the button itself.
        Globals.MapMakerMain.handleMenuItems(tbar.Buttons.IndexOf(e.Button))
    End Sub
    Private Sub FToolBar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Width = 444
    End Sub
End Class
