''' <summary>
''' Starts the application and holds shared helpers that fill combo boxes from stored procedures and
''' reformat amount fields. AppMain must run first: it reads settings, checks security and role, and
''' builds the connection string before it opens the main form, so the data helpers can use
''' gConString. Each data helper returns 0 on success, 8 when the procedure returns no rows and 16
''' on an exception. On an exception it reports through MsgError, and in every case it closes
''' gConString in Finally.
''' </summary>
Module VK

    Public Const gAppName As String = "NSI"

    Public Sub AppMain()
       
        Dim frm As FrmMain
        Dim Rez As Integer


        Rez = ReadCCFEAINI()
        ' A nonzero result from reading the INI settings or from the security check is fatal and
        ' jumps to KritOsh, which ends the program.
        If Rez <> 0 Then GoTo KritOsh

        Rez = ReadCCFEASET()
        If Rez <> 0 Then
        End If

        Rez = CheckSecurity()
        If Rez <> 0 Then GoTo KritOsh

        ' Only the USER and AUDIT roles may continue, and any other role value is sent to
        ' AskAdmin, which ends the program.
        If gUserRole <> "USER" And gUserRole <> "AUDIT" Then GoTo AskAdmin

        ' The connection string is built before CheckNumbersOptions runs. If that check returns
        ' False, the program ends with no message from this method.
        MakeConnectionString()

        If CheckNumbersOptions() = False Then End

        frm = New FrmMain
        frm.Show()

        ' Exit Sub keeps the normal path from falling through into the error labels below.
        Exit Sub
KritOsh:
        Beep()
        MsgBox("Критическая ошибка." & Chr(13) & Chr(10) & "Приложение будет закрыто.", MsgBoxStyle.Critical, "Сообщение об ошибке")
        End

AskAdmin:
        Beep()
        MsgBox("Отказано в доступе к данному приложению." _
        & Chr(13) & Chr(10) _
        & "Возможно Вы являетесь Администратором Пользователей." _
        & Chr(13) & Chr(10) _
        & "При входе в данное приложение укажите Имя и Пароль Пользователя.", MsgBoxStyle.Critical, "Сообщение об ошибке")
        End

    End Sub
    Public Function VALWRead(ByRef CBtoFill As ComboBox) As Integer
        '---------------------------------------
        'Заполнение кодами валют
        '---------------------------------------
        Dim DataAd As SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        Dim I As Integer

        Try
            DataAd = New SqlClient.SqlDataAdapter("EXECUTE U_VALW_SELECT", gConString)
            DataAd.Fill(DS)
            ' An empty table returns 8 after a message. Exit Function inside Try still runs
            ' Finally, so the connection is closed on this path too.
            If DS.Tables(0).Rows.Count <= 0 Then
                VALWRead = 8
                MsgError("Заполните справочник валют." & vbCrLf, "Сообщение")
                Exit Function
            End If

            ' Codes are appended to whatever items the combo box already holds, because it is not
            ' cleared here.
            For I = 0 To DS.Tables(0).Rows.Count - 1
                CBtoFill.Items.Add(DS.Tables(0).Rows(I).Item("KOD"))
            Next I
            VALWRead = 0
        Catch myError As Exception
            VALWRead = 16
            MsgError("Ошибка чтения информации из таблицы VALW." & vbCrLf & _
                     myError.Message.ToString, _
                     "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function
    Public Function VALW_GetName(ByVal KODE As String, ByRef KRNAIM As String) As Integer
        Dim DataAd As New SqlClient.SqlDataAdapter
        Dim DS As New DataSet


        Try
            DataAd = New SqlClient.SqlDataAdapter("EXECUTE U_VALW_SELECT_NAME @KOD = @KOD", gConString)
            ' A Nothing code is sent as an empty string, so the parameter always gets a value.
            DataAd.SelectCommand.Parameters.AddWithValue("@KOD", If(KODE, ""))
            DataAd.Fill(DS)
            If DS.Tables(0).Rows.Count <= 0 Then
                ' When there is no match, KRNAIM is cleared and 8 is returned with no message. On
                ' an exception, KRNAIM keeps its incoming value.
                KRNAIM = ""
                VALW_GetName = 8
                Exit Function
            End If

            KRNAIM = CStr(DS.Tables(0).Rows(0).Item("NAMEV"))

            VALW_GetName = 0
        Catch myError As Exception
            VALW_GetName = 16
            MsgError("Ошибка чтения информации из таблицы VALW." & vbCrLf & _
                     myError.Message.ToString, _
                     "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try

    End Function
    Public Function Read_VID_USLUG_DS(ByRef CmbVID_USLUG As ComboBox, ByRef DS As DataSet) As Integer
        Dim DataAd As SqlClient.SqlDataAdapter
        Dim I As Integer

        Try
            DataAd = New SqlClient.SqlDataAdapter("EXECUTE U_VID_USLUG_SELECT ", gConString)
            ' Clearing the caller's DataSet first stops rows from an earlier call from piling up,
            ' and the filled table stays with the caller after return.
            DS.Clear()
            DataAd.Fill(DS)
            If DS.Tables(0).Rows.Count <= 0 Then
                Read_VID_USLUG_DS = 8
                MsgError("Справочник видов работ, услуг, результатов интеллектуальной деятельности пуст.", "Сообщение")
                Exit Function
            End If

            For I = 0 To DS.Tables(0).Rows.Count - 1
                CmbVID_USLUG.Items.Add(DS.Tables(0).Rows(I).Item("KOD"))
            Next I
            Read_VID_USLUG_DS = 0

        Catch myError As Exception
            Read_VID_USLUG_DS = 16
            MsgError("Ошибка чтения информации из таблицы VID_USLUG." & vbCrLf & _
                   myError.Message.ToString, _
                   "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try


    End Function

    Public Sub FormatInputSumN5(ByRef oTextBox As TextBox)
        '--------------------------------------------------------
        'Форматный контроль числовых значений сумм
        '--------------------------------------------------------
        Dim i As Integer
        Dim strSumm As String, sVal As String
        Dim cSum As String
        Dim myerror As Exception
        strSumm = Trim(oTextBox.Text)
        If Len(Trim(strSumm)) = 0 Then Exit Sub
        Try
            ' N5 gives five decimals plus group separators in the current culture. For example,
            ' 1234.5 becomes 1,234.50000 under a culture that groups with commas.
            strSumm = CDec(strSumm).ToString("N5")
        Catch myError
            MsgBox("Неверное значение суммы.", MsgBoxStyle.Information, "Форматный контроль сумм")
            ' If CDec cannot parse the value, focus returns to the box and its text is left
            ' unchanged.
            oTextBox.Focus()
            Exit Sub
        End Try
        cSum = ""
        ' This loop drops each occurrence of strDigitGroupingSymbol and keeps the decimal
        ' separator. With a comma as that symbol, 1,234.50000 is written back as 1234.50000.
        For i = 1 To Len(strSumm)
            sVal = Mid(strSumm, i, 1)
            If sVal = strDigitGroupingSymbol Then sVal = ""
            cSum = cSum & sVal
        Next
        oTextBox.Text = cSum
    End Sub

End Module
