''' <summary>
''' "О программе" of Query.exe. The main program's FrmAboutProgramm lists the participants' licence keys
''' and needs its key decoder, so Query has this plain one: the program, the database, OK.
''' </summary>
Public Class FrmAboutProgramm
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblAbout As New Label
    Friend WithEvents btnOK As New Button

    Public Sub New()
        MyBase.New()
        Me.Text = "О программе"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(320, 120)
        lblAbout.SetBounds(12, 12, 296, 60)
        btnOK.SetBounds(122, 84, 75, 23)
        btnOK.Text = "OK"
        Me.AcceptButton = btnOK
        Me.Controls.AddRange(New Control() {lblAbout, btnOK})
    End Sub

    Private Sub FrmAboutProgramm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblAbout.Text = "Генератор запросов" & vbCrLf & "Пользователь: " & gUserName & vbCrLf & "База данных: " & gDataBaseName
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
