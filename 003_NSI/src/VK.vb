''' <summary>
''' Starts the application and supplies shared data-loading and sum-formatting helpers for the
''' forms. AppMain runs the startup steps in order: INI access, settings, security, then role. It
''' opens the main MDI form only for the USER and AUDIT roles and ends the process when the INI
''' check, the security check, the role check or the options check fails. The loaders run stored
''' procedures over the shared gConString connection and either append the returned KOD values to a
''' combo box or return a name. Each returns 0 on success, 8 when no rows come back and 16 on an
''' exception, and closes the connection in Finally.
''' </summary>
Module VK

    '**Constants****************************************************
    Public Const gAppName As String = "NSI"
    '**Methods******************************************************

    'Procedure for START OF PROGRAM******************
    Public Sub AppMain()
        ' To run this sub i need global varibles
        Dim fMainMDI As FrmMain
        ' Holds each step's status code; for the INI and security steps, zero means the step
        ' passed.
        Dim rslt As Integer
        'at first check access to program throw NSI.INI
        rslt = ReadCCFEAINI()
        'If so set CCFEASET
        If rslt = 0 Then
            'STart stand-alone
            rslt = ReadCCFEASET()
            If rslt <> 0 Then
            Else
            End If
            'проверка на доступ
            rslt = CheckSecurity()

            ' Any nonzero code from CheckSecurity shows a critical message, and End stops the
            ' whole process at once, so no later step runs.
            If Not rslt = 0 Then
                Beep()
                MsgBox("Критическая ошибка." & vbCrLf & "Приложение будет закрыто.", MsgBoxStyle.Critical, "Сообщение об ошибке")
                End
            End If
            'Проверка прав при входе в систему
            'Then go ahead... initialize connection sctring
            If gUserRole = "USER" Or gUserRole = "AUDIT" Then
                ' The connection string is built only for the USER and AUDIT roles, ahead of the
                ' options check and the main form.
                MakeConnectionString()

                ' A False result ends the application with no message from this routine.
                If Not CheckNumbersOptions() Then End

                ' The main form is created and shown only after every earlier check has passed.
                fMainMDI = New FrmMain()
                fMainMDI.Show()
            Else
                Beep()
                MsgBox("Отказано в доступе к данному приложению." & vbCrLf & _
                                     "Возможно Вы являетесь Администратором Пользователей." & vbCrLf & _
                                     "При входе в данное приложение укажите Имя и Пароль Пользователя.", MsgBoxStyle.Critical, "Сообщение об ошибке")
                End
            End If

        Else ' Если ноль не заполнен, выходим из системы
            ' Reached when ReadCCFEAINI returns nonzero, so none of the later checks run.
            Beep()
            MsgBox("Критическая ошибка." & vbCrLf & "Приложение будет закрыто.", MsgBoxStyle.Critical, "Сообщение об ошибке")
            End
        End If

    End Sub
#Region "Chech Global variables"
    ''' <summary>
    ''' Returns 0 when filled, 8 when the table is empty (with a message) and 16 when the stored
    ''' procedure fails. Items are appended, so any entries already in the combo box stay.
    ''' </summary>
    Public Function VALWRead(ByRef CBtoFill As ComboBox) As Integer
        ' Заполняет выпадающий комбо-бокс значениями из таблицы VALW
        Dim DA As SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        Dim I As Integer

        Try
            DA = New SqlClient.SqlDataAdapter("EXECUTE U_VALW_SELECT", _
                                               gConString)
            DA.Fill(DS)
            If DS.Tables(0).Rows.Count <= 0 Then
                VALWRead = 8
                MsgError("Заполните справочник валют." & vbCrLf, _
                                 "Сообщение")
                Exit Function
            End If
            For I = 0 To DS.Tables(0).Rows.Count - 1
                CBtoFill.Items.Add(DS.Tables(0).Rows(I).Item("KOD"))

            Next I

            VALWRead = 0

        Catch ex As Exception
            VALWRead = 16
            MsgError("Ошибка при выполнении хранимой процедуры " & _
                 "U_VALW_SELECT: " & vbCrLf & ex.Message.ToString, _
                 "Сообщение об ошибке")
        Finally
            ' Runs on every exit path, including the early Exit Function for an empty table, so
            ' the shared connection is left closed.
            gConString.Close()
        End Try
    End Function
    Public Function VALW_GetName(ByVal KODE As String, _
                ByRef KRNAIM As String) As Integer
        Dim DA As New SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        Try
            DA = New SqlClient.SqlDataAdapter("EXECUTE U_VALW_SELECT_NAME @KOD = @KOD", gConString)
            ' A Nothing code is sent as an empty string rather than as a null parameter.
            DA.SelectCommand.Parameters.AddWithValue("@KOD", If(KODE, ""))

            DA.Fill(DS)
            ' When nothing matches, KRNAIM is cleared and 8 is returned without a message; on an
            ' exception, KRNAIM keeps its incoming value.
            If DS.Tables(0).Rows.Count <= 0 Then
                KRNAIM = ""
                VALW_GetName = 8
                Exit Function
            End If
            ' Only the first row's NAMEV is used if several rows match.
            KRNAIM = CType(DS.Tables(0).Rows(0).Item("NAMEV"), String)
            VALW_GetName = 0
        Catch ex As Exception
            VALW_GetName = 16
            MsgError("Ошибка при выполнении хранимой процедуры " & _
                  "U_VALW_SELECT_NAME: " & vbCrLf & ex.Message.ToString, _
                  "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try

    End Function
#End Region

    Public Function Read_VID_USLUG_DS(ByRef CmbVID_USLUG As ComboBox, ByRef DS As DataSet) As Integer
        Dim DA As SqlClient.SqlDataAdapter
        Dim I As Integer
        Try
            DA = New SqlClient.SqlDataAdapter("EXECUTE U_VID_USLUG_SELECT ", _
                                               gConString)
            ' Empties the caller's DataSet first so repeated loads do not stack rows; the combo
            ' box itself is not cleared.
            DS.Clear()
            DA.Fill(DS)
            If DS.Tables(0).Rows.Count <= 0 Then
                Read_VID_USLUG_DS = 8
                MsgError("Справочник видов работ, услуг, результатов интеллектуальной " & _
                              "деятельности пуст.", _
                         "Сообщение")
                Exit Function
            End If
            For I = 0 To DS.Tables(0).Rows.Count - 1
                CmbVID_USLUG.Items.Add(DS.Tables(0).Rows(I).Item("KOD"))
            Next I
            Read_VID_USLUG_DS = 0

        Catch ex As Exception
            Read_VID_USLUG_DS = 16
            MsgError("Ошибка при выполнении хранимой процедуры " & _
                "U_VID_USLUG_SELECT: " & vbCrLf & ex.Message.ToString, _
                "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    Public Sub FormatInputSumN5(ByRef oTextBox As TextBox)
        '****************************************************************
        'PURPOSE: Произодит форматный контроль ввода денежных сумм
        'PARAMETRS:
        '           oTextBox - поле ввода суммы
        'ВНИМАНИЕ !!!!! Форматный контроль ведется с пяти десятичных знаков
        '****************************************************************
        Dim i As Integer
        Dim newStr As String
        Dim tmpStr As String
        Dim curSumStr As String

        curSumStr = Trim(oTextBox.Text)
        ' Blank or whitespace-only input is left untouched and raises no message.
        If Len(Trim(curSumStr)) = 0 Then Exit Sub
        Try
            ' Parsing uses the current culture, and N5 rounds to five decimals and inserts group
            ' separators. For example, 1234.567891 becomes 1,234.56789 where comma groups digits
            ' and dot marks decimals.
            curSumStr = CType(curSumStr, Decimal).ToString("N5")
        Catch ex As Exception
            MsgBox("Неверное значение суммы.", _
                    MsgBoxStyle.Information, _
                    "Форматный контроль сумм")
            ' On bad input, the text is left as typed and focus returns to the box for correction.
            oTextBox.Focus()
            Exit Sub
        End Try
        newStr = ""

        'удаляем символы разделителя групп разрядов
        For i = 1 To Len(curSumStr)
            ' Mid takes one character at a time, so only a single-character grouping symbol is
            ' removed; the example above ends as 1234.56789.
            tmpStr = Mid(curSumStr, i, 1)
            If tmpStr = strDigitGroupingSymbol Then
                tmpStr = ""
            End If
            newStr = newStr & tmpStr
        Next i
        oTextBox.Text = newStr

    End Sub

End Module
