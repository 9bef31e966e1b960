' Same splash behaviour as FormZastavka, but with an explicit constructor. TimerShow starts on
' load, and a tick or any click on the picture or the form leads to StopZaspavka.
Namespace VELVATIX
Public Class FormZastavka2

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub FormZastavka2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        TimerShow.Start()
    End Sub

    Private Sub TimerShow_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerShow.Tick
        StopZaspavka()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        StopZaspavka()
    End Sub

    Private Sub StopZaspavka()
        TimerShow.Stop()

        ' AppMain runs while the splash is still open; the form closes only after AppMain returns.
        Call AppMain()

        Close()
    End Sub

    Private Sub FormZastavka2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click
        StopZaspavka()
    End Sub
End Class
End Namespace
