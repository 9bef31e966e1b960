' Looks up bank IDs and fills Windows Forms combo boxes with accounts, payment records, contracts,
' residents and operation or collateral codes, all read by running stored procedures over the
' shared gConString through a SqlDataAdapter. Each list method follows the same path: it builds
' the EXECUTE text, fills a DataSet, copies one column of DS.Tables(0) into the combo's Items, and
' returns a code. The code is 0 on success, 8 when the procedure returned no rows, and 16 when an
' exception was caught and reported through MsgError. Every Try block closes gConString in
' Finally, so the connection is released even when Fill throws. Combo items are only ever appended
' here, so the caller must clear the combo if a refill should not stack on the old entries.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Module VK

    ''' <summary>
    ''' Returns the BANK_ID of the first row that U_BANKS_SELECT_BY_REGNUM returns for the
    ''' registration number, and 0 when the number is blank, no row matches, or the call fails.
    ''' Callers cannot tell these three cases apart from the result alone.
    ''' </summary>
    Public Function GetBANK_ID_forREGNUM(ByVal pREG_NUM As String) As Integer

        Dim DA As SqlDataAdapter
        Dim DS As New DataSet
        Dim ReturnValue As Integer = 0


        Dim StrSQL As String


        ' A blank or all-space number jumps straight to ExitSub with ReturnValue still 0, so the
        ' database is not touched and the Finally block does not run.
        If pREG_NUM.Trim.Length = 0 Then
            GoTo ExitSub

        End If


        Try


            StrSQL = "EXECUTE U_BANKS_SELECT_BY_REGNUM @REGNUM  = @REGNUM"


            DA = New SqlDataAdapter(StrSQL, gConString)
            ' The registration number goes in as a bound parameter rather than being spliced into
            ' the EXECUTE text.
            DA.SelectCommand.Parameters.AddWithValue("@REGNUM", pREG_NUM.ToString)

            DA.Fill(DS)

            ' Only the first row is read; any further rows for the same number are ignored.
            If DS.Tables(0).Rows.Count > 0 Then ReturnValue = CInt(DS.Tables(0).Rows(0)("BANK_ID"))


        Catch ex As Exception

            MsgError("Ошибка при выполнении хранимой процедуры U_BANKS_SELECT_BY_REGNUM: " + vbCrLf + ex.Message.ToString, "Сообщение об ошибке")

        Finally


            ' Runs after both success and failure, so the connection is closed before the value is
            ' assigned at ExitSub.
            gConString.Close()
        End Try

ExitSub:
        GetBANK_ID_forREGNUM = ReturnValue

    End Function

    ''' <summary>
    ''' Loads the current resident's account numbers (N_SCHET, trimmed) into CmbSchet. A pBANK_ID of
    ''' 0 means all banks, and any other value restricts the list to that bank; the resident comes
    ''' from GetCurRESIDENT_ID in both cases.
    ''' </summary>
    Public Function Read_Schet(ByRef CmbSchet As System.Windows.Forms.ComboBox, ByRef DS As DataSet, pBANK_ID As Integer) As Integer

        Dim DA As SqlDataAdapter
        Dim i As Integer
        Dim rc As Integer

        Try

            ' Zero selects U_SCHET_SELECT with the resident only, and a non-zero value selects the
            ' BY_BANK_ID variant with both IDs concatenated into the text. For example, resident 7
            ' and bank 3 give "... @RESIDENT_ID = 7 ,  @BANK_ID = 3".
            If pBANK_ID = 0 Then

                DA = New SqlDataAdapter("EXECUTE U_SCHET_SELECT  @RESIDENT_ID = " + GetCurRESIDENT_ID().ToString, gConString)
            Else
                DA = New SqlDataAdapter("EXECUTE U_SCHET_SELECT_BY_BANK_ID" _
                                        & "  @RESIDENT_ID = " + GetCurRESIDENT_ID().ToString _
                                        & " ,  @BANK_ID = " + pBANK_ID.ToString, gConString)

            End If


            ' DS is not cleared here, so whatever the caller's DataSet already holds stays in it
            ' alongside the new rows.
            DA.Fill(DS)

            ' An empty result returns 8 without a message and leaves the combo untouched.
            If DS.Tables(0).Rows.Count <= 0 Then
                rc = 8
                GoTo ExitSub
            End If

            ' Combo index i lines up with DS.Tables(0) row i only when the combo starts empty,
            ' which callers need if they map a selected index back to a row.
            For i = 0 To DS.Tables(0).Rows.Count - 1

                CmbSchet.Items.Add(DS.Tables(0).Rows(i).Item("N_SCHET").ToString.Trim)
            Next
            rc = 0


        Catch ex As Exception

            ' Any exception, including a missing N_SCHET column, lands here and returns 16 after
            ' the error box is shown.
            rc = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_SCHET_SELECT...: " + vbCrLf + ex.Message.ToString, "Сообщение об ошибке")

        Finally

            gConString.Close()
        End Try
