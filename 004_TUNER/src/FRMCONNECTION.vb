''' <summary>
''' Collects four database connection settings (server name, database name, login and password) and
''' saves them to the INI file named by gCCFEAINIFileName under the CONNECTION section. Save runs
''' CheckFillInf first, then passes the trimmed values to CheckConnectBase, and writes the file only
''' when both return True. After writing, CheckParamsSaved reads every key back and compares it with
''' the text boxes, so a write that silently fails is still reported. Pressing Enter in a text box
''' moves focus through the four boxes in a loop, and the form-level KeyPress handler marks the
''' carriage return as handled.
''' </summary>
Public Class FrmConnection

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Disposing rather than hiding the form releases it, so this instance cannot be shown
        ' again.
        Me.Dispose()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If CheckFillInf() Then
            ' The form stays disabled while the connection check and the save run, so Save cannot
            ' be clicked again before the first attempt finishes.
            Me.Enabled = False
            If CheckConnectBase(tbSQLServerName.Text.Trim, tbDataBaseName.Text.Trim, tbUserTmp_ID.Text.Trim, tbUserTmp_PW.Text.Trim) Then
                SaveConnectionParms()
            End If
            Me.Enabled = True
        End If
    End Sub

    Private Sub SaveConnectionParms()
        Try
            'Сохраняем соединение в файл ini
            SetPrivateIni("CONNECTION", "SQLServerName", tbSQLServerName.Text.Trim, gCCFEAINIFileName)
            ' The keys are written one at a time. A failure partway through can leave some keys
            ' new and others old, and the read-back below will then report the mismatch.
            SetPrivateIni("CONNECTION", "DataBaseName", tbDataBaseName.Text.Trim, gCCFEAINIFileName)
            SetPrivateIni("CONNECTION", "UserTmp_ID", tbUserTmp_ID.Text.Trim, gCCFEAINIFileName)
            SetPrivateIni("CONNECTION", "UserTmp_PW", tbUserTmp_PW.Text.Trim, gCCFEAINIFileName)

            ' The read-back catches writes that do not reach the file without raising an
            ' exception, which is why the error text mentions access rights.
            If CheckParamsSaved() Then
                MsgBox("Параметры для соединения с базой данных сохранены.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Cообщение")
            Else
                MsgError("Ошибка записи информации в файл " & vbNewLine & gCCFEAINIFileName & vbNewLine & _
                                "Возможно у Вас недостаточно прав для этого. Обратитесь к администратору." & vbNewLine & vbNewLine & _
                            "Параметры для соединения с базой данных не сохранены.", "Сообщение об ошибке")
            End If

        Catch ex As Exception
            ' This handler covers exceptions raised while writing. In that case no read-back is
            ' done.
            MsgError("Ошибка при сохранении Параметров для соединения с базой данных в файл " & vbNewLine & _
                      gCCFEAINIFileName & vbNewLine & ex.Message.ToString, "Сообщение об ошибке")
        End Try
    End Sub

    Private Function CheckParamsSaved() As Boolean
        Dim bSaved As Boolean = False
        Dim strSQLServerName As String
        Dim strDataBaseName As String
        Dim strUserTmp_ID As String
        Dim strUserTmp_PW As String

        strSQLServerName = ""
        strDataBaseName = ""
        strUserTmp_ID = ""
        strUserTmp_PW = ""

        ' Each read has its own Resume Next block, so a failing read leaves its variable as "" and
        ' does not stop the other reads. CheckFillInf has already rejected empty fields, so ""
        ' never matches and the result is False. For example, if the DataBaseName read fails while
        ' the box holds SALES, the method returns False.
        On Error Resume Next
        strSQLServerName = GetPrivateIni("CONNECTION", "SQLServerName", gCCFEAINIFileName)
        On Error GoTo 0

        On Error Resume Next
        strDataBaseName = GetPrivateIni("CONNECTION", "DataBaseName", gCCFEAINIFileName)
        On Error GoTo 0

        On Error Resume Next
        strUserTmp_ID = GetPrivateIni("CONNECTION", "UserTmp_ID", gCCFEAINIFileName)
        On Error GoTo 0

        On Error Resume Next
        strUserTmp_PW = GetPrivateIni("CONNECTION", "UserTmp_PW", gCCFEAINIFileName)
        On Error GoTo 0

        ' The saved values count only if all four keys exactly match the trimmed text box values.
        If tbSQLServerName.Text.Trim = strSQLServerName And tbDataBaseName.Text.Trim = strDataBaseName And _
            tbUserTmp_ID.Text.Trim = strUserTmp_ID And tbUserTmp_PW.Text.Trim = strUserTmp_PW Then
            bSaved = True
        End If
        Return bSaved
    End Function

    Private Sub tbSQLServerName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSQLServerName.KeyDown
        ' Enter moves from server name to database name, then to login and password, and from
        ' password back to server name.
        If e.KeyCode = Keys.Enter Then
            tbDataBaseName.Focus()
        End If
    End Sub

    Private Sub tbDataBaseName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDataBaseName.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbUserTmp_ID.Focus()
        End If
    End Sub

    Private Sub tbUserTmp_ID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbUserTmp_ID.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbUserTmp_PW.Focus()
        End If
    End Sub

    Private Sub tbUserTmp_PW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbUserTmp_PW.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbSQLServerName.Focus()
        End If
    End Sub

    Private Sub FrmConnection_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Marking the carriage return as handled stops any further default processing of Enter.
        ' Focus movement is done only by the KeyDown handlers.
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The fields are checked in screen order, and the check stops at the first empty one, which
    ''' receives focus. A field holding only spaces counts as empty because of Trim.
    ''' </summary>
    Private Function CheckFillInf() As Boolean
        Dim bFill As Boolean = False
        If tbSQLServerName.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Заполните Имя SQL Server.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, Me.Text)
            tbSQLServerName.Focus()
        ElseIf tbDataBaseName.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Заполните Имя базы данных.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, Me.Text)
            tbDataBaseName.Focus()
        ElseIf tbUserTmp_ID.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Заполните Login SQL Server для вызова хранимой процедуры LOGIN.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, Me.Text)
            tbUserTmp_ID.Focus()
        ElseIf tbUserTmp_PW.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Заполните Password SQL Server для вызова хранимой процедуры LOGIN.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, Me.Text)
            tbUserTmp_PW.Focus()
        Else
            bFill = True
        End If
        Return bFill
    End Function

End Class
