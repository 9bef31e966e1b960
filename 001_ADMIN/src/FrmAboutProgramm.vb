''' <summary>
''' "О программе" of ADMIN.exe. The main program's FrmAboutProgramm lists the participants' licence keys
''' and needs its key decoder, so ADMIN has this plain one: the program, the user, the database, OK.
''' </summary>
Public Class FrmAboutProgramm
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblAbout As New Label
    Friend WithEvents btnOK As New Button

    Public Sub New()
        MyBase.New()
        Me.Text = "О программе"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(360, 120)
        lblAbout.SetBounds(12, 12, 336, 60)
        btnOK.SetBounds(142, 84, 75, 23)
        btnOK.Text = "OK"
        Me.AcceptButton = btnOK
        Me.Controls.AddRange(New Control() {lblAbout, btnOK})
    End Sub

    Private Sub FrmAboutProgramm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblAbout.Text = "Администратор Пользователей программных средств ВК УВЭД" & vbCrLf & "Пользователь: " & gUserName & vbCrLf & "База данных: " & gDataBaseName
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