ExitSub:
        Read_Schet = rc

    End Function

    ''' <summary>
    ''' Fills the account list used for reports. The resident, bank and rouble flag are passed in
    ''' explicitly instead of being read from the current resident, and the list is also filtered by
    ''' the application user name.
    ''' </summary>
    Public Function Read_Schet_For_Otchet(ByRef pCmbSchet As System.Windows.Forms.ComboBox, ByRef pDS As DataSet, pRESIDENT_ID As Integer, pBANK_ID As Integer, pFLAG_RUB As Integer) As Integer

        Dim DA As SqlDataAdapter
        Dim i As Integer
        Dim rc As Integer

        Try


            DA = New SqlDataAdapter("EXECUTE U_SCHET_SELECT_FOR_REPORTS" _
                                    & "  @RESIDENT_ID = " + CStr(pRESIDENT_ID) _
                                    & " ,  @BANK_ID       = " + pBANK_ID.ToString _
                                    & " ,  @FLAG_RUB      = " + pFLAG_RUB.ToString _
                                    & " ,  @USER_ID       = @USER_ID", gConString)
            ' Only @USER_ID is bound as a parameter; the three integer arguments are already
            ' written into the command text.
            DA.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName)

            ' Clearing pDS first makes DS.Tables(0) hold only this call's rows, so the list is not
            ' mixed with an earlier fill.
            pDS.Clear()
            DA.Fill(pDS)

            If pDS.Tables(0).Rows.Count <= 0 Then
                rc = 8
                GoTo ExitSub
            End If

            For i = 0 To pDS.Tables(0).Rows.Count - 1

                pCmbSchet.Items.Add(pDS.Tables(0).Rows(i).Item("N_SCHET").ToString.Trim)
            Next
            rc = 0


        Catch ex As Exception

            rc = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_SCHET_SELECT_FOR_REPORTS: " + vbCrLf + ex.Message.ToString, "Сообщение об ошибке")

        Finally

            gConString.Close()
        End Try
ExitSub:
        Read_Schet_For_Otchet = rc

    End Function

    ''' <summary>
    ''' Lists the payment record numbers (N_PS) of the given resident for report forms.
    ''' </summary>
    Public Function Read_PS_For_Otchet(ByRef pCmbPS As System.Windows.Forms.ComboBox, ByRef pDS As DataSet, pRESIDENT_ID As Integer) As Integer

        Dim DA As SqlDataAdapter
        Dim i As Integer
        Dim rc As Integer

        ' A missing resident, 0 or negative, clears both the DataSet and the combo and returns 0,
        ' because rc was never set. An empty selection therefore reads as success, unlike an empty
        ' query result, which returns 8.
        If pRESIDENT_ID <= 0 Then

            pDS.Clear()
            pCmbPS.Items.Clear()

            GoTo ExitSub
        End If

        Try


            DA = New SqlDataAdapter("EXECUTE U_PS_SELECT @RESIDENT_ID = " + CStr(pRESIDENT_ID), gConString)

            pDS.Clear()
            DA.Fill(pDS)

            If pDS.Tables(0).Rows.Count <= 0 Then
                rc = 8
                GoTo ExitSub
            End If

            For i = 0 To pDS.Tables(0).Rows.Count - 1

                ' N_PS is added as a string without trimming, unlike the account lists, which trim
                ' N_SCHET.
                pCmbPS.Items.Add(pDS.Tables(0).Rows(i).Item("N_PS").ToString)
            Next
            rc = 0


        Catch ex As Exception

            rc = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT: " + vbCrLf + ex.Message.ToString, "Сообщение об ошибке")

        Finally

            gConString.Close()
        End Try
