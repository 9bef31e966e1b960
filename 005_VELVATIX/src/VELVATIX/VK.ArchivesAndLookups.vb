' Helper routines for the VK module. One adds a remark file to an archive by running an external
' archiver from gAppSELNEZOPath and polling until it exits. Another counts numbered archive
' volumes on disk, and a third appends a totals footer to a protocol file the caller has already
' opened. The rest read reference data through stored procedures on gConString, either returning
' one value or filling a ComboBox or CheckedListBox, and each one that queries closes gConString
' in a Finally block. Status functions return 0 on success and other codes on failure; lookups
' return 0 or an empty string when nothing is found or the call fails, and errors are shown in
' message boxes.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.IO
Imports System.Math
Imports Microsoft.VisualBasic


Namespace VELVATIX
Partial Module VK

    ''' <summary>
    ''' Returns -4 when the archiver executable is missing from gAppSELNEZOPath, -16 when starting
    ''' or waiting on the process throws, and 0 otherwise. The process exit code is not read, so 0
    ''' only means the process was started and ended.
    ''' </summary>
    Public Function AddFileReMark(ByVal strNameFileReMark As String, ByVal strNameFileArc As String) As Integer
        Dim p As New System.Diagnostics.Process()
        Dim RESULT_BOOL As Boolean
        Dim fARJ As String

        ' Joins the path with exactly one backslash whether or not gAppSELNEZOPath ends with one.
        If Mid(Trim(gAppSELNEZOPath), Len(Trim(gAppSELNEZOPath)), 1) = "\" Then
            fARJ = gAppSELNEZOPath & "ARJ32.EXE"
        Else
            fARJ = gAppSELNEZOPath & "\ARJ32.EXE"
        End If
        ' Checked before starting the process so that a missing executable produces a message
        ' naming the remark file and the archive instead of an exception from Process.Start.
        If System.IO.File.Exists(fARJ) = False Then
            Beep()
            MsgBox("Не найден файл " & fARJ _
                   & vbCrLf & _
                   "Файл ремарки " & strNameFileReMark _
                   & vbCrLf & _
                   "не добавлен в архив " & strNameFileArc, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Сообщение об ошибке")
            AddFileReMark = -4
            Exit Function
        End If

        Try
            p.StartInfo.FileName = fARJ

            p.StartInfo.WorkingDirectory = gAppSELNEZOPath
            ' Both paths are wrapped in double quotes so names with spaces reach the archiver as
            ' single arguments; only the archive name is trimmed.
            p.StartInfo.Arguments = "a -e -y " & """" & Trim(strNameFileArc) & """" & " " & """" & strNameFileReMark & """"

            p.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Hidden
            RESULT_BOOL = p.Start()
            ' Blocks the caller until the archiver finishes, checking HasExited between calls to
            ' WaitFiveSeconds, so the remark is in the archive before the function returns.
            Do Until p.HasExited
                Call WaitFiveSeconds()
            Loop
            p.Close()
            p.Dispose()

        Catch ex As Exception
            AddFileReMark = -16
            MsgError("Ошибка при добавление файла ремарки в архивный файл." & vbCrLf & ex.ToString, "Сообщение об ошибке")
            Exit Function
        End Try

        AddFileReMark = 0

    End Function


    ''' <summary>
    ''' Probes the volume names in sequence and stops at the first missing one, so lngCountVolumes
    ''' counts only an unbroken run starting at the .ARJ volume. For example, with X.ARJ, X.A01 and
    ''' X.A02 present and X.A03 absent, the count is 3 and strLastNameFileArc is X.A02. If X.ARJ is
    ''' absent the count is 0 and strLastNameFileArc keeps the caller's value, since it is assigned
    ''' only on a hit. The return value is always 0.
    ''' </summary>
    Public Function DefCountVolumes(ByVal strNameFileArc As String, ByRef lngCountVolumes As Long, ByRef strLastNameFileArc As String) As Integer
        Dim li_ As Long
        Dim strHelp As String

        DefCountVolumes = 0
        lngCountVolumes = 0

        ' Suffixes run ARJ, then A01 to A09, then A10 to A99, then the bare number from 100
        ' upward; index 7 gives .A07 and index 123 gives .123.
        For li_ = 0 To 99999
            If li_ = 0 Then
                strHelp = "ARJ"
            End If
            If li_ >= 1 And li_ <= 9 Then
                strHelp = "A0" & CStr(li_)
            End If
            If li_ >= 10 And li_ <= 99 Then
                strHelp = "A" & CStr(li_)
            End If
            If li_ >= 100 Then
                strHelp = CStr(li_)
            End If

            If System.IO.File.Exists(strNameFileArc & "." & strHelp) = True Then
                lngCountVolumes = lngCountVolumes + 1
                strLastNameFileArc = strNameFileArc & "." & strHelp
            Else
                Exit For
            End If
        Next
        DefCountVolumes = 0


    End Function

    ''' <summary>
    ''' Writes the footer to file number intNFileProtokol, which the caller must already have open
    ''' for output; strNameFileProtokol is used only in the error message. Returns 0, or -16 if any
    ''' write throws, in which case earlier footer lines may already be in the file.
    ''' </summary>
    Public Function MakeFootProtokol(ByVal strNameFileProtokol As String, ByVal intNFileProtokol As Integer _
                                      , ByVal lngCountAll As Long _
                                      , ByVal lngCountError As Long _
                                      , ByVal lngCountNoError As Long _
                                      , ByVal lngCountVolumes As Long) As Integer

        MakeFootProtokol = 0
        Try
            Print(intNFileProtokol, "==============================================================" & vbCrLf)
            Print(intNFileProtokol, " " & vbCrLf)
            Print(intNFileProtokol, "Всего обработано документов: " & lngCountAll & vbCrLf)
            Print(intNFileProtokol, "Из них: " & vbCrLf)
            Print(intNFileProtokol, "- без ошибок               : " & lngCountNoError & vbCrLf)
            Print(intNFileProtokol, "- c ошибками               : " & lngCountError & vbCrLf)
            Print(intNFileProtokol, " " & vbCrLf)
            ' The archive lines appear only when at least one volume was found, and they report
            ' the error-free document count as the number archived.
            If lngCountVolumes > 0 Then
                Print(intNFileProtokol, "В архив включено документов: " & lngCountNoError & vbCrLf)
                Print(intNFileProtokol, "Количество томов в архиве  : " & lngCountVolumes & vbCrLf)
            End If
        Catch ex As Exception
            Beep()
            MsgBox("Ошибка записи в файл протокола " & strNameFileProtokol & vbCrLf & _
                     CStr(ex.Message), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Сообщение об ошибке")
            MakeFootProtokol = -16
            Exit Function
        End Try
        MakeFootProtokol = 0


    End Function

    ''' <summary>
    ''' Returns 0 with the trimmed NAMEV of the first row, -8 when the procedure returns no rows, or
    ''' -32 with the exception text in strError. KRNAIM and strError are cleared first, so on any
    ''' failure the caller sees empty strings.
    ''' </summary>
    Public Function ReadValutaName(ByVal KODE As String, ByRef KRNAIM As String, ByRef strError As String) As Integer
        Dim MyDA As SqlClient.SqlDataAdapter
        Dim MyDS As New DataSet()

        KRNAIM = ""
        strError = ""

        Try
            MyDA = New SqlClient.SqlDataAdapter("EXECUTE U_VALW_SELECT_NAME @KOD= @KOD", gConString)
            ' A Nothing code is sent as an empty string so the parameter always carries a value.
            MyDA.SelectCommand.Parameters.AddWithValue("@KOD", If(KODE, ""))
            MyDA.Fill(MyDS)


            If MyDS.Tables(0).Rows.Count <= 0 Then
                ReadValutaName = -8
                Exit Function
            End If

            If Convert.IsDBNull(MyDS.Tables(0).Rows(0)("NAMEV")) Then
                KRNAIM = ""
            Else
                KRNAIM = MyDS.Tables(0).Rows(0)("NAMEV").ToString.Trim
            End If
            ReadValutaName = 0
        Catch ex As Exception
            ReadValutaName = -32
            strError = ex.ToString
            Exit Function
        Finally
            ' Runs after every exit from the Try, including the early Exit Function on an empty
            ' result, so gConString is closed on all paths.
            gConString.Close()
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when the value derived from gChkDate is not earlier than the current
    ''' year-month string and the oldest U_ACCESS_LOG event is at most 90 days from the server date.
    ''' An empty log or a null minimum also yields True. A query error shows a message and yields
    ''' False.
    ''' </summary>
    Private Function CheckDemo() As Boolean
        Dim MyDA As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
        Dim MyDS As DataSet = New DataSet
        Dim numb, numb1 As Integer
        Dim cur_mon, cur_year As String
        Dim date_str, date_str1 As String
        Dim Hdate As Date
        Dim dDate1 As Date
        Dim dDate2 As Date
        Dim diff_days As Long

        date_str = ""
        Hdate = Date.Now()

        ' date_str is the two-digit year followed by the two-digit month, so March 2024 gives
        ' "2403".
        cur_year = Mid(Hdate.Year.ToString, 3, 2)
        cur_mon = IIf(Hdate.Month < 10, "0", "").ToString & Hdate.Month.ToString

        date_str = cur_year & cur_mon

        ' The first two characters of gChkDate become numb and the next two become numb1; the
        ' leading-zero branches give the same integers as converting both digits.
        If Mid(gChkDate, 1, 1) = "0" Then
            numb = CInt(Mid(gChkDate, 2, 1))
        Else
            numb = CInt(Mid(gChkDate, 1, 2))
        End If

        If Mid(gChkDate, 3, 1) = "0" Then
            numb1 = CInt(Mid(gChkDate, 4, 1))
        Else
            numb1 = CInt(Mid(gChkDate, 3, 2))
        End If

        ' numb is advanced by 2, with a carry into numb1 when it passes 12. For gChkDate "1123",
        ' numb 11 becomes 13, so numb1 becomes 24 and numb becomes 1, and date_str1 below is
        ' "2401".
        numb = numb + 2
        If numb > 12 Then
            numb1 = numb1 + 1
            numb = numb - 12
        End If

        cur_mon = IIf(numb1 < 10, "0", "").ToString & CStr(numb1)
        cur_year = IIf(numb < 10, "0", "").ToString & CStr(numb)

        date_str1 = cur_mon & cur_year

        ' A string comparison of two zero-padded four-character strings. With "2401" against
        ' "2403" the result is False and the log is never queried.
        If date_str1 >= date_str Then
            CheckDemo = True

            Try
                MyDA = New SqlClient.SqlDataAdapter("SELECT MIN(EVENT_TIME) AS MIN_DATE, GETDATE() AS CUR_DATE FROM U_ACCESS_LOG (NOLOCK) ", gConString)
                MyDA.Fill(MyDS)
                If MyDS.Tables(0).Rows.Count <= 0 Then
                    CheckDemo = True
                    Exit Function
                End If

                If Convert.IsDBNull(MyDS.Tables(0).Rows(0)("MIN_DATE")) Then
                    CheckDemo = True
                    Exit Function
                End If

                dDate1 = CDate(MyDS.Tables(0).Rows(0)("MIN_DATE"))
                dDate2 = CDate(MyDS.Tables(0).Rows(0)("CUR_DATE"))

                ' Both dates come from the same query, so the difference is measured against the
                ' server clock. Abs makes a minimum date in the future count the same as one in
                ' the past.
                diff_days = DateDiff(DateInterval.Day, dDate1, dDate2, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                If Abs(diff_days) > 90 Then
                    CheckDemo = False
                    Exit Function
                Else
                    CheckDemo = True
                End If

            Catch ex As Exception
                CheckDemo = False
                MsgError("Ошибка чтения информации из таблицы U_ACCESS_LOG." & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
                Exit Function
            Finally
                gConString.Close()
            End Try

        Else
            CheckDemo = False
        End If

    End Function

    ''' <summary>
    ''' Appends each trimmed KOD to CmbKODZ without clearing it first, so existing items stay.
    ''' Returns 0 on success, 8 with a message when the procedure returns no rows, and 16 with a
    ''' message on an exception; these codes are positive, unlike the negative ones of
    ''' ReadValutaName.
    ''' </summary>
    Function Read_IZMEN_ZADOL(ByRef CmbKODZ As ComboBox) As Integer
        Dim MyDA As SqlClient.SqlDataAdapter
        Dim MyDS As New DataSet()
        Dim ll_Row As Integer

        Try
            MyDA = New SqlClient.SqlDataAdapter("EXECUTE U_IZMEN_ZADOL_SELECT ", gConString)
            MyDA.Fill(MyDS)

            If MyDS.Tables(0).Rows.Count <= 0 Then
                Read_IZMEN_ZADOL = 8
                MsgError("Справочник видов оснований изменения задолженности пуст.", "Сообщение")
                Exit Function
            End If

            For ll_Row = 0 To MyDS.Tables(0).Rows.Count - 1
                ' A null KOD makes CStr throw, which lands in the Catch and returns 16, leaving
                ' the items already added in the combo.
                CmbKODZ.Items.Add(Trim(CStr(MyDS.Tables(0).Rows(ll_Row).Item("KOD"))))
            Next

            Read_IZMEN_ZADOL = 0
        Catch ex As Exception
            Read_IZMEN_ZADOL = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_IZMEN_ZADOL_SELECT: " & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
            Exit Function
        Finally
            gConString.Close()
        End Try

    End Function

    ''' <summary>
    ''' For each code in cmb, in order, looks up its name and adds "code - name" to ChkLstBox, so
    ''' the new list entries follow cmb's order. Returns 8 at the first code with no row, leaving
    ''' the entries already added; returns 16 on an exception and 0 when all codes were found.
    ''' </summary>
    Function FillChkLstNameValw(ByVal cmb As ComboBox, ByRef ChkLstBox As CheckedListBox) As Integer
        Dim MyDA As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
        Dim MyDS As DataSet = New DataSet
        Dim ll_Row As Integer

        Try
            'Заполним элементы chk от 1 до upBoundIdx
            For ll_Row = 0 To cmb.Items.Count - 1


                MyDA = New SqlClient.SqlDataAdapter("EXECUTE U_VALW_SELECT_NAME @KOD= @KOD", gConString)
                MyDA.SelectCommand.Parameters.AddWithValue("@KOD", Convert.ToString(cmb.Items(ll_Row)).Trim)
                ' Clearing removes the previous code's rows. Without it, Fill would append to the
                ' same table and Rows(0) would keep returning the first code's name.
                MyDS.Clear()
                MyDA.Fill(MyDS)
                If MyDS.Tables(0).Rows.Count <= 0 Then
                    FillChkLstNameValw = 8
                    Exit Function
                End If

                ChkLstBox.Items.Add(Convert.ToString(cmb.Items(ll_Row)).Trim & " - " & _
                    Convert.ToString(MyDS.Tables(0).Rows(0)("NAMEV")))
            Next ll_Row
            FillChkLstNameValw = 0
        Catch ex As Exception
            FillChkLstNameValw = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_VALW_SELECT_NAME: " & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
            Exit Function
        Finally
            gConString.Close()
        End Try


    End Function

    Sub ChkLstBoxSelectAll(ByRef ChkLstBox As CheckedListBox)
        Dim intNs As Integer = 0

        'Высвечиваем checked listbox
        For intNs = 0 To ChkLstBox.Items.Count - 1
            ChkLstBox.SetItemChecked(intNs, True)
        Next
    End Sub

    Sub ChkLstBoxUnSelectAll(ByRef ChkLstBox As CheckedListBox)
        Dim intNs As Integer = 0

        'Выключаем checked listbox
        For intNs = 0 To ChkLstBox.Items.Count - 1
            ChkLstBox.SetItemChecked(intNs, False)
        Next
    End Sub

    ''' <summary>
    ''' Returns False if any character of sPath appears in Path.InvalidPathChars, and True
    ''' otherwise, including for an empty string. A Nothing path throws at sPath.Length.
    ''' </summary>
    Public Function CheckInvalidPathChars(ByVal sPath As String) As Boolean
        Dim bRes As Boolean = True
        Dim iNumb01 As Integer
        Dim iNumb02 As Integer
        Dim sTemp As Char

        For iNumb01 = 1 To sPath.Length
            sTemp = CChar(Mid(sPath, iNumb01, 1))
            For iNumb02 = 0 To System.IO.Path.InvalidPathChars.Length - 1
                ' Exit For leaves only the inner loop, so scanning continues with the next
                ' character, but bRes is never set back to True.
                If sTemp = System.IO.Path.InvalidPathChars(iNumb02) Then
                    bRes = False
                    Exit For
                End If
            Next iNumb02
        Next iNumb01
        CheckInvalidPathChars = bRes
    End Function

    ''' <summary>
    ''' ChkList is typed Object, so Items.Add and SetItemChecked are bound at run time and any
    ''' control with those members can be passed. pDS_KODOP is cleared and refilled for the caller.
    ''' The label uses NAMEOP_INS instead of NAMEOP when pN_INS_IN_NAMEOP is True, and an item is
    ''' checked when its pPR_NAME column, trimmed, equals "1". Returns 0 on success, 8 on an empty
    ''' result, or 16 on an exception.
    ''' </summary>
    Function Read_VIDOP_ForCheckedListBox(ByRef ChkList As Object _
                                          , ByRef pDS_KODOP As DataSet _
                                          , ByVal pD_DOC As String _
                                          , ByVal pN_INS_IN_NAMEOP As Boolean _
                                          , ByVal pPR_NAME As String) As Integer
        Dim MyDA As SqlClient.SqlDataAdapter
        Dim ll_Row As Integer
        Dim l_NAMEOP As String = "NAMEOP"

        If pN_INS_IN_NAMEOP = True Then
            l_NAMEOP = "NAMEOP_INS"
        End If

        Try
            ' An empty pD_DOC passes SQL NULL; otherwise the FormatDateForSQL result is inserted
            ' into the command text as it stands.
            MyDA = New SqlClient.SqlDataAdapter("EXECUTE U_VIDOP_SELECT " & _
                " @PRIZ_OTCHET  = '0', " & _
                " @D_DOC = " & IIf(pD_DOC.Trim.Length = 0, "NULL", FormatDateForSQL(pD_DOC.Trim)), _
            gConString)
            pDS_KODOP.Clear()
            MyDA.Fill(pDS_KODOP)

            If pDS_KODOP.Tables(0).Rows.Count <= 0 Then
                Read_VIDOP_ForCheckedListBox = 8
                MsgError("Справочник видов операций пуст.", "Сообщение")
                Exit Function
            End If

            For ll_Row = 0 To pDS_KODOP.Tables(0).Rows.Count - 1
                ChkList.Items.Add(pDS_KODOP.Tables(0).Rows(ll_Row).Item("KOD") & " - " & _
                    pDS_KODOP.Tables(0).Rows(ll_Row).Item(l_NAMEOP))

                If Not Convert.IsDBNull(pDS_KODOP.Tables(0).Rows(ll_Row).Item(pPR_NAME)) Then
                    If pDS_KODOP.Tables(0).Rows(ll_Row).Item(pPR_NAME).ToString.Trim = "1" Then
                        ' ll_Row serves as the list index, so the check lands on the item just
                        ' added only when ChkList was empty on entry.
                        ChkList.SetItemChecked(ll_Row, True)
                    End If
                End If
            Next

            Read_VIDOP_ForCheckedListBox = 0
        Catch ex As Exception
            Read_VIDOP_ForCheckedListBox = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_VIDOP_SELECT: " & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
            Exit Function
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Builds the same labels as Read_VIDOP_ForCheckedListBox, but fills a local DataSet the caller
    ''' never sees and checks no items.
    ''' </summary>
    Function Read_VIDOP_ForCheckedListBox_ForSelect(ByRef ChkList As Object _
                                                , ByVal pD_DOC As String _
                                                , ByVal pN_INS_IN_NAMEOP As Boolean) As Integer
        Dim MyDA As SqlClient.SqlDataAdapter
        Dim MyDS As New DataSet()
        Dim ll_Row As Integer
        Dim l_NAMEOP As String = "NAMEOP"

        If pN_INS_IN_NAMEOP = True Then
            l_NAMEOP = "NAMEOP_INS"
        End If

        Try
            MyDA = New SqlClient.SqlDataAdapter("EXECUTE U_VIDOP_SELECT" & _
                " @PRIZ_OTCHET  = '0', " & _
                " @D_DOC = " & IIf(pD_DOC.Trim.Length = 0, "NULL", FormatDateForSQL(pD_DOC.Trim)), gConString)

            MyDA.Fill(MyDS)

            If MyDS.Tables(0).Rows.Count <= 0 Then
                Read_VIDOP_ForCheckedListBox_ForSelect = 8
                MsgError("Справочник видов операций пуст.", "Сообщение")
                Exit Function
            End If

            For ll_Row = 0 To MyDS.Tables(0).Rows.Count - 1
                ChkList.Items.Add(MyDS.Tables(0).Rows(ll_Row).Item("KOD") & " - " & _
                    MyDS.Tables(0).Rows(ll_Row).Item(l_NAMEOP))
            Next

            Read_VIDOP_ForCheckedListBox_ForSelect = 0
        Catch ex As Exception
            Read_VIDOP_ForCheckedListBox_ForSelect = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_VIDOP_SELECT: " & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
            Exit Function
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns PARTNER_ID__DOG of the first row for pPS_ID under the resident from
    ''' REFRESH.GetCurRESIDENT_ID, or 0 when no row matches or anything throws, so a missing record,
    ''' a failure and a stored 0 look the same. A null PARTNER_ID__DOG makes CInt throw and also
    ''' ends at 0 with a message.
    ''' </summary>
    Public Function DefPARTNER_ID_For_PS(ByVal pPS_ID As Object) As Integer
        Dim MyDA As SqlClient.SqlDataAdapter
        Dim MyDS As New DataSet()

        DefPARTNER_ID_For_PS = 0

        Try
            MyDA = New SqlClient.SqlDataAdapter("EXECUTE U_PS_SELECT_BY_ID " & _
                " @RESIDENT_ID = " & REFRESH.GetCurRESIDENT_ID().ToString & ", " & _
                "@PS_ID       = @PS_ID", gConString)
            ' pPS_ID is sent in its string form through a parameter; a Nothing pPS_ID throws here
            ' and is reported by the Catch.
            MyDA.SelectCommand.Parameters.AddWithValue("@PS_ID", pPS_ID.ToString)
            MyDA.Fill(MyDS)

            If MyDS.Tables(0).Rows.Count > 0 Then
                DefPARTNER_ID_For_PS = CInt(MyDS.Tables(0).Rows(0)("PARTNER_ID__DOG"))
                Exit Function
            Else
                DefPARTNER_ID_For_PS = 0
                Exit Function
            End If
        Catch ex As Exception
            DefPARTNER_ID_For_PS = 0
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT_BY_ID: " & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
            Exit Function
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as DefPARTNER_ID_For_PS but reads BANK_ID, with the integer pPS_ID written
    ''' straight into the command text. A result of 0 again covers no row, a null BANK_ID and any
    ''' error.
    ''' </summary>
    Public Function DefBANK_ID_For_PS(ByVal pPS_ID As Integer) As Integer
        Dim MyDA As SqlClient.SqlDataAdapter
        Dim MyDS As New DataSet()

        DefBANK_ID_For_PS = 0

        Try
            MyDA = New SqlClient.SqlDataAdapter("EXECUTE U_PS_SELECT_BY_ID " & _
                " @RESIDENT_ID = " & REFRESH.GetCurRESIDENT_ID().ToString & ", " & _
                "@PS_ID       = " & pPS_ID.ToString, gConString)
            MyDA.Fill(MyDS)


            If MyDS.Tables(0).Rows.Count > 0 Then
                DefBANK_ID_For_PS = CInt(MyDS.Tables(0).Rows(0)("BANK_ID"))
                Exit Function
            Else
                DefBANK_ID_For_PS = 0
                Exit Function
            End If
        Catch ex As Exception
            DefBANK_ID_For_PS = 0
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT_BY_ID: " & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
            Exit Function
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Takes the resident id from the caller instead of REFRESH and returns REGNB of the first row.
    ''' It returns an empty string when no row matches, or when the call or a null REGNB throws; in
    ''' that case a message with the full exception text is shown first.
    ''' </summary>
    Public Function DefREGNB_For_PS(ByVal pRESIDENT_ID As Integer, ByVal pPS_ID As Integer) As String
        Dim MyDA As SqlClient.SqlDataAdapter
        Dim MyDS As New DataSet()

        DefREGNB_For_PS = ""

        Try
            MyDA = New SqlClient.SqlDataAdapter("EXECUTE U_PS_SELECT_BY_ID " & _
                " @RESIDENT_ID = " & pRESIDENT_ID.ToString & ", " & _
                "@PS_ID       = " & pPS_ID.ToString, gConString)
            MyDA.Fill(MyDS)

            If MyDS.Tables(0).Rows.Count > 0 Then
                DefREGNB_For_PS = CStr(MyDS.Tables(0).Rows(0)("REGNB"))
            End If
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT_BY_ID: " & vbCrLf & ex.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as DefREGNB_For_PS against U_SPR_VAL_OPR_SELECT_BY_ID, keyed by pSPR_ID; an
    ''' empty string means no row or an error.
    ''' </summary>
    Public Function DefREGNB_For_SPR_VAL_OPR(ByVal pRESIDENT_ID As Integer, ByVal pSPR_ID As Integer) As String
        Dim MyDA As SqlClient.SqlDataAdapter
        Dim MyDS As New DataSet()

        DefREGNB_For_SPR_VAL_OPR = ""

        Try
            MyDA = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_SELECT_BY_ID " & _
                " @RESIDENT_ID = " & pRESIDENT_ID.ToString & ", " & _
                "@SPR_ID      = " & pSPR_ID.ToString, gConString)
            MyDA.Fill(MyDS)

            If MyDS.Tables(0).Rows.Count > 0 Then
                DefREGNB_For_SPR_VAL_OPR = CStr(MyDS.Tables(0).Rows(0)("REGNB"))
            End If
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_SELECT_BY_ID: " & vbCrLf & ex.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns PRIZ_138 of the first row matching the resident, pPS_ID and pSPR_ID as a string, or
    ''' an empty string when there is no row or an error occurs.
    ''' </summary>
    Public Function DefPRIZ_138_For_SPR_CONFIRM(ByVal pRESIDENT_ID As Integer, ByVal pPS_ID As Integer, ByVal pSPR_ID As Integer) As String
        Dim MyDA As SqlClient.SqlDataAdapter
        Dim MyDS As New DataSet()

        DefPRIZ_138_For_SPR_CONFIRM = ""

        Try
            MyDA = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_CONFIRM_SELECT_BY_ID " & _
                " @RESIDENT_ID = " & pRESIDENT_ID.ToString & ", " & _
                "@PS_ID       = " & pPS_ID.ToString & ", " & _
                " @SPR_ID      = " & pSPR_ID.ToString, gConString)
            MyDA.Fill(MyDS)

            If MyDS.Tables(0).Rows.Count > 0 Then
                DefPRIZ_138_For_SPR_CONFIRM = CStr(MyDS.Tables(0).Rows(0)("PRIZ_138"))
            End If
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_SELECT_BY_ID: " & vbCrLf & ex.ToString, "Сообщение об ошибке")
            Exit Function
        Finally
            gConString.Close()
        End Try
    End Function

End Module
End Namespace
