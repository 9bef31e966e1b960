' Loads reference lists from SQL Server stored procedures into combo boxes and datasets, checks
' the layout of a deal passport number, escapes text for XML, and prepares working directories and
' protocol files. Every database routine runs through the shared connection gConString, closes it
' in a Finally block and reports problems through MsgError. Most of them return 0 on success, 8
' when the procedure returns no rows and 16 when it throws. The file helpers are meant to be used
' together: MakeTempDir prepares a directory, MakeProtokol opens a numbered output file, and
' FileCloseKill closes such a handle and deletes its file.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Namespace VELVATIX
Partial Module VK
    ''' <summary>
    ''' Fills pDS with the document kinds and appends each row's KOD to CmbKOD in row order, so
    ''' combo index i matches row i. Only the dataset is cleared first, not the combo. Calling it
    ''' twice on the same combo therefore lists every code twice.
    ''' </summary>
    Function Read_CONFIRM_DOC(ByRef CmbKOD As System.Windows.Forms.ComboBox, ByRef pDS As DataSet) As Integer
        Dim DataAdapter As SqlDataAdapter
        Dim I As Integer
        Try
            DataAdapter = New SqlDataAdapter("EXECUTE U_CONFIRM_DOC_SELECT ", gConString)
            pDS.Clear()
            DataAdapter.Fill(pDS)
            ' An empty result is reported to the user and returned as 8. Callers can then tell "no
            ' data" apart from a failure, which returns 16.
            If pDS.Tables(0).Rows.Count <= 0 Then
                Read_CONFIRM_DOC = 8
                MsgError("Справочник видов подтверждающих документов пуст.", "Сообщение")
            Else
                For I = 0 To pDS.Tables(0).Rows.Count - 1
                    CmbKOD.Items.Add(pDS.Tables(0).Rows(I).Item("KOD"))
                Next
                Read_CONFIRM_DOC = 0
            End If
        Catch e As Exception
            Read_CONFIRM_DOC = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_CONFIRM_DOC_SELECT: " & vbCrLf & e.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same flow as Read_CONFIRM_DOC, but the procedure is filtered by a reference date and a
    ''' passport type. The date is inlined through FormatDateForSQL, while the type is passed as a
    ''' real parameter.
    ''' </summary>
    Function Read_CONFIRM_DOC_NAMES(ByRef CmbKOD As System.Windows.Forms.ComboBox, ByRef pDS As DataSet, ByVal pD_SPR As String, ByVal pTypePS As String) As Integer
        Dim DataAdapter As SqlDataAdapter
        Dim SqlCmd As SqlCommand
        Dim I As Integer
        Try
            SqlCmd = New SqlCommand("EXECUTE U_CONFIRM_DOC_NAMES_SELECT " & _
             " @D_SPR    = " & FormatDateForSQL(pD_SPR) & ", " & _
             " @TYPE_PS  = @TYPE_PS", gConString)
            ' A blank or whitespace-only type is sent as DBNull. For example, "  " becomes NULL
            ' and " 1 " becomes "1". If pTypePS is Nothing, .Trim throws, and the Catch returns
            ' 16.
            SqlCmd.Parameters.AddWithValue("@TYPE_PS", IIf(pTypePS.Trim.Length = 0, DBNull.Value, pTypePS.Trim))
            DataAdapter = New SqlDataAdapter(SqlCmd)
            pDS.Clear()
            DataAdapter.Fill(pDS)
            If pDS.Tables(0).Rows.Count <= 0 Then
                Read_CONFIRM_DOC_NAMES = 8
                MsgError("Справочник кодов видов ПД на дату " & pD_SPR & " для указанного типа ПС " & pTypePS & " пуст.", "Сообщение")
            Else
                For I = 0 To pDS.Tables(0).Rows.Count - 1
                    CmbKOD.Items.Add(pDS.Tables(0).Rows(I).Item("KOD"))
                Next
                Read_CONFIRM_DOC_NAMES = 0
            End If
        Catch e As Exception
            Read_CONFIRM_DOC_NAMES = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_CONFIRM_DOC_NAMES_SELECT: " & vbCrLf & e.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    '-------------------------------------------------------------------------------------------------------------------------------------------
    Function Read_CONFIRM_DOC_NAMES_Old(ByRef CmbKOD As System.Windows.Forms.ComboBox, ByRef pDS As DataSet, ByVal pD_SPR As String) As Integer
        Dim DataAdapter As SqlDataAdapter
        Dim I As Integer
        Try
            DataAdapter = New SqlDataAdapter("EXECUTE U_CONFIRM_DOC_NAMES_SELECT " & _
             " @D_SPR = " & FormatDateForSQL(pD_SPR), gConString)
            pDS.Clear()
            DataAdapter.Fill(pDS)
            If pDS.Tables(0).Rows.Count <= 0 Then
                Read_CONFIRM_DOC_NAMES_Old = 8
                ' Both dates go through FormatDateForEqual before the comparison. This makes it an
                ' ordered comparison against the fixed cutoff rather than a plain string
                ' comparison of the original text, and the result picks which of the two "empty"
                ' messages is shown.
                If FormatDateForEqual(pD_SPR.Trim) < FormatDateForEqual("01.06.2004") Then
                    MsgError("Перечень кодов видов подтверждающих документов, действующих на дату документа или дату справки, пуст.", "Сообщение")
                Else
                    MsgError("Справочник наименований видов подтверждающих документов пуст.", "Сообщение")
                End If
            Else
                For I = 0 To pDS.Tables(0).Rows.Count - 1
                    CmbKOD.Items.Add(pDS.Tables(0).Rows(I).Item("KOD"))
                Next
                Read_CONFIRM_DOC_NAMES_Old = 0
            End If
        Catch e As Exception
            Read_CONFIRM_DOC_NAMES_Old = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_CONFIRM_DOC_NAMES_SELECT: " & vbCrLf & e.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function
    ''' <summary>
    ''' Looks up one name by code and returns it through NAIM. When nothing is found, NAIM is set to
    ''' "" and the result is 8. When an exception occurs, NAIM is left as the caller passed it and
    ''' the result is 16.
    ''' </summary>
    Function OKSMT_GetName(ByVal KODE As String, ByRef NAIM As String) As Integer
        Dim DataAdapter As SqlDataAdapter = New SqlDataAdapter
        Dim SqlCmd As SqlCommand
        Dim ds As New DataSet
        Try
            SqlCmd = New SqlCommand("EXECUTE U_OKSMT_SELECT_NAME @KOD= @KOD", gConString)
            ' A Nothing code is sent as an empty string, so the lookup runs and falls into the
            ' no-rows branch instead of throwing.
            SqlCmd.Parameters.AddWithValue("@KOD", IIf(KODE Is Nothing, "", KODE))
            DataAdapter = New SqlDataAdapter(SqlCmd)
            DataAdapter.Fill(ds)
            If ds.Tables(0).Rows.Count <= 0 Then
                NAIM = ""
                OKSMT_GetName = 8
            Else
                ' Only the first row is used, and its NAMES value is trimmed. Any further matches
                ' are ignored.
                NAIM = ds.Tables(0).Rows(0).Item("NAMES").ToString.Trim
                OKSMT_GetName = 0
            End If
        Catch e As Exception
            OKSMT_GetName = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_OKSMT_SELECT_NAME: " & vbCrLf & e.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Loads contract kinds for the given Type into a fresh local DataSet, which is not returned.
    ''' Only the display strings reach the combo.
    ''' </summary>
    Function Vid_KontrRead(ByRef CmbName As System.Windows.Forms.ComboBox, ByVal Type As Integer) As Integer
        Dim DataAdapter As SqlDataAdapter
        Dim ds As New DataSet
        Dim I As Integer
        Try
            DataAdapter = New SqlDataAdapter("EXECUTE U_VID_KONTR_SELECT @TYPE = " & Type, gConString)
            DataAdapter.Fill(ds)
            If ds.Tables(0).Rows.Count <= 0 Then
                Vid_KontrRead = 8
                MsgError("Заполните справочник видов контрактов (кредитных договоров).", "Сообщение")
            Else
                For I = 0 To ds.Tables(0).Rows.Count - 1
                    ' Each item joins code and name with a hyphen. For example, KOD 3 with NAMEVID
                    ' "Loan" becomes "3-Loan".
                    CmbName.Items.Add(ds.Tables(0).Rows(I).Item("KOD").ToString & "-" & ds.Tables(0).Rows(I).Item("NAMEVID").ToString)
                Next
                Vid_KontrRead = 0
            End If
        Catch e As Exception
            Vid_KontrRead = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_VID_KONTR_SELECT: " & vbCrLf & e.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function


    ''' <summary>
    ''' Checks a passport number position by position and stops at the first failure, setting
    ''' Message to explain it. Positions 9, 14, 19 and 21 are never inspected. Any Mid call past the
    ''' end of a short string returns "", and CInt of "" throws, which fails that check. Worked
    ''' example: "05030012/1234/0001/1/2" gives year 5, month 3, sequence "0012", position 7 "1",
    ''' position 8 "2", bank 1234, "0001" numeric, contract kind 1, and reserve 2 because "0503"
    ''' &gt;= "0407". The result is True.
    ''' </summary>
    Function Check_Format_PS(ByVal PS As String, ByRef Message As String) As Boolean
        Dim stemp1 As String
        Dim I As Integer

        Check_Format_PS = True
        Message = ""
        ' A leading "#" skips every check on positions 1–8 (year, month and sequence number).
        ' Validation then resumes at the bank number.
        If Mid(PS, 1, 1) <> "#" Then
            stemp1 = Mid(PS, 1, 2)
            Try
                I = CInt(stemp1)
                If I > Today.Year Then
                    Check_Format_PS = False
                    Message = "Некорректное значение года в номере Паспорта сделки."
                    Exit Function
                End If
            Catch te_year As Exception
                Check_Format_PS = False
                Message = "Некорректное значение года в номере Паспорта сделки."
                Exit Function
            End Try
            stemp1 = Mid(PS, 3, 2)
            Try
                I = CInt(stemp1)
                ' The month must convert to an integer in 1..12. For example, "13" or "00" is
                ' rejected, and "1A" throws and is rejected.
                If I < 1 Or I > 12 Then
                    Check_Format_PS = False
                    Message = "Некорректное значение месяца в номере Паспорта сделки."
                    Exit Function
                End If
            Catch te_month As Exception
                Check_Format_PS = False
                Message = "Некорректное значение месяца в номере Паспорта сделки."
                Exit Function
            End Try
            stemp1 = Mid(PS, 5, 4)
            '  контроль старшей (левой) части: порядковый номер не «0000».
            Try
                ' Rejects a sequence number of "0000". A number such as "0010" passes here and is
                ' then checked in parts below.
                If stemp1 = "0000" Then
                    Check_Format_PS = False
                    Message = "Некорректное значение порядкового номера Паспорта сделки."
                    Exit Function
                End If
            Catch ti As Exception
                Check_Format_PS = False
                Message = "Некорректное значение порядкового номера Паспорта сделки."
                Exit Function
            End Try
            stemp1 = Mid(PS, 5, 2)
            Try
                I = CInt(stemp1)
                ' Two characters that convert to a negative value, such as "-1", fail this range
                ' check. Two characters that do not convert fail through the Catch.
                If I < 0 Or I > 99 Then
                    Check_Format_PS = False
                    Message = "Некорректное значение порядкового номера Паспорта сделки (разряды 5 и 6)."
                    Exit Function
                End If
            Catch ti As Exception
                Check_Format_PS = False
                Message = "Некорректное значение порядкового номера Паспорта сделки (разряды 5 и 6)."
                Exit Function
            End Try
            stemp1 = Mid(PS, 7, 1)
            Try
                ' Position 7 may be any digit or an uppercase Latin letter. The comparison is
                ' case-sensitive, so "a" is rejected.
                If InStr(1, "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ", stemp1) = 0 Then
                    Check_Format_PS = False
                    Message = "Некорректное значение порядкового номера Паспорта сделки (разряд 7)."
                    Exit Function
                End If
            Catch tZ As Exception
                Check_Format_PS = False
                Message = "Некорректное значение порядкового номера Паспорта сделки (разряд 7)."
                Exit Function
            End Try
            stemp1 = Mid(PS, 8, 1)
            Try
                If InStr(1, "0123456789", stemp1) = 0 Then
                    Check_Format_PS = False
                    Message = "Некорректное значение порядкового номера Паспорта сделки (разряд 8)."
                    Exit Function
                End If
            Catch tz As Exception
                Check_Format_PS = False
                Message = "Некорректное значение порядкового номера Паспорта сделки (разряд 8)."
                Exit Function
            End Try
        End If
        '-------------------------------------------

        stemp1 = Mid(PS, 10, 4)
        ' регистрационный номер уполномоченного банка – это 4 символа
        Try
            ' The bank number is accepted when it is literally "0000". Any other value must
            ' convert to a nonzero integer, so " 000" or "00 0" is rejected by the zero test and
            ' "12A4" by the Catch.
            If stemp1 <> "0000" Then
                I = CInt(stemp1)
                If I = 0 Then
                    Check_Format_PS = False
                    Message = "Некорректное значение регистрационного номера Банка в номере Паспорта сделки."
                    Exit Function
                End If
            End If
        Catch TL As Exception
            Check_Format_PS = False
            Message = "Некорректное значение регистрационного номера Банка в номере Паспорта сделки."
            Exit Function
        End Try

        ' When positions 15–16 are "GU" in any case, positions 15–18 are not checked. Otherwise
        ' the four characters only need to convert to an integer; their value is not
        ' range-checked.
        If UCase(Mid(PS, 15, 2)) <> "GU" Then
            stemp1 = Mid(PS, 15, 4)
            Try
                I = CInt(stemp1)
            Catch tf As Exception
                Check_Format_PS = False
                Message = "Некорректное значение регистрационного номера Банка в номере Паспорта сделки."
                Exit Function
            End Try
        End If

        stemp1 = Mid(PS, 20, 1)
        Try
            I = CInt(stemp1)
            ' The contract kind at position 20 must be a single digit from 1 to 9. A "0" is
            ' rejected.
            If I < 1 Or I > 9 Then
                Check_Format_PS = False
                Message = "Некорректное значение кода вида контракта в номере Паспорта сделки."
                Exit Function
            End If
        Catch tb As Exception
            Check_Format_PS = False
            Message = "Некорректное значение кода вида контракта в номере Паспорта сделки."
            Exit Function
        End Try

        ' Резервная позиция (позиция 22) номера Паспорта сделки проверяется
        ' для паспортов, у которых первые 4 символа номера >= "0407".
        If Mid(PS, 1, 4) >= "0407" Then
            stemp1 = Mid(PS, 22, 1)
            Try
                I = CInt(stemp1)
                ' For newer numbers the reserve digit must be 0–3, so "4" fails. Older numbers
                ' only need a numeric character here.
                If I <> 0 And I <> 1 And I <> 2 And I <> 3 Then
                    Check_Format_PS = False
                    Message = "Некорректное значение резервной позиции в номере Паспорта сделки."
                    Exit Function
                End If
            Catch ta As Exception
                Check_Format_PS = False
                Message = "Некорректное значение резервной позиции в номере Паспорта сделки."
            End Try
        Else
            stemp1 = Mid(PS, 22, 1)
            Try
                I = CInt(stemp1)
            Catch ta As Exception
                Check_Format_PS = False
                Message = "Некорректное значение резервной позиции в номере Паспорта сделки."
            End Try
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the string one character at a time, replacing the five XML special characters with
    ''' entities. For example, a&lt;b &amp; 'c' becomes a&amp;lt;b &amp;amp; &amp;apos;c&amp;apos;.
    ''' </summary>
    Function ReplaceXml(ByVal str As String) As String

        Dim i As Integer
        Dim s_temp1 As String = ""
        Dim s_temp2 As String = ""

        For i = 1 To Len(str)
            s_temp1 = Mid(str, i, 1)
            If s_temp1 = """" Then
                s_temp1 = "&quot;"
            End If
            ' Each test compares the whole current piece, so an entity produced by an earlier
            ' test, such as "&quot;", is not equal to "&" and is never escaped a second time.
            If s_temp1 = "&" Then
                s_temp1 = "&amp;"
            End If
            If s_temp1 = "'" Then
                s_temp1 = "&apos;"
            End If
            If s_temp1 = ">" Then
                s_temp1 = "&gt;"
            End If
            If s_temp1 = "<" Then
                s_temp1 = "&lt;"
            End If
            s_temp2 = s_temp2 & s_temp1
        Next
        ReplaceXml = s_temp2
    End Function

    ''' <summary>
    ''' Returns True for any input, including Nothing or an empty string.
    ''' </summary>
    Function CheckGTD(ByVal strN_GTD As String) As Boolean
        CheckGTD = True
    End Function
    Public Sub ConfirmPodpisVBK()

        ' The signature dialog is shown modally, and only when both report-viewer flags are set.
        ' The call blocks until the user closes it.
        If FrmReportViewer.blnConfirm_Podpis_VBK = True And FrmReportViewer.blnPrint_Podpis_VBK = True Then

            Dim frmPodpis As New FrmPodpisVBK
            frmPodpis.ShowDialog()

        End If
    End Sub

    ''' <summary>
    ''' Unlike the Read_ functions, this clears both the combo and the dataset before filling, so
    ''' repeated calls replace the list instead of appending to it. The resident comes from
    ''' GetCurRESIDENT_ID, and each item is the trimmed SPR_ID.
    ''' </summary>
    Public Sub SPR_VAL_OPR_TO_COMBOBOX(ByRef cmbSPR As System.Windows.Forms.ComboBox, ByRef DS_SPR As DataSet, ByVal pBANK_ID As Integer, ByVal pPRIZ_138 As String)
        Dim DataAdapter As SqlDataAdapter
        Dim SqlCmd As SqlCommand
        Dim I As Integer

        Try
            SqlCmd = New SqlCommand("EXECUTE U_SPR_VAL_OPR_SELECT_DESC " & _
                 " @RESIDENT_ID  = " & GetCurRESIDENT_ID.ToString & " , " & _
                 "@BANK_ID      = " & pBANK_ID.ToString & " " & _
                 ",  @PRIZ_138I    = @PRIZ_138I ", gConString)
            ' A Nothing flag is sent as an empty string rather than NULL.
            SqlCmd.Parameters.AddWithValue("@PRIZ_138I", IIf(pPRIZ_138 Is Nothing, "", pPRIZ_138))
            DataAdapter = New SqlDataAdapter(SqlCmd)
            cmbSPR.Items.Clear()
            DS_SPR.Clear()
            DataAdapter.Fill(DS_SPR, "SPR_COMBO")
            For I = 0 To DS_SPR.Tables(0).Rows.Count - 1
                cmbSPR.Items.Add(DS_SPR.Tables(0).Rows(I).Item("SPR_ID").ToString.Trim)
            Next
        Catch e As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_SELECT_DESC: " & vbCrLf & e.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Same clear-and-fill pattern as SPR_VAL_OPR_TO_COMBOBOX, but without the flag parameter.
    ''' Empty results are not reported, so the combo is simply left empty.
    ''' </summary>
    Public Sub SPR_RUB_TO_COMBOBOX(ByRef cmbSPR As System.Windows.Forms.ComboBox, ByRef DS_SPR As DataSet, ByVal pBANK_ID As Integer)
        Dim DataAdapter As SqlDataAdapter
        Dim I As Integer

        Try
            DataAdapter = New SqlDataAdapter("EXECUTE U_SPR_RUB_SELECT_DESC @RESIDENT_ID = " & GetCurRESIDENT_ID.ToString & " , @BANK_ID = " & pBANK_ID.ToString, gConString)
            cmbSPR.Items.Clear()
            DS_SPR.Clear()
            DataAdapter.Fill(DS_SPR, "SPR_COMBO")
            For I = 0 To DS_SPR.Tables(0).Rows.Count - 1
                cmbSPR.Items.Add(DS_SPR.Tables(0).Rows(I).Item("SPR_ID").ToString.Trim)
            Next
        Catch e As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_RUB_SELECT_DESC: " & vbCrLf & e.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Loads every row for the current resident and counts the matches in memory through a DataView
    ''' filter. A failure also returns 0, so the caller cannot tell an error apart from having no
    ''' matching rows.
    ''' </summary>
    Public Function CountSPR_VAL_OPR(ByVal pBANK_ID As Integer, ByVal pPRIZ_138 As String) As Integer
        Dim DataAdapter As SqlDataAdapter
        Dim ds As New DataSet
        Dim dvCD As DataView = New DataView
        CountSPR_VAL_OPR = 0
        Try
            DataAdapter = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_SELECT @RESIDENT_ID = " & GetCurRESIDENT_ID.ToString, gConString)
            DataAdapter.Fill(ds)
            dvCD = ds.Tables(0).DefaultView
            ' For example, bank 5 with flag "1" produces the filter BANK_ID = 5 AND PRIZ_138 =
            ' '1'.
            dvCD.RowFilter = "BANK_ID = " & pBANK_ID.ToString & " AND PRIZ_138 = '" & pPRIZ_138.ToString & "'"
            CountSPR_VAL_OPR = dvCD.Count
        Catch e As Exception
            CountSPR_VAL_OPR = 0
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_SELECT: " & vbCrLf & e.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    Public Function CountSPR_RUB(ByVal pBANK_ID As Integer, ByVal pSCHET_ID As Integer) As Integer
        Dim DataAdapter As SqlDataAdapter
        Dim ds As New DataSet
        Dim dvCD As DataView = New DataView

        CountSPR_RUB = 0
        Try
            DataAdapter = New SqlDataAdapter("EXECUTE U_SPR_RUB_SELECT @RESIDENT_ID = " & GetCurRESIDENT_ID.ToString, gConString)
            DataAdapter.Fill(ds)
            dvCD = ds.Tables(0).DefaultView
            ' An account id of 0 means any account, so only the bank is filtered. Any other value
            ' narrows the count to that single account.
            If pSCHET_ID = 0 Then
                dvCD.RowFilter = "BANK_ID = " & pBANK_ID.ToString
            Else
                dvCD.RowFilter = "BANK_ID = " & pBANK_ID.ToString & " AND SCHET_ID = " & pSCHET_ID.ToString
            End If
            CountSPR_RUB = dvCD.Count
        Catch e As Exception
            CountSPR_RUB = 0
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_RUB_SELECT: " & vbCrLf & e.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    Public Function MakeTempDir(ByVal strPath As String) As Integer
        '-----------------------------------------------------------------------------
        'Процедура создания каталога strPath
        '-----------------------------------------------------------------------------
        MakeTempDir = 0

        ' Dir with the Directory attribute returns "" when the path does not exist. In that case
        ' the directory is created; otherwise its files are removed.
        If Len(Trim(Dir(strPath, FileAttribute.Directory))) = 0 Then

            '-----------------------------------------------------------------------------
            'Создаем каталог для xml - файла, упаковки и временного
            '-----------------------------------------------------------------------------
            Try
                MkDir(strPath)
            Catch tb As Exception
                Beep()
                MsgBox("Ошибка при создании каталога " & strPath & vbCrLf & tb.Message, 48, "Сообщение об ошибке")
                MakeTempDir = -16
                Exit Function
            End Try

        Else

            '-----------------------------------------------------------------------------
            'Процедура, в случае существования каталога strPath очищает его от
            'временных файлов
            '-----------------------------------------------------------------------------

            If Len(Trim(Dir(strPath & "\*" & ".*"))) <> 0 Then
                Try
                    Kill(strPath & "\*" & ".*")
                Catch tc As Exception
                    Beep()
                    MsgBox("Ошибка при удалении информации из каталога " & strPath & vbCrLf & tc.Message, 48, "Сообщение об ошибке")
                    MakeTempDir = -16
                    Exit Function
                End Try
            End If
        End If

        MakeTempDir = 0

    End Function
    ''' <summary>
    ''' Deletes any existing file first, ignoring the error raised when there is none, so the
    ''' protocol always starts empty. It then opens the file for output under a new FreeFile number.
    ''' The caller owns that number and must close it, for example through FileCloseKill.
    ''' </summary>
    Public Function MakeProtokol(ByVal strNameFileProtokol As String, ByRef intNFileProtokol As Integer) As Integer
        '-----------------------------------------------------------------------------
        ' Процедура формирования переменной intNFileProtokol для дальнейшей работы с
        ' с файлом strNameFileProtokol, с выходом из процедуры при ошибке 
        '-----------------------------------------------------------------------------
        MakeProtokol = 0

        Try
            Kill(strNameFileProtokol)
        Catch te As Exception
        End Try

        ' FreeFile must be taken after the delete and before FileOpen, so the number it returns is
        ' still unused when the file is opened.
        intNFileProtokol = FreeFile()

        Try
            FileOpen(intNFileProtokol, strNameFileProtokol, OpenMode.Output)
        Catch tb As Exception
            Beep()
            MsgBox("Ошибка при создании файла " & strNameFileProtokol & vbCrLf & tb.Message, 48, "Сообщение об ошибке")
            MakeProtokol = -16
            Exit Function
        End Try


        MakeProtokol = 0

    End Function
    ''' <summary>
    ''' Closes the handle first so the file is no longer held open, then deletes the file. Any
    ''' failure to delete it is ignored.
    ''' </summary>
    Public Sub FileCloseKill(ByVal strFileXMLName As String, ByVal intNFileXML As Integer)
        FileClose(intNFileXML)
        Try
            Kill(strFileXMLName)
        Catch te As Exception

        End Try
    End Sub

End Module
End Namespace
