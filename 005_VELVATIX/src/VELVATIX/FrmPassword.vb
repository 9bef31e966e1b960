' Login dialog that collects a user name, a password and, when databases are configured, a
' database name, stores them in shared globals and then calls ShowZastavka. On load it makes sure
' the user settings file exists, restores the last user name from it and fills the database list
' from the INI file. Logging in and changing a password both end in EnterSystem. ChangePassWord
' first checks the user through ReadCCFEAINI and CheckSecurity and disables btnNewPW, and
' EnterSystem reads that disabled button as the signal to update the password before logging in.
' Check must pass before either path runs.
Imports System.Data.SqlClient

Namespace VELVATIX
Public Class FrmPassword

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Enter in the user name box only moves focus to the password box; submitting happens from the
    ''' password or database boxes.
    ''' </summary>
    Private Sub tbUserName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbUserName.KeyDown
        If e.KeyCode = 13 Then
            tbUserPassword.Focus()
        End If
    End Sub

    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        If Check() Then
            EnterSystem()
        End If
    End Sub

    ''' <summary>
    ''' Copies the form values into the login globals and, in password-change mode, runs
    ''' U_USERS_UPDATE_PASSWORD before hiding the form and calling ShowZastavka. Any failure returns
    ''' with the form still shown.
    ''' </summary>
    Private Sub EnterSystem()

        Dim objConnection As SqlConnection
        Dim bRes As Boolean

        Dim da As SqlDataAdapter

        Dim ds As New DataSet
        Dim DialogRes As Integer
        Dim RetPW As Integer

        gAppUserName = tbUserName.Text.Trim
        If cmbDB.Visible Then gDataBaseName = cmbDB.Text.Trim

        ' The last user name is saved first; if that write throws, control jumps to LabelWriteIni,
        ' shows the error and leaves without logging in or changing the password.
        Try
            SetPrivateIni("VK", "LastUserName", gAppUserName.Trim, gCCFEASETFileName)
        Catch ex As Exception
            GoTo LabelWriteIni
        End Try

        ' A disabled btnNewPW is the mode flag that ChangePassWord sets after the role check
        ' passes.
        If Not btnNewPW.Enabled Then 'изменение пароля
            gAppUserPassword = tbUserPassword.Text.Trim

            'if пользователь подтвердил новый пароль, то
            If tbNewPW.Text.Trim = tbNewPWConfirm.Text.Trim Then

                'точно ли пользователь желает завести пустой пароль ?
                If tbNewPW.Text.Trim.Length = 0 Then
                    ' 33 + 256 combines OK/Cancel, the question icon and the second button as
                    ' default, so Enter cancels; only OK (result 1) accepts an empty password.
                    DialogRes = MsgBox("Вы действительно хотите завести пустой пароль ?", 33 + 256, "Предупреждение")
                    If DialogRes = 1 Then
                        bRes = True
                    Else
                        bRes = False
                    End If
                Else
                    bRes = True

                End If

                ' On refusal the taller height 235 keeps the new-password entry in use for another
                ' try.
                If Not bRes Then
                    tbNewPW.Focus()
                    Me.Height = 235
                    Exit Sub
                End If

                Try
                    objConnection = New SqlConnection("database=" + gDataBaseName + "; server=" + gSQLServerName + "; Application Name =SELNEZO" + _
                    "; uid=" + gSQLUserName + _
                    "; pwd=" + gSQLUserPassword + _
                    "; Connect Timeout=1000")
                    objConnection.Open()

                    ' The procedure returns its outcome as column RC of a result set, read from
                    ' the first row of the first table; an empty result throws and is handled by
                    ' the Catch below.
                    da = New SqlDataAdapter("EXECUTE U_USERS_UPDATE_PASSWORD @USER_ID           = @USER_ID_VALUE, " + _
                                            " @USER_PW           = @USER_PW_VALUE, " + _
                                            " @RC               = 0", objConnection)
                    da.SelectCommand.Parameters.AddWithValue("@USER_ID_VALUE", tbUserName.Text.Trim)
                    da.SelectCommand.Parameters.AddWithValue("@USER_PW_VALUE", tbNewPW.Text.Trim)
                    ds.Clear()
                    da.Fill(ds)
                    RetPW = ds.Tables(0).Rows(0)("RC")

                    ' 0 means success, 10 and 100 are the two known error codes, and any other
                    ' code goes to a programmer message. Each Exit Sub here still runs the Finally
                    ' block, so the connection is closed.
                    Select Case RetPW
                        Case 10
                            MsgError("Ошибка при изменении пароля.", Me.Text)
                            Exit Sub
                        Case 100
                            MsgError("Ошибка при регистрации события изменения пароля.", Me.Text)
                            Exit Sub
                        Case 0
                            MsgBox("Пароль изменён.", MsgBoxStyle.Information, Me.Text)
                        Case Else
                            MsgError("Необработанный код возврата процедуры U_USERS_UPDATE_PASSWORD: " + RetPW.ToString, "Сообщение для программиста")
                            Exit Sub
                    End Select
                Catch ex As Exception
                    Beep()
                    MsgError("Ошибка при выполнении хранимой процедуры U_USERS_UPDATE_PASSWORD: " + vbCrLf + _
                             ex.Message.ToString, Me.Text)
                    tbNewPWConfirm.Focus()
                    Me.Height = 235
                    Exit Sub

                Finally
                    ' objConnection stays Nothing if the SqlConnection constructor throws, hence
                    ' the check.
                    If objConnection IsNot Nothing Then objConnection.Close()
                End Try

                ' After success the form returns to its default height and the new password
                ' replaces the old one, so the login below uses it: old "a", new "b" gives
                ' gAppUserPassword "b".
                Me.Height = 142
                tbUserPassword.Text = tbNewPW.Text
            Else
                Beep()
                MsgError("Новый пароль и подтверждённый новый пароль не совпадают.", Me.Text)
                tbNewPWConfirm.Focus()
                Me.Height = 235
                Exit Sub
            End If
        End If

        gAppUserPassword = tbUserPassword.Text.Trim
        Me.Hide()
        ShowZastavka()

        Exit Sub

' Reached only through the GoTo in the settings write handler.
LabelWriteIni:
        Beep()
        MsgBox("Ошибка записи информации в файл " + vbCrLf + gCCFEASETFileName + vbCrLf + Err.Description, 48, "Сообщение об ошибке")

    End Sub

    ''' <summary>
    ''' Copies SELNEZO.INI from the Windows directory to gCCFEAINIFileName when the target is
    ''' missing; returns False only when that copy throws, and True when the target exists or there
    ''' is no source.
    ''' </summary>
    Private Function PrepareCCFEAINI() As Boolean

        PrepareCCFEAINI = False

        If Not System.IO.File.Exists(gCCFEAINIFileName) Then
            If System.IO.File.Exists(WindowsDirectory() & "\SELNEZO.INI") Then
                Try
                    System.IO.File.Copy(WindowsDirectory() & "\SELNEZO.INI", gCCFEAINIFileName)
                Catch ex As Exception
                    MsgError("Ошибка при копировании ини-файла из каталога Windows в каталог: " + gCCFEAINIFileName + vbCrLf + _
                              "Возможно у Вас недостаточно прав для этого. Обратитесь к администратору." + vbCrLf + _
                              ex.Message.ToString, "Сообщение об ошибке")
                    Exit Function
                End Try
            End If
        End If
        PrepareCCFEAINI = True
    End Function

    ''' <summary>
    ''' Seeds the per-user settings file from the Windows directory INI or, failing that, from
    ''' gCCFEAINIFileName; a copy error is reported and the method returns at once. No empty file is
    ''' created when neither source exists.
    ''' </summary>
    Private Sub PrepareCCFEASET()
        If Not System.IO.File.Exists(gCCFEASETFileName) Then
            'if есть ini-файл с настройками пользователя, то
            If System.IO.File.Exists(WindowsDirectory() & "\SELNEZO.INI") Then
                Try
                    System.IO.File.Copy(WindowsDirectory() & "\SELNEZO.INI", gCCFEASETFileName)
                Catch ex As Exception
                    MsgError("Ошибка при копировании ини-файла c настройками пользователя" + vbCrLf + _
                    "из каталога Windows в каталог " + gCCFEASETFileName + vbCrLf + _
                              "Возможно у Вас недостаточно прав для этого. Обратитесь к администратору." + vbCrLf + _
                              ex.Message.ToString, "Сообщение об ошибке")
                    Exit Sub
                End Try
            ElseIf System.IO.File.Exists(gCCFEAINIFileName) Then
                Try
                    System.IO.File.Copy(gCCFEAINIFileName, gCCFEASETFileName)
                Catch ex As Exception
                    MsgError("Ошибка при копировании ини-файла c настройками пользователя" + vbCrLf + _
                    "из каталога " + gCCFEAINIFileName + " в каталог " + gCCFEASETFileName + vbCrLf + _
                    "Возможно у Вас недостаточно прав для этого. Обратитесь к администратору." + vbCrLf + _
                    ex.Message.ToString, "Сообщение об ошибке")
                    Exit Sub
                End Try
            End If
        End If

        ' Setting Normal clears read-only, so later writes such as the last user name at login can
        ' succeed.
        If System.IO.File.Exists(gCCFEASETFileName) Then
            System.IO.File.SetAttributes(gCCFEASETFileName, IO.FileAttributes.Normal)
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without setting any login globals.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Enter moves to the first empty required field, database before user name, and submits only
    ''' when both are filled. The password itself may be empty.
    ''' </summary>
    Private Sub tbUserPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbUserPassword.KeyDown
        If e.KeyCode = 13 Then
            If cmbDB.Visible And cmbDB.Text.Trim.Length = 0 Then
                cmbDB.Focus()
            ElseIf tbUserName.Text.Trim.Length = 0 Then
                tbUserName.Focus()
            Else
                btnGo_Click(Me, EventArgs.Empty)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter key presses are marked handled so the character goes no further; the KeyDown handlers
    ''' already act on Enter.
    ''' </summary>
    Private Sub FrmPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Starts the change-password path; the user then types the new password twice and clicks Go.
    ''' </summary>
    Private Sub btnNewPW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewPW.Click
        If Check() Then
            ChangePassWord()
        End If
    End Sub

    ''' <summary>
    ''' Checks the current credentials and role, locks the login fields and switches the form into
    ''' password-change mode. Any failure other than a role denial ends the application.
    ''' </summary>
    Private Sub ChangePassWord()
        gAppUserName = tbUserName.Text.Trim
        gAppUserPassword = tbUserPassword.Text.Trim

        If cmbDB.Visible Then gDataBaseName = cmbDB.Text.Trim

        tbUserName.Enabled = False
        tbUserPassword.Enabled = False
        cmbDB.Enabled = False

        Dim iRes As Integer


        ' Each step returns 0 to continue; a nonzero result from either falls through to the
        ' critical error message.
        iRes = ReadCCFEAINI()

        If iRes = 0 Then
            iRes = CheckSecurity()

            If iRes = 0 Then

                ' Only the USER and AUDIT roles may change their own password here; any other role
                ' gets the access-denied message.
                If gUserRole = "USER" Or gUserRole = "AUDIT" Then
                    'if Пользователю разрешено менять свой пароль, то
                    Me.Height = 235
                    btnNewPW.Enabled = False
                    tbNewPW.Focus()
                    Exit Sub
                Else
                    GoTo LabelAccessDenied
                End If
            End If
        End If

        ' End terminates the whole application, not just this form.
        Beep()
        MsgBox("Критическая ошибка." + vbCrLf + "Приложение будет закрыто.", 16, "Сообщение об ошибке")
        End

