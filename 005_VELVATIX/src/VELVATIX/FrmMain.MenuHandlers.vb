Option Strict Off
Option Explicit On

Imports System.IO

Namespace VELVATIX
' The 3.4.0 menu items of the main window: each opens the form or calls the method that stands for it, as the
' older items beside it do (LANMERIA's FrmMain.FormEvents, .LoadingAndAddEdit, .DogovorMenu and .ToolbarCommands).
Partial Public Class FrmMain

#Region "Документы"

    ''' <summary>
    ''' Opens the PD list inside the main window, so MdiParent is set before Show. FFrmPD is not
    ''' created here, so every click shows the same object again rather than a new copy. SendToBack
    ''' and then Activate order it among the other child windows and then give it focus.
    ''' </summary>
    Private Sub RunFrmPD()
        FFrmPD.MdiParent = Me
        FFrmPD.Show()
        FFrmPD.SendToBack()
        FFrmPD.Activate()
    End Sub

    ''' <summary>
    ''' The four document items only forward to their Run methods, so the window setup for each list
    ''' stays in one place and a menu click and any other caller open the list the same way.
    ''' </summary>
    Private Sub MnuPD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPD.Click
        Call RunFrmPD()
    End Sub

    Private Sub MnuOBESPECH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuOBESPECH.Click
        Call RunFrmOBESPECH()
    End Sub

    Private Sub MenuKREDIT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuKREDIT.Click
        Call RunFrmKREDIT()
    End Sub

    Private Sub MnuISPOLNEN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuISPOLNEN.Click
        Call RunFrmISPOLNEN()
    End Sub

    ''' <summary>
    ''' pContract picks the report. True prints the contract VBK and False the credit-agreement VBK,
    ''' and both read the same current resident and PS from the main window.
    ''' </summary>
    Private Sub MnuVBK_Contracts_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuVBK_Contracts_Print.Click
        Call ViewVBK(True)
    End Sub

    Private Sub MnuVBK_Kredits_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuVBK_Kredits_Print.Click
        Call ViewVBK(False)
    End Sub

    ''' <summary>
    ''' The VBK of the PS chosen in the main window, shown as the PS list's "Просмотр ВБК" shows it (print from
    ''' the viewer).
    ''' </summary>
    Private Sub ViewVBK(ByVal pContract As Boolean)
        ' This runs before the viewer window is created, so its effects are in place before either
        ' report is built.
        Call VK.ConfirmPodpisVBK()
        ' The caption is set on the new window before Show, so it appears already titled. The
        ' print call goes to FrmReportViewer itself, not to frmni. It passes 0 as the first
        ' argument, the resident and PS IDs converted to strings, and two empty strings.
        Dim frmni As New FrmReportViewer
        If pContract Then
            frmni.Text = "Просмотр Ведомости Банковского Контроля (контракты)"
            frmni.Show()
            FrmReportViewer.Print_VBK1_KONTRAKT(0, VELVATIX.REFRESH.GetCurRESIDENT_ID.ToString, VELVATIX.REFRESH.GetCurPS_ID_From_Cmb.ToString, "", "")
        Else
            frmni.Text = "Просмотр Ведомости Банковского Контроля (кредитные договоры)"
            frmni.Show()
            ' This has the same call shape as the contract branch; only the caption and the report
            ' method differ.
            FrmReportViewer.Print_VBK_KREDIT(0, VELVATIX.REFRESH.GetCurRESIDENT_ID.ToString, VELVATIX.REFRESH.GetCurPS_ID_From_Cmb.ToString, "", "")
        End If
    End Sub

    ''' <summary>
    ''' ButtonEditClick for a certificate made on a 138-И form (PRIZ_138 "1"): opens that card, as
    ''' FrmSPR_VAL_OPR_Q / FrmSPR_CONFIRM_Q open the 138-И forms; and for the PD list its card FrmPDD.
    ''' False for any other row (the PS list chooses its 138-И cards in ButtonEditClick itself).
    ''' </summary>
    Private Shared Function Edit_138I(ByVal pForm As String) As Boolean
        ' pForm is compared with upper-cased names, and under the default binary string comparison
        ' Select Case is case-sensitive, so callers must pass the name already upper-cased.
        ' Example: "FRMPD" reaches the FrmPDD branch, while "FrmPD" falls to Case Else and returns
        ' False.
        Select Case pForm
            Case "FrmSPR_VAL_OPR".ToUpper
                ' A row without the 138-И mark returns False before any card is created, so the
                ' caller sees False and nothing has been shown.
                If VELVATIX.REFRESH.GetCurSPR_VAL_OPR_PRIZ_138() <> "1" Then Return False
                ' The card's settings are written through the class name while F is a separate new
                ' instance, so they must all be assigned before ShowDialog to hold the current row
                ' when the card opens. Both add flags are cleared here.
                Dim F As New FrmSPR_VAL_OPRD_138I
                FrmSPR_VAL_OPRD_138I.Priz_ADD_Spr = False
                FrmSPR_VAL_OPRD_138I.Priz_ADD_Opr = False
                FrmSPR_VAL_OPRD_138I.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
                FrmSPR_VAL_OPRD_138I.SPR_ID_Saved = VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID
                FrmSPR_VAL_OPRD_138I.VO_ID_Saved = VELVATIX.REFRESH.GetCurSPR_VAL_OPR_VO_ID
                F.ShowDialog()
            Case "FrmSPR_CONFIRM".ToUpper
                ' This is the same guard as above, on the certificate list's own 138-И mark. In
                ' this branch the PS comes from the main window's combo rather than from the row.
                If VELVATIX.REFRESH.GetCurSPR_CONFIRM_PRIZ_138() <> "1" Then Return False
                Dim F As New FrmSPR_CONFIRMD_138I
                FrmSPR_CONFIRMD_138I.Priz_ADD_Spr = False
                FrmSPR_CONFIRMD_138I.Priz_ADD_Opr = False
                FrmSPR_CONFIRMD_138I.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
                FrmSPR_CONFIRMD_138I.PD_ID_Saved = VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID
                FrmSPR_CONFIRMD_138I.PS_ID_Saved = VELVATIX.REFRESH.GetCurPS_ID_From_Cmb
                FrmSPR_CONFIRMD_138I.SPR_ID_Saved = VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID
                FrmSPR_CONFIRMD.NPP_Saved = VELVATIX.REFRESH.GetCurSPR_CONFIRM_NPP ' the card finds its line by SPR_ID + NPP
                F.ShowDialog()
            Case "FrmPD".ToUpper
                ' The PD branch makes no 138-И check. Any PD row opens FrmPDD with its ID, so for
                ' this list the function returns True.
                Dim F As New FrmPDD
                FrmPDD.ID_Saved = VELVATIX.REFRESH.GetCurPD_ID
                F.ShowDialog()
            Case Else
                Return False
        End Select
        ' This is reached only after one of the three card dialogs has closed. True tells the
        ' caller that the click was handled here.
        Return True
    End Function

    ''' <summary>
    ''' ButtonDeleteClick for the PD list: the current document, as FrmSPR_CONFIRM_Q2 deletes one from a
    ''' certificate; then the list is read again.
    ''' </summary>
    Private Shared Sub DeletePD()
        ' The delete flags and saved IDs persist between calls, so every one is written before
        ' deleting. PS and SPR IDs are set to 0 so no value left from an earlier use takes part,
        ' and only the resident and PD ID carry the current selection.
        FrmSPR_CONFIRMD.Priz_DEL_Spr = False
        FrmSPR_CONFIRMD.Priz_DEL_Opr = True
        FrmSPR_CONFIRMD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
        FrmSPR_CONFIRMD.PD_ID_Saved = VELVATIX.REFRESH.GetCurPD_ID()
        FrmSPR_CONFIRMD.PS_ID_Saved = 0
        FrmSPR_CONFIRMD.SPR_ID_Saved = 0
        FrmSPR_CONFIRMD.Delete_SPR_CONFIRM()
        ' The grid is read again after the delete whether or not a row was removed, so the list
        ' shows what the database now holds.
        FrmPD.Load_Grid(0)
    End Sub