ExitSub:
        Read_PS_For_Otchet = rc

    End Function

    ''' <summary>
    ''' Fills a contract combo for a resident, filtered by a contract-kind set. It uses the same
    ''' report procedure as Read_DOGOVOR_For_Reports, but without a partner or user, and it also has
    ''' the early exit for resident &lt;= 0.
    ''' </summary>
    Public Function Read_DOGOVOR_By_Resident_Old(ByRef pCmbDOGOVOR As System.Windows.Forms.ComboBox, ByRef pDS As DataSet, pRESIDENT_ID As Integer, pSET_VID_KONTR As String) As Integer

        Dim DA As SqlDataAdapter
        Dim i As Integer
        Dim rc As Integer


        Dim StrSQL As String


        ' As in Read_PS_For_Otchet, a non-positive resident clears the DataSet and the combo and
        ' returns 0 without querying.
        If pRESIDENT_ID <= 0 Then

            pDS.Clear()
            pCmbDOGOVOR.Items.Clear()

            GoTo ExitSub
        End If

        Try


            StrSQL = "EXECUTE U_DOGOVOR_SELECT_FOR_REPORTS " _
                    & " @RESIDENT_ID      = " & pRESIDENT_ID.ToString _
                    & ", @SET_VID_KONTR    = @SET_VID_KONTR"

            DA = New SqlDataAdapter(StrSQL, gConString)
            ' The contract-kind set is trimmed and upper-cased before binding, so " ab" and "AB"
            ' are sent to the procedure as the same value.
            DA.SelectCommand.Parameters.AddWithValue("@SET_VID_KONTR", pSET_VID_KONTR.Trim.ToUpper)

            pDS.Clear()
            DA.Fill(pDS)

            If pDS.Tables(0).Rows.Count <= 0 Then
                rc = 8
                GoTo ExitSub
            End If

            For i = 0 To pDS.Tables(0).Rows.Count - 1

                ' Each entry reads "Договор № <N_KONTR>  от <D_KONTR as dd.MM.yyyy>  с <NAMEP>".
                ' CDate throws on a null D_KONTR, which sends the whole call to the Catch block
                ' with code 16.
                pCmbDOGOVOR.Items.Add("Договор № " _
                                   & pDS.Tables(0).Rows(i).Item("N_KONTR").ToString.Trim _
                                   & "  от " _
                                   & Format(CDate(pDS.Tables(0).Rows(i).Item("D_KONTR")), "dd.MM.yyyy") _
                                   & "  с " _
                                   & pDS.Tables(0).Rows(i).Item("NAMEP").ToString.Trim)

            Next
            rc = 0


        Catch ex As Exception

            rc = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_SELECT_FOR_REPORTS: " + vbCrLf + ex.Message.ToString, "Сообщение об ошибке")

        Finally

            gConString.Close()
        End Try
ExitSub:
        Read_DOGOVOR_By_Resident_Old = rc

    End Function

    ''' <summary>
    ''' Builds the same contract labels as Read_DOGOVOR_By_Resident_Old, but also passes the partner
    ''' and user. It has no guard on the resident, so 0 is sent to the procedure as is.
    ''' </summary>
    Public Function Read_DOGOVOR_For_Reports(ByRef pCmbDOGOVOR As System.Windows.Forms.ComboBox,
                                    ByRef pDS As DataSet,
                                    pRESIDENT_ID As Integer,
                                    pPARTNER_ID As Integer,
                                    pSET_VID_KONTR As String) As Integer

        Dim DA As SqlDataAdapter
        Dim i As Integer
        Dim rc As Integer

        Try


            ' The resident and partner IDs are concatenated into the text, while @SET_VID_KONTR
            ' and @USER_ID are bound below; the names in the text must match the parameter names
            ' exactly.
            DA = New SqlDataAdapter("EXECUTE U_DOGOVOR_SELECT_FOR_REPORTS " _
                                    & " @RESIDENT_ID      = " & pRESIDENT_ID.ToString _
                                    & ", @PARTNER_ID       = " & pPARTNER_ID.ToString _
                                    & ", @SET_VID_KONTR    = @SET_VID_KONTR" _
                                    & ",  @USER_ID          = @USER_ID", gConString)
            DA.SelectCommand.Parameters.AddWithValue("@SET_VID_KONTR", pSET_VID_KONTR.Trim.ToUpper)
            DA.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName)

            pDS.Clear()
            DA.Fill(pDS)

            If pDS.Tables(0).Rows.Count <= 0 Then
                rc = 8
                GoTo ExitSub
            End If

            For i = 0 To pDS.Tables(0).Rows.Count - 1

                pCmbDOGOVOR.Items.Add("Договор № " _
                                   & pDS.Tables(0).Rows(i).Item("N_KONTR").ToString.Trim _
                                   & "  от " _
                                   & Format(CDate(pDS.Tables(0).Rows(i).Item("D_KONTR")), "dd.MM.yyyy") _
                                   & "  с " _
                                   & pDS.Tables(0).Rows(i).Item("NAMEP").ToString.Trim)

            Next
            rc = 0


        Catch ex As Exception

            rc = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_SELECT_FOR_REPORTS: " + vbCrLf + ex.Message.ToString, "Сообщение об ошибке")

        Finally

            gConString.Close()
        End Try
ExitSub:
        Read_DOGOVOR_For_Reports = rc

    End Function

    ''' <summary>
    ''' Lists the names (NAMER, trimmed) of the residents available to the application user into
    ''' CmbResidents.
    ''' </summary>
    Public Function Read_Residents(ByRef CmbResidents As System.Windows.Forms.ComboBox, ByRef DS As DataSet) As Integer


        Dim DA As SqlDataAdapter
        Dim i As Integer
        Dim rc As Integer

        Try


            DA = New SqlDataAdapter("EXECUTE U_RESIDENTS_SELECT_BY_USER_ID  @USER_ID = @USER_ID", gConString)
            DA.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName)

            ' As in Read_Schet, the caller's DataSet is filled without being cleared first.
            DA.Fill(DS)

            If DS.Tables(0).Rows.Count <= 0 Then
                rc = 8
                GoTo ExitSub
            End If

            For i = 0 To DS.Tables(0).Rows.Count - 1

                CmbResidents.Items.Add(DS.Tables(0).Rows(i).Item("NAMER").ToString.Trim)
            Next
            rc = 0


        Catch ex As Exception

            rc = 16
            ' This method alone reports ex.ToString, which includes the exception type and stack
            ' trace, rather than just ex.Message.
            MsgError("Ошибка при выполнении хранимой процедуры U_RESIDENTS_SELECT_BY_USER_ID: " + vbCrLf + ex.ToString, "Сообщение об ошибке")

        Finally

            gConString.Close()
        End Try
ExitSub:
        Read_Residents = rc


    End Function

    ''' <summary>
    ''' Loads rouble account numbers, all banks when pBANK_ID is 0 and one bank otherwise. Unlike
    ''' Read_Schet, it clears DS first and tells the user when the list is empty.
    ''' </summary>
    Public Function Read_Rub_Schet(ByRef CmbSchet As System.Windows.Forms.ComboBox, ByRef DS As DataSet, pBANK_ID As Integer) As Integer

        Dim DA As SqlDataAdapter
        Dim i As Integer
        Dim rc As Integer

        Try
            If pBANK_ID = 0 Then

                DA = New SqlDataAdapter("EXECUTE U_SCHET_RUB_SELECT  @RESIDENT_ID = " + GetCurRESIDENT_ID().ToString, gConString)
            Else

                DA = New SqlDataAdapter("EXECUTE U_SCHET_RUB_SELECT_BY_BANK_ID" _
                        & "  @RESIDENT_ID = " + GetCurRESIDENT_ID().ToString _
                        & " ,  @BANK_ID = " + pBANK_ID.ToString, gConString)

            End If

            DS.Clear()
            DA.Fill(DS)

            ' An empty result still returns 8, but first shows an information box whose wording
            ' depends on whether a bank was chosen. The combo is filled only in the Else branch.
            If DS.Tables(0).Rows.Count <= 0 Then
                rc = 8
                If pBANK_ID = 0 Then
                    MsgBox("Список рублёвых счетов Участника ВЭД пуст.", vbOKOnly + vbInformation, "Сообщение")
                Else
                    MsgBox("В выбранном уполномоченном Банке список рублёвых счетов Участника ВЭД пуст.", vbOKOnly + vbInformation, "Сообщение")
                End If

            Else

                For i = 0 To DS.Tables(0).Rows.Count - 1

                    CmbSchet.Items.Add(DS.Tables(0).Rows(i).Item("N_SCHET").ToString.Trim)
                Next
                rc = 0

            End If

        Catch ex As Exception

            rc = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_SCHET_RUB_SELECT...: " + vbCrLf + ex.Message.ToString, "Сообщение об ошибке")

        Finally

            gConString.Close()
        End Try
ExitSub:
        Read_Rub_Schet = rc

    End Function

#Region " Обычные платежные требования "

    ''' <summary> Чтение номеров (кодов лицевых счетов) платежных требований для заполнения выпадающего списка номеров платежных требований на форме регистрации платёжного требования </summary>
    Public Function Read_PS(ByRef CmbPS As System.Windows.Forms.ComboBox, ByRef DS As DataSet) As Integer

        Dim DA As SqlDataAdapter
        Dim i As Integer
        Dim rc As Integer

        Try


            ' The resident again comes from GetCurRESIDENT_ID, so the list follows whichever
            ' resident is current at call time.
            DA = New SqlDataAdapter("EXECUTE U_PS_VALW_SELECT  @RESIDENT_ID = " + GetCurRESIDENT_ID().ToString, gConString)

            DS.Clear()
            DA.Fill(DS)

            For i = 0 To DS.Tables(0).Rows.Count - 1

                CmbPS.Items.Add(DS.Tables(0).Rows(i).Item("N_PS").ToString)

            Next
            ' rc is set to 0 after the loop and then overwritten with 8 for an empty table. Either
            ' way no message is shown, and the outcome matches the other methods.
            rc = 0

            If DS.Tables(0).Rows.Count <= 0 Then
                rc = 8

            End If

        Catch ex As Exception

            rc = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_VALW_SELECT: " + vbCrLf + ex.Message.ToString, "Сообщение об ошибке")

        Finally

            gConString.Close()
        End Try
