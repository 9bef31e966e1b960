Imports System.IO
Imports Microsoft.Win32
Imports System.Windows.Forms.MdiLayout
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource

Namespace VELVATIX
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Переменные"

#End Region

#Region "Обработчики основных событий меню"

    'Обновление
    Private Sub ButtonRefreshClick()
        ' Priz_Refresh stays True for the whole of Load_All_ForResident, so code that reads it
        ' during the reload can tell a toolbar refresh from an ordinary load. It is reset to False
        ' only after the reload returns.
        Priz_Refresh = True
        Load_All_ForResident()
        Priz_Refresh = False

        ' CheckWarning runs only when none of the three reference forms has intStateFrm equal to 0
        ' or 1. For example, if FrmSPR_RUB.intStateFrm is 1, the whole condition is False and no
        ' warning check runs after the refresh.
        If Not (FrmSPR_VAL_OPR.intStateFrm = 0 Or FrmSPR_VAL_OPR.intStateFrm = 1) And _
           Not (FrmSPR_RUB.intStateFrm = 0 Or FrmSPR_RUB.intStateFrm = 1) And _
           Not (FrmSPR_CONFIRM.intStateFrm = 0 Or FrmSPR_CONFIRM.intStateFrm = 1) Then
            CheckWarning()
        End If
    End Sub

    'Удаление
    Public Shared Sub ButtonDeleteClick()
        ' These three dialog variables are assigned only in their own Case branches; every other
        ' branch leaves them unused.
        Dim FrmSPRR_VAL_OPR As FrmSPR_VAL_OPR_Q
        Dim FrmSPRR_RUB As FrmSPR_RUB_Q
        Dim FrmSPRR_CONFIRM As FrmSPR_CONFIRM_Q2

        ' The remembered MDI form name is trimmed and upper-cased, and each Case label is
        ' upper-cased too, so matching ignores case and padding. For example, " frmbanks " becomes
        ' "FRMBANKS" and matches "FrmBanks".ToUpper. Each branch copies the current grid IDs into
        ' the shared *_Saved fields of the matching detail form before calling its Delete method,
        ' so the delete acts on those saved IDs.
        Select Case [GLOBAL].strLastMDIForm.Trim().ToUpper

            Case "FrmBanks".ToUpper
                ' The bank ID must be stored before DeleteBank runs, because the delete call takes
                ' no arguments.
                FrmBankD.ID_Saved = VELVATIX.REFRESH.GetCurBANK_ID()
                FrmBankD.DeleteBank()

            Case "FrmUpolnomR".ToUpper
                ' Both the owning resident and the record ID are saved, so the delete is scoped to
                ' a record under a resident.
                FrmUpolnomRD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
                FrmUpolnomRD.ID_Saved = VELVATIX.REFRESH.GetCurUPOLNOMR_ID()
                FrmUpolnomRD.DeleteUpolnomR()

            Case "FrmScheta".ToUpper
                FrmSchetaD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
                FrmSchetaD.ID_Saved = VELVATIX.REFRESH.GetCurSCHET_ID()
                FrmSchetaD.DeleteScheta()

            Case "FrmIn_Partner".ToUpper
                FrmIn_PartnerD.ID_Saved = VELVATIX.REFRESH.GetCurPARTNER_ID()
                FrmIn_PartnerD.DeleteIn_Partner()

            Case "FrmIn_Part_Banks".ToUpper
                ' Unlike the other branches, the partner ID here comes from a combo box selection
                ' (GetCurPARTNER_ID_From_Cmb), not from a grid row.
                FrmIn_Part_BanksD.PARTNER_ID_Saved = VELVATIX.REFRESH.GetCurPARTNER_ID_From_Cmb()
                FrmIn_Part_BanksD.ID_Saved = VELVATIX.REFRESH.GetCurIN_PART_BANK_ID()
                FrmIn_Part_BanksD.DeleteIn_Part_Banks()

            Case "FrmListPS".ToUpper
                ' Deleting from the passport list goes through FrmPS_Contract with the current
                ' resident and passport IDs.
                FrmPS_Contract.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
                FrmPS_Contract.ID_Saved = VELVATIX.REFRESH.GetCurPS_ID()
                FrmPS_Contract.DeletePS_Contract()

            Case "FrmOplata".ToUpper
                FrmOplataD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
                FrmOplataD.ID_Saved = VELVATIX.REFRESH.GetCurOPL_ID()
                FrmOplataD.DeleteOplata()

            Case "FrmSPR_VAL_OPR".ToUpper
                ' The shared qDel flag is set after the dialog instance is created but before
                ' ShowDialog, so the dialog opens in delete mode.
                FrmSPRR_VAL_OPR = New FrmSPR_VAL_OPR_Q
                FrmSPR_VAL_OPR_Q.qDel = True
                FrmSPRR_VAL_OPR.ShowDialog()

            Case "FrmSPR_RUB".ToUpper
                ' This is the same pattern as the FrmSPR_VAL_OPR branch: the shared qDel is set to
                ' True, then the modal question dialog is shown.
                FrmSPRR_RUB = New FrmSPR_RUB_Q
                FrmSPR_RUB_Q.qDel = True
                FrmSPRR_RUB.ShowDialog()

            Case "FrmSPR_CONFIRM".ToUpper
                ' No qDel flag is set for FrmSPR_CONFIRM_Q2; the dialog is only created and shown
                ' modally.
                FrmSPRR_CONFIRM = New FrmSPR_CONFIRM_Q2
                FrmSPRR_CONFIRM.ShowDialog()

            Case "FrmPD".ToUpper
                ' FrmPD has no detail form step: DeletePD is called directly, with no saved IDs
                ' set here.
                DeletePD()

            Case "FrmOBESPECH".ToUpper
                FrmOBESPECHD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
                ' Secured-obligation records need three keys: the resident, the passport they
                ' belong to, and their own ID.
                FrmOBESPECHD.PS_ID_Saved = VELVATIX.REFRESH.GetCurOBESPECH_PS_ID()
                FrmOBESPECHD.ID_Saved = VELVATIX.REFRESH.GetCurOBESPECH_ID()
                FrmOBESPECHD.DeleteObespech()

            Case "FrmKREDIT".ToUpper
                ' Credit records follow the same three-key pattern as the FrmOBESPECH branch, each
                ' key read by its own getter.
                FrmKREDITD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
                FrmKREDITD.PS_ID_Saved = VELVATIX.REFRESH.GetCurKREDIT_PS_ID()
                FrmKREDITD.ID_Saved = VELVATIX.REFRESH.GetCurKREDIT_ID()
                FrmKREDITD.DeleteKREDIT()

            Case "FrmISPOLNEN".ToUpper
                ' Execution records also need resident, passport and own ID before DeleteISPOLNEN
                ' is called.
                FrmISPOLNEND.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
                FrmISPOLNEND.PS_ID_Saved = VELVATIX.REFRESH.GetCurISPOLNEN_PS_ID()
                FrmISPOLNEND.ID_Saved = VELVATIX.REFRESH.GetCurISPOLNEN_ID()
                FrmISPOLNEND.DeleteISPOLNEN()

            Case "FrmFiles".ToUpper
                ' File records are keyed by resident and file ID only.
                FrmFilesD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
                FrmFilesD.ID_Saved = VELVATIX.REFRESH.GetCurFiles_ID()
                FrmFilesD.Delete_Files()

            Case "FrmDOGOVOR".ToUpper
                ' Contracts are identified by resident, contract ID and a sequence number
                ' (DOG_NPP); all three are saved before the delete.
                FrmDOGOVOR_Contract.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
                FrmDOGOVOR_Contract.DOG_ID_Saved = VELVATIX.REFRESH.GetCurDOGOVOR_ID()
                FrmDOGOVOR_Contract.DOG_NPP_Saved = VELVATIX.REFRESH.GetCurDOGOVOR_NPP()
                FrmDOGOVOR_Contract.DeleteDOGOVOR_Contract()

            ' Any list form not named above reaches this branch, which shows an error naming the
            ' untrimmed-case form name and this procedure. Nothing is deleted.
            Case Else
                MsgBox("Ошибка! Нет обработки режима удаления для списочной формы " + _
                       [GLOBAL].strLastMDIForm.Trim() + " в процедуре FrmMain.ButtonDeleteClick.")

        End Select
    End Sub

    'Просмотр
    Public Shared Sub ButtonViewClick()
        ' View uses the same case-insensitive dispatch on the last MDI form, but fewer list forms
        ' support it than support delete.
        Select Case [GLOBAL].strLastMDIForm.Trim().ToUpper
            Case "FrmListPS".ToUpper
                FrmListPS.ViewPS()

            Case "FrmSPR_VAL_OPR".ToUpper
                FrmSPR_VAL_OPR.ViewSPR()

            Case "FrmSPR_RUB".ToUpper
                FrmSPR_RUB.ViewSPR()

            Case "FrmSPR_CONFIRM".ToUpper
                FrmSPR_CONFIRM.ViewSPR()

            Case "FrmPD".ToUpper
                FrmPD.ViewSPR()

            Case "FrmFiles".ToUpper
                ' Files are viewed through ViewFiles with argument 0, unlike the parameterless
                ' ViewSPR calls.
                FrmFiles.ViewFiles(0)

            Case Else
                MsgBox("Ошибка! Нет обработки режима просмотра для списочной формы " + _
                       [GLOBAL].strLastMDIForm.Trim() + " в процедуре FrmMain.ButtonViewClick.")

        End Select
    End Sub

    'Печать
    Public Shared Sub ButtonPrintClick()
        ' Print is supported only for the passport list and the four reference-style forms; any
        ' other form falls to the error message.
        Select Case [GLOBAL].strLastMDIForm.Trim().ToUpper
            Case "FrmListPS".ToUpper
                FrmListPS.PrintPS()

            Case "FrmSPR_VAL_OPR".ToUpper
                FrmSPR_VAL_OPR.PrintSPR()

            Case "FrmSPR_RUB".ToUpper
                FrmSPR_RUB.PrintSPR()

            Case "FrmSPR_CONFIRM".ToUpper
                FrmSPR_CONFIRM.PrintSPR()

            Case "FrmPD".ToUpper
                FrmPD.PrintSPR()

            Case Else
                MsgBox("Ошибка! Нет обработки режима печати для списочной формы " + _
                       [GLOBAL].strLastMDIForm.Trim() + " в процедуре FrmMain.ButtonPrintClick.")

        End Select
    End Sub

    Public Shared Sub ButtonFindClick()
        Dim frmFindInCol1 As FrmFindInCol

        ' The find dialog opens only when TSGrids reports a selected cell. Otherwise an
        ' informational, application-modal message explains that no search column is chosen.
        If TSGrids.CheckSelectedCellBeforeRunFrmFindInCol() Then
            frmFindInCol1 = New FrmFindInCol
            frmFindInCol1.ShowDialog()
        Else
            MsgBox("Колонка для поиска не выбрана.", MsgBoxStyle.ApplicationModal + _
                   MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Поиск по контексту в текущей колонке")
        End If
    End Sub

    'Настройка форм коррекции, добавления записей
    Public Shared Sub ButtonTuningClick()
        ' Each tuner dialog variable is used only by its own branch.
        Dim FrmTunerOplataD1 As FrmTunerOplataD
        Dim FrmTunerSPR_CONFIRMD1 As FrmTunerSPR_CONFIRMD

        Select Case [GLOBAL].strLastMDIForm.Trim().ToUpper

            Case "FrmOplata".ToUpper
                FrmTunerOplataD1 = New FrmTunerOplataD
                FrmTunerOplataD1.ShowDialog()

            ' FrmSPR_CONFIRM and FrmPD share one tuner dialog, FrmTunerSPR_CONFIRMD.
            Case "FrmSPR_CONFIRM".ToUpper, "FrmPD".ToUpper
                FrmTunerSPR_CONFIRMD1 = New FrmTunerSPR_CONFIRMD
                FrmTunerSPR_CONFIRMD1.ShowDialog()

            Case Else
                MsgBox("Ошибка! Нет обработки режима настройки формы добавления, коррекции для списочной формы " + _
                       [GLOBAL].strLastMDIForm.Trim() + " в процедуре FrmMain.ButtonTuningClick.")

        End Select
    End Sub

    ''' <summary>
    ''' Each filter menu handler below only forwards to a shared SetFiltr method on the list form
    ''' that owns the filter.
    ''' </summary>
    Private Sub MnFiltrPS_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_All.Click
        FrmListPS.SetFiltrPS_All()
    End Sub

    Private Sub MnFiltrPS_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Open.Click
        FrmListPS.SetFiltrPS_Open()
    End Sub

    Private Sub MnFiltrPS_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Close.Click
        FrmListPS.SetFiltrPS_Close()
    End Sub

    Private Sub MnFiltrPS_Contract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract.Click
        FrmListPS.SetFiltrPS_Contract()
    End Sub

    Private Sub MnFiltrPS_Credit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Credit.Click
        FrmListPS.SetFiltrPS_Credit()
    End Sub

    Private Sub MnFiltrPS_Project_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Project.Click
        FrmListPS.SetFiltrPS_Project()
    End Sub

    Private Sub MnFiltrSPR_RUB_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_RUB_All.Click
        FrmSPR_RUB.SetFiltr_All()
    End Sub

    Private Sub MnFiltrSPR_RUB_NotBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_RUB_NotBank.Click
        FrmSPR_RUB.SetFiltr_NotBank()
    End Sub

    Private Sub MnFiltrSPR_VAL_OPR_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_VAL_OPR_All.Click
        FrmSPR_VAL_OPR.SetFiltr_All()
    End Sub

    Private Sub MnFiltrSPR_VAL_OPR_NotBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_VAL_OPR_NotBank.Click
        FrmSPR_VAL_OPR.SetFiltr_NotBank()
    End Sub

    Private Sub MnFiltrSPR_VAL_OPR_Enh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_VAL_OPR_Enh.Click
        FrmSPR_VAL_OPR.SetFiltr_Enh()
    End Sub

    Private Sub MnFiltrSPR_RUB_Enh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_RUB_Enh.Click
        FrmSPR_RUB.SetFiltr_Enh()
    End Sub

    Private Sub MnFiltrSPR_VAL_OPR_CurPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_VAL_OPR_CurPS.Click
        FrmSPR_VAL_OPR.SetFiltr_CurPS()
    End Sub

    Private Sub MnFiltrSPR_RUB_CurPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_RUB_CurPS.Click
        FrmSPR_RUB.SetFiltr_CurPS()
    End Sub

    Private Sub MnFiltrSPR_VAL_OPR_BezPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_VAL_OPR_BezPS.Click
        FrmSPR_VAL_OPR.SetFiltr_BezPS()
    End Sub

    Private Sub MnFiltrPS_Enh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Enh.Click
        FrmListPS.SetFiltrPS_Enh()
    End Sub

    ''' <summary>
    ''' The popup rebuilds the distribution menu each time it opens. All three items are hidden
    ''' first, and then only those that fit the active child are shown.
    ''' </summary>
    Private Sub CnttMnuRaspred_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CnttMnuRaspred.Popup
        Dim strActiveChildTag As String

        RasprOplata_SPR_CONFIRM.Visible = False
        RasprOplata_Oplata.Visible = False
        RasprSPR_CONFIRM_Oplata.Visible = False

        If ActiveMdiChild Is Nothing Then
            ' With no active MDI child, no item is made visible and the distribution toolbar
            ' button is disabled.
            ToolBarRaspred.Enabled = False
        Else
            ' The child form's Tag holds its name. It is trimmed, but the comparison below is
            ' case-sensitive, unlike the ToUpper dispatch in the toolbar handlers.
            strActiveChildTag = Trim(CType(ActiveMdiChild.Tag, System.String))

            If strActiveChildTag = "FrmOplata" Then
                RasprOplata_SPR_CONFIRM.Visible = True
                RasprOplata_Oplata.Visible = True

                ' Enabled states are reset and re-evaluated only when the payment grid has rows.
                ' With an empty grid, the items are visible but keep the Enabled state left from
                ' the previous popup.
                If FrmOplata.intFGridRowCount > 0 Then

                    ' Both items start disabled, so each is enabled only if its own test below
                    ' passes.
                    RasprOplata_SPR_CONFIRM.Enabled = False
                    RasprOplata_Oplata.Enabled = False

                    ' The move to SPR_CONFIRM is enabled when the current row has a non-null
                    ' PS_ID, its N_PS passes VK.IsNumberPSKontract, and
                    ' VK.CheckOplataForRaspredToSPR_CONFIRM returns non-zero for the trimmed
                    ' KODOP, DIRECTION and TYPE. Because And does not short-circuit, every column
                    ' lookup and VK call runs even when PS_ID is DBNull.
                    If Not IsDBNull(FrmOplata.FGrid(FrmOplata.FGrid.CurrentRowIndex, _
                                TSGrids.GetColNumberByName(FrmOplata.FTS, _
                                                           FrmOplata.FTSColumnsCount, _
                                                           "PS_ID"))) And _
                        VK.IsNumberPSKontract(FrmOplata.FGrid(FrmOplata.FGrid.CurrentRowIndex, _
                        TSGrids.GetColNumberByName(FrmOplata.FTS, FrmOplata.FTSColumnsCount, "N_PS")).ToString) And _
                        Not (VK.CheckOplataForRaspredToSPR_CONFIRM( _
                        FrmOplata.FGrid(FrmOplata.FGrid.CurrentRowIndex, _
                        TSGrids.GetColNumberByName(FrmOplata.FTS, FrmOplata.FTSColumnsCount, "KODOP")).ToString.Trim(), _
                        FrmOplata.FGrid(FrmOplata.FGrid.CurrentRowIndex, _
                        TSGrids.GetColNumberByName(FrmOplata.FTS, FrmOplata.FTSColumnsCount, "DIRECTION")).ToString.Trim(), _
                        FrmOplata.FGrid(FrmOplata.FGrid.CurrentRowIndex, _
                        TSGrids.GetColNumberByName(FrmOplata.FTS, FrmOplata.FTSColumnsCount, "TYPE")).ToString.Trim()) = 0) Then

                        RasprOplata_SPR_CONFIRM.Enabled = True
                    End If

                    ' The payment-to-payment test uses the same PS_ID and N_PS checks, then asks
                    ' VK.CheckOplataForRaspredToOPLATA with an extra PRIZ_138 value. These strings
                    ' are passed untrimmed, unlike the SPR_CONFIRM test above.
                    If Not IsDBNull(FrmOplata.FGrid(FrmOplata.FGrid.CurrentRowIndex, _
                                               TSGrids.GetColNumberByName(FrmOplata.FTS, _
                                                                          FrmOplata.FTSColumnsCount, _
                                                                          "PS_ID"))) And _
                       VK.IsNumberPSKontract(FrmOplata.FGrid(FrmOplata.FGrid.CurrentRowIndex, _
                       TSGrids.GetColNumberByName(FrmOplata.FTS, FrmOplata.FTSColumnsCount, "N_PS")).ToString()) And _
                       Not (VK.CheckOplataForRaspredToOPLATA( _
                       FrmOplata.FGrid(FrmOplata.FGrid.CurrentRowIndex, _
                                                          TSGrids.GetColNumberByName(FrmOplata.FTS, _
                                                                                     FrmOplata.FTSColumnsCount, _
                                                                                     "KODOP")).ToString(), _
                       FrmOplata.FGrid(FrmOplata.FGrid.CurrentRowIndex, _
                                                          TSGrids.GetColNumberByName(FrmOplata.FTS, _
                                                                                     FrmOplata.FTSColumnsCount, _
                                                                                     "DIRECTION")).ToString(), _
                       FrmOplata.FGrid(FrmOplata.FGrid.CurrentRowIndex, _
                                                          TSGrids.GetColNumberByName(FrmOplata.FTS, _
                                                                                     FrmOplata.FTSColumnsCount, _
                                                                                     "TYPE")).ToString(), _
                       FrmOplata.FGrid(FrmOplata.FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(FrmOplata.FTS, FrmOplata.FTSColumnsCount, "PRIZ_138")).ToString()) = 0) Then
                        RasprOplata_Oplata.Enabled = True
                    End If

                    ' The AUDIT role check comes after the enabling tests, so it always wins:
                    ' auditors see the items but cannot use them.
                    If gUserRole = "AUDIT" Then
                        RasprOplata_SPR_CONFIRM.Enabled = False
                        RasprOplata_Oplata.Enabled = False
                    End If

                End If

            ElseIf strActiveChildTag = "FrmSPR_CONFIRM" Then
                RasprSPR_CONFIRM_Oplata.Visible = True

                If FrmSPR_CONFIRM.intFGridRowCount > 0 Then

                    ' The item starts disabled and is enabled only when
                    ' VK.CheckSPR_CONFIRMForRaspredToOplata returns non-zero for the row's KODD,
                    ' DIRECTION and PR_NOT_CALC.
                    RasprSPR_CONFIRM_Oplata.Enabled = False

                    If VK.CheckSPR_CONFIRMForRaspredToOplata( _
                    FrmSPR_CONFIRM.FGrid(FrmSPR_CONFIRM.FGrid.CurrentRowIndex, _
                    TSGrids.GetColNumberByName(FrmSPR_CONFIRM.FTS, FrmSPR_CONFIRM.FTSColumnsCount, "KODD")).ToString.Trim(), _
                    FrmSPR_CONFIRM.FGrid(FrmSPR_CONFIRM.FGrid.CurrentRowIndex, _
                    TSGrids.GetColNumberByName(FrmSPR_CONFIRM.FTS, FrmSPR_CONFIRM.FTSColumnsCount, "DIRECTION")).ToString.Trim(), _
                    FrmSPR_CONFIRM.FGrid(FrmSPR_CONFIRM.FGrid.CurrentRowIndex, _
                    TSGrids.GetColNumberByName(FrmSPR_CONFIRM.FTS, FrmSPR_CONFIRM.FTSColumnsCount, "PR_NOT_CALC")).ToString.Trim()) <> 0 Then
                        RasprSPR_CONFIRM_Oplata.Enabled = True
                    End If

                    ' As in the payment branch, the AUDIT role overrides the result of the check.
                    If gUserRole = "AUDIT" Then
                        RasprSPR_CONFIRM_Oplata.Enabled = False
                    End If

                End If


            End If
        End If
    End Sub

    Private Sub RasprOplata_SPR_CONFIRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RasprOplata_SPR_CONFIRM.Click
        ' The actual distribution work is done by the payment form; this handler only triggers it.
        FrmOplata.RunRaspredOplataToSPR_CONFIRM()
    End Sub

    Private Sub RasprOplata_Oplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RasprOplata_Oplata.Click
        FrmOplata.RunRaspredOplataToOplata()
    End Sub

    Private Sub MnFiltrOPL_RaspredPD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrOPL_RaspredPD.Click
        FrmOplata.SetFiltr_RaspredPD()
    End Sub

    Private Sub MnFiltrOPL_RaspredVozv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrOPL_RaspredVozv.Click
        FrmOplata.SetFiltr_RaspredVozv()
    End Sub

    Private Sub MnFiltrSPR_CONFIRM_RaspredOplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_CONFIRM_RaspredOplata.Click
        FrmSPR_CONFIRM.SetFiltr_RaspredOplata()
    End Sub

    Private Sub RasprSPR_CONFIRM_Oplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RasprSPR_CONFIRM_Oplata.Click
        FrmSPR_CONFIRM.RunRaspredSPR_CONFIRMToOplata()
    End Sub

    Private Sub MnuSystemCalendar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSystemCalendar.Click
        Dim frmSystemCalendar1 As FrmSystemCalendar

        frmSystemCalendar1 = New FrmSystemCalendar
        frmSystemCalendar1.ShowDialog()

    End Sub

    'Отчет по счетам-участникам ВЭД
    Private Sub MnuRep_ListSchet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_ListSchet.Click
        Dim FrmReportViewer1 As FrmReportViewer

        ' The viewer is shown first. The report is then produced by the shared Print_SCHET_REPORT,
        ' which is called on the class rather than on this instance.
        FrmReportViewer1 = New FrmReportViewer
        FrmReportViewer1.Text = "Список Счетов Участников ВЭД"
        FrmReportViewer1.Show()
        FrmReportViewer.Print_SCHET_REPORT()
    End Sub

    Private Sub MnFiltrSPR_VAL_OPR_Warn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_VAL_OPR_Warn.Click
        FrmSPR_VAL_OPR.SetFiltr_Warn()
    End Sub

    Private Sub MnFiltrSPR_VAL_OPR_Viol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_VAL_OPR_Viol.Click
        FrmSPR_VAL_OPR.SetFiltr_Viol()
    End Sub

    Private Sub MnuTunerWarn_Select(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunerWarn.Select
        ' All three checks are cleared, and then one is set from the shared intWarnDays. Any value
        ' other than 15 or 10 checks the 5-day item; for example, 7 shows 5 as checked.
        MnuTunerWarn5.Checked = False
        MnuTunerWarn10.Checked = False
        MnuTunerWarn15.Checked = False

        If FrmReportViewer.intWarnDays = 15 Then
            MnuTunerWarn15.Checked = True
        ElseIf FrmReportViewer.intWarnDays = 10 Then
            MnuTunerWarn10.Checked = True
        Else
            MnuTunerWarn5.Checked = True
        End If
    End Sub

    Private Sub MnuTunerWarn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunerWarn5.Click
        ' The chosen day count is stored in the shared FrmReportViewer.intWarnDays, and the checks
        ' are set so exactly one item is marked.
        FrmReportViewer.intWarnDays = 5
        MnuTunerWarn5.Checked = True
        MnuTunerWarn10.Checked = False
        MnuTunerWarn15.Checked = False
    End Sub

    Private Sub MnuTunerWarn10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunerWarn10.Click
        ' This is the same radio-style update with 10 days.
        FrmReportViewer.intWarnDays = 10
        MnuTunerWarn5.Checked = False
        MnuTunerWarn10.Checked = True
        MnuTunerWarn15.Checked = False
    End Sub

    Private Sub MnuTunerWarn15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunerWarn15.Click
        ' This is the same radio-style update with 15 days.
        FrmReportViewer.intWarnDays = 15
        MnuTunerWarn5.Checked = False
        MnuTunerWarn10.Checked = False
        MnuTunerWarn15.Checked = True
    End Sub

    Private Sub MnFiltrSPR_CONFIRM_Warn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_CONFIRM_Warn.Click
        FrmSPR_CONFIRM.SetFiltr_Warn()
    End Sub

    Private Sub MnFiltrSPR_CONFIRM_Viol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_CONFIRM_Viol.Click
        FrmSPR_CONFIRM.SetFiltr_Viol()
    End Sub

    Private Sub MnFiltrSPR_RUB_Warn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_RUB_Warn.Click
        FrmSPR_RUB.SetFiltr_Warn()
    End Sub

    Private Sub MnFiltrSPR_RUB_Viol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_RUB_Viol.Click
        FrmSPR_RUB.SetFiltr_Viol()
    End Sub

    Private Sub MnuLRWarn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuLRWarn.Click
        Dim frmWarn1 As FrmWarn

        ' The warnings list opens as a modal dialog.
        frmWarn1 = New FrmWarn
        frmWarn1.ShowDialog()
    End Sub

    Private Sub MnuLRViol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuLRViol.Click
        Dim frmViol1 As FrmViol

        frmViol1 = New FrmViol
        frmViol1.ShowDialog()
    End Sub

    Private Sub MnuAрр_Query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAрр_Query.Click
        Shell_Query()
    End Sub

    Private Sub Shell_Query()
        Dim pid As Integer
        Dim v_Command As String

        Try
            Cursor.Current = Cursors.WaitCursor

            ' The executable path is wrapped in quotes so that spaces in the install directory do
            ' not split it. No separator is inserted between gAppSELNEZOPath and the file name.
            ' The user name and password follow as two unquoted, space-separated arguments.
            v_Command = """" & gAppSELNEZOPath + "Query.exe" & """" & " " + gAppUserName.Trim + " " + gAppUserPassword.Trim

            ' Shell is called with Wait False, so it returns the new process ID at once and this
            ' form does not wait for the program. The pid is not used afterwards.
            pid = Shell(v_Command, AppWinStyle.NormalFocus, False, -1)

        Catch ex As System.Exception
            Common.MsgError("Ошибка при запуске приложения ""Генератор запросов""" + Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)

            ' After a launch failure, SetMnuApp is called to re-evaluate the application menu.
            SetMnuApp()

        Finally
            ' The cursor is restored in Finally, so it returns to normal whether the launch
            ' succeeded or failed.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub MnuAрр_NSI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAрр_NSI.Click
        Shell_NSI()
    End Sub

    Private Sub Shell_NSI()
        Dim pid As Integer
        Dim v_Command As String

        Try
            Cursor.Current = Cursors.WaitCursor

            ' This builds the same quoted-path-plus-credentials command line as Shell_Query, but
            ' for NSI.exe.
            v_Command = """" & gAppSELNEZOPath + "NSI.exe" & """" & " " + gAppUserName.Trim + " " + gAppUserPassword.Trim

            pid = Shell(v_Command, AppWinStyle.NormalFocus, False, -1)

        Catch ex As System.Exception
            Common.MsgError("Ошибка при запуске приложения ""Нормативно-справочная информация""" + Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)

            SetMnuApp()

        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub MnuAрр_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuApp.Popup
        ' The application menu state is recomputed by SetMnuApp each time the menu opens.
        SetMnuApp()
    End Sub

    Private Sub MnuAрр_Tuning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAрр_Tuning.Click
        Shell_Tuning()
    End Sub

    Private Sub Shell_Tuning()
        Dim pid As Integer
        Dim v_Command As String

        Try
            Cursor.Current = Cursors.WaitCursor

            ' This uses the same command-line pattern with TUNING.exe.
            v_Command = """" & gAppSELNEZOPath + "TUNING.exe" & """" & " " + gAppUserName.Trim + " " + gAppUserPassword.Trim

            pid = Shell(v_Command, AppWinStyle.NormalFocus, False, -1)

        Catch ex As System.Exception
            Common.MsgError("Ошибка при запуске приложения ""Настройка программных средств""" + Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)

            SetMnuApp()

        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub MnuAрр_Admin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAрр_Admin.Click
        Shell_ADMIN()
    End Sub

    Private Sub Shell_ADMIN()
        Dim pid As Integer
        Dim v_Command As String

        Try
            Cursor.Current = Cursors.WaitCursor

            ' Unlike the other launchers, ADMIN.exe is started with no user name or password
            ' arguments.
            v_Command = """" & gAppSELNEZOPath + "ADMIN.exe" & """"
            pid = Shell(v_Command, AppWinStyle.NormalFocus, False, -1)

        Catch ex As System.Exception
            Common.MsgError("Ошибка при запуске приложения ""Администратор Пользователей программных средств""" + Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)

            SetMnuApp()

        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub MnuLRContractSrok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuLRContractSrok.Click
        Dim FrmContrSrok1 As FrmContrSrok

        FrmContrSrok1 = New FrmContrSrok
        FrmContrSrok1.ShowDialog()
    End Sub

    Private Sub MnuOb_Load_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuOb_Load.Click
        Dim FrmLoad1 As FrmLoadFormatCB

        FrmLoad1 = New FrmLoadFormatCB
        FrmLoad1.ShowDialog()
    End Sub

    Private Sub MnuZagrFormatCB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuZagrFormatCB.Click
        ' The dialog instance is created and shown modally in one statement, with no variable
        ' kept.
        Call New FrmLoadFormatCB_138I().ShowDialog()
    End Sub

    Private Sub MnuOb_JournalUnload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuOb_JournalUnload.Click
        Call New FrmUnload_Jour().ShowDialog()
    End Sub

    Private Sub MnuOb_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuOb.Popup
        ' This handler only ever disables the load and unload items for the AUDIT role; nothing
        ' here enables them again for other roles.
        If gUserRole = "AUDIT" Then
            MnuOb_Load.Enabled = False
            MnuOb_Unload.Enabled = False
        End If

    End Sub

    Private Sub MnuOb_Upload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuOb_Unload.Click
        Dim FrmUnload1 As FrmUnload

        FrmUnload1 = New FrmUnload
        FrmUnload1.ShowDialog()
    End Sub

    Private Sub MnFiltrSPR_RUB_Unload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_RUB_Unload.Click
        FrmSPR_RUB.SetFiltr_Unload()
    End Sub

    Private Sub MnFiltrSPR_CONFIRM_Unload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_CONFIRM_Unload.Click
        FrmSPR_CONFIRM.SetFiltr_Unload()
    End Sub

    Private Sub MnFiltrSPR_VAL_OPR_Unload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_VAL_OPR_Unload.Click
        FrmSPR_VAL_OPR.SetFiltr_Unload()
    End Sub

    Private Sub MnFiltrPS_Unload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Unload.Click
        FrmListPS.SetFiltrPS_Unload()
    End Sub

    Private Sub MnuOb_Stat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuOb_Stat.Click
        Dim FrmStat1 As FrmStat

        FrmStat1 = New FrmStat
        FrmStat1.ShowDialog()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        ' A TEST object is handed to the shared print_test after the viewer instance has been
        ' shown.
        Dim abc As New TEST
        Dim ViewerForm1 As New FrmReportViewer

        ViewerForm1.Show()
        FrmReportViewer.print_test(abc)
    End Sub

    Friend Sub DisableAll()
        ' DisableAll turns off every top-level menu, the main toolbar and the passport find button
        ' together.
        MnuRekvizits.Enabled = False
        MnuDocuments.Enabled = False
        MnuRep.Enabled = False
        MnuLR.Enabled = False
        MnuOb.Enabled = False
        MnuServis.Enabled = False
        MnuApp.Enabled = False
        ToolBar1.Enabled = False
        btnFindPS.Enabled = False
    End Sub

    'Графические файлы
    Private Sub MnuGraficFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuGraficFiles.Click
        RunFrmFiles()
    End Sub

    'Обработчик пункта меню "Что нового?"
    Private Sub mnuAboutNews_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAboutNews.Click
        Dim v_News As String = ""
        Dim ex As System.Exception

        ' The help file is looked up in the install directory by plain concatenation with
        ' gAppSELNEZOPath.
        v_News = gAppSELNEZOPath + "WhatsNews.doc"

        ' The trimmed path is checked for existence first, so a missing file gets a beep and a
        ' warning instead of a Process.Start exception. The message shows the untrimmed path.
        If Not File.Exists(v_News.Trim) Then
            Beep()
            MsgBox("В каталоге установки не найден файл: " + v_News, MsgBoxStyle.Exclamation + _
                   MsgBoxStyle.OkOnly, "Сообщение об ошибке")
            Return
        End If

        Try
            ' Process.Start opens the document with whatever program the system associates with
            ' .doc files.
            System.Diagnostics.Process.Start(v_News.Trim)
        Catch ex
            Common.MsgError("Ошибка при просмотре файла WhatsNews.doc" & Chr(13) & Chr(10) & ex.Message().ToString(), "Сообщение об ошибке")
        End Try
    End Sub

#End Region

#Region "Обработчики вызова и возврата из дочерних форм"

#End Region

End Class
End Namespace