LabelAccessDenied:
        Beep()
        MsgBox("Отказано в доступе к данному приложению." + vbCrLf + _
               "Возможно Вы являетесь Администратором Пользователей." + vbCrLf + _
               "При входе в данное приложение укажите Имя и Пароль Пользователя.", 16, "Сообщение об ошибке")
        End
    End Sub

    ''' <summary>
    ''' Sets the INI and settings file paths that every other method uses, so this must run first.
    ''' </summary>
    Private Sub FrmPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        gAppSELNEZOPath = Application.StartupPath
        gCCFEAINIFileName = WindowsDirectory() & "\SELNEZO.INI"
        gCCFEASETFileName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\SELNEZO.SET"

        PrepareCCFEASET()

        ' If reading the last user name fails, Res stays empty and the box is cleared.
        On Error Resume Next
        Dim Res As String = ""
        Res = GetPrivateIni("VK", "LastUserName", gCCFEASETFileName)
        On Error GoTo 0
        If Res.Trim.Length > 0 Then
            tbUserName.Text = Res.Trim
        Else
            tbUserName.Text = ""
        End If

        Dim i As Integer

        Dim DBName As String = ""

        cmbDB.Items.Clear()

        ' Reads DataBaseName1 to DataBaseName9 and stops at the first empty or unreadable entry;
        ' the label and combo appear only if a name is found. With entries 1 and 2 set and 3
        ' missing, the combo holds two items.
        For i = 1 To 9
            On Error Resume Next
            DBName = ""
            DBName = GetPrivateIni("CONNECTION", "DataBaseName" + i.ToString.Trim, gCCFEAINIFileName)
            On Error GoTo 0
            If DBName.Length = 0 Then Exit For
            LblDB.Visible = True
            cmbDB.Visible = True
            cmbDB.Items.Add(DBName.Trim)
        Next

        If tbUserName.Text.Trim.Length > 0 Then tbUserPassword.Focus()

        'By Default
        Me.Height = 142
    End Sub

    ''' <summary>
    ''' Requires a user name and, only while the database combo is visible, a database name; the
    ''' password is not checked.
    ''' </summary>
    Private Function Check() As Boolean
        Dim bRes As Boolean = False

        Check = False

        If tbUserName.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Укажите Пользователя.", 48, Me.Text)
            tbUserName.Focus()
            Exit Function
        ElseIf cmbDB.Visible AndAlso cmbDB.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Выберите Базу данных.", 48, Me.Text)
            cmbDB.Focus()
            Exit Function
        End If
        Check = True
    End Function

    ''' <summary>
    ''' Enter submits unless the user name is empty.
    ''' </summary>
    Private Sub cmbDB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDB.KeyDown
        If e.KeyCode = 13 Then
            If tbUserName.Text.Trim.Length = 0 Then
                tbUserName.Focus()
            Else
                btnGo_Click(Me, EventArgs.Empty)
            End If
        End If
    End Sub

    Private Sub tbNewPW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNewPW.KeyDown
        If e.KeyCode = 13 Then
            tbNewPWConfirm.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the confirmation box sends focus back to the new password box instead of
    ''' submitting.
    ''' </summary>
    Private Sub tbNewPWConfirm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNewPWConfirm.KeyDown
        If e.KeyCode = 13 Then
            tbNewPW.Focus()
        End If
    End Sub
End Class
End Namespace