ExitSub:
        Read_PS = rc

    End Function

    ''' <summary> Чтение номеров (кодов лицевых счетов) платежных требований для заполнения выпадающего списка номеров платежных требований на форме регистрации платёжного требования </summary>
    ''' <param name="pRESIDENT_ID">Код участника ВЭД</param>
    Public Function Read_PS_By_Resident(ByRef pCmbPS As System.Windows.Forms.ComboBox,
                               ByRef pDS As DataSet, pRESIDENT_ID As Integer) As Integer

        Dim DA As SqlDataAdapter
        Dim i As Integer
        Dim rc As Integer

        Try


            ' The resident is passed in rather than read from the current selection, and there is
            ' no guard on values <= 0, unlike Read_PS_For_Otchet.
            DA = New SqlDataAdapter("EXECUTE U_PS_SELECT @RESIDENT_ID = " + CStr(pRESIDENT_ID), gConString)

            pDS.Clear()
            DA.Fill(pDS)


            For i = 0 To pDS.Tables(0).Rows.Count - 1

                ' The raw N_PS cell object is added rather than its string, so the combo shows
                ' whatever that value's ToString returns.
                pCmbPS.Items.Add(pDS.Tables(0).Rows(i).Item("N_PS"))
            Next
            rc = 0

            If pDS.Tables(0).Rows.Count <= 0 Then
                rc = 8

            End If

        Catch ex As Exception

            rc = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT: " + vbCrLf + ex.Message.ToString, "Сообщение об ошибке")

        Finally

            gConString.Close()
        End Try
