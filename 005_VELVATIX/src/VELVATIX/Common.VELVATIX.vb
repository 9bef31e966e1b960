Option Strict Off
Option Explicit On

' The main program's part of Module Common. The helpers it shares with NSI (MsgError, CheckQuotes,
' FormatDate*, Filtr*/FormatInput*, ReadCCFEAINI, CheckSecurity, MakeConnectionString, ...) come from
' 003_NSI/src/Common.vb, linked into App.vbproj; both parts stand in the root namespace beside
' Module [GLOBAL], whose globals they share. What only the main program reads is here.
Partial Module Common
    Public Const OK As Integer = 0

    ''' <summary>
    ''' Reads back from gCCFEASETFileName what SaveAndExit (VK_Module.vb), FrmTunerOplataD and
    ''' FrmTunerSPR_CONFIRMD write, and the working folders FrmTuner (TUNING.exe) sets. A key that is
    ''' absent leaves the setting at its declared default. Returns OK, or 16 when the file can't be read.
    ''' </summary>
    Public Function ReadCCFEASET() As Integer
        Dim st As String

        On Error GoTo ReadCCFEASETError
        gPathProtokol = ReadPathSET("PathProtokol")
        gPathToBanks = ReadPathSET("PathToBanks")
        gPathTemp = ReadPathSET("PathTemp")
        gPathStreamPrint = ReadPathSET("PathStream")

        'Размеры и положение главного окна
        st = GetPrivateIni("VK", "StartWight", gCCFEASETFileName)
        If st.Length > 0 And IsNumeric(st) Then
            If CInt(st) > 600 Then sStartWight = st Else sStartWight = "728"
        Else
            sStartWight = "728"
        End If
        st = GetPrivateIni("VK", "StartHeight", gCCFEASETFileName)
        If st.Length > 0 And IsNumeric(st) Then
            If CInt(st) > 200 Then sStartHeight = st Else sStartHeight = "500"
        Else
            sStartHeight = "500"
        End If
        st = GetPrivateIni("VK", "StartTop", gCCFEASETFileName)
        If st.Length > 0 And IsNumeric(st) Then
            If CInt(st) > -14 Then s_Top = st Else s_Top = "140"
        Else
            s_Top = "140"
        End If
        st = GetPrivateIni("VK", "StartLeft", gCCFEASETFileName)
        If st.Length > 0 And IsNumeric(st) Then
            If CInt(st) > -14 Then s_Left = st Else s_Left = "94"
        Else
            s_Left = "94"
        End If
        ' "0" minimized, "1" normal, "2" maximized (QuestBeforeExit)
        st = GetPrivateIni("VK", "WinStatus", gCCFEASETFileName)
        If st = "0" Or st = "2" Then s_WinStatus = st Else s_WinStatus = "1"

        'Участник ВЭД и ПС при запуске
        st = GetPrivateIni("VK", "StartKlient", gCCFEASETFileName)
        If IsNumeric(st) Then gStartKlient = CInt(st)
        st = GetPrivateIni("VK", "StartPS", gCCFEASETFileName)
        If IsNumeric(st) Then gStartPS = CInt(st)
        st = GetPrivateIni("VK", "ShowDB", gCCFEASETFileName)
        If IsNumeric(st) Then gShowDB = CInt(st)

        'Цветовая поддержка списков
        FrmListPS.Priz_Color = ReadFlagSET("ColorSetPs", FrmListPS.Priz_Color)
        FrmOplata.Priz_Color = ReadFlagSET("ColorSetOpl", FrmOplata.Priz_Color)
        FrmPD.Priz_Color = ReadFlagSET("ColorSetPD", FrmPD.Priz_Color)
        FrmSPR_VAL_OPR.Priz_Color = ReadFlagSET("ColorSetSprVO", FrmSPR_VAL_OPR.Priz_Color)
        FrmSPR_RUB.Priz_Color = ReadFlagSET("ColorSetSprPVRF", FrmSPR_RUB.Priz_Color)
        FrmSPR_CONFIRM.Priz_Color = ReadFlagSET("ColorSetSprPD", FrmSPR_CONFIRM.Priz_Color)
        FrmDOGOVOR_Contract.GridPS_Priz_Color = ReadFlagSET("ColorSetPs_DOGOVOR_Contract", FrmDOGOVOR_Contract.GridPS_Priz_Color)
        FrmDOGOVOR_Credit.GridPS_Priz_Color = ReadFlagSET("ColorSetPs_DOGOVOR_Credit", FrmDOGOVOR_Credit.GridPS_Priz_Color)
        FrmDOGOVOR_Contract.GridOPLATA_Priz_Color = ReadFlagSET("ColorSetOpl_DOGOVOR_Contract", FrmDOGOVOR_Contract.GridOPLATA_Priz_Color)
        FrmDOGOVOR_Credit.GridOPLATA_Priz_Color = ReadFlagSET("ColorSetOpl_DOGOVOR_Credit", FrmDOGOVOR_Credit.GridOPLATA_Priz_Color)
        FrmDOGOVOR_Contract.GridSPR_CONFIRM_Priz_Color = ReadFlagSET("ColorSetSprPD_DOGOVOR", FrmDOGOVOR_Contract.GridSPR_CONFIRM_Priz_Color)
        FrmFiles.Priz_Color = ReadFlagSET("ColorSetFiles", FrmFiles.Priz_Color)

        'Контроль сроков
        FrmReportViewer.blnWarnAuto = ReadFlagSET("WARNAUTO", FrmReportViewer.blnWarnAuto)
        FrmReportViewer.blnWarnDZIOAuto = ReadFlagSET("WARNDZIOAUTO", FrmReportViewer.blnWarnDZIOAuto)
        FrmReportViewer.blnWarnPS_TO_PEREOFAuto = ReadFlagSET("WARNPS_TO_PEREOFAUTO", FrmReportViewer.blnWarnPS_TO_PEREOFAuto)
        st = GetPrivateIni("VK", "WARNDAYS", gCCFEASETFileName)
        If IsNumeric(st) Then FrmReportViewer.intWarnDays = CInt(st)
        st = GetPrivateIni("VK", "WARNDZIODAYS", gCCFEASETFileName)
        If IsNumeric(st) Then FrmReportViewer.intWarnDZIODays = CInt(st)

        'Печать
        FrmReportViewer.blnPrint_GR31PS_N_DOPSOGL = ReadFlagSET("GR31PS_N_DOPSOGL", FrmReportViewer.blnPrint_GR31PS_N_DOPSOGL)
        FrmReportViewer.blnPrint_GR31VBK_N_DOPSOGL = ReadFlagSET("GR31VBK_N_DOPSOGL", FrmReportViewer.blnPrint_GR31VBK_N_DOPSOGL)
        FrmReportViewer.blnPrint_Podpis_PS = ReadFlagSET("PSPODPISI", FrmReportViewer.blnPrint_Podpis_PS)
        FrmReportViewer.blnPrint_Podpis_VBK = ReadFlagSET("VBKPODPISI", FrmReportViewer.blnPrint_Podpis_VBK)
        FrmReportViewer.blnConfirm_Podpis_VBK = ReadFlagSET("ConfirmPodpisVBK", FrmReportViewer.blnConfirm_Podpis_VBK)
        FrmReportViewer.blnPrint_Podpis_SPR_VO = ReadFlagSET("SPR_VO_PODPISI", FrmReportViewer.blnPrint_Podpis_SPR_VO)
        FrmReportViewer.blnPrint_Podpis_SPR_PD = ReadFlagSET("SPR_PD_PODPISI", FrmReportViewer.blnPrint_Podpis_SPR_PD)
        FrmReportViewer.blnPrint_Podpis_SPR_PVRF = ReadFlagSET("SPR_PVRF_PODPISI", FrmReportViewer.blnPrint_Podpis_SPR_PVRF)
        FrmReportViewer.blnPrint_BankInfo_SPR_VO = ReadFlagSET("SPR_VO_BANKINFO", FrmReportViewer.blnPrint_BankInfo_SPR_VO)
        FrmReportViewer.blnPrint_BankInfo_SPR_PD = ReadFlagSET("SPR_PD_BANKINFO", FrmReportViewer.blnPrint_BankInfo_SPR_PD)
        FrmReportViewer.blnPrint_N_Page = ReadFlagSET("VBKPrintNPage", FrmReportViewer.blnPrint_N_Page)
        FrmReportViewer.blnPrint_N_PS = ReadFlagSET("VBKPrintNPS", FrmReportViewer.blnPrint_N_PS)
        FrmReportViewer.blnPrintPS_1713U = ReadFlagSET("PRINT_FORM_PS", FrmReportViewer.blnPrintPS_1713U)
        FrmPodpisVBK.sDOLVBK = GetPrivateIni("VK", "DOLVBK", gCCFEASETFileName)
        FrmPodpisVBK.sFIOVBK = GetPrivateIni("VK", "FIOVBK", gCCFEASETFileName)

        'Очистка полей форм ввода после сохранения
        FrmBankD.Priz_Clear_Fields = ReadFlagSET("Clear_Bank", FrmBankD.Priz_Clear_Fields)
        FrmUpolnomRD.Priz_Clear_Fields = ReadFlagSET("Clear_Upolnomr", FrmUpolnomRD.Priz_Clear_Fields)
        FrmSchetaD.Priz_Clear_Fields = ReadFlagSET("Clear_Schet", FrmSchetaD.Priz_Clear_Fields)
        FrmIn_PartnerD.Priz_Clear_Fields = ReadFlagSET("Clear_In_Part", FrmIn_PartnerD.Priz_Clear_Fields)
        FrmPS_Contract.Priz_Clear_Fields = ReadFlagSET("Clear_PS_Kontrakt", FrmPS_Contract.Priz_Clear_Fields)
        FrmPS_Credit.Priz_Clear_Fields = ReadFlagSET("Clear_Ps_Kredit", FrmPS_Credit.Priz_Clear_Fields)
        FrmOplataD.Priz_Clear_Fields = ReadFlagSET("Clear_Oplata", FrmOplataD.Priz_Clear_Fields)
        FrmPDD.Priz_Clear_Fields = ReadFlagSET("Clear_PD", FrmPDD.Priz_Clear_Fields)
        FrmSPR_VAL_OPRD.Priz_Clear_Fields = ReadFlagSET("Clear_Spr_VO", FrmSPR_VAL_OPRD.Priz_Clear_Fields)
        FrmSPR_CONFIRMD.Priz_Clear_Fields = ReadFlagSET("Clear_Spr_PD", FrmSPR_CONFIRMD.Priz_Clear_Fields)
        ' The 138-И card has no key of its own: FrmClear_Tuning sets it from the same box.
        FrmSPR_CONFIRMD_138I.Priz_Clear_Fields = FrmSPR_CONFIRMD.Priz_Clear_Fields
        FrmSPR_RUBD.Priz_Clear_Fields = ReadFlagSET("Clear_Spr_RUB", FrmSPR_RUBD.Priz_Clear_Fields)
        FrmOBESPECHD.Priz_Clear_Fields = ReadFlagSET("Clear_Obespech", FrmOBESPECHD.Priz_Clear_Fields)
        FrmKREDITD.Priz_Clear_Fields = ReadFlagSET("Clear_Kredit", FrmKREDITD.Priz_Clear_Fields)
        FrmISPOLNEND.Priz_Clear_Fields = ReadFlagSET("Clear_Ispolnen", FrmISPOLNEND.Priz_Clear_Fields)
        FrmDOGOVOR_Contract.Priz_Clear_Fields = ReadFlagSET("Clear_DOGOVOR_Kontrakt", FrmDOGOVOR_Contract.Priz_Clear_Fields)
        FrmDOGOVOR_Credit.Priz_Clear_Fields = ReadFlagSET("Clear_DOGOVOR_Kredit", FrmDOGOVOR_Credit.Priz_Clear_Fields)

        'Настройка форм ввода Платежа (FrmTunerOplataD) и Справки о ПД (FrmTunerSPR_CONFIRMD)
        blnTunerOplataDAutoFillInPartner = ReadTunerSET("TUNER_OPLATAD_IN_PARTNER", blnTunerOplataDAutoFillInPartner)
        blnTunerOplataDAutoFillVID_USLUG = ReadTunerSET("TUNER_OPLATAD_VID_USLUG", blnTunerOplataDAutoFillVID_USLUG)
        blnTunerOplataDViewMsgCHECK_D_END_PS = ReadTunerSET("TUNER_OPLATAD_MSG_CHECK_D_END_PS", blnTunerOplataDViewMsgCHECK_D_END_PS)
        blnTunerOplataDViewMsgCHECK_D_CLOSE_PS = ReadTunerSET("TUNER_OPLATAD_MSG_CHECK_D_CLOSE_PS", blnTunerOplataDViewMsgCHECK_D_CLOSE_PS)
        blnTunerOplataDViewMsgCHECK_D_PS = ReadTunerSET("TUNER_OPLATAD_MSG_CHECK_D_PS", blnTunerOplataDViewMsgCHECK_D_PS)
        blnTunerOplataDViewMsgCHECK_DIR_and_KODOP = ReadTunerSET("TUNER_OPLATAD_MSG_CHECK_DIR_and_KODOP", blnTunerOplataDViewMsgCHECK_DIR_and_KODOP)
        blnTunerOplataDViewMsgCHECK_TYPE_SCHET = ReadTunerSET("TUNER_OPLATAD_MSG_CHECK_TYPE_SCHET", blnTunerOplataDViewMsgCHECK_TYPE_SCHET)
        blnTunerOplataDViewMsgCHECK_SUMK_PS = ReadTunerSET("TUNER_OPLATAD_MSG_CHECK_SUMK_PS", blnTunerOplataDViewMsgCHECK_SUMK_PS)
        blnTunerOplataDViewMsgKONTR_SROK = ReadTunerSET("TUNER_OPLATAD_MSG_KONTR_SROK", blnTunerOplataDViewMsgKONTR_SROK)
        blnTunerOplataDDoublePS = ReadTunerSET("TUNER_OPLATAD_DOUBLE_CHECK_PS", blnTunerOplataDDoublePS)
        blnTunerOplataDDoubleDIRECTION = ReadTunerSET("TUNER_OPLATAD_DOUBLE_CHECK_DIRECTION", blnTunerOplataDDoubleDIRECTION)
        blnTunerOplataDDoubleKODOP = ReadTunerSET("TUNER_OPLATAD_DOUBLE_CHECK_KODOP", blnTunerOplataDDoubleKODOP)
        blnTunerOplataDDoubleVALP = ReadTunerSET("TUNER_OPLATAD_DOUBLE_CHECK_VALP", blnTunerOplataDDoubleVALP)
        blnTunerOplataDDoubleSUMP = ReadTunerSET("TUNER_OPLATAD_DOUBLE_CHECK_SUMP", blnTunerOplataDDoubleSUMP)
        blnTunerOplataDDoubleVALK = ReadTunerSET("TUNER_OPLATAD_DOUBLE_CHECK_VALK", blnTunerOplataDDoubleVALK)
        blnTunerOplataDDoubleSUMK = ReadTunerSET("TUNER_OPLATAD_DOUBLE_CHECK_SUMK", blnTunerOplataDDoubleSUMK)
        blnTunerOplataDDoubleD_REFER = ReadTunerSET("TUNER_OPLATAD_DOUBLE_CHECK_D_REFER", blnTunerOplataDDoubleD_REFER)
        blnTunerOplataDDoubleVID_USLUG = ReadTunerSET("TUNER_OPLATAD_DOUBLE_CHECK_VID_USLUG", blnTunerOplataDDoubleVID_USLUG)
        blnTunerSPR_CONFIRMDViewMsgCHECK_D_END_PS = ReadTunerSET("TUNER_SPR_CONFIRMD_MSG_CHECK_D_END_PS", blnTunerSPR_CONFIRMDViewMsgCHECK_D_END_PS)
        blnTunerSPR_CONFIRMDViewMsgCHECK_D_CLOSE_PS = ReadTunerSET("TUNER_SPR_CONFIRMD_MSG_CHECK_D_CLOSE_PS", blnTunerSPR_CONFIRMDViewMsgCHECK_D_CLOSE_PS)
        blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS = ReadTunerSET("TUNER_SPR_CONFIRMD_MSG_CHECK_SUMK_PS", blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS)
        blnTunerSPR_CONFIRMDViewMsgCHECK_D_PS = ReadTunerSET("TUNER_SPR_CONFIRMD_MSG_CHECK_D_PS", blnTunerSPR_CONFIRMDViewMsgCHECK_D_PS)
        blnTunerSPR_CONFIRMDDoublePS = ReadTunerSET("TUNER_SPR_CONFIRMD_DOUBLE_CHECK_PS", blnTunerSPR_CONFIRMDDoublePS)
        blnTunerSPR_CONFIRMDDoubleD_DOC = ReadTunerSET("TUNER_SPR_CONFIRMD_DOUBLE_CHECK_D_DOC", blnTunerSPR_CONFIRMDDoubleD_DOC)
        blnTunerSPR_CONFIRMDDoubleKODD = ReadTunerSET("TUNER_SPR_CONFIRMD_DOUBLE_CHECK_KODD", blnTunerSPR_CONFIRMDDoubleKODD)
        blnTunerSPR_CONFIRMDDoubleDIRECTION = ReadTunerSET("TUNER_SPR_CONFIRMD_DOUBLE_CHECK_DIRECTION", blnTunerSPR_CONFIRMDDoubleDIRECTION)
        blnTunerSPR_CONFIRMDDoubleN_GTD = ReadTunerSET("TUNER_SPR_CONFIRMD_DOUBLE_CHECK_N_GTD", blnTunerSPR_CONFIRMDDoubleN_GTD)
        blnTunerSPR_CONFIRMDDoubleVALP = ReadTunerSET("TUNER_SPR_CONFIRMD_DOUBLE_CHECK_VALP", blnTunerSPR_CONFIRMDDoubleVALP)
        blnTunerSPR_CONFIRMDDoubleSUMP = ReadTunerSET("TUNER_SPR_CONFIRMD_DOUBLE_CHECK_SUMP", blnTunerSPR_CONFIRMDDoubleSUMP)
        blnTunerSPR_CONFIRMDDoubleVALK = ReadTunerSET("TUNER_SPR_CONFIRMD_DOUBLE_CHECK_VALK", blnTunerSPR_CONFIRMDDoubleVALK)
        blnTunerSPR_CONFIRMDDoubleSUMK = ReadTunerSET("TUNER_SPR_CONFIRMD_DOUBLE_CHECK_SUMK", blnTunerSPR_CONFIRMDDoubleSUMK)
        On Error GoTo 0

        ReadCCFEASET = OK
        Exit Function

ReadCCFEASETError:
        Call Beep()
        MsgBox("Ошибка чтения информации из файла " + vbCrLf & gCCFEASETFileName, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Сообщение об ошибке")
        ReadCCFEASET = 16
    End Function

    ' [VK] flag written as "1"/"0"; absent keeps pDefault.
    Private Function ReadFlagSET(ByVal pKey As String, ByVal pDefault As Boolean) As Boolean
        Select Case GetPrivateIni("VK", pKey, gCCFEASETFileName)
            Case "1" : Return True
            Case "0" : Return False
            Case Else : Return pDefault
        End Select
    End Function

    ' [VK] TUNER_* value (the digit VK.CalcValueForSave builds); absent keeps pDefault.
    Private Function ReadTunerSET(ByVal pKey As String, ByVal pDefault As String) As String
        Dim st As String = GetPrivateIni("VK", pKey, gCCFEASETFileName)
        If st.Length > 0 Then Return st
        Return pDefault
    End Function

    ' [PATHWORKDIR] folder, without its trailing backslash.
    Private Function ReadPathSET(ByVal pKey As String) As String
        Dim st As String = GetPrivateIni("PATHWORKDIR", pKey, gCCFEASETFileName).Trim
        If st.EndsWith("\") Then st = Mid(st, 1, Len(st) - 1)
        Return st
    End Function

    ''' <summary>
    ''' Searches column pColNumber of pFGrid (pCNT rows) for strFindText, from the row after the
    ''' current one down (blnFindDirection True) or up, and makes the first matching row current.
    ''' Dates match as dd.MM.yyyy; the match is a substring, case-insensitive unless blnRegistr.
    ''' </summary>
    Public Function FindInColNew(ByVal pColNumber As Integer, _
                                 ByRef pFGrid As System.Windows.Forms.DataGrid, _
                                 ByVal pCNT As Integer, _
                                 ByVal strFindText As String, _
                                 ByVal blnFindDirection As Boolean, _
                                 ByVal blnRegistr As Boolean) As Boolean
        Dim CNT As Integer
        Dim i As Integer
        Dim j As Integer
        Dim r, s As String

        FindInColNew = False

        i = 1
        j = pCNT - 1
        If blnFindDirection = False Then
            i = -1
            j = 0
        End If

        For CNT = pFGrid.CurrentRowIndex + i To j Step i
            If pFGrid.Item(CNT, pColNumber).ToString.Trim.Length <> 0 Then
                If TypeOf pFGrid.Item(CNT, pColNumber) Is Date Then
                    r = Format(pFGrid.Item(CNT, pColNumber), "dd.MM.yyyy")
                Else
                    r = pFGrid.Item(CNT, pColNumber).ToString.Trim
                End If
                s = strFindText.ToString.Trim
                If Not blnRegistr Then
                    r = r.ToUpper
                    s = s.ToUpper
                End If
                If InStr(1, r, s) <> 0 Then
                    FindInColNew = True
                    pFGrid.UnSelect(pFGrid.CurrentRowIndex)
                    pFGrid.CurrentRowIndex = CNT
                    pFGrid.Select(CNT)
                    Exit For
                End If
            End If
        Next CNT
    End Function

    ''' <summary>
    ''' dd.MM.yyyy text of a date (as 002_Query's Common has it).
    ''' </summary>
    Public Function FormatDateForDDdotMMdotYYYY(ByVal dMyDate As Date) As String
        Return Format(dMyDate, "dd.MM.yyyy")
    End Function

    ''' <summary>
    ''' Called by a form with tab pages after InitializeComponent. Mono scales a form of AutoScaleBaseSize when it
    ''' loads, after its tab controls have sized their pages to the window: the anchored controls of a page would grow
    ''' with the page and then be scaled once more. A page its tab control sized before taking its own size (the
    ''' control's Font set after the pages were added) would also have taken its controls' anchors from that small
    ''' size. So the pages keep their layout until the form's Load, and then take their controls' anchors as they stand.
    ''' </summary>
    Public Sub HoldTabPagesTillLoad(ByVal pForm As Form)
        Dim pages As New List(Of Control), found As New Queue(Of Control)
        found.Enqueue(pForm)
        Do While found.Count > 0
            Dim c As Control = found.Dequeue()
            If TypeOf c Is TabPage Then
                c.SuspendLayout()
                pages.Add(c)
            End If
            For Each k As Control In c.Controls
                found.Enqueue(k)
            Next
        Loop
        AddHandler pForm.Load, Sub() pages.ForEach(Sub(p) p.ResumeLayout(False))
    End Sub
End Module
