' Splash form that hands control to AppMain. Loading starts TimerShow, and the first tick or a
' click on the picture or the form runs StopZaspavka.
Namespace VELVATIX
Public Class FormZastavka

    Private Sub FormZastavka_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        TimerShow.Start()
    End Sub

    Private Sub TimerShow_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerShow.Tick
        StopZaspavka()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        StopZaspavka()
    End Sub

    Private Sub StopZaspavka()
        ' Stopping the timer first keeps a later tick from running AppMain again.
        TimerShow.Stop()

        Call AppMain()

        Close()
    End Sub

    Private Sub FormZastavka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click
        StopZaspavka()
    End Sub
End Class
End Namespace