#End Region

#Region "Отчёты, Список дел, Обмен"

    ''' <summary>
    ''' Each report and list item creates a fresh form and shows it modally. The main window waits
    ''' until the dialog closes, and nothing is kept between openings.
    ''' </summary>
    Private Sub MnuRep_CONFIRM_DOC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_CONFIRM_DOC.Click
        Dim F As New FrmOTCHET_CONFIRM_DOC
        F.ShowDialog()
    End Sub

    Private Sub MnuRep_SRP_CONFIRM_DOUBLE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_SRP_CONFIRM_DOUBLE.Click
        Dim F As New FrmSPR_CONFIRM_DOUBLE
        F.ShowDialog()
    End Sub

    Private Sub MnuRep_SRP_CONFIRM_DOUBLE_GTD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_SRP_CONFIRM_DOUBLE_GTD.Click
        Dim F As New FrmSPR_CONFIRM_DOUBLE_GTD
        F.ShowDialog()
    End Sub

    Private Sub MnuRep_DOGOVOR_SALDO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_DOGOVOR_SALDO.Click
        Dim F As New FrmDOGOVOR_SALDO
        F.ShowDialog()
    End Sub

    Private Sub MnuRep_DOGOVOR_SALDO_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_DOGOVOR_SALDO_2.Click
        Dim F As New FrmDOGOVOR_SALDO_2
        F.ShowDialog()
    End Sub

    Private Sub MnuRep_DOGOVOR_ZADOL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_DOGOVOR_ZADOL.Click
        Dim F As New FrmDOGOVOR_ZADOL
        F.ShowDialog()
    End Sub

    Private Sub MnuRep_DOGOVOR_OBOROT_CONTRAKT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_DOGOVOR_OBOROT_CONTRAKT.Click
        Dim F As New FrmDOGOVOR_OBOROT_CONTRACT
        F.ShowDialog()
    End Sub

    Private Sub MnuRep_DOGOVOR_OBOROT_CREDIT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_DOGOVOR_OBOROT_CREDIT.Click
        Dim F As New FrmDOGOVOR_OBOROT_CREDIT
        F.ShowDialog()
    End Sub

    Private Sub MnuRep_DOGOVOR_REPORT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_DOGOVOR_REPORT.Click
        Dim F As New FrmDOGOVOR_REPORT
        F.ShowDialog()
    End Sub

    ''' <summary>
    ''' The warning lists open a non-modal viewer. As in ViewVBK, the caption is set on the new
    ''' window before Show, and the report is then produced through FrmReportViewer's own Print_
    ''' method.
    ''' </summary>
    Private Sub MnuLRPS_D_END_WARNING_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuLRPS_D_END_WARNING.Click
        Dim FReportViewer As New FrmReportViewer
        FReportViewer.Text = "Список ПС с истекающей датой завершения исполнения обязательств"
        FReportViewer.Show()
        FrmReportViewer.Print_PS_D_END_WARNING()
    End Sub

    Private Sub MnuLRPS_TO_CLOSE_2557U_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuLRPS_TO_CLOSE_2557U.Click
        Dim FReportViewer As New FrmReportViewer
        FReportViewer.Text = "Список ПС, рекомендуемых к закрытию (по 138-И пункт 5.2)"
        FReportViewer.Show()
        FrmReportViewer.Print_PS_TO_CLOSE_2557U()
    End Sub

    Private Sub MnuLRPS_TO_PEREOF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuLRPS_TO_PEREOF.Click
        Dim FReportViewer As New FrmReportViewer
        FReportViewer.Text = "Список ПС, рекомендуемых к переоформлению"
        FReportViewer.Show()
        FrmReportViewer.Print_PS_TO_PEREOF_WARNING()
    End Sub

    ''' <summary>
    ''' The two control lists open their own forms modally, unlike the warning lists above, which go
    ''' through the report viewer.
    ''' </summary>
    Private Sub MnuLRContractSrok_DOG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuLRContractSrok_DOG.Click
        Dim F As New FrmContrSrokDogovor
        F.ShowDialog()
    End Sub

    Private Sub MnuLRD_OZHID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuLRD_OZHID.Click
        Dim F As New FrmContrD_OZHID
        F.ShowDialog()
    End Sub

    ' "печать" (hidden) under the exchange menu prints what was sent: the journal of sendings holds that print.
    Private Sub MnuOb_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuOb_print.Click
        ' PerformClick raises the journal item's Click, so this hidden item runs exactly that
        ' handler, including any checks the handler makes.
        MnuOb_JournalUnload.PerformClick()
    End Sub

#End Region

#Region "Сервис"

    Private Sub MnuSS_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSS.Popup
        ' Each search ends in a list window: offered only where that window is.
        MnuSSDOGOVOR.Enabled = ToolBarDOGOVOR.Enabled
        MnuSSPS.Enabled = ToolBarPS.Enabled
        MnuSSSpr_Confirm.Enabled = ToolBarPD.Enabled
    End Sub

    ''' <summary>
    ''' The three searches open modal dialogs. MnuSS_Popup has already disabled each one whose list
    ''' toolbar button is off.
    ''' </summary>
    Private Sub MnuSSDOGOVOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSSDOGOVOR.Click
        Dim F As New FrmFindDogovor
        F.ShowDialog()
    End Sub

    Private Sub MnuSSPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSSPS.Click
        Dim F As New FrmFindPS
        F.ShowDialog()
    End Sub

    Private Sub MnuSSSpr_Confirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSSSpr_Confirm.Click
        Dim F As New FrmFindConfirm
        F.ShowDialog()
    End Sub

    ''' <summary>
    ''' The three stream-print items each open their own form modally, with nothing set on the form
    ''' beforehand.
    ''' </summary>
    Private Sub MnuStreamPrint_CurPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuStreamPrint_CurPS.Click
        Dim F As New FrmStreamPrint
        F.ShowDialog()
    End Sub

    Private Sub MnuStreamPrintDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuStreamPrintDoc.Click
        Dim F As New FrmStreamPrintPSandVBK
        F.ShowDialog()
    End Sub

    Private Sub MnuStreamPrintSPR_CONFIRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuStreamPrintSPR_CONFIRM.Click
        Dim F As New FrmStreamPrintSPR_CONFIRM
        F.ShowDialog()
    End Sub

    ''' <summary>
    ''' Distribution and its cancellation are separate forms. SetMnuTuning disables their parent
    ''' MnuRaspredAll for AUDIT, so neither item can be reached in that role.
    ''' </summary>
    Private Sub MnuRaspredAll_Raspred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRaspredAll_Raspred.Click
        Dim F As New FrmAllRASPRED
        F.ShowDialog()
    End Sub

    Private Sub MnuRaspredAll_CancelRaspred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRaspredAll_CancelRaspred.Click
        Dim F As New FrmAllRASPREDCancel
        F.ShowDialog()
    End Sub

    ''' <summary>
    ''' Расчёт дат: the date a number of working days after a given date, counted on the system calendar
    ''' (U_CALENDAR_SELECT: STATUS "H" a day off, "W" a working day; days not in it: Saturday and Sunday off),
    ''' as FrmSystemCalendar marks the days. No form holds this calculation, so it asks with InputBox.
    ''' </summary>
    Private Sub MnuCalcDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCalcDate.Click
        ' InputBox returns an empty string on Cancel, so an empty or blank answer ends the
        ' calculation without a message. The default is today's date in the same dd.MM.yyyy form
        ' the prompt asks for.
        Dim sDate As String = InputBox("Исходная дата (ДД.ММ.ГГГГ):", "Расчёт дат", Format(Date.Today, "dd.MM.yyyy"))
        If sDate.Trim.Length = 0 Then Exit Sub
        If Not CheckDate(sDate.Trim) Then
            MsgBox("Неверная дата: " & sDate, MsgBoxStyle.Exclamation, "Расчёт дат")
            Exit Sub
        End If
        ' IsNumeric also accepts fractions and negative numbers. CInt later rounds "2.5" to 2,
        ' rounding to even. A count of zero or less skips the counting loop, so the start date
        ' itself is reported.
        Dim sDays As String = InputBox("Количество рабочих дней:", "Расчёт дат", "15")
        If sDays.Trim.Length = 0 Then Exit Sub
        If Not IsNumeric(sDays) Then
            MsgBox("Неверное количество дней: " & sDays, MsgBoxStyle.Exclamation, "Расчёт дат")
            Exit Sub
        End If
        ' The whole calendar is read once into dsCal before counting, so each day in the loop is
        ' looked up in memory rather than by a new call.
        Dim dsCal As New DataSet
        Try
            Dim daCal As New SqlClient.SqlDataAdapter("EXECUTE U_CALENDAR_SELECT", gConString)
            daCal.Fill(dsCal)
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_CALENDAR_SELECT." & vbCrLf & ex.Message, "Сообщение об ошибке")
            Exit Sub
        Finally
            ' gConString is the connection handed to the adapter, and closing it in Finally leaves
            ' it closed after both success and failure. On failure the message is shown and
            ' nothing is calculated.
            gConString.Close()
        End Try
        Dim dDate As Date = Convert_DDdotMMdotYYYY_To_Date(sDate.Trim)
        ' The start date itself never counts, because the day is advanced before it is classified.
        ' Example with no calendar rows: from a Friday with 2 days, Saturday and Sunday are H,
        ' Monday takes n to 1 and Tuesday to 0, so Tuesday is shown. If the calendar marks that
        ' Monday H, the answer moves to Wednesday.
        Dim n As Integer = CInt(sDays)
        Do While n > 0
            dDate = dDate.AddDays(1)
            ' Weekends default to H and weekdays to W, and a calendar row for the same day
            ' replaces that default. So a Saturday listed as W is counted as a working day.
            Dim sStatus As String = IIf(dDate.DayOfWeek = DayOfWeek.Saturday Or dDate.DayOfWeek = DayOfWeek.Sunday, "H", "W")
            For Each r As DataRow In dsCal.Tables(0).Rows
                ' Every row is checked with no early exit, so if the calendar held two rows for
                ' one day, the last one read decides. The time part of DATE_HW is dropped by .Date
                ' before comparing.
                If CDate(r("DATE_HW")).Date = dDate Then sStatus = r("STATUS").ToString.Trim
            Next
            ' Only H stops a day from counting. Any other STATUS, including an unknown code or an
            ' empty one, is taken as a working day.
            If sStatus <> "H" Then n = n - 1
        Loop
        ' The result is shown in the same dd.MM.yyyy form as the input, and nothing is stored.
        MsgBox(sDays.Trim & " рабочих дней после " & sDate.Trim & ": " & Format(dDate, "dd.MM.yyyy"), MsgBoxStyle.Information, "Расчёт дат")
    End Sub

    ''' <summary>
    ''' Select fires when the Сервис menu is opened or highlighted, so the Настройка check marks are
    ''' refreshed from the current flags each time, before the user sees them.
    ''' </summary>
    Private Sub MnuServis_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuServis.Select
        Call SetMnuTuning()
    End Sub

    ''' <summary>
    ''' The check marks of the Настройка pairs that Load does not set, from the flags they stand for; and
    ''' the items that change data, closed to the AUDIT role as MnuOb_Popup closes loading and sending.
    ''' </summary>
    Private Sub SetMnuTuning()
        ' Each Yes/No pair is set from one flag and its negation, so exactly one of the two items
        ' carries a check.
        MnuPrintBankInfoSPR_VO_Yes.Checked = FrmReportViewer.blnPrint_BankInfo_SPR_VO
        MnuPrintBankInfoSPR_VO_No.Checked = Not FrmReportViewer.blnPrint_BankInfo_SPR_VO
        MnuPrintBankInfoSPR_PD_Yes.Checked = FrmReportViewer.blnPrint_BankInfo_SPR_PD
        MnuPrintBankInfoSPR_PD_No.Checked = Not FrmReportViewer.blnPrint_BankInfo_SPR_PD
        MnuAutoWarnOn.Checked = FrmReportViewer.blnWarnAuto
        MnuAutoWarnOff.Checked = Not FrmReportViewer.blnWarnAuto
        MnuAutoWarnDZIOOn.Checked = FrmReportViewer.blnWarnDZIOAuto
        MnuAutoWarnDZIOOff.Checked = Not FrmReportViewer.blnWarnDZIOAuto
        MnuAutoWarnPS_TO_PEREOFOn.Checked = FrmReportViewer.blnWarnPS_TO_PEREOFAuto
        MnuAutoWarnPS_TO_PEREOFOff.Checked = Not FrmReportViewer.blnWarnPS_TO_PEREOFAuto
        ' The role check only turns these items off, and this method never re-enables them. For
        ' AUDIT, disabling MnuZagr also makes everything under it unreachable.
        If gUserRole = "AUDIT" Then
            MnuRaspredAll.Enabled = False
            MnuZagr.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opening the loading submenu repeats the AUDIT restriction on its two format items. Other
    ''' roles keep whatever Enabled state the items already have.
    ''' </summary>
    Private Sub MnuZagr_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuZagr.Popup
        If gUserRole = "AUDIT" Then
            MnuZagrFormatCB.Enabled = False
            MnuZagrFormatVK.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Files in the program's own format are read against its scheme, gFormatVK_UVED_FileName in the program's
    ''' folder. The program holds no reader of this format: without the scheme it says the file is missing, as
    ''' the help items do; with it, it gives the program's own notice of functionality not yet available.
    ''' </summary>
    Private Sub MnuZagrFormatVK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuZagrFormatVK.Click
        ' The folder and file name are joined by plain concatenation, so gAppSELNEZOPath has to
        ' end with a path separator for the result to point inside the folder.
        Dim FileName As String = gAppSELNEZOPath + gFormatVK_UVED_FileName
        If Not File.Exists(FileName) Then
            Beep()
            MsgBox("В каталоге установки не найден файл: " + FileName, MsgBoxStyle.Exclamation, "Сообщение об ошибке")
            Return
        End If
        Call VK.MsgSorry()
    End Sub

#End Region

#Region "Сервис / Настройка"

    ''' <summary>
    ''' The Настройка handlers share one pattern. A click stores the choice in a FrmReportViewer
    ''' flag and sets both check marks of its pair directly, so the menu is right at once without
    ''' waiting for the next Select refresh.
    ''' </summary>
    Private Sub MnuPrintSignPSYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintSignPSYes.Click
        FrmReportViewer.blnPrint_Podpis_PS = True
        MnuPrintSignPSYes.Checked = True
        MnuPrintSignPSNo.Checked = False
    End Sub

    Private Sub MnuPrintSignPSNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintSignPSNo.Click
        FrmReportViewer.blnPrint_Podpis_PS = False
        MnuPrintSignPSYes.Checked = False
        MnuPrintSignPSNo.Checked = True
    End Sub

    ''' <summary>
    ''' Select handlers rebuild a pair's checks from its flag each time the submenu opens, so a flag
    ''' changed by other code, for example at load, is shown correctly.
    ''' </summary>
    Private Sub MnuPrintGr31PS_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPrintGr31PS.Select
        MnuPrintGr31PS_N_DOPSOGL.Checked = FrmReportViewer.blnPrint_GR31PS_N_DOPSOGL
        MnuPrintGr31PS_N_KONTR.Checked = Not FrmReportViewer.blnPrint_GR31PS_N_DOPSOGL
    End Sub

    Private Sub MnuPrintGr31PS_N_KONTR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintGr31PS_N_KONTR.Click
        FrmReportViewer.blnPrint_GR31PS_N_DOPSOGL = False
        MnuPrintGr31PS_N_KONTR.Checked = True
        MnuPrintGr31PS_N_DOPSOGL.Checked = False
    End Sub

    Private Sub MnuPrintGr31PS_N_DOPSOGL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintGr31PS_N_DOPSOGL.Click
        FrmReportViewer.blnPrint_GR31PS_N_DOPSOGL = True
        MnuPrintGr31PS_N_KONTR.Checked = False
        MnuPrintGr31PS_N_DOPSOGL.Checked = True
    End Sub

    ''' <summary>
    ''' MnuPrintPS1713 is checked when blnPrintPS_1713U is True and MnuPrintPS117 otherwise, so the
    ''' two items are the two states of one Boolean.
    ''' </summary>
    Private Sub MnuPrintPS_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPrintPS.Select
        MnuPrintPS1713.Checked = FrmReportViewer.blnPrintPS_1713U
        MnuPrintPS117.Checked = Not FrmReportViewer.blnPrintPS_1713U
    End Sub

    Private Sub MnuPrintPS1713_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintPS1713.Click
        FrmReportViewer.blnPrintPS_1713U = True
        MnuPrintPS1713.Checked = True
        MnuPrintPS117.Checked = False
    End Sub

    Private Sub MnuPrintPS117_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintPS117.Click
        FrmReportViewer.blnPrintPS_1713U = False
        MnuPrintPS1713.Checked = False
        MnuPrintPS117.Checked = True
    End Sub

    ' VBK signatures: printed, not printed, or printed after the signer is confirmed (FrmPodpisVBK).
    Private Sub MnuPrintSignVBK_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPrintSignVBK.Select
        ' Two flags give three states. Print False shows No, whatever the confirm flag holds.
        ' Print True with Confirm False shows Yes, and both True shows the confirm item. Example:
        ' Print True and Confirm True check only MnuPrintSignVBKConfirm.
        MnuPrintSignVBKYes.Checked = FrmReportViewer.blnPrint_Podpis_VBK And Not FrmReportViewer.blnConfirm_Podpis_VBK
        MnuPrintSignVBKNo.Checked = Not FrmReportViewer.blnPrint_Podpis_VBK
        MnuPrintSignVBKConfirm.Checked = FrmReportViewer.blnPrint_Podpis_VBK And FrmReportViewer.blnConfirm_Podpis_VBK
    End Sub

    Private Sub MnuPrintSignVBKYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintSignVBKYes.Click
        ' Each of the three VBK clicks writes both flags, so after any click the flags hold one of
        ' the three combinations the Select handler above can display.
        FrmReportViewer.blnPrint_Podpis_VBK = True
        FrmReportViewer.blnConfirm_Podpis_VBK = False
        MnuPrintSignVBKYes.Checked = True
        MnuPrintSignVBKNo.Checked = False
        MnuPrintSignVBKConfirm.Checked = False
    End Sub

    Private Sub MnuPrintSignVBKNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintSignVBKNo.Click
        ' No clears the confirm flag too, so a click here never leaves Print False together with
        ' Confirm True.
        FrmReportViewer.blnPrint_Podpis_VBK = False
        FrmReportViewer.blnConfirm_Podpis_VBK = False
        MnuPrintSignVBKYes.Checked = False
        MnuPrintSignVBKNo.Checked = True
        MnuPrintSignVBKConfirm.Checked = False
    End Sub

    Private Sub MnuPrintSignVBKConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintSignVBKConfirm.Click
        FrmReportViewer.blnPrint_Podpis_VBK = True
        FrmReportViewer.blnConfirm_Podpis_VBK = True
        MnuPrintSignVBKYes.Checked = False
        MnuPrintSignVBKNo.Checked = False
        MnuPrintSignVBKConfirm.Checked = True
    End Sub

    ''' <summary>
    ''' This uses the same pair logic as MnuPrintGr31PS, on its own VBK flag, so the PS and VBK
    ''' choices are kept apart.
    ''' </summary>
    Private Sub MnuPrintGr31VBK_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPrintGr31VBK.Select
        MnuPrintGr31VBK_N_DOPSOGL.Checked = FrmReportViewer.blnPrint_GR31VBK_N_DOPSOGL
        MnuPrintGr31VBK_N_KONTR.Checked = Not FrmReportViewer.blnPrint_GR31VBK_N_DOPSOGL
    End Sub

    Private Sub MnuPrintGr31VBK_N_KONTR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintGr31VBK_N_KONTR.Click
        FrmReportViewer.blnPrint_GR31VBK_N_DOPSOGL = False
        MnuPrintGr31VBK_N_KONTR.Checked = True
        MnuPrintGr31VBK_N_DOPSOGL.Checked = False
    End Sub

    Private Sub MnuPrintGr31VBK_N_DOPSOGL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintGr31VBK_N_DOPSOGL.Click
        FrmReportViewer.blnPrint_GR31VBK_N_DOPSOGL = True
        MnuPrintGr31VBK_N_KONTR.Checked = False
        MnuPrintGr31VBK_N_DOPSOGL.Checked = True
    End Sub

    ''' <summary>
    ''' This opens FrmKolontitul modally, and the menu keeps no check mark or flag for it.
    ''' </summary>
    Private Sub MnuPrintKolontitul_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintKolontitul.Click
        Dim F As New FrmKolontitul
        F.ShowDialog()
    End Sub

    ''' <summary>
    ''' Unlike the bank-info pairs, which SetMnuTuning also redraws, these three signature pairs
    ''' change their checks only through their own clicks.
    ''' </summary>
    Private Sub MnuPrintSignSPR_VO_Yes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintSignSPR_VO_Yes.Click
        FrmReportViewer.blnPrint_Podpis_SPR_VO = True
        MnuPrintSignSPR_VO_Yes.Checked = True
        MnuPrintSignSPR_VO_No.Checked = False
    End Sub

    Private Sub MnuPrintSignSPR_VO_No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintSignSPR_VO_No.Click
        FrmReportViewer.blnPrint_Podpis_SPR_VO = False
        MnuPrintSignSPR_VO_Yes.Checked = False
        MnuPrintSignSPR_VO_No.Checked = True
    End Sub

    Private Sub MnuPrintSignSPR_PD_Yes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintSignSPR_PD_Yes.Click
        FrmReportViewer.blnPrint_Podpis_SPR_PD = True
        MnuPrintSignSPR_PD_Yes.Checked = True
        MnuPrintSignSPR_PD_No.Checked = False
    End Sub

    Private Sub MnuPrintSignSPR_PD_No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintSignSPR_PD_No.Click
        FrmReportViewer.blnPrint_Podpis_SPR_PD = False
        MnuPrintSignSPR_PD_Yes.Checked = False
        MnuPrintSignSPR_PD_No.Checked = True
    End Sub

    Private Sub MnuPrintSignSPR_PVRF_Yes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintSignSPR_PVRF_Yes.Click
        FrmReportViewer.blnPrint_Podpis_SPR_PVRF = True
        MnuPrintSignSPR_PVRF_Yes.Checked = True
        MnuPrintSignSPR_PVRF_No.Checked = False
    End Sub

    Private Sub MnuPrintSignSPR_PVRF_No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintSignSPR_PVRF_No.Click
        FrmReportViewer.blnPrint_Podpis_SPR_PVRF = False
        MnuPrintSignSPR_PVRF_Yes.Checked = False
        MnuPrintSignSPR_PVRF_No.Checked = True
    End Sub

    ''' <summary>
    ''' These two pairs are also redrawn by SetMnuTuning whenever the Сервис menu is selected, from
    ''' the same flags these clicks write, so both paths agree.
    ''' </summary>
    Private Sub MnuPrintBankInfoSPR_VO_Yes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintBankInfoSPR_VO_Yes.Click
        FrmReportViewer.blnPrint_BankInfo_SPR_VO = True
        MnuPrintBankInfoSPR_VO_Yes.Checked = True
        MnuPrintBankInfoSPR_VO_No.Checked = False
    End Sub

    Private Sub MnuPrintBankInfoSPR_VO_No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintBankInfoSPR_VO_No.Click
        FrmReportViewer.blnPrint_BankInfo_SPR_VO = False
        MnuPrintBankInfoSPR_VO_Yes.Checked = False
        MnuPrintBankInfoSPR_VO_No.Checked = True
    End Sub

    Private Sub MnuPrintBankInfoSPR_PD_Yes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintBankInfoSPR_PD_Yes.Click
        FrmReportViewer.blnPrint_BankInfo_SPR_PD = True
        MnuPrintBankInfoSPR_PD_Yes.Checked = True
        MnuPrintBankInfoSPR_PD_No.Checked = False
    End Sub

    Private Sub MnuPrintBankInfoSPR_PD_No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintBankInfoSPR_PD_No.Click
        FrmReportViewer.blnPrint_BankInfo_SPR_PD = False
        MnuPrintBankInfoSPR_PD_Yes.Checked = False
        MnuPrintBankInfoSPR_PD_No.Checked = True
    End Sub

    ' Colour support of the list windows, each of which keeps its own Priz_Color (saved at exit).
    Private Sub MnuColorTunningOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuColorTunningOn.Click
        Call SetColorTuning(True)
    End Sub

    Private Sub MnuColorTunningOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuColorTunningOff.Click
        Call SetColorTuning(False)
    End Sub

    ''' <summary>
    ''' Writes the same value to the Priz_Color of seven list classes, whether or not their windows
    ''' are open, and then sets the On/Off checks. It is called with True or False only from the two
    ''' items above.
    ''' </summary>
    Private Sub SetColorTuning(ByVal pOn As Boolean)
        FrmListPS.Priz_Color = pOn
        FrmOplata.Priz_Color = pOn
        FrmPD.Priz_Color = pOn
        FrmSPR_VAL_OPR.Priz_Color = pOn
        FrmSPR_RUB.Priz_Color = pOn
        FrmSPR_CONFIRM.Priz_Color = pOn
        FrmFiles.Priz_Color = pOn
        MnuColorTunningOn.Checked = pOn
        MnuColorTunningOff.Checked = Not pOn
        ' Refresh repaints every open child window, so the new setting shows without reopening the
        ' windows.
        For Each F As Form In Me.MdiChildren
            F.Refresh()
        Next
    End Sub

    Private Sub MnuClearTuning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuClearTuning.Click
        Dim F As New FrmClear_Tuning
        F.ShowDialog()
    End Sub

    Private Sub MnuTunerVIDOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunerVIDOP.Click
        Dim FTuner As New FrmTunerVIDOP
        ' One tuner form serves three code sets, and the Tag set before ShowDialog tells it which
        ' one. This item uses VODOP_FROM_PS, and the two turnover items below use
        ' KODOP_FOR_KONTRAKT and KODOP_FOR_KREDIT.
        FTuner.Tag = "VODOP_FROM_PS"
        FTuner.ShowDialog()
    End Sub

    ' The codes the turnover reports count are the codes of contract (credit) payments: the tuner keeps one
    ' set for each (PR_KONTRAKT, PR_KREDIT).
    Private Sub MnuTunerVIDOPForOborot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunerVIDOPForOborot.Click
        Dim FTuner As New FrmTunerVIDOP
        FTuner.Tag = "KODOP_FOR_KONTRAKT"
        FTuner.ShowDialog()
    End Sub

    Private Sub MnuTunerVIDOPForOborotCredit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunerVIDOPForOborotCredit.Click
        Dim FTuner As New FrmTunerVIDOP
        FTuner.Tag = "KODOP_FOR_KREDIT"
        FTuner.ShowDialog()
    End Sub

    ''' <summary>
    ''' The three auto-warning switches follow the Yes/No pattern, and all three pairs are also
    ''' redrawn by SetMnuTuning.
    ''' </summary>
    Private Sub MnuAutoWarnOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAutoWarnOn.Click
        FrmReportViewer.blnWarnAuto = True
        MnuAutoWarnOn.Checked = True
        MnuAutoWarnOff.Checked = False
    End Sub

    Private Sub MnuAutoWarnOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAutoWarnOff.Click
        FrmReportViewer.blnWarnAuto = False
        MnuAutoWarnOn.Checked = False
        MnuAutoWarnOff.Checked = True
    End Sub

    Private Sub MnuAutoWarnDZIOOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAutoWarnDZIOOn.Click
        FrmReportViewer.blnWarnDZIOAuto = True
        MnuAutoWarnDZIOOn.Checked = True
        MnuAutoWarnDZIOOff.Checked = False
    End Sub

    Private Sub MnuAutoWarnDZIOOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAutoWarnDZIOOff.Click
        FrmReportViewer.blnWarnDZIOAuto = False
        MnuAutoWarnDZIOOn.Checked = False
        MnuAutoWarnDZIOOff.Checked = True
    End Sub

    Private Sub MnuAutoWarnPS_TO_PEREOFOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAutoWarnPS_TO_PEREOFOn.Click
        FrmReportViewer.blnWarnPS_TO_PEREOFAuto = True
        MnuAutoWarnPS_TO_PEREOFOn.Checked = True
        MnuAutoWarnPS_TO_PEREOFOff.Checked = False
    End Sub

    Private Sub MnuAutoWarnPS_TO_PEREOFOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAutoWarnPS_TO_PEREOFOff.Click
        FrmReportViewer.blnWarnPS_TO_PEREOFAuto = False
        MnuAutoWarnPS_TO_PEREOFOn.Checked = False
        MnuAutoWarnPS_TO_PEREOFOff.Checked = True
    End Sub

    Private Sub MnuTunerWarnDZIO_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunerWarnDZIO.Select
        ' Opening the submenu marks the stored day count as it stands in intWarnDZIODays.
        Call CheckWarnDZIODays(FrmReportViewer.intWarnDZIODays)
    End Sub

    Private Sub MnuTunerWarnDZIO15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunerWarnDZIO15.Click
        ' The value is stored first, and the four checks are then redrawn from the same number.
        FrmReportViewer.intWarnDZIODays = 15
        Call CheckWarnDZIODays(15)
    End Sub

    Private Sub MnuTunerWarnDZIO30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunerWarnDZIO30.Click
        FrmReportViewer.intWarnDZIODays = 30
        Call CheckWarnDZIODays(30)
    End Sub

    Private Sub MnuTunerWarnDZIO45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunerWarnDZIO45.Click
        FrmReportViewer.intWarnDZIODays = 45
        Call CheckWarnDZIODays(45)
    End Sub

    Private Sub MnuTunerWarnDZIO60_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunerWarnDZIO60.Click
        FrmReportViewer.intWarnDZIODays = 60
        Call CheckWarnDZIODays(60)
    End Sub

    Private Sub CheckWarnDZIODays(ByVal pDays As Integer)
        ' Each item is checked only when pDays equals its own count, so at most one is checked. A
        ' stored value outside 15, 30, 45 and 60 leaves all four unchecked; for example, 20 shows
        ' no check.
        MnuTunerWarnDZIO15.Checked = (pDays = 15)
        MnuTunerWarnDZIO30.Checked = (pDays = 30)
        MnuTunerWarnDZIO45.Checked = (pDays = 45)
        MnuTunerWarnDZIO60.Checked = (pDays = 60)
    End Sub

    ' The database and the user in the bar at the bottom (LblShowDB), shown while gShowDB is 1 (saved as ShowDB).
    Private Sub MnuTunerShowDB_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunerShowDB.Select
        MnuTunerShowDB_Yes.Checked = (gShowDB = 1)
        MnuTunerShowDB_No.Checked = (gShowDB <> 1)
    End Sub

    Private Sub MnuTunerShowDB_Yes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunerShowDB_Yes.Click
        ' The Yes/No clicks change only gShowDB, and ShowDB then applies it to the label and to
        ' both checks.
        gShowDB = 1
        Call ShowDB()
    End Sub

    Private Sub MnuTunerShowDB_No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunerShowDB_No.Click
        gShowDB = 0
        Call ShowDB()
    End Sub

    Private Sub ShowDB()
        ' The label text is rebuilt on every call, even when it will be hidden, so switching it on
        ' later shows the current database and user. Only the value 1 shows it; any other value
        ' hides it.
        LblShowDB.Text = "База данных  " & gDataBaseName & "   (" & gAppUserName & ")  "
        LblShowDB.Visible = (gShowDB = 1)
        MnuTunerShowDB_Yes.Checked = (gShowDB = 1)
        MnuTunerShowDB_No.Checked = (gShowDB <> 1)
    End Sub

