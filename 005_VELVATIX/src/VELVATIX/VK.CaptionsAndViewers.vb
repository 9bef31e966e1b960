' Supports a form layer in four ways: it packs three per-mode checkbox flags into one digit
' string, builds one-line captions for related records fetched by stored procedures, fills a combo
' box with document names, and opens files in outside programs. CalcValueForSave sets or clears
' the bit for ADD (4), EDIT (2) or AUTOR (1) in a prior value "0" to "7", and CheckParamForControl
' reads that same bit back. Each caption reader runs one stored procedure through a SqlDataAdapter
' on gConString and uses only the first returned row. It reports failures through MsgError and
' calls Close on gConString in Finally, so callers always get a string, which is empty when
' nothing applies. GetViewer picks a program from built-in defaults, which the ini file can
' override, and ShowByViewer uses that lookup; ShowByViewerFromReestr leaves the choice to the
' shell's file association.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Module VK

    ''' <summary>
    ''' Treats the prior value as a three-bit number and returns it with only the current mode's bit
    ''' changed: ADD owns 4, EDIT owns 2 and AUTOR owns 1, and CheckedValue sets that bit while
    ''' unchecked clears it. Example: prior "6" (4+2) with Mode "EDIT" unchecked clears 2 and gives
    ''' "4", and with Mode "AUTOR" checked adds 1 and gives "7". A prior value outside "0".."7", or
    ''' a Mode other than the three names, matches no Case and is returned unchanged.
    ''' </summary>
    Public Function CalcValueForSave(ByVal Mode As String, ByVal CheckedValue As Boolean, ByVal PredSaveValue As String) As String
        '--- CALCVALUEFORSAVE
        Dim res As String

        ' Starting from the prior value is what lets unmatched inputs pass through unchanged.
        res = PredSaveValue
        ' 0-нет галочки и нет строки ВВОЗА но есть строка РАСХОЖДЕНИЯ в резидента
        ' 1-нет галочки и нет строки ВВОЗА и нет строки РАСХОЖДЕНИЯ в резидента
        ' 2-нет галочки       есть строка ВВОЗА но нет строки РАСХОЖДЕНИЯ в резидента
        ' 3-нет галочки       есть строка ВВОЗА но есть строка РАСХОЖДЕНИЯ в резидента

        ' 4-есть галочка        нет строки ВВОЗА но есть строка РАСХОЖДЕНИЯ в резидента
        ' 5-есть галочка        нет строки ВВОЗА и нет строки РАСХОЖДЕНИЯ в резидента
        ' 6-есть галочка        есть строка ВВОЗА но нет строки РАСХОЖДЕНИЯ в резидента
        ' 7-есть галочка        есть строка ВВОЗА но есть строка РАСХОЖДЕНИЯ в резидента


        Select Case PredSaveValue
            Case "0"
                Select Case Mode
                    Case "ADD"
                        If CheckedValue Then
                            res = "4" ' есть галочка        нет строки ВВОЗА но есть строка РАСХОЖДЕНИЯ в резидента
                        Else
                            res = "0"
                        End If
                    Case "EDIT"
                        If CheckedValue Then
                            res = "2" ' нет галочки       есть строка ВВОЗА но нет строки РАСХОЖДЕНИЯ в резидента
                        Else
                            res = "0"
                        End If
                    Case "AUTOR"
                        If CheckedValue Then
                            res = "1" ' нет галочки и нет строки ВВОЗА и нет строки РАСХОЖДЕНИЯ в резидента
                        Else
                            res = "0"
                        End If
                End Select
            ' In "1" only the AUTOR bit is set, so AUTOR checked keeps "1" and unchecked drops to
            ' "0", while ADD or EDIT checked add 4 or 2 to it.
            Case "1"
                Select Case Mode
                    Case "ADD"
                        If CheckedValue Then
                            res = "5" ' есть галочка        нет строки ВВОЗА и нет строки РАСХОЖДЕНИЯ в резидента
                        Else
                            res = "1"
                        End If
                    Case "EDIT"
                        If CheckedValue Then
                            res = "3" ' нет галочки       есть строка ВВОЗА но есть строка РАСХОЖДЕНИЯ в резидента
                        Else
                            res = "1"
                        End If
                    Case "AUTOR"
                        If CheckedValue Then
                            res = "1"
                        Else
                            res = "0"
                        End If
                End Select
            Case "2"
                Select Case Mode
                    Case "ADD"
                        If CheckedValue Then
                            res = "6" ' есть галочка        есть строка ВВОЗА но нет строки РАСХОЖДЕНИЯ в резидента
                        Else
                            res = "2"
                        End If
                    Case "EDIT"
                        If CheckedValue Then
                            res = "2"
                        Else
                            res = "0"
                        End If
                    Case "AUTOR"
                        If CheckedValue Then
                            res = "3" ' нет галочки       есть строка ВВОЗА но есть строка РАСХОЖДЕНИЯ в резидента
                        Else
                            res = "2"
                        End If

                End Select
            Case "3"
                Select Case Mode
                    Case "ADD"
                        If CheckedValue Then
                            res = "7" ' есть галочка        есть строка ВВОЗА но есть строка РАСХОЖДЕНИЯ в резидента
                        Else
                            res = "3"
                        End If
                    Case "EDIT"
                        If CheckedValue Then
                            res = "3"
                        Else
                            res = "1"
                        End If
                    Case "AUTOR"
                        If CheckedValue Then
                            res = "3"
                        Else
                            res = "2"
                        End If
                End Select
            ' From "4" onward the ADD bit is already set, so ADD checked keeps the value and ADD
            ' unchecked subtracts 4, as in "5" becoming "1".
            Case "4"
                Select Case Mode
                    Case "ADD"
                        If CheckedValue Then
                            res = "4"
                        Else
                            res = "0"
                        End If
                    Case "EDIT"
                        If CheckedValue Then
                            res = "6"  ' есть галочка        есть строка ВВОЗА но нет строки РАСХОЖДЕНИЯ в резидента
                        Else
                            res = "4"
                        End If
                    Case "AUTOR"
                        If CheckedValue Then
                            res = "5"
                        Else
                            res = "4"
                        End If
                End Select
            Case "5"
                Select Case Mode
                    Case "ADD"
                        If CheckedValue Then
                            res = "5"
                        Else
                            res = "1"
                        End If
                    Case "EDIT"
                        If CheckedValue Then
                            res = "7" ' есть галочка        есть строка ВВОЗА но есть строка РАСХОЖДЕНИЯ в резидента
                        Else
                            res = "5"
                        End If
                    Case "AUTOR"
                        If CheckedValue Then
                            res = "5"
                        Else
                            res = "4"
                        End If
                End Select
            Case "6"
                Select Case Mode
                    Case "ADD"
                        If CheckedValue Then
                            res = "6"
                        Else
                            res = "2"
                        End If
                    Case "EDIT"
                        If CheckedValue Then
                            res = "6"
                        Else
                            res = "4"
                        End If
                    Case "AUTOR"
                        If CheckedValue Then
                            res = "7" ' есть галочка        есть строка ВВОЗА но есть строка РАСХОЖДЕНИЯ в резидента
                        Else
                            res = "6"
                        End If
                End Select
            ' All three bits are set in "7", so a checked box for any mode leaves "7" and an
            ' unchecked one removes only that mode's bit.
            Case "7"
                Select Case Mode
                    Case "ADD"
                        If CheckedValue Then
                            res = "7"
                        Else
                            res = "3"
                        End If
                    Case "EDIT"
                        If CheckedValue Then
                            res = "7"
                        Else
                            res = "5"
                        End If
                    Case "AUTOR"
                        If CheckedValue Then
                            res = "7"
                        Else
                            res = "6"
                        End If
                End Select
        End Select


        CalcValueForSave = res
    End Function

    ''' <summary>
    ''' Opens strNameFileHTML in Internet Explorer. It first looks for iexplore.exe in the Program
    ''' Files folder and, if it is absent there, in the folder held in gPathIExplorer. If neither
    ''' lookup finds the executable, it shows an information message and returns without starting
    ''' anything; a failure to start is reported through MsgError rather than thrown.
    ''' </summary>
    Public Sub CheckExistExplorerandRun(ByVal strNameFileHTML As String)
        '--- CHECKEXISTEXPLORERANDRUN
        Dim b As Boolean
        Dim proc As Diagnostics.Process = New Diagnostics.Process() 'для запуска процессов и приложений
        Dim strspecDirIExp As String
        Dim strNameFileIExp As String

        strspecDirIExp = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Internet Explorer"
        strNameFileIExp = strspecDirIExp & "\iexplore.exe"

        If Not File.Exists(strNameFileIExp) Then
            ' Writes the trimmed value back into the shared gPathIExplorer, so later readers see
            ' it without surrounding blanks.
            gPathIExplorer = Trim(gPathIExplorer)
            ' An empty setting leaves nowhere else to look; the message names the standard path
            ' that was tried.
            If Len(Trim(gPathIExplorer)) = 0 Then
                Beep()
                MsgBox("Не найден файл " & strNameFileIExp, 64, "Сообщение")
                Exit Sub
            Else
                ' Checks the last character so that exactly one backslash joins folder and file
                ' name whether or not the setting ends in one; the empty case was excluded just
                ' above, so Len is at least 1 here.
                If Mid(gPathIExplorer, Len(gPathIExplorer), 1) = "\" Then
                    strNameFileIExp = gPathIExplorer & "iexplore.exe"
                Else
                    strNameFileIExp = gPathIExplorer & "\" & "iexplore.exe"
                End If
                ' The fallback path is checked as well, so a wrong setting gets the same message
                ' instead of a start failure.
                If Not File.Exists(strNameFileIExp) Then
                    Beep()
                    MsgBox("Не найден файл " & strNameFileIExp, 64, "Сообщение")
                    Exit Sub
                End If
            End If
        End If

        Try
            proc.StartInfo.FileName = strNameFileIExp 'полный путь к файлу
            ' The working directory stays the Program Files subfolder even when the executable was
            ' found through gPathIExplorer.
            proc.StartInfo.WorkingDirectory = strspecDirIExp 'рабочая папка
            ' The HTML path is passed as the whole argument string, exactly as the caller supplied
            ' it.
            proc.StartInfo.Arguments = strNameFileHTML 'параметр запуска
            proc.StartInfo.WindowStyle = Diagnostics.ProcessWindowStyle.Normal
            b = proc.Start()
        Catch ex As Exception
            MsgError("Ошибка при просмотре файла " & strNameFileHTML & Chr(13) + Chr(10) + ex.ToString(), "Сообщение")
        End Try
    End Sub

    ''' <summary>
    ''' Reads back the bit that CalcValueForSave writes: returns True when blnTuner, a digit string
    ''' "0".."7", has 4 set for ADD, 2 for EDIT or 1 for AUTOR. Example: "6" gives True for ADD and
    ''' EDIT and False for AUTOR. Any other Mode, or any other string including an empty one, yields
    ''' False.
    ''' </summary>
    Public Function CheckParamForControl(ByVal Mode As String, ByVal blnTuner As String) As Boolean
        '--- CHECKPARAMFORCONTROL
        Dim res As Boolean
        res = False
        Select Case Mode
            Case "ADD"
                If blnTuner = "4" Or blnTuner = "5" Or blnTuner = "6" Or blnTuner = "7" Then res = True
            Case "EDIT"
                If blnTuner = "2" Or blnTuner = "3" Or blnTuner = "6" Or blnTuner = "7" Then res = True
            Case "AUTOR"
                If blnTuner = "1" Or blnTuner = "3" Or blnTuner = "5" Or blnTuner = "7" Then res = True
        End Select
        CheckParamForControl = res
    End Function

    ''' <summary>
    ''' Builds a caption for one payment of a resident from the first row of U_OPLATA_SELECT_BY_ID:
    ''' the trimmed NPP followed by D_REFER formatted as day.month.four-digit year. Returns an empty
    ''' string when no row comes back, when OPL_ID is null, or when the call or a conversion fails;
    ''' failures are also shown through MsgError.
    ''' </summary>
    Public Function Read_OPLATA_by_ID(ByVal pRESIDENT_ID As Integer, ByVal pOPL_ID As Integer) As String
        '--- READ_OPLATA_BY_ID
        Dim da As SqlDataAdapter ' адаптер для выполнения команд к БД
        Dim ds As New DataSet ' датасет 
        Dim strSql As String
        Dim res As String
        res = ""
        ' Both ids are Integers, so the concatenated command text holds only their decimal digits
        ' and sign.
        strSql = "EXECUTE U_OPLATA_SELECT_BY_ID  @RESIDENT_ID = " & pRESIDENT_ID.ToString() & _
                                                                ", @OPL_ID      = " & pOPL_ID.ToString()
        Try
            da = New SqlDataAdapter(strSql, gConString)
            da.Fill(ds)
            With ds
                If .Tables(0).Rows.Count > 0 Then
                    ' A null OPL_ID means there is no matching payment, so the other columns are
                    ' not read.
                    If Convert.IsDBNull(ds.Tables(0).Rows(0).Item("OPL_ID")) Then
                        res = ""
                    Else
                        ' CDate throws on a null or non-date D_REFER; the exception reaches Catch
                        ' before res is assigned, so the result stays empty.
                        res = " Платёж - № " & _
                              ds.Tables(0).Rows(0).Item("NPP").ToString().Trim() & _
                              " от " & Format(CDate(ds.Tables(0).Rows(0).Item("D_REFER")), "dd.MM.yyyy")
                    End If
                End If
            End With
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SELECT_BY_ID: " & vbCrLf & _
                     ex.Message.ToString(), "Сообщение об ошибке")
        Finally
            ' Runs on success and failure alike, so Close is called on gConString after every
            ' call.
            gConString.Close()
        End Try
        Read_OPLATA_by_ID = res
    End Function

    ''' <summary>
    ''' Caption for a deal passport: the N_PS column from the first row of U_PS_SELECT_BY_ID behind
    ''' a fixed prefix. It is empty when there is no row, when N_PS is null or when the call fails.
    ''' Read_PS_N_by_ID runs the same procedure and returns N_PS without the prefix.
    ''' </summary>
    Public Function Read_PS_by_ID(ByVal pRESIDENT_ID As Integer, ByVal pPS_ID As Integer) As String
        '--- READ_PS_BY_ID
        Dim da As SqlDataAdapter ' адаптер для выполнения команд к БД
        Dim ds As New DataSet ' датасет 
        Dim strSql As String
        Dim res As String
        res = ""
        strSql = "EXECUTE U_PS_SELECT_BY_ID  @RESIDENT_ID = " & pRESIDENT_ID.ToString() & _
                                                               ", @PS_ID       = " & pPS_ID.ToString()
        Try
            da = New SqlDataAdapter(strSql, gConString)
            da.Fill(ds)
            With ds
                If .Tables(0).Rows.Count > 0 Then
                    If Convert.IsDBNull(ds.Tables(0).Rows(0).Item("N_PS")) Then
                        res = ""
                    Else
                        ' N_PS is not trimmed here, unlike the numbers in the other captions, so
                        ' any trailing blanks from the column stay in the text.
                        res = " Паспорт сделки - № " & _
                              ds.Tables(0).Rows(0).Item("N_PS").ToString()
                    End If
                End If
            End With
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT_BY_ID: " & vbCrLf & _
                    ex.Message.ToString(), "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
        Read_PS_by_ID = res
    End Function

    ''' <summary>
    ''' Same query and empty-result rules as Read_PS_by_ID, but the result is the raw N_PS text with
    ''' no prefix and no trimming.
    ''' </summary>
    Public Function Read_PS_N_by_ID(ByVal pRESIDENT_ID As Integer, ByVal pPS_ID As Integer) As String
        '--- READ_PS_N_BY_ID
        Dim da As SqlDataAdapter ' адаптер для выполнения команд к БД
        Dim ds As New DataSet ' датасет 
        Dim strSql As String
        Dim res As String
        res = ""
        strSql = "EXECUTE U_PS_SELECT_BY_ID  @RESIDENT_ID = " & pRESIDENT_ID.ToString() & _
                                                               ", @PS_ID       = " & pPS_ID.ToString()
        Try
            da = New SqlDataAdapter(strSql, gConString)
            da.Fill(ds)
            With ds
                If .Tables(0).Rows.Count > 0 Then
                    If Convert.IsDBNull(.Tables(0).Rows(0).Item("N_PS")) Then
                        res = ""
                    Else
                        res = ds.Tables(0).Rows(0).Item("N_PS").ToString()
                    End If
                End If
            End With
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT_BY_ID: " & vbCrLf & _
                    ex.Message.ToString(), "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
        Read_PS_N_by_ID = res
    End Function

    ''' <summary>
    ''' Caption for the certificate row that holds a supporting document: certificate SPR_ID, date
    ''' D_PRED and row NPP from U_SPR_CONFIRM_SELECT_BY_NPP. The null test is on PD_ID, and the
    ''' other columns are read only after it passes.
    ''' </summary>
    Public Function Read_SPR_CONFIRM_by_ID(ByVal pRESIDENT_ID As Integer, ByVal pPD_ID As Integer) As String
        '--- READ_SPR_CONFIRM_BY_ID
        Dim da As SqlDataAdapter ' адаптер для выполнения команд к БД
        Dim ds As New DataSet ' датасет 
        Dim strSql As String
        Dim res As String
        res = ""
        strSql = "EXECUTE U_SPR_CONFIRM_SELECT_BY_NPP  @RESIDENT_ID = " & pRESIDENT_ID.ToString() & _
                                                                ", @PD_ID       = " & pPD_ID.ToString()
        Try
            da = New SqlDataAdapter(strSql, gConString)
            da.Fill(ds)
            With ds
                If .Tables(0).Rows.Count > 0 Then
                    If Convert.IsDBNull(ds.Tables(0).Rows(0).Item("PD_ID")) Then
                        res = ""
                    Else
                        res = " Справка о подтверждающих документах - № " & _
                        ds.Tables(0).Rows(0).Item("SPR_ID").ToString().Trim() & _
                        "  от " & _
                        Format(ds.Tables(0).Rows(0).Item("D_PRED"), "dd.MM.yyyy") & _
                        " строка в справке № " & _
                        ds.Tables(0).Rows(0).Item("NPP").ToString()
                    End If
                End If
            End With
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_SELECT_BY_NPP (Read_SPR_CONFIRM_by_ID): " & vbCrLf & _
                     ex.Message.ToString(), "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
        Read_SPR_CONFIRM_by_ID = res
    End Function

    ''' <summary>
    ''' Runs the same procedure as Read_SPR_CONFIRM_by_ID with the same null test on PD_ID, but
    ''' describes the document itself: N_GTD trimmed and D_DOC converted with CDate, so a null D_DOC
    ''' ends in Catch with an empty result.
    ''' </summary>
    Public Function Read_PD_by_ID(ByVal pRESIDENT_ID As Integer, ByVal pPD_ID As Integer) As String
        '--- READ_PD_BY_ID
        Dim da As SqlDataAdapter ' адаптер для выполнения команд к БД
        Dim ds As New DataSet ' датасет 
        Dim strSql As String
        Dim res As String
        res = ""
        strSql = "EXECUTE U_SPR_CONFIRM_SELECT_BY_NPP  @RESIDENT_ID = " & pRESIDENT_ID.ToString() & _
                                                                ", @PD_ID       = " & pPD_ID.ToString()
        Try
            da = New SqlDataAdapter(strSql, gConString)
            da.Fill(ds)
            With ds
                If .Tables(0).Rows.Count > 0 Then
                    If Convert.IsDBNull(ds.Tables(0).Rows(0).Item("PD_ID")) Then
                        res = ""
                    Else
                        res = " Подтверждающий документ - № " & _
                        ds.Tables(0).Rows(0).Item("N_GTD").ToString().Trim() & _
                        "  от " & _
                        Format(CDate(ds.Tables(0).Rows(0).Item("D_DOC")), "dd.MM.yyyy")
                    End If
                End If
            End With
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_SELECT_BY_NPP (Read_PD_by_ID): " & vbCrLf & _
                     ex.Message.ToString(), "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
        Read_PD_by_ID = res
    End Function

    ''' <summary>
    ''' Caption for one row of a certificate on receipt of the national currency, looked up by
    ''' resident, certificate pSPR_ID and row pNPP through U_SPR_RUB_SELECT_BY_NPP. The text shows
    ''' SPR_ID, D_PRED and NPP as the procedure returned them, not the arguments.
    ''' </summary>
    Public Function Read_SPR_RUB_by_ID(ByVal pRESIDENT_ID As Integer, ByVal pSPR_ID As Integer, ByVal pNPP As Integer) As String
        '--- READ_SPR_RUB_BY_ID
        Dim da As SqlDataAdapter ' адаптер для выполнения команд к БД
        Dim ds As New DataSet ' датасет 
        Dim strSql As String
        Dim res As String
        res = ""
        strSql = "EXECUTE U_SPR_RUB_SELECT_BY_NPP  @RESIDENT_ID = " & pRESIDENT_ID.ToString() & _
                                                                ", @SPR_ID      = " & pSPR_ID.ToString() & _
                                                                ", @NPP         = " & pNPP.ToString()
        Try
            da = New SqlDataAdapter(strSql, gConString)
            da.Fill(ds)
            With ds
                If .Tables(0).Rows.Count > 0 Then
                    If Convert.IsDBNull(ds.Tables(0).Rows(0).Item("SPR_ID")) Then
                        res = ""
                    Else
                        res = " Справка о поступлении валюты РФ - № " & _
                        ds.Tables(0).Rows(0).Item("SPR_ID").ToString().Trim() & _
                        "  от " & _
                        Format(ds.Tables(0).Rows(0).Item("D_PRED"), "dd.MM.yyyy") & _
                        " строка в справке № " & _
                        ds.Tables(0).Rows(0).Item("NPP").ToString()
                    End If
                End If
            End With
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_RUB_SELECT_BY_NPP: " & vbCrLf & _
                     ex.Message.ToString(), "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
        Read_SPR_RUB_by_ID = res
    End Function

    ''' <summary>
    ''' Caption for a contract selected by resident, pDOG_ID and pDOG_NPP: N_DOG trimmed, D_DOG
    ''' converted with CDate and formatted, and then the NAMEP text appended untrimmed. A null
    ''' DOG_ID or no row gives an empty string.
    ''' </summary>
    Public Function Read_DOGOVOR_by_ID(ByVal pRESIDENT_ID As Integer, ByVal pDOG_ID As Integer, ByVal pDOG_NPP As Integer) As String
        '--- READ_DOGOVOR_BY_ID
        Dim da As SqlDataAdapter ' адаптер для выполнения команд к БД
        Dim ds As New DataSet ' датасет 
        Dim strSql As String
        Dim res As String
        res = ""
        strSql = "EXECUTE U_DOGOVOR_SELECT_BY_NPP  @RESIDENT_ID = " & pRESIDENT_ID.ToString() & _
                                                                ", @DOG_ID      = " & pDOG_ID.ToString() & _
                                                                ", @DOG_NPP     = " & pDOG_NPP.ToString()
        Try
            da = New SqlDataAdapter(strSql, gConString)
            da.Fill(ds)
            With ds
                If .Tables(0).Rows.Count > 0 Then
                    If Convert.IsDBNull(ds.Tables(0).Rows(0).Item("DOG_ID")) Then
                        res = ""
                    Else
                        res = " Договор № " & _
                        ds.Tables(0).Rows(0).Item("N_DOG").ToString().Trim() & _
                        "  от " & _
                        Format(CDate(ds.Tables(0).Rows(0).Item("D_DOG")), "dd.MM.yyyy") & _
                        "  с " & _
                        ds.Tables(0).Rows(0).Item("NAMEP").ToString()
                    End If
                End If
            End With
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_SELECT_BY_NPP: " & vbCrLf & _
                     ex.Message.ToString(), "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
        Read_DOGOVOR_by_ID = res
    End Function

    ''' <summary>
    ''' Caption for the currency-operations certificate row found by pVO_ID. It has the same layout
    ''' as the other certificate captions (SPR_ID, D_PRED, NPP), with SPR_ID as the null test.
    ''' </summary>
    Public Function Read_SPR_VAL_OPR_by_ID(ByVal pRESIDENT_ID As Integer, ByVal pVO_ID As Integer) As String
        '--- READ_SPR_VAL_OPR_BY_ID
        Dim da As SqlDataAdapter ' адаптер для выполнения команд к БД
        Dim ds As New DataSet ' датасет 
        Dim strSql As String
        Dim res As String
        res = ""
        strSql = "EXECUTE U_SPR_VAL_OPR_SELECT_BY_NPP  @RESIDENT_ID = " & pRESIDENT_ID.ToString() & _
                                                                ", @VO_ID       = " & pVO_ID.ToString()
        Try
            da = New SqlDataAdapter(strSql, gConString)
            da.Fill(ds)
            With ds
                If .Tables(0).Rows.Count > 0 Then
                    If Convert.IsDBNull(ds.Tables(0).Rows(0).Item("SPR_ID")) Then
                        res = ""
                    Else
                        res = " Справка о валютных операциях - № " & _
                        ds.Tables(0).Rows(0).Item("SPR_ID").ToString().Trim() & _
                        "  от " & _
                        Format(ds.Tables(0).Rows(0).Item("D_PRED"), "dd.MM.yyyy") & _
                        " строка в справке № " & _
                        ds.Tables(0).Rows(0).Item("NPP").ToString()
                    End If
                End If
            End With
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_SELECT_BY_NPP: " & vbCrLf & _
                     ex.Message.ToString(), "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
        Read_SPR_VAL_OPR_by_ID = res
    End Function

    ''' <summary>
    ''' Appends every NAME_DOC from U_GRAFIC_FILES_NAME_DOC_SELECT to Cmb and returns a status: 0
    ''' when at least one name was added, 8 when the procedure returned no rows, 16 when it failed.
    ''' Existing items are kept, so calling it twice lists each name twice. An error partway through
    ''' leaves the names added so far in place and still returns 16.
    ''' </summary>
    Public Function Read_GraficFilesNameDoc(ByRef Cmb As ComboBox) As Integer
        '--- READ_GRAFICFILESNAMEDOC
        Dim da As SqlDataAdapter ' адаптер для выполнения команд к БД
        Dim ds As New DataSet ' датасет 
        Dim strSql As String
        Dim I As Integer

        strSql = "EXECUTE U_GRAFIC_FILES_NAME_DOC_SELECT"
        Try
            da = New SqlDataAdapter(strSql, gConString)
            da.Fill(ds)
            With ds
                If .Tables(0).Rows.Count > 0 Then
                    For I = 0 To ds.Tables(0).Rows.Count - 1
                        Cmb.Items.Add(ds.Tables(0).Rows(I).Item("NAME_DOC"))
                    Next
                    Read_GraficFilesNameDoc = 0
                Else
                    Read_GraficFilesNameDoc = 8
                End If
            End With
        Catch ex As Exception
            Read_GraficFilesNameDoc = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_GRAFIC_FILES_NAME_DOC_SELECT: " & vbCrLf & _
                     ex.Message.ToString(), "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function
    ''' <summary>
    ''' Chooses the program for an extension given with its leading dot. Built-in defaults exist for
    ''' .doc/.rtf and for .jpg/.gif/.bmp, and any other extension starts empty. A non-blank entry
    ''' named "Viewer" plus the extension in section FILESVIEWER of the gCCFEASETFileName ini file
    ''' replaces the default. Example: ".pdf" reads key "Viewer.pdf", and if that entry is blank the
    ''' result is empty.
    ''' </summary>
    Public Function GetViewer(ByVal pExt As String) As String
        '--- GETVIEWER
        Const sSec = "FILESVIEWER"
        Dim TempStr As String

        TempStr = ""
        GetViewer = ""
        ' The default comparisons use pExt as passed; only the ini key is built from the trimmed
        ' extension.
        If pExt = ".doc" Or pExt = ".rtf" Then
            GetViewer = "winword.exe"
        ElseIf pExt = ".jpg" Or pExt = ".gif" Or pExt = ".bmp" Then
            GetViewer = "ACDSee7.exe"
        End If

        ' An error raised while reading the ini is ignored; TempStr then stays empty, so the
        ' default is kept.
        On Error Resume Next
        TempStr = GetPrivateIni(sSec, "Viewer" & pExt.Trim(), gCCFEASETFileName)
        On Error GoTo 0
        ' A value of only blanks counts as absent; a value that is found is returned trimmed.
        If TempStr.Trim().Length > 0 Then GetViewer = TempStr.Trim()
    End Function

    ''' <summary>
    ''' Returns an empty string for every extension; pExt is not read.
    ''' </summary>
    Public Function GetViewerFromReestr(ByVal pExt As String) As String
        '--- GETVIEWERFROMREESTR
        Dim RegStr As String

        RegStr = ""
        GetViewerFromReestr = ""
    End Function

    ''' <summary>
    ''' Checks that a file name was given and that the file exists, reporting either problem through
    ''' MsgError, then looks up a viewer for the file's extension with GetViewer. When a viewer is
    ''' found, its only action is a message box naming the file and the program; when none is found
    ''' it returns without any message.
    ''' </summary>
    Public Sub ShowByViewer(ByVal pFileName As String)
        '--- SHOWBYVIEWER
        Dim strPrVw As String
        If pFileName.Trim().Length > 0 Then
            If File.Exists(pFileName.Trim()) Then
                strPrVw = ""
                ' Path.GetExtension keeps the leading dot, which matches the form of the keys
                ' GetViewer compares against.
                strPrVw = GetViewer(Path.GetExtension(pFileName.Trim()).Trim())
                If (strPrVw.Trim().Length > 0) Then
                    Try
                        ' Any error from showing the message box is swallowed by the empty Catch
                        ' below.
                        MsgBox("Просмотр файла - " + Chr(13) + Chr(10) + pFileName + Chr(13) + Chr(10) + "с помощью программы - " + Chr(13) + Chr(10) + strPrVw.Trim())
                    Catch ex As Exception
                    End Try

                End If
            Else
                MsgError("Указанный файл не найден: " + Chr(13) + Chr(10) + pFileName.Trim, "Сообщение")
                Exit Sub
            End If
        Else
            MsgError("Не выбран файл для просмотра.", "Сообщение")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Opens the file with the program the shell associates with it; if Process.Start throws, it
    ''' falls back to OpenWithDialog with the caller's window handle pHndl. A missing name or a
    ''' missing file is reported through MsgError, just as in ShowByViewer.
    ''' </summary>
    Public Sub ShowByViewerFromReestr(ByVal pFileName As String, ByRef pHndl As IntPtr)
        '--- SHOWBYVIEWERFROMREESTR
        If pFileName.Trim().Length > 0 Then
            If File.Exists(pFileName.Trim()) Then
                Try
                    Process.Start(pFileName.Trim())
                Catch ex As Exception
                    OpenWithDialog(pHndl, 0, pFileName.Trim(), 0)
                Finally
                    ' Resets the cursor to the default on both paths, whether the file opened or
                    ' the fallback dialog was used.
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                End Try

            Else
                MsgError("Указанный файл не найден: " + Chr(13) + Chr(10) + pFileName.Trim, "Сообщение")
                Exit Sub
            End If
        Else
            MsgError("Не выбран файл для просмотра.", "Сообщение")
            Exit Sub
        End If
    End Sub
End Module
End Namespace
