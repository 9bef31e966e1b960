''' <summary>
''' Start of ADMIN.exe (started with no arguments): the settings file names as the main program's
''' FrmPassword_Load sets them, the user's name and password asked as FrmPassword asks them, AppMain
''' (which lets in only the ADMIN role). Also the two message helpers ADMIN calls that its Common lacks.
''' </summary>
Module AdminStart

    Public Sub Main()
        gAppSELNEZOPath = Application.StartupPath
        gCCFEAINIFileName = WindowsDirectory() & "\SELNEZO.INI"
        gCCFEASETFileName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\SELNEZO.SET"
        If AskUser() Then AppMain()
    End Sub

    ''' <summary>
    ''' The login dialog: the last user name from SELNEZO.SET [VK] LastUserName, the password, "Вход в систему"
    ''' (which keeps the name there for the next time) or "Отмена входа". True when the user chose to go in.
    ''' </summary>
    Public Function AskUser() As Boolean
        Using frm As New Form
            Dim tbUserName As New TextBox With {.Name = "tbUserName", .Bounds = New Rectangle(110, 12, 180, 20)}
            Dim tbUserPassword As New TextBox With {.Name = "tbUserPassword", .Bounds = New Rectangle(110, 40, 180, 20), .PasswordChar = "*"c}
            Dim btnGo As New Button With {.Name = "btnGo", .Text = "Вход  в систему", .Bounds = New Rectangle(40, 72, 120, 23), .DialogResult = DialogResult.OK}
            Dim btnExit As New Button With {.Name = "btnExit", .Text = "Отмена  входа", .Bounds = New Rectangle(170, 72, 120, 23), .DialogResult = DialogResult.Cancel}
            frm.Text = "Администратор Пользователей программных средств ВК УВЭД"
            frm.FormBorderStyle = FormBorderStyle.FixedDialog
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ClientSize = New Size(310, 108)
            frm.Controls.AddRange(New Control() {New Label With {.Text = "Пользователь", .Bounds = New Rectangle(12, 15, 95, 20)}, _
                New Label With {.Text = "Пароль", .Bounds = New Rectangle(12, 43, 95, 20)}, tbUserName, tbUserPassword, btnGo, btnExit})
            frm.AcceptButton = btnGo
            frm.CancelButton = btnExit
            tbUserName.Text = GetPrivateIni("VK", "LastUserName", gCCFEASETFileName)
            If tbUserName.Text.Length > 0 Then frm.ActiveControl = tbUserPassword
            If frm.ShowDialog() <> DialogResult.OK Then Return False
            gAppUserName = tbUserName.Text.Trim
            gAppUserPassword = tbUserPassword.Text.Trim
        End Using
        SetPrivateIni("VK", "LastUserName", gAppUserName, gCCFEASETFileName)
        Return True
    End Function

    Public Function MsgQuestion(ByVal Msg As String, ByVal Header As String)
        MsgQuestion = MsgBox(Msg, CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question, MsgBoxStyle), Header)
    End Function

    Public Function MsgExclamation(ByVal Msg As String, ByVal Header As String) As MsgBoxResult
        Return MsgBox(Msg, MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, Header)
    End Function

End Module
