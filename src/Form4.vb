Public Class Form4

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Clearing the flag shows the how-to once each time Options' PictureBox4 sets it.
        My.Settings.ShowHowto = False
        My.Settings.Save()
        Close()
    End Sub
End Class