ExitSub:
        Read_PS_By_Resident = rc

    End Function

    ''' <summary>
    ''' Fills CmbVIDOP with every KOD from U_VIDOP_SELECT called without arguments. It uses its own
    ''' local DataSet, so the caller only receives the combo items.
    ''' </summary>
    Public Function Read_VIDOP_Old(ByRef CmbVIDOP As System.Windows.Forms.ComboBox) As Integer


        Dim DA As SqlDataAdapter
        Dim DS As New Data.DataSet
        Dim i As Integer
        Dim rc As Integer

        Try


            DA = New SqlDataAdapter("EXECUTE U_VIDOP_SELECT ", gConString)

            DA.Fill(DS)

            ' An empty list is reported to the user through MsgError before returning 8.
            If DS.Tables(0).Rows.Count <= 0 Then
                rc = 8
                MsgError("Справочник видов операций пуст.", "Сообщение")
                GoTo ExitSub

            End If

            For i = 0 To DS.Tables(0).Rows.Count - 1

                CmbVIDOP.Items.Add(DS.Tables(0).Rows(i).Item("KOD"))
            Next
            rc = 0


        Catch ex As Exception

            rc = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_VIDOP_SELECT: " + vbCrLf + ex.ToString, "Сообщение об ошибке")

        Finally

            gConString.Close()
        End Try
