''' <summary>
''' Closing this menu window ends the whole application, not just the window.
''' </summary>
Public Class Formmenu

    Private Sub Formmenu_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Application.Exit()
    End Sub
End Class
