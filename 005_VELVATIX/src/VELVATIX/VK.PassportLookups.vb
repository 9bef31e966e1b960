' Reads single values and reference lists from SQL Server through stored procedures, and also
' holds two code checks and a registry probe. Each database method builds an EXECUTE string from
' integer arguments, fills a DataSet through a SqlDataAdapter on the shared gConString connection,
' reads only the first result table, and closes gConString in a Finally block. Lookup functions
' return a default ("" or 0) when no row comes back or the call fails. List loaders append one
' column per row to a control and return 0 when rows were found, 8 for an empty result and 16 for
' an exception, reporting problems through MsgError.
Imports System.Data.SqlClient
Imports Microsoft.Win32

Namespace VELVATIX
Partial Module VK

    ''' <summary>
    ''' Returns the PRIZ_138 column of the record that U_PS_SELECT_BY_ID finds for the given
    ''' resident and PS_ID, or "" when no row comes back or the call fails.
    ''' </summary>
    Public Function DefPRIZ_138_For_PS(ByVal pRESIDENT_ID As Integer, ByVal pPS_ID As Integer) As String
        Dim SqlDtd As SqlDataAdapter
        Dim DS As New DataSet
        ' Sets the default result first, so both the empty-result path and the Catch path fall
        ' through to "".
        DefPRIZ_138_For_PS = ""
        Try
            SqlDtd = New SqlDataAdapter("EXECUTE U_PS_SELECT_BY_ID " & _
                                        " @RESIDENT_ID = " & pRESIDENT_ID.ToString & _
                                        ", @PS_ID      = " & pPS_ID.ToString _
                                        , gConString)
            SqlDtd.Fill(DS)
            ' Only the first row is read; any further rows are ignored.
            If DS.Tables(0).Rows.Count > 0 Then
                DefPRIZ_138_For_PS = DS.Tables(0).Rows(0).Item("PRIZ_138")
            End If
        Catch er As Exception
            Call MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT_BY_ID: " & vbCrLf & er.ToString, "Сообщение об ошибке")
        Finally
            ' Runs after success and after a caught error, so gConString is closed once the call
            ' ends either way.
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the record's D_CLOSE as text, using the same procedure call as DefPRIZ_138_For_PS.
    ''' The result is "" when there is no row, when D_CLOSE is null, or when the call fails.
    ''' </summary>
    Public Function DefD_CLOSE_For_PS(ByVal pRESIDENT_ID As Integer, ByVal pPS_ID As Integer) As String
        Dim SqlDtd As SqlDataAdapter
        Dim DS As New DataSet
        DefD_CLOSE_For_PS = ""
        Try
            SqlDtd = New SqlDataAdapter("EXECUTE U_PS_SELECT_BY_ID " & _
                                        " @RESIDENT_ID = " & pRESIDENT_ID.ToString & _
                                        ", @PS_ID      = " & pPS_ID.ToString _
                                        , gConString)
            SqlDtd.Fill(DS)
            If DS.Tables(0).Rows.Count > 0 Then
                ' A null D_CLOSE yields "" and does not reach Format.
                If TypeIsNull(DS.Tables(0).Rows(0).Item("D_CLOSE")) Then
                    DefD_CLOSE_For_PS = ""
                Else
                    ' Produces a two-digit day, a two-digit month and a four-digit year separated
                    ' by dots.
                    DefD_CLOSE_For_PS = Format(DS.Tables(0).Rows(0).Item("D_CLOSE"), "dd.MM.yyyy")
                End If
            End If
        Catch er As Exception
            Call MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT_BY_ID: " & vbCrLf & er.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as DefPRIZ_138_For_PS, but reads PRIZ_138 from the record
    ''' U_SPR_VAL_OPR_SELECT_BY_ID returns for the resident and SPR_ID.
    ''' </summary>
    Public Function DefPRIZ_138_For_SPR_VAL_OPR(ByVal pRESIDENT_ID As Integer, ByVal pSPR_ID As Integer) As String
        Dim SqlDtd As SqlDataAdapter
        Dim DS As New DataSet
        DefPRIZ_138_For_SPR_VAL_OPR = ""
        Try
            SqlDtd = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_SELECT_BY_ID " & _
                                        " @RESIDENT_ID = " & pRESIDENT_ID.ToString & _
                                        ", @SPR_ID      = " & pSPR_ID.ToString _
                                        , gConString)
            SqlDtd.Fill(DS)
            If DS.Tables(0).Rows.Count > 0 Then
                DefPRIZ_138_For_SPR_VAL_OPR = DS.Tables(0).Rows(0).Item("PRIZ_138")
            End If
        Catch er As Exception
            Call MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_SELECT_BY_ID: " & vbCrLf & er.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function


    ''' <summary>
    ''' Finds the PS_ID tied to a PD_ID for the current resident, taken from GetCurRESIDENT_ID
    ''' rather than from a parameter. Returns 0 when there is no row, when PS_ID is null, or on
    ''' error.
    ''' </summary>
    Public Function DefPS_ID_For_PD(ByVal pPD_ID As Integer) As Integer
        Dim SQLadapter As SqlDataAdapter
        Dim DS As New DataSet
        DefPS_ID_For_PD = 0
        Try
            ' The inner Try catches and reports the failure. The outer Try exists only so that its
            ' Finally closes the connection after the Catch has run.
            Try
                SQLadapter = New SqlDataAdapter("EXECUTE U_SPR_CONFIRM_SELECT_BY_NPP " & _
                                                " @RESIDENT_ID = " & GetCurRESIDENT_ID.ToString & _
                                                ", @PD_ID       = " & pPD_ID.ToString, gConString)
                SQLadapter.Fill(DS)
                If DS.Tables(0).Rows.Count > 0 Then
                    ' Leaves the default 0 in place when the first row's PS_ID is null.
                    If Not TypeIsNull(DS.Tables(0).Rows(0).Item("PS_ID")) Then
                        DefPS_ID_For_PD = DS.Tables(0).Rows(0).Item("PS_ID")
                    End If
                End If
            Catch er As Exception
                DefPS_ID_For_PD = 0
                Call MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_SELECT_BY_NPP (DefPS_ID_For_PD): " & vbCrLf & er.Message.ToString, "Сообщение об ошибке")
            End Try
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the BANK_ID of an account for the current resident, or 0.
    ''' </summary>
    Public Function DefBANK_ID_For_Schet(ByVal pSCHET_ID As Integer) As Integer
        Dim SQLadapter As SqlDataAdapter
        Dim DS As New DataSet
        DefBANK_ID_For_Schet = 0
        Try
            Try
                SQLadapter = New SqlDataAdapter("EXECUTE U_SCHET_SELECT_BY_ID " & _
                                                " @RESIDENT_ID = " & GetCurRESIDENT_ID.ToString & _
                                                ", @SCHET_ID    = " & pSCHET_ID.ToString, gConString)
                SQLadapter.Fill(DS)

                ' Requires exactly one row. Zero rows or two or more rows both give 0, so an
                ' ambiguous match is treated like no match.
                If DS.Tables(0).Rows.Count = 1 Then
                    DefBANK_ID_For_Schet = DS.Tables(0).Rows(0).Item("BANK_ID")
                Else
                    DefBANK_ID_For_Schet = 0
                End If
            Catch er As Exception
                DefBANK_ID_For_Schet = 0

                Call MsgError("Ошибка при выполнении хранимой процедуры U_SCHET_SELECT_BY_ID: " & vbCrLf & er.Message.ToString, "Сообщение об ошибке")
            End Try
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Decides from the 20th character of a PS number whether it counts as a contract. The accepted
    ''' codes are 1, 2, 3, 4 and 9, the same set that IsVidDogovorKontract accepts.
    ''' </summary>
    Public Function IsNumberPSKontract(ByVal NumberPS As String) As Boolean
        Dim vid As String

        ' Mid is 1-based, so this takes the 20th character. For a string shorter than 20
        ' characters it yields an empty string, which fails the test and gives False.
        vid = Mid(NumberPS, 20, 1)

        If (vid = "1" Or vid = "2" Or vid = "3" Or vid = "4" Or vid = "9") Then
            IsNumberPSKontract = True
        Else
            IsNumberPSKontract = False
        End If

    End Function

    ''' <summary>
    ''' Applies the same code set (1, 2, 3, 4 or 9) to a contract-kind value given directly, with no
    ''' character extraction. For example, "3" gives True and "5" gives False.
    ''' </summary>
    Public Function IsVidDogovorKontract(ByVal pVID_KONTR As String) As Boolean

        If (pVID_KONTR = "1" Or pVID_KONTR = "2" Or pVID_KONTR = "3" Or pVID_KONTR = "4" Or pVID_KONTR = "9") Then
            IsVidDogovorKontract = True
        Else
            IsVidDogovorKontract = False
        End If

    End Function

    ''' <summary>
    ''' Probes the InstallRoot registry keys under HKEY_LOCAL_MACHINE from 12.0 down to 8.0 and
    ''' stops at the first one whose folder contains EXCEL.EXE. ExcelVersion receives that step's
    ''' label. Both outputs stay "" when no key exists.
    ''' </summary>
    Public Sub ExcelPathandVersion(ByRef ExcelPath As String, ByRef ExcelVersion As String)
        ExcelPath = ""
        ExcelVersion = ""

        ' Each step reads the "Path" value and closes its key before touching the file system.
        Dim key12 As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\12.0\\Excel\\InstallRoot")
        If Not key12 Is Nothing Then
            ExcelPath = key12.GetValue("Path")
            key12.Close()
            ' Ensures the path ends with a backslash so that "EXCEL.EXE" can be appended directly.
            If ExcelPath.Trim.Length > 0 Then
                If ExcelPath.Trim.Substring(ExcelPath.Trim.Length - 1, 1) <> "\" Then
                    ExcelPath = ExcelPath & "\"
                End If
            End If
            ' ExcelPath is assigned even when the file check fails. It can therefore hold a probed
            ' folder while ExcelVersion is still empty, and a later step overwrites it.
            If System.IO.File.Exists(ExcelPath & "EXCEL.EXE") Then
                ExcelVersion = "Office 2005"
            End If
        End If

        ' Each later step runs only while no version has been found, so the newer keys take
        ' priority.
        If ExcelVersion.Trim.Length = 0 Then
            Dim key11 As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\11.0\\Excel\\InstallRoot")
            If Not key11 Is Nothing Then
                ExcelPath = key11.GetValue("Path")
                key11.Close()
                If ExcelPath.Trim.Length > 0 Then
                    If ExcelPath.Trim.Substring(ExcelPath.Trim.Length - 1, 1) <> "\" Then
                        ExcelPath = ExcelPath & "\"
                    End If
                End If
                If System.IO.File.Exists(ExcelPath & "EXCEL.EXE") Then
                    ExcelVersion = "Office 2003"
                End If
            End If
        End If

        If ExcelVersion.Trim.Length = 0 Then
            Dim key10 As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\10.0\\Excel\\InstallRoot")
            If Not key10 Is Nothing Then
                ExcelPath = key10.GetValue("Path")
                key10.Close()
                If ExcelPath.Trim.Length > 0 Then
                    If ExcelPath.Trim.Substring(ExcelPath.Trim.Length - 1, 1) <> "\" Then
                        ExcelPath = ExcelPath & "\"
                    End If
                End If
                If System.IO.File.Exists(ExcelPath & "EXCEL.EXE") Then
                    ExcelVersion = "Office XP"
                End If
            End If
        End If

        If ExcelVersion.Trim.Length = 0 Then
            Dim key9 As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\9.0\\Excel\\InstallRoot")
            If Not key9 Is Nothing Then
                ExcelPath = key9.GetValue("Path")
                key9.Close()
                If ExcelPath.Trim.Length > 0 Then
                    If ExcelPath.Trim.Substring(ExcelPath.Trim.Length - 1, 1) <> "\" Then
                        ExcelPath = ExcelPath & "\"
                    End If
                End If
                If System.IO.File.Exists(ExcelPath & "EXCEL.EXE") Then
                    ExcelVersion = "Office 2000"
                End If
            End If
        End If

        If ExcelVersion.Trim.Length = 0 Then
            Dim key8 As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Office\\8.0\\Excel\\InstallRoot")
            If Not key8 Is Nothing Then
                ExcelPath = key8.GetValue("Path")
                key8.Close()
                If ExcelPath.Trim.Length > 0 Then
                    If ExcelPath.Trim.Substring(ExcelPath.Trim.Length - 1, 1) <> "\" Then
                        ExcelPath = ExcelPath & "\"
                    End If
                End If
                If System.IO.File.Exists(ExcelPath & "EXCEL.EXE") Then
                    ExcelVersion = "Office 98"
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads the KOD column of U_VID_USLUG_SELECT into the combo box and keeps the rows in DS for
    ''' later lookups. Combo items are appended, and existing entries are not removed.
    ''' </summary>
    Public Function Read_VID_USLUG_DS(ByRef CmbVID_USLUG As ComboBox, ByRef DS As DataSet) As Integer
        Dim SqlDtd As SqlDataAdapter
        Dim i As Integer

        Try
            Try
                SqlDtd = New SqlDataAdapter("EXECUTE U_VID_USLUG_SELECT ", gConString)

                ' Clearing DS first keeps it holding only this call's rows, so row i matches the
                ' i-th item added in this call.
                DS.Clear()
                SqlDtd.Fill(DS)

                If DS.Tables(0).Rows.Count > 0 Then

                    For i = 0 To DS.Tables(0).Rows.Count - 1
                        CmbVID_USLUG.Items.Add(DS.Tables(0).Rows(i).Item("KOD"))
                    Next

                    Read_VID_USLUG_DS = 0
                Else
                    ' Exit Function inside the Try still runs the outer Finally, so the connection
                    ' is closed on the empty path as well.
                    Read_VID_USLUG_DS = 8
                    Call MsgError("Справочник видов работ, услуг, результатов интеллектуальной деятельности пуст.", "Сообщение")
                    Exit Function
                End If

            Catch er As Exception
                Read_VID_USLUG_DS = 16
                Call MsgError("Ошибка при выполнении хранимой процедуры U_VID_USLUG_SELECT: " & vbCrLf & er.Message.ToString, "Сообщение об ошибке")
            End Try
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Appends each bank's NAMEB to the combo box, with DS holding the matching rows. Returns 0, 8
    ''' or 16 as described above.
    ''' </summary>
    Public Function Read_Banks_DS(ByRef CmbBanks As ComboBox, ByRef DS As DataSet) As Integer
        Dim SqlDtd As SqlDataAdapter
        Dim i As Integer

        Try
            Try
                SqlDtd = New SqlDataAdapter("EXECUTE U_BANKS_SELECT ", gConString)

                DS.Clear()
                SqlDtd.Fill(DS)

                If DS.Tables(0).Rows.Count > 0 Then

                    For i = 0 To DS.Tables(0).Rows.Count - 1
                        CmbBanks.Items.Add(DS.Tables(0).Rows(i).Item("NAMEB"))
                    Next

                    Read_Banks_DS = 0
                Else
                    ' Unlike the other loaders, an empty bank list returns 8 without showing a
                    ' message.
                    Read_Banks_DS = 8
                    Exit Function
                End If

            Catch er As Exception
                Read_Banks_DS = 16
                Call MsgError("Ошибка при выполнении хранимой процедуры U_BANKS_SELECT: " & vbCrLf & er.Message.ToString, "Сообщение об ошибке")
            End Try
        Finally
            gConString.Close()
        End Try

    End Function

    ''' <summary>
    ''' Same as Read_Banks_DS, but puts a blank entry first so the combo box can show "no bank".
    ''' </summary>
    Public Function Read_Banks_DS2(ByRef CmbBanks As ComboBox, ByRef DS As DataSet) As Integer
        Dim SqlDtd As SqlDataAdapter
        Dim i As Integer

        Try
            Try
                SqlDtd = New SqlDataAdapter("EXECUTE U_BANKS_SELECT ", gConString)

                DS.Clear()
                SqlDtd.Fill(DS)

                If DS.Tables(0).Rows.Count > 0 Then

                    ' Because of this blank entry, combo index i + 1 corresponds to DS row i. For
                    ' example, selecting index 3 refers to row 2, and index 0 means no selection.
                    CmbBanks.Items.Add("")

                    For i = 0 To DS.Tables(0).Rows.Count - 1
                        CmbBanks.Items.Add(DS.Tables(0).Rows(i).Item("NAMEB"))
                    Next

                    Read_Banks_DS2 = 0
                Else
                    Read_Banks_DS2 = 8
                    Exit Function
                End If

            Catch er As Exception
                Read_Banks_DS2 = 16
                Call MsgError("Ошибка при выполнении хранимой процедуры U_BANKS_SELECT: " & vbCrLf & er.Message.ToString, "Сообщение об ошибке")
            End Try
        Finally
            gConString.Close()
        End Try

    End Function

    ''' <summary>
    ''' Appends the NAMEP column of U_IN_PART_SELECT to the combo box and returns 0, 8 or 16. An
    ''' empty result shows no message.
    ''' </summary>
    Public Function Read_InPartner_DS(ByRef pCmb As ComboBox, ByRef pDS As DataSet) As Integer
        Dim SqlDtd As SqlDataAdapter
        Dim i As Integer

        Try
            Try
                SqlDtd = New SqlDataAdapter("EXECUTE U_IN_PART_SELECT ", gConString)

                pDS.Clear()
                SqlDtd.Fill(pDS)

                If pDS.Tables(0).Rows.Count > 0 Then
                    For i = 0 To pDS.Tables(0).Rows.Count - 1
                        pCmb.Items.Add(pDS.Tables(0).Rows(i).Item("NAMEP"))
                    Next
                    Read_InPartner_DS = 0
                Else
                    Read_InPartner_DS = 8
                    Exit Function
                End If

            Catch er As Exception
                Read_InPartner_DS = 16
                Call MsgError("Ошибка при выполнении хранимой процедуры U_IN_PART_SELECT: " & vbCrLf & er.Message.ToString, "Сообщение об ошибке")
            End Try
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Appends the KOD column of U_VID_DIRECTION_SELECT to the combo box and shows a message when
    ''' the directory is empty.
    ''' </summary>
    Public Function Read_VID_DIRECTION(ByRef cmbVID_DIRECTION As ComboBox, ByRef DS As DataSet) As Integer

        Dim SqlDtd As SqlDataAdapter
        Dim i As Integer
        Try
            Try
                SqlDtd = New SqlDataAdapter("EXECUTE U_VID_DIRECTION_SELECT", gConString)
                ' DS is filled without being cleared first, so rows already in it stay and the new
                ' rows are added to them.
                SqlDtd.Fill(DS)

                If DS.Tables(0).Rows.Count > 0 Then
                    For i = 0 To DS.Tables(0).Rows.Count - 1
                        cmbVID_DIRECTION.Items.Add(DS.Tables(0).Rows(i).Item("KOD"))
                    Next

                    Read_VID_DIRECTION = 0
                Else
                    Read_VID_DIRECTION = 8
                    Call MsgError("Справочник направлений платежа при оплате работ, услуг, результатов интеллектуальной деятельности пуст.", "Сообщение")
                    Exit Function
                End If

            Catch er As Exception
                Read_VID_DIRECTION = 16
                Call MsgError("Ошибка при выполнении хранимой процедуры U_VID_DIRECTION_SELECT: " & vbCrLf & er.Message.ToString, "Сообщение об ошибке")
            End Try
        Finally
            gConString.Close()
        End Try

    End Function

    ''' <summary>
    ''' Appends the NAME_TYPE column of U_TYPES_SCHETS_SELECT to the combo box, with DS cleared and
    ''' refilled first.
    ''' </summary>
    Public Function Types_SchetRead(ByRef CmbType As ComboBox, ByRef DS As DataSet) As Integer
        Dim SQLadapter As SqlDataAdapter
        Dim i As Integer

        Try
            Try

                SQLadapter = New SqlDataAdapter("EXECUTE U_TYPES_SCHETS_SELECT ", gConString)

                DS.Clear()
                SQLadapter.Fill(DS)

                If DS.Tables(0).Rows.Count > 0 Then

                    For i = 0 To DS.Tables(0).Rows.Count - 1
                        CmbType.Items.Add(DS.Tables(0).Rows(i).Item("NAME_TYPE"))
                    Next

                    Types_SchetRead = 0
                Else
                    Types_SchetRead = 8
                    Call MsgError("Справочник видов счетов пуст.", "Сообщение")
                    Exit Function
                End If

            Catch er As Exception
                Types_SchetRead = 16
                Call MsgError("Ошибка при выполнении хранимой процедуры U_TYPES_SCHETS_SELECT: " & vbCrLf & er.Message.ToString, "Сообщение об ошибке")
            End Try
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Fills any control exposing an Items.Add method, since ChkList is typed as Object and bound
    ''' at run time. Each entry combines code and name. DS is not cleared before filling.
    ''' </summary>
    Public Function Read_VID_USLUG_ForCheckedListBox(ByRef ChkList As Object, ByRef DS As DataSet) As Integer
        Dim SqlDtd As SqlDataAdapter
        Dim i As Integer

        Try
            Try
                SqlDtd = New SqlDataAdapter("EXECUTE U_VID_USLUG_SELECT ", gConString)
                SqlDtd.Fill(DS)

                If DS.Tables(0).Rows.Count > 0 Then

                    For i = 0 To DS.Tables(0).Rows.Count - 1
                        ' Builds each entry as KOD, then " - ", then NAME_USLUG. For example, code
                        ' "01" with name "Design" gives "01 - Design".
                        ChkList.Items.Add(DS.Tables(0).Rows(i).Item("KOD") & " - " & DS.Tables(0).Rows(i).Item("NAME_USLUG"))
                    Next

                    Read_VID_USLUG_ForCheckedListBox = 0
                Else
                    Read_VID_USLUG_ForCheckedListBox = 8
                    Call MsgError("Справочник видов работ, услуг, результатов интеллектуальной деятельности пуст.", "Сообщение")
                    Exit Function
                End If

            Catch er As Exception
                Read_VID_USLUG_ForCheckedListBox = 16
                ' Reports er.ToString, which includes the stack trace, where most loaders show
                ' only er.Message.
                Call MsgError("Ошибка при выполнении хранимой процедуры U_VID_USLUG_SELECT: " & vbCrLf & er.ToString, "Сообщение об ошибке")
            End Try
        Finally
            gConString.Close()
        End Try

    End Function

End Module
End Namespace
