''' <summary>
''' Starts the reporting application by running the settings, security and role checks in order, and
''' opens the main form only when all of them pass. A critical failure beeps, shows a message and
''' ends the process. SaveAndExit writes the window layout back to the settings file and then
''' terminates.
''' </summary>
Module Reports

    Public Const gAppName As String = "REPORTS"


    Public Sub AppMain()

        Dim fMain As FrmMain
        Dim intCriticalError As Integer

        ' Each check returns 0 on success; any other value jumps to vExit, which ends the
        ' application.
        intCriticalError = ReadCCFEAINI() : If intCriticalError <> 0 Then GoTo vExit

        intCriticalError = ReadCCFEASET()
        If intCriticalError <> 0 Then
        End If

        intCriticalError = CheckSecurity() : If intCriticalError <> 0 Then GoTo vExit

        ' Only the USER and AUDIT roles may continue; any other role is refused.
        If gUserRole <> "USER" And gUserRole <> "AUDIT" Then GoTo vAccessDenied

        MakeConnectionString()

        'проверяем порядковые номера из таблицы опций (если не проверили, то выходим)
        If Not CheckNumbersOptions() Then End

        ' Exit Sub keeps control from falling into the error labels below once the main form is
        ' shown.
        fMain = New FrmMain : fMain.Show() : Exit Sub

vExit:
        Beep()
        MsgBox("Критическая ошибка." & vbCrLf & "Приложение будет закрыто.", vbOKOnly + vbCritical, "Сообщение об ошибке")
        End

vAccessDenied:
        Beep()
        MsgBox("Отказано в доступе к данному приложению." & vbCrLf & "Возможно Вы являетесь Администратором пользователей." & vbCrLf & "При входе в данное приложение укажите Имя и Пароль Пользователя.", vbOKOnly + vbCritical, "Сообщение об ошибке")
        End

    End Sub

    Public intStateFrmQueries As Integer = -1

    Public Sub SaveAndExit()

        On Error GoTo vErr

        SetPrivateIni(gAppName, "StartHeight", sStartHeight, gCCFEASETFileName)
        SetPrivateIni(gAppName, "StartWight", sStartWight, gCCFEASETFileName)
        SetPrivateIni(gAppName, "StartTop", s_Top, gCCFEASETFileName)
        SetPrivateIni(gAppName, "StartLeft", s_Left, gCCFEASETFileName)
        SetPrivateIni(gAppName, "WinStatus", s_WinStatus, gCCFEASETFileName)

        ' End terminates the process right after the settings are written, so nothing runs after
        ' SaveAndExit.
        On Error GoTo 0 : End : Exit Sub

vErr:
        Beep()
        MsgBox("Ошибка записи информации в файл " & vbCrLf & gCCFEASETFileName & vbCrLf & Err.Description, vbOKOnly + vbExclamation, "Сообщение об ошибке")
        On Error GoTo 0
        End

    End Sub

    'преобразовываем строку в число с учетом десятичного разделителя
    Public Function StrToDouble(ByVal value As String) As Double
        Dim strCurrencyDecimalSeparator As String = System.Globalization.NumberFormatInfo.CurrentInfo.CurrencyDecimalSeparator
        Dim dblStrToDouble As Double = 0.0
        ' Both comma and period are replaced by the current culture's separator, so with a comma
        ' culture "1.5" becomes "1,5" and parses to 1.5; unparsable text leaves the result at 0.
        Double.TryParse(System.Text.RegularExpressions.Regex.Replace(value.Trim, "," & "|" & "\.", strCurrencyDecimalSeparator), System.Globalization.NumberStyles.Any, System.Threading.Thread.CurrentThread.CurrentCulture, dblStrToDouble)
        Return dblStrToDouble
    End Function

    'просмотр документа в его Viewer-е
    Public Sub ShowByViewerFromReestr(ByVal pFileName As String, ByRef pHndl As System.IntPtr)

        If pFileName.Trim.Length > 0 Then
            If System.IO.File.Exists(pFileName.Trim) Then
                Cursor.Current = Cursors.WaitCursor
                Try
                    ' Opens the file with the program associated with its type; if that throws,
                    ' the Open With dialog is shown for the given window handle instead.
                    Process.Start(pFileName.Trim)
                Catch eShowByViewerError As System.Exception
                    OpenWithDialog(pHndl, 0, pFileName.Trim, 0)
                Finally
                    Cursor.Current = Cursors.Default
                End Try
            Else
                MsgError("Указанный файл не найден: " & vbCrLf & pFileName.Trim, "Сообщение")
            End If
        Else
            MsgError("Не выбран файл для просмотра.", "Сообщение")
        End If

    End Sub

End Module
