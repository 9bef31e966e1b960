' Helpers for the VK module: one routine writes interface flags, window state and the current
' selection into a settings file and then ends the application, and the rest run stored procedures
' over the shared connection gConString. Each query helper builds a SqlDataAdapter, fills a
' DataSet and reads only its first table, and where one value is wanted, only the first row of
' that table. Each helper that reaches its query closes gConString in a Finally block, so the next
' caller starts with a closed connection. Failures are shown with MsgError and turned into a
' status code or a default value instead of being rethrown, so callers must check what comes back.
Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Module VK
    ''' <summary>
    ''' Saves settings to the "VK" section of gCCFEASETFileName through SetPrivateIni and then
    ''' terminates the process, so it never returns to its caller. Most boolean flags follow the
    ''' same pattern and are written as the text "1" when True and "0" otherwise. A later read of
    ''' the file must parse these strings back.
    ''' </summary>
    Public Sub SaveAndExit()
        ' Any failing write jumps straight to Save_err. Keys after the failing one are not
        ' written, and keys already written stay changed in the file.
        On Error GoTo Save_err
        ' Grid colour flags come first, one key per form or grid. Each key name is a fixed string
        ' that the code reading the file must match exactly.
        If FrmListPS.Priz_Color = True Then
            SetPrivateIni("VK", "ColorSetPs", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "ColorSetPs", "0", gCCFEASETFileName)
        End If
        If FrmOplata.Priz_Color = True Then
            SetPrivateIni("VK", "ColorSetOpl", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "ColorSetOpl", "0", gCCFEASETFileName)
        End If
        If FrmPD.Priz_Color = True Then
            SetPrivateIni("VK", "ColorSetPD", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "ColorSetPD", "0", gCCFEASETFileName)
        End If
        If FrmSPR_VAL_OPR.Priz_Color = True Then
            SetPrivateIni("VK", "ColorSetSprVO", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "ColorSetSprVO", "0", gCCFEASETFileName)
        End If
        If FrmSPR_RUB.Priz_Color = True Then
            SetPrivateIni("VK", "ColorSetSprPVRF", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "ColorSetSprPVRF", "0", gCCFEASETFileName)
        End If
        If FrmSPR_CONFIRM.Priz_Color = True Then
            SetPrivateIni("VK", "ColorSetSprPD", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "ColorSetSprPD", "0", gCCFEASETFileName)
        End If
        If FrmDOGOVOR_Contract.GridPS_Priz_Color = True Then
            SetPrivateIni("VK", "ColorSetPs_DOGOVOR_Contract", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "ColorSetPs_DOGOVOR_Contract", "0", gCCFEASETFileName)
        End If
        If FrmDOGOVOR_Credit.GridPS_Priz_Color = True Then
            SetPrivateIni("VK", "ColorSetPs_DOGOVOR_Credit", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "ColorSetPs_DOGOVOR_Credit", "0", gCCFEASETFileName)
        End If
        If FrmDOGOVOR_Contract.GridOPLATA_Priz_Color = True Then
            SetPrivateIni("VK", "ColorSetOpl_DOGOVOR_Contract", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "ColorSetOpl_DOGOVOR_Contract", "0", gCCFEASETFileName)
        End If
        If FrmDOGOVOR_Credit.GridOPLATA_Priz_Color = True Then
            SetPrivateIni("VK", "ColorSetOpl_DOGOVOR_Credit", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "ColorSetOpl_DOGOVOR_Credit", "0", gCCFEASETFileName)
        End If
        If FrmDOGOVOR_Contract.GridSPR_CONFIRM_Priz_Color = True Then
            SetPrivateIni("VK", "ColorSetSprPD_DOGOVOR", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "ColorSetSprPD_DOGOVOR", "0", gCCFEASETFileName)
        End If
        If FrmFiles.Priz_Color = True Then
            SetPrivateIni("VK", "ColorSetFiles", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "ColorSetFiles", "0", gCCFEASETFileName)
        End If
        ' Warning and printing options are read from public fields of FrmReportViewer, so they
        ' must hold the user's current choices when this runs.
        If FrmReportViewer.blnWarnAuto = True Then
            SetPrivateIni("VK", "WARNAUTO", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "WARNAUTO", "0", gCCFEASETFileName)
        End If
        If FrmReportViewer.blnWarnDZIOAuto = True Then
            SetPrivateIni("VK", "WARNDZIOAUTO", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "WARNDZIOAUTO", "0", gCCFEASETFileName)
        End If
        If FrmReportViewer.blnWarnPS_TO_PEREOFAuto = True Then
            SetPrivateIni("VK", "WARNPS_TO_PEREOFAUTO", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "WARNPS_TO_PEREOFAUTO", "0", gCCFEASETFileName)
        End If
        ' Numeric settings are stored as their CStr text, for example an intWarnDays of 30 is
        ' written as "30", rather than as a "1"/"0" flag.
        SetPrivateIni("VK", "WARNDAYS", CStr(FrmReportViewer.intWarnDays), gCCFEASETFileName)
        SetPrivateIni("VK", "WARNDZIODAYS", CStr(FrmReportViewer.intWarnDZIODays), gCCFEASETFileName)
        SetPrivateIni("VK", "ShowDB", CStr(gShowDB), gCCFEASETFileName)
        If FrmReportViewer.blnPrint_GR31PS_N_DOPSOGL = True Then
            SetPrivateIni("VK", "GR31PS_N_DOPSOGL", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "GR31PS_N_DOPSOGL", "0", gCCFEASETFileName)
        End If
        If FrmReportViewer.blnPrint_GR31VBK_N_DOPSOGL = True Then
            SetPrivateIni("VK", "GR31VBK_N_DOPSOGL", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "GR31VBK_N_DOPSOGL", "0", gCCFEASETFileName)
        End If
        If FrmReportViewer.blnPrint_Podpis_PS = True Then
            SetPrivateIni("VK", "PSPODPISI", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "PSPODPISI", "0", gCCFEASETFileName)
        End If
        If FrmReportViewer.blnPrint_Podpis_VBK = True Then
            SetPrivateIni("VK", "VBKPODPISI", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "VBKPODPISI", "0", gCCFEASETFileName)
        End If
        ' When blnConfirm_Podpis_VBK is True, VBKPODPISI is written again as "1", so its final
        ' value no longer depends on blnPrint_Podpis_VBK. For example, print False with confirm
        ' True leaves VBKPODPISI = "1" in the file.
        If FrmReportViewer.blnConfirm_Podpis_VBK = True Then
            SetPrivateIni("VK", "VBKPODPISI", "1", gCCFEASETFileName)
            SetPrivateIni("VK", "ConfirmPodpisVBK", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "ConfirmPodpisVBK", "0", gCCFEASETFileName)
        End If
        If FrmReportViewer.blnPrint_Podpis_SPR_VO = True Then
            SetPrivateIni("VK", "SPR_VO_PODPISI", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "SPR_VO_PODPISI", "0", gCCFEASETFileName)
        End If
        If FrmReportViewer.blnPrint_Podpis_SPR_PD = True Then
            SetPrivateIni("VK", "SPR_PD_PODPISI", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "SPR_PD_PODPISI", "0", gCCFEASETFileName)
        End If
        If FrmReportViewer.blnPrint_Podpis_SPR_PVRF = True Then
            SetPrivateIni("VK", "SPR_PVRF_PODPISI", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "SPR_PVRF_PODPISI", "0", gCCFEASETFileName)
        End If
        If FrmReportViewer.blnPrint_BankInfo_SPR_VO = True Then
            SetPrivateIni("VK", "SPR_VO_BANKINFO", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "SPR_VO_BANKINFO", "0", gCCFEASETFileName)
        End If
        If FrmReportViewer.blnPrint_BankInfo_SPR_PD = True Then
            SetPrivateIni("VK", "SPR_PD_BANKINFO", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "SPR_PD_BANKINFO", "0", gCCFEASETFileName)
        End If
        If FrmReportViewer.blnPrint_N_Page = True Then
            SetPrivateIni("VK", "VBKPrintNPage", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "VBKPrintNPage", "0", gCCFEASETFileName)
        End If
        If FrmReportViewer.blnPrint_N_PS = True Then
            SetPrivateIni("VK", "VBKPrintNPS", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "VBKPrintNPS", "0", gCCFEASETFileName)
        End If
        ' The two text values from FrmPodpisVBK are written exactly as they are held, with no
        ' conversion.
        SetPrivateIni("VK", "DOLVBK", FrmPodpisVBK.sDOLVBK, gCCFEASETFileName)
        SetPrivateIni("VK", "FIOVBK", FrmPodpisVBK.sFIOVBK, gCCFEASETFileName)
        If FrmReportViewer.blnPrintPS_1713U = True Then
            SetPrivateIni("VK", "PRINT_FORM_PS", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "PRINT_FORM_PS", "0", gCCFEASETFileName)
        End If
        ' Window size, position and state come from module-level strings, so whatever last updated
        ' them decides what is stored.
        SetPrivateIni("VK", "StartHeight", sStartHeight, gCCFEASETFileName)
        SetPrivateIni("VK", "StartWight", sStartWight, gCCFEASETFileName)
        SetPrivateIni("VK", "StartTop", s_Top, gCCFEASETFileName)
        SetPrivateIni("VK", "StartLeft", s_Left, gCCFEASETFileName)
        SetPrivateIni("VK", "WinStatus", s_WinStatus, gCCFEASETFileName)
        ' The current client and PS identifiers are stored as integer text, taken from whatever is
        ' selected at the moment of exit.
        SetPrivateIni("VK", "StartKlient", GetCurRESIDENT_ID().ToString, gCCFEASETFileName)
        SetPrivateIni("VK", "StartPS", GetCurPS_ID_From_Cmb().ToString, gCCFEASETFileName)
        ' Grid layout settings are saved at this point in the sequence, after the window and
        ' selection keys and before the clear-fields flags. If it fails, the error handler also
        ' catches it.
        SaveTuningForGridsBeforeExit()
        ' The Priz_Clear_Fields flags of the detail forms go under Clear_* keys, again as "1"/"0".
        If FrmBankD.Priz_Clear_Fields = True Then
            SetPrivateIni("VK", "Clear_Bank", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "Clear_Bank", "0", gCCFEASETFileName)
        End If
        If FrmUpolnomRD.Priz_Clear_Fields = True Then
            SetPrivateIni("VK", "Clear_Upolnomr", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "Clear_Upolnomr", "0", gCCFEASETFileName)
        End If
        If FrmSchetaD.Priz_Clear_Fields = True Then
            SetPrivateIni("VK", "Clear_Schet", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "Clear_Schet", "0", gCCFEASETFileName)
        End If
        If FrmIn_PartnerD.Priz_Clear_Fields = True Then
            SetPrivateIni("VK", "Clear_In_Part", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "Clear_In_Part", "0", gCCFEASETFileName)
        End If
        If FrmPS_Contract.Priz_Clear_Fields = True Then
            SetPrivateIni("VK", "Clear_PS_Kontrakt", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "Clear_PS_Kontrakt", "0", gCCFEASETFileName)
        End If
        If FrmPS_Credit.Priz_Clear_Fields = True Then
            SetPrivateIni("VK", "Clear_Ps_Kredit", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "Clear_Ps_Kredit", "0", gCCFEASETFileName)
        End If
        If FrmOplataD.Priz_Clear_Fields = True Then
            SetPrivateIni("VK", "Clear_Oplata", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "Clear_Oplata", "0", gCCFEASETFileName)
        End If
        If FrmPDD.Priz_Clear_Fields = True Then
            SetPrivateIni("VK", "Clear_PD", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "Clear_PD", "0", gCCFEASETFileName)
        End If
        If FrmSPR_VAL_OPRD.Priz_Clear_Fields = True Then
            SetPrivateIni("VK", "Clear_Spr_VO", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "Clear_Spr_VO", "0", gCCFEASETFileName)
        End If
        If FrmSPR_CONFIRMD.Priz_Clear_Fields = True Then
            SetPrivateIni("VK", "Clear_Spr_PD", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "Clear_Spr_PD", "0", gCCFEASETFileName)
        End If
        If FrmSPR_RUBD.Priz_Clear_Fields = True Then
            SetPrivateIni("VK", "Clear_Spr_RUB", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "Clear_Spr_RUB", "0", gCCFEASETFileName)
        End If
        If FrmOBESPECHD.Priz_Clear_Fields = True Then
            SetPrivateIni("VK", "Clear_Obespech", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "Clear_Obespech", "0", gCCFEASETFileName)
        End If
        If FrmKREDITD.Priz_Clear_Fields = True Then
            SetPrivateIni("VK", "Clear_Kredit", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "Clear_Kredit", "0", gCCFEASETFileName)
        End If
        If FrmISPOLNEND.Priz_Clear_Fields = True Then
            SetPrivateIni("VK", "Clear_Ispolnen", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "Clear_Ispolnen", "0", gCCFEASETFileName)
        End If
        If FrmDOGOVOR_Contract.Priz_Clear_Fields = True Then
            SetPrivateIni("VK", "Clear_DOGOVOR_Kontrakt", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "Clear_DOGOVOR_Kontrakt", "0", gCCFEASETFileName)
        End If
        If FrmDOGOVOR_Credit.Priz_Clear_Fields = True Then
            SetPrivateIni("VK", "Clear_DOGOVOR_Kredit", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "Clear_DOGOVOR_Kredit", "0", gCCFEASETFileName)
        End If
        ' On success the handler is turned off and End stops the application at once. No form
        ' closing logic after this point runs.
        On Error GoTo 0
        End