ExitSub:
        Read_VIDOP_Old = rc

    End Function

    Public Function Read_VIDOP_DS_FOR_OTCHET(ByRef CmbVIDOP As System.Windows.Forms.ComboBox, ByRef DS As DataSet,
                              pTypePS As String, pD_DOC As String) As Integer


        Dim DA As SqlDataAdapter
        Dim i As Integer
        Dim rc As Integer

        Try


            ' IIf evaluates both of its arguments, so FormatDateForSQL is called with the trimmed
            ' date even when the blank check chooses "NULL".
            DA = New SqlDataAdapter("EXECUTE U_VIDOP_SELECT" _
                                    & " @PRIZ_OTCHET  = '" & "1" _
                                    & "',  @TYPE         = @TYPE" _
                                    & ",  @D_DOC        = " & IIf(pD_DOC.Trim.Length = 0, "NULL", FormatDateForSQL(pD_DOC.Trim)), gConString)
            DA.SelectCommand.Parameters.AddWithValue("@TYPE", pTypePS.Trim)

            DS.Clear()
            DA.Fill(DS)

            If DS.Tables(0).Rows.Count <= 0 Then
                rc = 8
                MsgError("Справочник видов операций пуст.", "Сообщение")
                GoTo ExitSub

            End If

            For i = 0 To DS.Tables(0).Rows.Count - 1

                CmbVIDOP.Items.Add(DS.Tables(0).Rows(i).Item("KOD"))
            Next
            rc = 0


        Catch ex As Exception

            rc = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_VIDOP_SELECT: " + vbCrLf + ex.Message.ToString, "Сообщение об ошибке")

        Finally

            gConString.Close()
        End Try