#End Region

#Region "Окно, Выход"

    Private Sub MnuCloseAllWindows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCloseAllWindows.Click
        ' MdiChildren returns an array taken before the loop, so closing windows inside it does
        ' not disturb the iteration. A child that cancels its own closing stays open.
        For Each F As Form In Me.MdiChildren
            F.Close()
        Next
    End Sub

    Private Sub MnuExit_old_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuExit_old.Click
        ' Exit goes through QuestBeforeExit rather than closing the form directly.
        Call QuestBeforeExit()
    End Sub

#End Region

#Region "Фильтр (ToolBar2)"

    ''' <summary>
    ''' The filter items of the list window that is active, as CnttMnuRaspred_Popup shows the distribution
    ''' items of FrmOplata or FrmSPR_CONFIRM: the items are named MnFiltr&lt;list&gt;_....
    ''' </summary>
    Private Sub CntMnuFiltr_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CntMnuFiltr.Popup
        ' strPrefix stays empty when there is no active child or its Tag is not one of the seven
        ' list names, and an empty prefix hides every filter item. Trim turns a missing Tag into
        ' an empty string, so that case needs no separate check.
        Dim strPrefix As String = ""
        If Not ActiveMdiChild Is Nothing Then
            Select Case Trim(CType(ActiveMdiChild.Tag, System.String))
                Case "FrmOplata" : strPrefix = "_MnFiltrOPL_"
                Case "FrmListPS" : strPrefix = "_MnFiltrPS_"
                Case "FrmSPR_CONFIRM" : strPrefix = "_MnFiltrSPR_CONFIRM_"
                Case "FrmSPR_VAL_OPR" : strPrefix = "_MnFiltrSPR_VAL_OPR_"
                Case "FrmSPR_RUB" : strPrefix = "_MnFiltrSPR_RUB_"
                Case "FrmDOGOVOR" : strPrefix = "_MnFiltrDOGOVOR_"
                Case "FrmPD" : strPrefix = "_MnFiltrPD_"
            End Select
        End If
        ' The items are found by reflection over this form's private instance fields, whose names
        ' carry a leading underscore, which is why every prefix above starts with one. Example:
        ' with FrmPD active the prefix is _MnFiltrPD_, so _MnFiltrPD_BezPS_9 is shown and
        ' _MnFiltrPS_Contract_0 is hidden.
        For Each fld As Reflection.FieldInfo In Me.GetType.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If fld.FieldType Is GetType(MenuItem) AndAlso fld.Name.StartsWith("_MnFiltr") Then
                Dim Item As MenuItem = CType(fld.GetValue(Me), MenuItem)
                ' Only items whose direct parent is the context menu are switched, and items
                ' nested below them appear or vanish with their parent. Because StartsWith is
                ' used, any item whose name begins with a list's prefix joins that list's set.
                If Item IsNot Nothing AndAlso Item.Parent Is CntMnuFiltr Then
                    Item.Visible = strPrefix.Length > 0 AndAlso fld.Name.StartsWith(strPrefix)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each filter click forwards to the list class named in the item. The popup above has already
    ''' hidden the items of other lists, so a click reaches the list that is active.
    ''' </summary>
    Private Sub MnFiltrPS_Contract_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_0.Click
        FrmListPS.SetFiltrPS_Contract()
    End Sub

    Private Sub MnFiltrPS_Contract_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_1.Click
        FrmListPS.SetFiltrPS_Contract_1()
    End Sub

    Private Sub MnFiltrPS_Contract_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_2.Click
        FrmListPS.SetFiltrPS_Contract_2()
    End Sub

    Private Sub MnFiltrPS_Contract_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_3.Click
        FrmListPS.SetFiltrPS_Contract_3()
    End Sub

    Private Sub MnFiltrPS_Contract_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_4.Click
        FrmListPS.SetFiltrPS_Contract_4()
    End Sub

    Private Sub MnFiltrPS_Contract_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_9.Click
        FrmListPS.SetFiltrPS_Contract_9()
    End Sub

    ''' <summary>
    ''' The 0 items call the unnumbered SetFiltrPS_Contract and SetFiltrPS_Credit, and each other
    ''' number calls the method with the same suffix.
    ''' </summary>
    Private Sub MnFiltrPS_Credit_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Credit_0.Click
        FrmListPS.SetFiltrPS_Credit()
    End Sub

    Private Sub MnFiltrPS_Credit_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Credit_5.Click
        FrmListPS.SetFiltrPS_Credit_5()
    End Sub

    Private Sub MnFiltrPS_Credit_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Credit_6.Click
        FrmListPS.SetFiltrPS_Credit_6()
    End Sub

    Private Sub MnFiltrOPL_CurPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrOPL_CurPS.Click
        FrmOplata.SetFiltr_CurPS()
    End Sub

    Private Sub MnFiltrOPL_PoPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrOPL_PoPS.Click
        FrmOplata.SetFiltr_PoPS()
    End Sub

    Private Sub MnFiltrOPL_BezPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrOPL_BezPS.Click
        FrmOplata.SetFiltr_BezPS()
    End Sub

    Private Sub MnFiltrOPL_Enh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrOPL_Enh.Click
        FrmOplata.SetFiltr_Enh()
    End Sub

    ''' <summary>
    ''' FrmOplata has its own copies of the PS contract and credit filters. The _MnFiltrOPL_ prefix
    ''' keeps them apart from the identically numbered FrmListPS items.
    ''' </summary>
    Private Sub MnFiltrOPL_PS_Contract_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrOPL_PS_Contract_0.Click
        FrmOplata.SetFiltrPS_Contract()
    End Sub

    Private Sub MnFiltrOPL_PS_Contract_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrOPL_PS_Contract_1.Click
        FrmOplata.SetFiltrPS_Contract_1()
    End Sub

    Private Sub MnFiltrOPL_PS_Contract_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrOPL_PS_Contract_2.Click
        FrmOplata.SetFiltrPS_Contract_2()
    End Sub

    Private Sub MnFiltrOPL_PS_Contract_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrOPL_PS_Contract_3.Click
        FrmOplata.SetFiltrPS_Contract_3()
    End Sub

    Private Sub MnFiltrOPL_PS_Contract_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrOPL_PS_Contract_4.Click
        FrmOplata.SetFiltrPS_Contract_4()
    End Sub

    Private Sub MnFiltrOPL_PS_Contract_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrOPL_PS_Contract_9.Click
        FrmOplata.SetFiltrPS_Contract_9()
    End Sub

    Private Sub MnFiltrOPL_PS_Credit_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrOPL_PS_Credit_0.Click
        FrmOplata.SetFiltrPS_Credit()
    End Sub

    Private Sub MnFiltrOPL_PS_Credit_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrOPL_PS_Credit_5.Click
        FrmOplata.SetFiltrPS_Credit_5()
    End Sub

    Private Sub MnFiltrOPL_PS_Credit_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrOPL_PS_Credit_6.Click
        FrmOplata.SetFiltrPS_Credit_6()
    End Sub

    ''' <summary>
    ''' The certificate filters map one to one onto SetFiltr_ methods of FrmSPR_CONFIRM.
    ''' </summary>
    Private Sub MnFiltrSPR_CONFIRM_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_CONFIRM_All.Click
        FrmSPR_CONFIRM.SetFiltr_All()
    End Sub

    Private Sub MnFiltrSPR_CONFIRM_NotCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_CONFIRM_NotCalc.Click
        FrmSPR_CONFIRM.SetFiltr_NotCalc()
    End Sub

    Private Sub MnFiltrSPR_CONFIRM_FlagReady_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_CONFIRM_FlagReady.Click
        FrmSPR_CONFIRM.SetFiltr_FlagReady()
    End Sub

    Private Sub MnFiltrSPR_CONFIRM_NotBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_CONFIRM_NotBank.Click
        FrmSPR_CONFIRM.SetFiltr_NotBank()
    End Sub

    Private Sub MnFiltrSPR_CONFIRM_Enh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrSPR_CONFIRM_Enh.Click
        FrmSPR_CONFIRM.SetFiltr_Enh()
    End Sub

    ''' <summary>
    ''' For agreements the 0 items call dedicated methods, while the numbered items and Prochie pass
    ''' their code to SetFiltr_VID_KONTR as a string, with "Z" for Prochie.
    ''' </summary>
    Private Sub MnFiltrDOGOVOR_Contract_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_Contract_0.Click
        FrmDOGOVOR.SetFiltr_Contract()
    End Sub

    Private Sub MnFiltrDOGOVOR_Contract_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_Contract_1.Click
        FrmDOGOVOR.SetFiltr_VID_KONTR("1")
    End Sub

    Private Sub MnFiltrDOGOVOR_Contract_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_Contract_2.Click
        FrmDOGOVOR.SetFiltr_VID_KONTR("2")
    End Sub

    Private Sub MnFiltrDOGOVOR_Contract_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_Contract_3.Click
        FrmDOGOVOR.SetFiltr_VID_KONTR("3")
    End Sub

    Private Sub MnFiltrDOGOVOR_Contract_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_Contract_4.Click
        FrmDOGOVOR.SetFiltr_VID_KONTR("4")
    End Sub

    Private Sub MnFiltrDOGOVOR_Contract_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_Contract_9.Click
        FrmDOGOVOR.SetFiltr_VID_KONTR("9")
    End Sub

    Private Sub MnFiltrDOGOVOR_Credit_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_Credit_0.Click
        FrmDOGOVOR.SetFiltr_Credit()
    End Sub

    Private Sub MnFiltrDOGOVOR_Credit_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_Credit_5.Click
        FrmDOGOVOR.SetFiltr_VID_KONTR("5")
    End Sub

    Private Sub MnFiltrDOGOVOR_Credit_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_Credit_6.Click
        FrmDOGOVOR.SetFiltr_VID_KONTR("6")
    End Sub

    Private Sub MnFiltrDOGOVOR_Prochie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_Prochie.Click
        FrmDOGOVOR.SetFiltr_VID_KONTR("Z")
    End Sub

    Private Sub MnFiltrDOGOVOR_NotReqPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_NotReqPS.Click
        FrmDOGOVOR.SetFiltr_NotReqPS()
    End Sub

    Private Sub MnFiltrPD_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_All.Click
        FrmPD.SetFiltr_All()
    End Sub

    Private Sub MnFiltrPD_CurPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_CurPS.Click
        FrmPD.SetFiltr_CurPS()
    End Sub

    Private Sub MnFiltrPD_CurPSOutSPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_CurPSOutSPR.Click
        FrmPD.SetFiltr_CurPSOutSPR()
    End Sub

    Private Sub MnFiltrPD_NotCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_NotCalc.Click
        FrmPD.SetFiltr_NotCalc()
    End Sub

    Private Sub MnFiltrPD_RaspredOplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_RaspredOplata.Click
        FrmPD.SetFiltr_RaspredOplata()
    End Sub

    Private Sub MnFiltrPD_OutSPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_OutSPR.Click
        FrmPD.SetFiltr_OutSPR()
    End Sub

    Private Sub MnFiltrPD_InSPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_InSPR.Click
        FrmPD.SetFiltr_InSPR()
    End Sub

    Private Sub MnFiltrPD_FlagReady_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_FlagReady.Click
        FrmPD.SetFiltr_FlagReady()
    End Sub

    Private Sub MnFiltrPD_NotBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_NotBank.Click
        FrmPD.SetFiltr_NotBank()
    End Sub

    Private Sub MnFiltrPD_Unload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_Unload.Click
        FrmPD.SetFiltr_Unload()
    End Sub

    Private Sub MnFiltrPD_Warn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_Warn.Click
        FrmPD.SetFiltr_Warn()
    End Sub

    Private Sub MnFiltrPD_Viol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_Viol.Click
        FrmPD.SetFiltr_Viol()
    End Sub

    Private Sub MnFiltrPD_Enh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_Enh.Click
        FrmPD.SetFiltr_Enh()
    End Sub

    ''' <summary>
    ''' The PD list splits the numbered filters into documents with a PS and without one (BezPS),
    ''' and each group has its own All item.
    ''' </summary>
    Private Sub MnFiltrPD_PS_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_PS_All.Click
        FrmPD.SetFiltrPS_Contract_All()
    End Sub

    Private Sub MnFiltrPD_PS_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_PS_1.Click
        FrmPD.SetFiltrPS_Contract_1()
    End Sub

    Private Sub MnFiltrPD_PS_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_PS_2.Click
        FrmPD.SetFiltrPS_Contract_2()
    End Sub

    Private Sub MnFiltrPD_PS_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_PS_3.Click
        FrmPD.SetFiltrPS_Contract_3()
    End Sub

    Private Sub MnFiltrPD_PS_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_PS_4.Click
        FrmPD.SetFiltrPS_Contract_4()
    End Sub

    Private Sub MnFiltrPD_PS_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_PS_9.Click
        FrmPD.SetFiltrPS_Contract_9()
    End Sub

    Private Sub MnFiltrPD_BezPS_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_BezPS_All.Click
        FrmPD.SetFiltrBezPS_Contract_All()
    End Sub

    Private Sub MnFiltrPD_BezPS_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_BezPS_1.Click
        FrmPD.SetFiltrBezPS_Contract_1()
    End Sub

    Private Sub MnFiltrPD_BezPS_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_BezPS_2.Click
        FrmPD.SetFiltrBezPS_Contract_2()
    End Sub

    Private Sub MnFiltrPD_BezPS_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_BezPS_3.Click
        FrmPD.SetFiltrBezPS_Contract_3()
    End Sub

    Private Sub MnFiltrPD_BezPS_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_BezPS_4.Click
        FrmPD.SetFiltrBezPS_Contract_4()
    End Sub

    Private Sub MnFiltrPD_BezPS_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPD_BezPS_9.Click
        FrmPD.SetFiltrBezPS_Contract_9()
    End Sub

#End Region

#Region "Перенос (ToolBar2)"

    ''' <summary>
    ''' The transfer items of the active list window: from a payment into a certificate or a new payment, from a
    ''' certificate into a payment. AUDIT transfers nothing (FrmOplata's own menu closes its transfers so).
    ''' </summary>
    Private Sub CnttMnuPerenos_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CnttMnuPerenos.Popup
        ' A missing child or Tag gives an empty string, which matches none of the names, so every
        ' item named below is hidden.
        Dim strActiveChildTag As String = ""
        If Not ActiveMdiChild Is Nothing Then strActiveChildTag = Trim(CType(ActiveMdiChild.Tag, System.String))
        SPR_VAL_OPR.Visible = (strActiveChildTag = "FrmOplata")
        SPR_RUB.Visible = (strActiveChildTag = "FrmOplata")
        NEW_OPLATA.Visible = (strActiveChildTag = "FrmOplata")
        ' OPLATA is offered from either certificate list, and the other three items only from the
        ' payment list. Items not named here keep the visibility they already had.
        OPLATA.Visible = (strActiveChildTag = "FrmSPR_VAL_OPR" Or strActiveChildTag = "FrmSPR_RUB")
        ' Enabled is written on every top-level item at each popup, so it is switched back on for
        ' other roles as well as off for AUDIT.
        For Each Item As MenuItem In CnttMnuPerenos.MenuItems
            Item.Enabled = (gUserRole <> "AUDIT")
        Next
    End Sub

    ''' <summary>
    ''' The four transfer items call FrmOplata's transfer methods directly through the class.
    ''' </summary>
    Private Sub New_SPR_VAL_OPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles New_SPR_VAL_OPR.Click
        FrmOplata.RunPerenosToNewSPR_VAL_OPR()
    End Sub

    Private Sub EXIST_SPR_VAL_OPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EXIST_SPR_VAL_OPR.Click
        FrmOplata.RunPerenosToExistSPR_VAL_OPR()
    End Sub

    Private Sub NEW_SPR_RUB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NEW_SPR_RUB.Click
        FrmOplata.RunPerenosToNewSPR_RUB()
    End Sub

    Private Sub EXIST_SPR_RUB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EXIST_SPR_RUB.Click
        FrmOplata.RunPerenosToExistSPR_RUB()
    End Sub

    Private Sub NEW_OPLATA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NEW_OPLATA.Click
        ' This reuses the payment window's own menu item through PerformClick, so that item's
        ' handler runs exactly as it does from that window.
        FFrmOplata.MnuP_NEW_OPLATA.PerformClick()
    End Sub

    Private Sub OPLATA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPLATA.Click
        ' The target is chosen from strLastMDIForm, compared upper-cased so case does not matter,
        ' not from ActiveMdiChild. Any value other than FrmSPR_RUB, including an empty one, sends
        ' the click to FFrmSPR_VAL_OPR.
        If strLastMDIForm.Trim.ToUpper = "FrmSPR_RUB".ToUpper Then
            FFrmSPR_RUB.MnuToOPLATA.PerformClick()
        Else
            FFrmSPR_VAL_OPR.MnuToOPLATA.PerformClick()
        End If
    End Sub

#End Region

End Class
End Namespace
