Option Strict Off
Option Explicit On
Imports System.Data.SqlClient


''' <summary>
''' Lets an administrator link the program user whose ID is in the shared fUSER_ID to a SQL Server
''' login and password. On load, the form reads that user's stored login, password and name through
''' U_USERS_SELECT_BY_ID and fills the text boxes. Save and the connection check both run the same
''' input checks, then open a trial connection with the typed credentials. Only after that
''' connection succeeds does Save send the values to U_USERS_UPDATE_SQL_ACCESS. The stored-procedure
''' calls run over the shared gConString connection, and each closes it when it finishes.
''' </summary>
Public Class FrmSQLServerAccess

    ''' <summary>
    ''' Holds the user's NAME column as read on load; it stays empty when that column is null, and
    ''' then the group box shows only the ID.
    ''' </summary>
    Private strFIO As String = ""
    ''' <summary>
    ''' Shared, so it has to be set before the form loads; Load and Save both read it trimmed.
    ''' </summary>
    Public Shared fUSER_ID As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub FrmSQLServerAccess_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Текущий пользователь
        Call GetUserRekvizit(FrmSQLServerAccess.fUSER_ID.Trim)
        'Реквизиты
        Me.GroupBox1.Text = FrmSQLServerAccess.fUSER_ID
        ' An ID of "42" with the name "Ivanov" gives the title "42 ( Ivanov )".
        If Me.strFIO.Trim.Length > 0 Then Me.GroupBox1.Text += " ( " + Me.strFIO.Trim + " )"

    End Sub

    Private Sub FrmSQLServerAccess_KeyPress(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' Swallowing Enter at form level stops the keystroke from going on to other handlers; the
        ' KeyDown handlers below still move focus.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub tbSQL_ID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSQL_ID.KeyDown
        ' Enter moves focus from ID to password to confirmation and back to ID.
        If e.KeyCode = 13 Then tbSQL_PW.Focus()
    End Sub
    Private Sub tbSQL_PW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSQL_PW.KeyDown
        If e.KeyCode = 13 Then tbSQL_PW_CONFIRM.Focus()
    End Sub
    Private Sub tbSQL_PW_CONFIRM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSQL_PW_CONFIRM.KeyDown
        If e.KeyCode = 13 Then tbSQL_ID.Focus()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Call SaveSQLServerAccess()
    End Sub
    Private Sub SaveSQLServerAccess()
        Dim adapter As SqlDataAdapter, dsTemp As New DataSet
        Dim cmd As SqlCommand
        Dim RC As Integer
        Dim USER_ID As String = Me.fUSER_ID.Trim
        ' The blank checks test trimmed text, so input made only of spaces is rejected.
        If Me.tbSQL_ID.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Укажите идентификатор Пользователя SQL Server.", 48, Me.Text)
            Me.tbSQL_ID.Focus()
            Exit Sub
        ElseIf Me.tbSQL_PW.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Укажите Пароль Пользователя SQL Server.", 48, Me.Text)
            Me.tbSQL_PW.Focus()
            Exit Sub
        ElseIf Me.tbSQL_PW_CONFIRM.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Укажите Подтверждение пароля Пользователя SQL Server.", 48, Me.Text)
            Me.tbSQL_PW_CONFIRM.Focus()
            Exit Sub
        ElseIf Me.tbSQL_PW.Text <> Me.tbSQL_PW_CONFIRM.Text Then
            Beep()
            MsgBox("Пароль и Подтверждение пароля не совпадают.", 48, Me.Text)
            Me.tbSQL_PW.Focus()
            Exit Sub
        ElseIf Not Me.CheckConnection Then
            Me.tbSQL_ID.Focus()
            Exit Sub
        End If
        Try
            ' @RC is passed as the literal 0. The result code is read from the first row of the
            ' returned result set, not from an output parameter.
            cmd = New SqlCommand("EXECUTE U_USERS_UPDATE_SQL_ACCESS @USER_LOGIN_ID    = @USER_LOGIN_ID" & _
                                                                  ",  @USER_ID          = @USER_ID" & _
                                                                  ",  @SQL_UNAME        = @SQL_UNAME" & _
                                                                  ",  @SQL_PW           = @SQL_PW" & _
                                                                  ",  @RC               = 0", _
                 gConString)
            cmd.Parameters.AddWithValue("@USER_LOGIN_ID", gAppUserName)
            cmd.Parameters.AddWithValue("@USER_ID", USER_ID)
            cmd.Parameters.AddWithValue("@SQL_UNAME", Me.tbSQL_ID.Text.Trim)
            cmd.Parameters.AddWithValue("@SQL_PW", Me.tbSQL_PW.Text.Trim)
            adapter = New SqlDataAdapter(cmd)
            dsTemp.Clear()
            adapter.Fill(dsTemp)
            ' If the procedure returns no row or no RC column, the error goes to the Catch block
            ' below and no result code is shown.
            RC = dsTemp.Tables(0).Rows(0).Item("RC")
            ' Code 10 means the update failed and 100 means logging the change failed. Only 0 is
            ' success, and any other code is reported as unhandled.
            Select Case RC
                Case 10 'Error
                    MsgError("Ошибка при коррекции информации для доступа к SQL Server.", Me.Text)
                    Exit Sub
                Case 100 'Error
                    MsgError("Ошибка при регистрации события коррекции информации для доступа к SQL Server.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Установка соответствия Пользователя программных средств ВК УВЭД" & Chr(13) & Chr(10) & _
                           "и Пользователя SQL Server выполнена успешно." _
                           , vbInformation + vbOKOnly, Me.Text)
                    Exit Sub
                Case Else
                    MsgError("Необработанный код возврата процедуры U_USERS_UPDATE_SQL_ACCESS: " & RC.ToString, _
                             "Сообщение для программиста")
            End Select
        Catch exp As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_USERS_UPDATE_SQL_ACCESS: " & Chr(13) & Chr(10) & exp.Message.ToString, Me.Text)
        Finally
            ' Fill opens the shared connection when needed, and this call makes sure it ends up
            ' closed even after a failure.
            gConString.Close()
        End Try
    End Sub

    Private Sub GetUserRekvizit(ByVal strUSER_ID As String)
        Dim adapter As SqlDataAdapter, dsTemp As New DataSet
        Dim cmd As SqlCommand
        Dim drTemp As DataRow

        Try
            cmd = New SqlCommand("EXECUTE U_USERS_SELECT_BY_ID " & _
                " @USER_ID = @USER_ID", gConString)
            cmd.Parameters.AddWithValue("@USER_ID", strUSER_ID)
            adapter = New SqlDataAdapter(cmd)
            ' Only the first row of the first table is used, even if the procedure returns more
            ' than one row.
            adapter.Fill(dsTemp, "U_USER")
            If dsTemp.Tables(0).Rows.Count = 0 Then
                MsgError("Информация о Пользователе не найдена в базе данных." & Chr(13) & Chr(10) & _
                         "Пожалуйста, закройте форму и откройте её заново.", Me.Text)
                ' An unknown user closes the form, because Save needs a stored record to update.
                Me.Close()
                Exit Sub
            End If
            drTemp = dsTemp.Tables(0).Rows(0)

            If IsDBNull(drTemp.Item("SQL_UNAME")) Then
                ' When no SQL login is stored, a default name is filled in so the field is not
                ' empty.
                Me.tbSQL_ID.Text = "USERSQL1"
            Else
                Me.tbSQL_ID.Text = Trim(drTemp.Item("SQL_UNAME"))
            End If
            If IsDBNull(drTemp.Item("SQL_PW")) Then
                Me.tbSQL_PW.Text = ""
            Else
                Me.tbSQL_PW.Text = Trim(drTemp.Item("SQL_PW"))
            End If
            ' Copying the loaded password into the confirmation box lets a stored record pass the
            ' match check without being typed again.
            Me.tbSQL_PW_CONFIRM.Text = Me.tbSQL_PW.Text.Trim
            If Not IsDBNull(drTemp.Item("NAME")) Then
                Me.strFIO = Trim(drTemp.Item("NAME"))
            End If
        Catch exp As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_USERS_SELECT_BY_ID: " & Chr(13) & Chr(10) & exp.Message.ToString, Me.Text)
        Finally
            ' The shared connection is closed on every exit path here, as in Save.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same checks as Save, in the same order, but writes nothing to the database.
    ''' </summary>
    Private Sub btnCheckCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckCon.Click
        If Me.tbSQL_ID.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Укажите идентификатор Пользователя SQL Server.", 48, Me.Text)
            Me.tbSQL_ID.Focus()
            Exit Sub
        ElseIf Me.tbSQL_PW.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Укажите Пароль Пользователя SQL Server.", 48, Me.Text)
            Me.tbSQL_PW.Focus()
            Exit Sub
        ElseIf Me.tbSQL_PW_CONFIRM.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Укажите Подтверждение пароля Пользователя SQL Server.", 48, Me.Text)
            Me.tbSQL_PW_CONFIRM.Focus()
            Exit Sub
        ElseIf Me.tbSQL_PW.Text <> Me.tbSQL_PW_CONFIRM.Text Then
            Beep()
            MsgBox("Пароль и Подтверждение пароля не совпадают.", 48, Me.Text)
            Me.tbSQL_PW.Focus()
            Exit Sub
        ElseIf Not Me.CheckConnection Then
            Me.tbSQL_ID.Focus()
            Exit Sub
        End If
        MsgBox("Проверка соединения с SQL Server выполнена успешно.", 64, Me.Text)
    End Sub
    ''' <summary>
    ''' Returns True only if a new connection with the typed login and password opens. Any error is
    ''' shown and gives False.
    ''' </summary>
    Private Function CheckConnection() As Boolean
        Dim cn As SqlConnection = Nothing
        ' The result is set to False before the Try, so every path that throws returns False.
        CheckConnection = False
        Try
            ' Database and server come from the program's global settings; only the user ID and
            ' password come from the form, both trimmed.
            cn = New SqlConnection("database=" & Common.gDataBaseName & _
                             "; server=" & Common.gSQLServerName & _
                             "; Application Name =SELNEZO; uid=" & Me.tbSQL_ID.Text.Trim & _
                             "; pwd=" & Me.tbSQL_PW.Text.Trim & "; ")
            cn.Open()
            CheckConnection = True
        Catch exp As Exception
            MsgBox("Ошибка при проверке соединения с SQL Server: " & Chr(13) & Chr(10) & exp.Message.ToString, _
                    48, Me.Text)
        Finally
            ' The trial connection is only used for this test and is closed at once, whether or
            ' not it opened.
            If cn IsNot Nothing Then cn.Close()
        End Try
    End Function

End Class