Save_err:
        ' The handler is switched off after reporting: any On Error statement clears Err, and the
        ' message would lose the cause.
        Beep()
        MsgBox("Ошибка записи информации в файл " & Chr(13) & Chr(10) & gCCFEASETFileName & Chr(13) & Chr(10) & Err.Description, MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Сообщение об ошибке")
        On Error GoTo 0
        End
    End Sub


    ''' <summary>
    ''' Looks up KOD_LAT for the code KODE and returns a status: 0 when a row was read, 8 when the
    ''' procedure returned no rows, 16 when the query failed. The result value goes through the
    ''' ByRef KOD_LAT.
    ''' </summary>
    Public Function VALW_GetKodLat(ByVal KODE As String, ByRef KOD_LAT As String) As Integer
        Dim da As New SqlDataAdapter
        Dim ds As New DataSet
        Try
            ' The code is bound as the parameter @KOD and handed to the procedure's own @KOD
            ' argument, so the value never goes into the SQL text.
            da = New SqlDataAdapter("EXECUTE U_VALW_SELECT_KODLAT @KOD= @KOD", gConString)
            ' If(KODE, "") turns a Nothing code into an empty string, so the parameter always gets
            ' a String value.
            da.SelectCommand.Parameters.AddWithValue("@KOD", If(KODE, ""))
            da.Fill(ds)
            ' No row: KOD_LAT is cleared and 8 is returned, so callers can tell "not found" apart
            ' from a failure (16).
            If ds.Tables(0).Rows.Count <= 0 Then 'нет не одной записи - странно
                KOD_LAT = ""
                Return 8
            End If
            ' A row with a NULL KOD_LAT still counts as success. The caller gets "???" with status
            ' 0, not an empty string.
            If System.Convert.IsDBNull(ds.Tables(0).Rows(0)("KOD_LAT")) Then
                KOD_LAT = "???"
            Else
                KOD_LAT = ds.Tables(0).Rows(0)("KOD_LAT").ToString.Trim
            End If
            ' Return from inside Try still runs the Finally block first, so the connection is
            ' closed on the success path too.
            Return 0
        Catch ex As Exception
            ' On an exception the status is 16 and KOD_LAT is not set here, and the error is shown
            ' to the user.
            VALW_GetKodLat = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_VALW_SELECT_KODLAT: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function


    ''' <summary>
    ''' Fills two combo boxes from U_OKSMT_SELECT with country names and codes. It returns 0 on
    ''' success, 8 with a message when the list is empty, and 16 when the query fails. Items are
    ''' appended to whatever the combos already hold.
    ''' </summary>
    Public Function CountryRead(ByRef CmbName As ComboBox, ByRef CmbKod As ComboBox) As Integer
        Dim adp As SqlDataAdapter
        Dim ds As New DataSet
        Dim Cnt As Integer

        Try
            adp = New SqlDataAdapter("EXECUTE U_OKSMT_SELECT", gConString)
            adp.Fill(ds)
            If ds.Tables(0).Rows.Count <= 0 Then
                CountryRead = 8
                MsgError("Заполните справочник Стран мира.", "Сообщение")
            Else
                ' Both lists are filled in one loop in row order, so index i in CmbName belongs
                ' with index i in CmbKod. For example, the third name matches the third code as
                ' long as neither combo held items before the call.
                For Cnt = 0 To ds.Tables(0).Rows.Count - 1
                    CmbName.Items.Add(ds.Tables(0).Rows(Cnt)("NAMES"))
                    CmbKod.Items.Add(ds.Tables(0).Rows(Cnt)("KOD"))
                Next
                CountryRead = 0
            End If
        Catch ex As Exception
            CountryRead = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_OKSMT_SELECT: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same source and status codes as CountryRead (0, 8, 16), but only the KOD column is added, to
    ''' a single combo box.
    ''' </summary>
    Public Function KODSRead(ByRef CmbKod As ComboBox) As Integer
        Dim adp As SqlDataAdapter
        Dim ds As New DataSet
        Dim Cnt As Integer
        Try
            adp = New SqlDataAdapter("EXECUTE U_OKSMT_SELECT", gConString)
            adp.Fill(ds)
            If ds.Tables(0).Rows.Count <= 0 Then
                KODSRead = 8
                MsgError("Заполните справочник Стран мира.", "Сообщение")
            Else
                For Cnt = 0 To ds.Tables(0).Rows.Count - 1
                    CmbKod.Items.Add(ds.Tables(0).Rows(Cnt)("KOD"))
                Next
                KODSRead = 0
            End If
        Catch ex As Exception
            KODSRead = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_OKSMT_SELECT: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Finds the contract for a client and a PS and returns its DOG_ID and DOG_NPP through the
    ''' ByRef parameters. The value 0 in both means none was found or the lookup did not run.
    ''' </summary>
    Public Sub GetDOGOVOR_forPS(ByRef pDOG_ID As Integer, ByRef pDOG_NPP As Integer, ByVal pRESIDENT_ID As Integer, ByVal pPS_ID As Integer)
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        ' Outputs are reset before any check, so every early exit and every failure leaves 0 in
        ' both, never stale values from the caller.
        pDOG_ID = 0
        pDOG_NPP = 0
        ' Or evaluates both conditions and skips the query if either id is not positive. For
        ' example, pPS_ID = 5 with pRESIDENT_ID = 0 returns 0 and 0 without touching the database.
        If pPS_ID <= 0 Or pRESIDENT_ID <= 0 Then Exit Sub
        Try
            ' Both ids are Integer parameters, and their decimal text is joined directly into the
            ' EXECUTE statement.
            da = New SqlDataAdapter("EXECUTE U_DOGOVOR_SELECT_BY_PS_ID" _
                                         & " @RESIDENT_ID    = " & pRESIDENT_ID.ToString _
                                         & ", @PS_ID          = " & pPS_ID.ToString _
                                     , gConString)
            da.Fill(ds)

            If ds.Tables(0).Rows.Count <= 0 Then 'нет ни одной записи в договоре на обслуживание по счету
                Exit Sub
            Else 'что-то есть 1-я запись - самая последняя по дате заключения договора
                ' Only the first row is used. If DOG_ID converts but DOG_NPP cannot, the exception
                ' is caught after pDOG_ID is already set, so pDOG_ID is non-zero while pDOG_NPP is
                ' still 0.
                pDOG_ID = CInt(ds.Tables(0).Rows(0)("DOG_ID"))
                pDOG_NPP = CInt(ds.Tables(0).Rows(0)("DOG_NPP"))
            End If
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_SELECT_BY_PS_ID: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Returns the RESIDENT_ID for an INN, or 0 when the INN is blank, when no row comes back, or
    ''' when the query fails. Callers cannot tell these three cases apart.
    ''' </summary>
    Public Function GetRESIDENT_ID_forINN(ByVal pINN As String) As Integer
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        GetRESIDENT_ID_forINN = 0

        ' An INN of only spaces trims to length 0, so it is treated as not given and no query
        ' runs.
        If pINN.Trim.Length = 0 Then 'не задан код. Ничего не нужно делать
            Exit Function
        End If
        Try
            ' The current application user name is also sent as @USER_ID, so the same INN may
            ' resolve differently for different users if the procedure filters on it.
            da = New SqlDataAdapter("EXECUTE U_RESIDENTS_SELECT_BY_INN @INN      = @INN, @USER_ID  = @USER_ID", gConString)
            da.SelectCommand.Parameters.AddWithValue("@INN", pINN.ToString)
            da.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName.ToString)
            da.Fill(ds)

            If ds.Tables(0).Rows.Count <= 0 Then 'нет не одной записи - странно
                Exit Function
            Else
                ' When several rows match, only the first one in the procedure's order is used.
                GetRESIDENT_ID_forINN = CInt(ds.Tables(0).Rows(0)("RESIDENT_ID"))
            End If
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_RESIDENTS_SELECT_BY_INN: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns SCHET_ID for one SPR_VAL_OPR record, with both ids passed as strings. The result is
    ''' 0 for blank or "0" input, no row, a NULL SCHET_ID, or a failed query.
    ''' </summary>
    Public Function GetSCHET_ID_forSPR_VAL_OPR(ByVal pRESIDENT_ID As String, ByVal pSPR_ID As String) As Integer
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        GetSCHET_ID_forSPR_VAL_OPR = 0

        ' Each id is trimmed before it is compared. For example, pSPR_ID = " 0 " becomes "0", so
        ' the function returns 0 without calling the procedure.
        If pRESIDENT_ID.Trim.Length = 0 Or pSPR_ID.Trim.Length = 0 Or pRESIDENT_ID.Trim = "0" Or pSPR_ID.Trim = "0" Then
            Exit Function
        End If
        Try
            da = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_SELECT_BY_ID" _
                                     & " @RESIDENT_ID  = @RESIDENT_ID" _
                                     & ", @SPR_ID       = @SPR_ID" _
                                     , gConString)
            ' The ids are passed as string-valued parameters, so the server converts them to the
            ' procedure's declared types.
            da.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", pRESIDENT_ID.ToString)
            da.SelectCommand.Parameters.AddWithValue("@SPR_ID", pSPR_ID.ToString)
            da.Fill(ds)
            If ds.Tables(0).Rows.Count > 0 Then 'Что-то в таблице SPR_VAL_OPR есть
                ' A NULL SCHET_ID leaves the 0 default in place rather than raising an error from
                ' CInt.
                If Not System.Convert.IsDBNull(ds.Tables(0).Rows(0)("SCHET_ID")) Then
                    GetSCHET_ID_forSPR_VAL_OPR = CInt(ds.Tables(0).Rows(0)("SCHET_ID"))
                End If
            End If
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_SELECT_BY_ID: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as GetSCHET_ID_forSPR_VAL_OPR, but it returns KODS_IN_BANK as text. An empty
    ''' string means blank or "0" input, no row, a NULL column, or a failed query.
    ''' </summary>
    Public Function GetKODS_IN_BANK_forSPR_VAL_OPR(ByVal pRESIDENT_ID As String, ByVal pSPR_ID As String) As String
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        GetKODS_IN_BANK_forSPR_VAL_OPR = ""

        ' The input guard matches the SCHET_ID lookup, so both helpers skip the database for the
        ' same inputs.
        If pRESIDENT_ID.Trim.Length = 0 Or pSPR_ID.Trim.Length = 0 Or pRESIDENT_ID.Trim = "0" Or pSPR_ID.Trim = "0" Then
            Exit Function
        End If
        Try
            da = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_SELECT_BY_ID" _
                                     & " @RESIDENT_ID  = @RESIDENT_ID" _
                                     & ", @SPR_ID       = @SPR_ID" _
                                     , gConString)
            da.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", pRESIDENT_ID.ToString)
            da.SelectCommand.Parameters.AddWithValue("@SPR_ID", pSPR_ID.ToString)
            da.Fill(ds)

            If ds.Tables(0).Rows.Count > 0 Then 'Что-то в таблице SPR_VAL_OPR есть
                ' Only a non-NULL value replaces the empty default. CStr returns the column text
                ' without trimming.
                If Not System.Convert.IsDBNull(ds.Tables(0).Rows(0)("KODS_IN_BANK")) Then
                    GetKODS_IN_BANK_forSPR_VAL_OPR = CStr(ds.Tables(0).Rows(0)("KODS_IN_BANK"))
                End If
            End If


        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_SELECT_BY_ID: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

End Module
End Namespace