ExitSub:
        Read_VIDOP_DS_FOR_OTCHET = rc

    End Function

    Public Function Read_VIDOP_DS_2(ByRef CmbVIDOP As System.Windows.Forms.ComboBox, ByRef DS As DataSet,
                              pTypePS As String, pD_DOC As String) As Integer


        Dim DA As SqlDataAdapter
        Dim i As Integer
        Dim rc As Integer
        Dim strError As String

        Dim pTypePS_for_spr As String = "NULL"


        Try

            ' Maps the payment type to a category: "1" to "4" and "9" become "1", "5" and "6"
            ' become "2", and "0" or any other value becomes "0". For example, pTypePS "6" sends
            ' @TYPE = 2, and "7" sends @TYPE = 0.
            Select Case pTypePS

                Case "0"
                    pTypePS_for_spr = "0"

                Case "1", "2", "3", "4", "9"
                    pTypePS_for_spr = "1"

                Case "5", "6"
                    pTypePS_for_spr = "2"

                Case Else
                    pTypePS_for_spr = "0"

            End Select

            ' The mapped category is concatenated unquoted, so it reaches the procedure as a
            ' number. The date handling is the same as in Read_VIDOP_DS_FOR_OTCHET.
            DA = New SqlDataAdapter("EXECUTE U_VIDOP_SELECT " _
                                    & " @PRIZ_OTCHET  = '" & "0" _
                                    & "',  @TYPE         = " & pTypePS_for_spr.Trim _
                                    & ",  @D_DOC        = " & IIf(pD_DOC.Trim.Length = 0, "NULL", FormatDateForSQL(pD_DOC.Trim)), gConString)

            DS.Clear()
            DA.Fill(DS)

            If DS.Tables(0).Rows.Count <= 0 Then
                rc = 8


                ' Groups the types the same way as the mapping above, so the message names the
                ' contract or credit-agreement flag only for the types whose category depends on
                ' that flag.
                Select Case pTypePS

                    Case "0"
                        strError = "В Перечне валютных и иных операций резидентов и нерезидентов отсутствует информация."

                    Case "1", "2", "3", "4", "9"
                        strError = "В Перечне валютных и иных операций резидентов и нерезидентов отсутствует информация или" & vbCrLf _
                            & "для всех кодов видов валютных операций снят признак использования в Платежах и Справках по ПС (контракты)."

                    Case "5", "6"
                        strError = "В Перечне валютных и иных операций резидентов и нерезидентов отсутствует информация или" & vbCrLf _
                            & "для всех кодов видов валютных операций снят признак использования в Платежах и Справках по ПС (кредитные договоры)."
                    Case Else
                        strError = "В Перечне валютных и иных операций резидентов и нерезидентов отсутствует информация."
                End Select

                MsgError(strError, "Сообщение")
                GoTo ExitSub

            End If

            For i = 0 To DS.Tables(0).Rows.Count - 1

                CmbVIDOP.Items.Add(DS.Tables(0).Rows(i).Item("KOD"))
            Next
            rc = 0


        Catch ex As Exception

            rc = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_VIDOP_SELECT: " + vbCrLf + ex.Message.ToString, "Сообщение об ошибке")

        Finally

            gConString.Close()
        End Try
ExitSub:
        Read_VIDOP_DS_2 = rc

    End Function

    ''' <summary>
    ''' Fills CmbKODOB with KOD values from U_VIDOB_SELECT through a local DataSet. An empty result
    ''' is reported with a message and returns 8.
    ''' </summary>
    Public Function Read_VIDOB(ByRef CmbKODOB As System.Windows.Forms.ComboBox) As Integer


        Dim DA As SqlDataAdapter
        Dim DS As New Data.DataSet
        Dim i As Integer
        Dim rc As Integer

        Try


            DA = New SqlDataAdapter("EXECUTE U_VIDOB_SELECT", gConString)

            DA.Fill(DS)

            If DS.Tables(0).Rows.Count <= 0 Then
                rc = 8
                MsgError("Справочник видов обеспечений пуст.", "Сообщение")
                GoTo ExitSub

            End If

            For i = 0 To DS.Tables(0).Rows.Count - 1

                CmbKODOB.Items.Add(DS.Tables(0).Rows(i).Item("KOD"))
            Next
            rc = 0


        Catch ex As Exception

            rc = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_VIDOB_SELECT: " + vbCrLf + ex.Message.ToString, "Сообщение об ошибке")

        Finally

            gConString.Close()
        End Try
ExitSub:
        Read_VIDOB = rc

    End Function


#End Region

End Module
End Namespace
