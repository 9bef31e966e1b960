''' <summary>
''' Startup routine: reads settings, checks security, then opens the user administration form as a
''' modal dialog only when the role is ADMIN, and ends the process in every path.
''' </summary>
Module USER_ADM
    ' Application name:
    '------------------
    ' (это наименование должно находиться в таблице приложений БД SECURITY)
    Public Const gAppName As String = "USER_ADM"

    ' ----------------------------------------------------------------------
    ' Точка входа в приложение
    ' ----------------------------------------------------------------------
    Public Sub AppMain()
        Dim retCode As Integer
        Dim fUser_adm As FrmUSER_ADM

        ' Each step returns 0 on success; a non-zero result falls through to the critical-error
        ' message below.
        retCode = ReadCCFEAINI()
        If retCode = 0 Then
            retCode = ReadCCFEASET()
            If retCode = 0 Then
            End If
            retCode = CheckSecurity()
            If retCode = 0 Then
                ' Any other role jumps to the access-denied message instead of the generic error.
                If gUserRole = "ADMIN" Then
                    MakeConnectionString()
                    fUser_adm = New FrmUSER_ADM
                    ' The dialog blocks until closed; End then terminates the process, so the
                    ' error messages below are never reached.
                    fUser_adm.ShowDialog()
                    End
                Else
                    GoTo err_admin
                End If
            End If
        End If

        Beep()
        MsgBox("Критическая ошибка." & Chr(13) & Chr(10) & "Приложение будет закрыто.", 16, "Сообщение об ошибке")
        End
' Reached only via GoTo, because the End above stops execution.
err_admin:
        Beep()
        MsgBox("Отказано в доступе к данному приложению." & Chr(13) & Chr(10) & "Возможно Вы являетесь Пользователем или Пользователем (только просмотр)." & Chr(13) & Chr(10) & "При входе в данное приложение укажите Имя и Пароль Администратора Пользователей.", 16, "Сообщение об ошибке")
        End

    End Sub
End Module
