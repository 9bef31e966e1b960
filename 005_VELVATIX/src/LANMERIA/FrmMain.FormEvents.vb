' Handles the main MDI window's events. Menu items and toolbar buttons open child forms or report
' dialogs. On load, the form restores its saved placement and copies its own controls into shared
' F-prefixed fields. It then picks the starting resident and PS and runs the deadline warning
' checks. Later changes to the resident or PS combo cascade into the open child forms through
' Load_All_ForPS. The shared Priz_Refresh flag decides whether each child form keeps its current
' record or is reloaded from position 0.
Imports System.IO

Namespace VELVATIX
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Every close request is cancelled here, so the window never closes through this event on its
    ''' own; whether the application ends is left to QuestBeforeExit, the same routine the Exit menu
    ''' item and toolbar button 7 call.
    ''' </summary>
    Private Sub FrmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        e.Cancel = True
        Call QuestBeforeExit()
    End Sub

    Private Sub MnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuExit.Click
        Call QuestBeforeExit()
    End Sub


    Private Sub MnuBanks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuBanks.Click
        Call RunFrmBanks()
    End Sub

    Private Sub MnuUpolnom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuUpolnom.Click
        Call RunFrmUpolnom()
    End Sub

    Private Sub MnuAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAccounts.Click
        Call RunFrmScheta()
    End Sub

    Private Sub MnuIN_PART_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuIN_PART.Click
        Call RunFrmIn_Partner()
    End Sub

    Private Sub MnuIN_PART_BANKS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuIN_PART_BANKS.Click
        Call RunFrmIn_Part_Banks()
    End Sub

    Private Sub MnuPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPS.Click
        Call RunFrmListPS()
    End Sub

    Private Sub MnuInfoPayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuInfoPayment.Click
        Call RunFrmSPR_VAL_OPR()
    End Sub

    Private Sub MnuSPR_CONFIRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSPR_CONFIRM.Click
        Call RunFrmSPR_CONFIRM()
    End Sub

    Private Sub MnuReceiptCurrency_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuReceiptCurrency.Click
        Call RunFrmSPR_RUB()
    End Sub

    Private Sub MnuListPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_ListPS.Click
        ' ShowDialog does not dispose the form when it returns, so the dialog is disposed
        ' explicitly once the user closes it.
        Dim FRepPS As New FrmOTCHET_PS
        FRepPS.ShowDialog()
        FRepPS.Dispose()
    End Sub

    Private Sub MnuSPR_VAL_OPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_SPR_VAL_OPR.Click
        Dim FRepSPR As New FrmOTCHET_SPR
        ' The three report flags are assigned through the type name, not on FRepSPR, and before
        ' ShowDialog, so they are in place when the dialog opens; each report menu item sets
        ' exactly one of them to True.
        FrmOTCHET_SPR.OTCHET_SPR_VAL_OPR = True
        FrmOTCHET_SPR.OTCHET_SPR_CONFIRM = False
        FrmOTCHET_SPR.OTCHET_SPR_RUB = False
        FRepSPR.ShowDialog()
        FRepSPR.Dispose()
    End Sub

    Private Sub MnuCONFIRM_SPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_CONFIRM_SPR.Click
        Dim FRepSPR As New FrmOTCHET_SPR
        FrmOTCHET_SPR.OTCHET_SPR_VAL_OPR = False
        FrmOTCHET_SPR.OTCHET_SPR_CONFIRM = True
        FrmOTCHET_SPR.OTCHET_SPR_RUB = False
        FRepSPR.ShowDialog()
        FRepSPR.Dispose()
    End Sub

    Private Sub Mnu_RUB_SPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_RUB_SPR.Click
        Dim FRepSPR As New FrmOTCHET_SPR
        FrmOTCHET_SPR.OTCHET_SPR_VAL_OPR = False
        FrmOTCHET_SPR.OTCHET_SPR_CONFIRM = False
        FrmOTCHET_SPR.OTCHET_SPR_RUB = True
        FRepSPR.ShowDialog()
        FRepSPR.Dispose()
    End Sub

    Public Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Buttons are identified by their ImageIndex, not by the button object, so reordering the
        ' image list changes which form a button opens; indices 0, 5, 11, 22 and 23 match no case
        ' and do nothing.
        Select Case e.Button.ImageIndex
            Case 14 : RunFrmBanks()
            Case 1 : RunFrmUpolnom()
            Case 2 : RunFrmScheta()
            Case 3 : RunFrmIn_Partner()
            Case 15 : RunFrmIn_Part_Banks()
            Case 21 : RunFrmDOGOVOR()
            Case 4 : RunFrmListPS()
            Case 6 : RunFrmOplata()
            Case 7 : RunFrmSPR_VAL_OPR()
            Case 8 : RunFrmSPR_CONFIRM()
            Case 9 : RunFrmSPR_RUB()
            Case 10 : RunFrmOBESPECH()
            Case 12 : RunFrmKREDIT()
            Case 13 : RunFrmISPOLNEN()
            Case 16 : Shell_Query()
            Case 17 : Shell_NSI()
            Case 18 : Shell_Tuning()
            Case 19 : Shell_ADMIN()
            Case 20 : RunFrmFiles()
            Case 24 : RunFrmPD()
        End Select
    End Sub

    Public Sub ToolBar2_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar2.ButtonClick
        ' Indices 8, 9 and 10 are listed with no action, so those buttons do nothing; index 11 and
        ' any index not listed also fall through silently.
        Select Case e.Button.ImageIndex
            Case 0 : ButtonAddClick()
            Case 1 : ButtonEditClick()
            Case 2 : ButtonDeleteClick()
            Case 3 : ButtonRefreshClick()
            Case 4 : ButtonViewClick()
            Case 5 : ButtonPrintClick()
            Case 6 : ButtonFindClick()
            Case 8
            Case 9
            Case 10
            Case 12 : Call ButtonTuningClick()
            Case 7 : QuestBeforeExit()
        End Select
    End Sub

    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The main form is published in the shared Fmain field first, so code run later in this
        ' handler can already reach it.
        Fmain = Me

        ' The comparison ignores case, so both "z" and "Z" add the demonstration-version suffix to
        ' the title.
        If UCase(gChkType) = "Z" Then
            Me.Text = Me.Text + " ( Демонстрационная версия )"
        End If

        ' Size and position come from saved settings; a window status of 0 minimizes the window
        ' and 2 maximizes it, and any other number leaves it in the normal state.
        Me.Width = sStartWight
        Me.Height = sStartHeight
        Me.Top = s_Top
        Me.Left = s_Left
        If CInt(s_WinStatus) = 0 Then Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        If CInt(s_WinStatus) = 2 Then Me.WindowState = System.Windows.Forms.FormWindowState.Maximized

        ' The controls are copied into shared fields so that shared routines such as CheckWarning
        ' can reach them without a form instance; ShowDB and CheckWarning run after this block,
        ' and CheckWarning writes to FStatusBarPanel and FStatusBar.
        FToolBarAdd = ToolBarAdd
        FToolBarEdit = ToolBarEdit
        FToolBarDelete = ToolBarDelete
        FToolBarRefresh = ToolBarRefresh
        FToolBarPrint = ToolBarPrint
        FToolBarView = ToolBarView
        FToolBarFind = ToolBarFind
        FToolBarFiltr = ToolBarFiltr
        FToolBarPerenos = ToolBarPerenos
        FToolBarRaspred = ToolBarRaspred
        FToolBarTuning = ToolBarTuning

        FbtnFindPS = btnFindPS

        FCmbResidents = CmbResidents
        FCmbRESIDENT_ID = CmbRESIDENT_ID

        FCmbPS = CmbPS
        FCmbPS_ID = CmbPS_ID
        FCmbPS_PRIZ_138 = CmbPS_PRIZ_138

        FStatusBarPanel = StatusBarPanel1
        FStatusBar = StatusBar1
        ShowDB()

        ' Picks the starting resident: a nonzero gStartKlient is looked up in the parallel ID
        ' combo, and if it is zero or not found the first item is used. For example, with IDs "5"
        ' and "9" and gStartKlient 9, index 1 is selected. Setting SelectedIndex raises
        ' CmbResidents_SelectedIndexChanged.
        Call Load_CmbResidents()
        If CmbResidents.Items.Count > 0 Then
            If gStartKlient <> 0 Then
                If CmbRESIDENT_ID.FindStringExact(gStartKlient.ToString) = -1 Then
                    CmbResidents.SelectedIndex = 0
                Else
                    CmbResidents.SelectedIndex = CmbRESIDENT_ID.FindStringExact(gStartKlient.ToString)
                End If
            Else
                CmbResidents.SelectedIndex = 0
            End If
            ' CmbResidents and CmbRESIDENT_ID are parallel lists matched by index, so the ID combo
            ' must point at the same row as the name combo.
            CmbRESIDENT_ID.SelectedIndex = CmbResidents.SelectedIndex
            ' The starting PS is used only when the selected resident really is gStartKlient; if
            ' the lookup fell back to item 0 for another resident, Load_CmbPS receives 0 instead.
            If CmbRESIDENT_ID.Text.Trim.Length > 0 And CmbRESIDENT_ID.Text = gStartKlient.ToString And gStartPS <> 0 Then
                Call Load_CmbPS(gStartPS)
            Else
                Call Load_CmbPS(0)
            End If
        Else
            ' With no residents available, the message says the user has no access to any
            ' participant and that the application cannot work; DisableAll then runs, and the
            ' early exit skips menu setup and all warning checks.
            MsgBox("У пользователя " + gAppUserName + " нет доступа ни к одному Участнику ВЭД." + ControlChars.CrLf + "Работа приложения невозможна.")
            Call DisableAll()
            Exit Sub
        End If
        ' Each Yes/No menu pair mirrors a shared FrmReportViewer flag, and exactly one item of
        ' each pair is checked.
        If FrmReportViewer.blnPrint_Podpis_VBK = True Then
            MnuPrintSignVBKYes.Checked = True
            MnuPrintSignVBKNo.Checked = False
        Else
            MnuPrintSignVBKYes.Checked = False
            MnuPrintSignVBKNo.Checked = True
        End If
        If FrmReportViewer.blnPrint_Podpis_PS = True Then
            MnuPrintSignPSYes.Checked = True
            MnuPrintSignPSNo.Checked = False
        Else
            MnuPrintSignPSYes.Checked = False
            MnuPrintSignPSNo.Checked = True
        End If

        If FrmReportViewer.blnPrint_Podpis_SPR_VO = True Then
            MnuPrintSignSPR_VO_Yes.Checked = True
            MnuPrintSignSPR_VO_No.Checked = False
        Else
            MnuPrintSignSPR_VO_Yes.Checked = False
            MnuPrintSignSPR_VO_No.Checked = True
        End If

        If FrmReportViewer.blnPrint_Podpis_SPR_PD = True Then
            MnuPrintSignSPR_PD_Yes.Checked = True
            MnuPrintSignSPR_PD_No.Checked = False
        Else
            MnuPrintSignSPR_PD_Yes.Checked = False
            MnuPrintSignSPR_PD_No.Checked = True
        End If
        If FrmReportViewer.blnPrint_Podpis_SPR_PVRF = True Then
            MnuPrintSignSPR_PVRF_Yes.Checked = True
            MnuPrintSignSPR_PVRF_No.Checked = False
        Else
            MnuPrintSignSPR_PVRF_Yes.Checked = False
            MnuPrintSignSPR_PVRF_No.Checked = True
        End If

        ' The colour menu pair follows the shared FrmListPS.Priz_Color flag in the same way.
        If FrmListPS.Priz_Color = False Then
            MnuColorTunningOff.Checked = True
            MnuColorTunningOn.Checked = False
        Else
            MnuColorTunningOff.Checked = False
            MnuColorTunningOn.Checked = True
        End If

        SetMnuApp()
        SetMnuTuning()
        AType = New AccessType(gAppUserName)
        AType.VK_Tuner_MainMenu()
        ' CheckWarning runs at startup only when blnWarnAuto is set; the other two checks always
        ' run, each called with 0.
        If FrmReportViewer.blnWarnAuto Then CheckWarning()
        CheckWarningDZIO(0)
        CheckWarningPS_TO_PEREOF(0)

    End Sub

    ''' <summary>
    ''' Shared, so it uses only shared state: the status bar fields published in FrmMain_Load and
    ''' the shared connection. The three stored procedures run in order, stopping at the first one
    ''' that returns rows. The second runs only if the first returned none, and the third only if
    ''' the second returned none. For example, if U_WARNING_117_1_3 returns 3 rows, the other two
    ''' are skipped and the warning is shown.
    ''' </summary>
    Public Shared Sub CheckWarning()
        Dim dsWarn As New DataSet
        Dim daWarn As SqlClient.SqlDataAdapter
        Dim intCount_117_1_3 As Integer = 0
        Dim intCount_258_2_4 As Integer = 0
        Dim intCount_258_2_7 As Integer = 0

        ' The panel is cleared and hidden first, so a warning from an earlier call disappears when
        ' no procedure returns rows now.
        FStatusBarPanel.Text = ""
        FStatusBar.ShowPanels = False

        Try
            ' The connection is opened explicitly and closed in Finally even if Open or a
            ' procedure fails; while it is open, each Fill leaves it open instead of opening and
            ' closing it per call.
            gConString.Open()
            ' 117 1.3
            Try
                ' The user name goes in as a parameter, resident and PS are fixed at 0, and the
                ' warning horizon in days is taken from FrmReportViewer.intWarnDays and appended
                ' to the command text.
                daWarn = New SqlClient.SqlDataAdapter("EXECUTE U_WARNING_117_1_3  @USER_ID = @USER_ID,  @RESIDENT_ID   = 0 ," & " @PS_ID         = 0 ,  @DAYS_FOR_WARN = " & FrmReportViewer.intWarnDays.ToString, gConString)
                daWarn.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName)
                ' The same DataSet is reused for every procedure, so it is cleared before each
                ' Fill and the row count reflects only the current procedure.
                dsWarn.Clear()
                daWarn.Fill(dsWarn)
                intCount_117_1_3 = dsWarn.Tables(0).Rows.Count
            Catch exp As Exception
                ' A failed procedure is reported but leaves its count at 0, so the next procedure
                ' in the chain still runs.
                MsgError("Ошибка при выполнении хранимой процедуры U_WARNING_117_1_3." & ControlChars.CrLf + exp.Message.ToString, "Сообщение об ошибке")
            End Try
            ' 258 2.4
            If intCount_117_1_3 = 0 Then
                Try
                    daWarn = New SqlClient.SqlDataAdapter("EXECUTE U_WARNING_258_2_4  @USER_ID = @USER_ID,  @RESIDENT_ID   = 0 ," & " @PS_ID         = 0 ,  @DAYS_FOR_WARN = " & FrmReportViewer.intWarnDays.ToString, gConString)
                    daWarn.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName)
                    dsWarn.Clear()
                    daWarn.Fill(dsWarn)
                    intCount_258_2_4 = dsWarn.Tables(0).Rows.Count
                Catch exp As Exception
                    MsgError("Ошибка при выполнении хранимой процедуры U_WARNING_258_2_4." & ControlChars.CrLf + exp.Message.ToString, "Сообщение об ошибке")
                End Try

                ' 258 2.7
                If intCount_258_2_4 = 0 Then
                    Try
                        daWarn = New SqlClient.SqlDataAdapter("EXECUTE U_WARNING_258_2_7  @USER_ID = @USER_ID,  @RESIDENT_ID   = 0 ," & " @PS_ID         = 0 ,  @DAYS_FOR_WARN = " & FrmReportViewer.intWarnDays.ToString, gConString)
                        daWarn.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName)
                        dsWarn.Clear()
                        daWarn.Fill(dsWarn)
                        intCount_258_2_7 = dsWarn.Tables(0).Rows.Count
                    Catch exp As Exception
                        MsgError("Ошибка при выполнении хранимой процедуры U_WARNING_258_2_7." & ControlChars.CrLf + exp.Message.ToString, "Сообщение об ошибке")
                    End Try
                End If
            End If

            ' The message warns that some documents have a control deadline for submission to the
            ' Bank that is running out; the panel becomes visible only in this case.
            If intCount_117_1_3 + intCount_258_2_4 + intCount_258_2_7 > 0 Then
                FStatusBarPanel.Text = " Внимание! Есть документы с истекающим контрольным сроком представления в Банк (подробнее см. Список дел/ Предупреждения...)"
                FStatusBar.ShowPanels = True
            End If

        Catch err As Exception
            MsgError("Ошибка при проверке предупреждений." & ControlChars.CrLf + err.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try


    End Sub

    Private Sub SetMnuApp()
        ' Mid at position Len takes the last character of the trimmed path; a missing backslash is
        ' appended to the shared path itself, and mnuHelp later relies on this.
        If Mid(Trim(gAppSELNEZOPath), Len(Trim(gAppSELNEZOPath)), 1) <> "\" Then
            gAppSELNEZOPath = gAppSELNEZOPath & "\"
        End If

        ' Each external tool is enabled on both the menu and the toolbar only if its executable
        ' exists in that folder; the check is made once, when the form loads.
        If File.Exists(gAppSELNEZOPath & "Query.exe") = True Then
            MnuAрр_Query.Enabled = True
            ToolBarAppQuery.Enabled = True
        Else
            MnuAрр_Query.Enabled = False
            ToolBarAppQuery.Enabled = False
        End If


        If File.Exists(gAppSELNEZOPath & "NSI.exe") = True Then
            MnuAрр_NSI.Enabled = True
            ToolBarAppNSI.Enabled = True
        Else
            MnuAрр_NSI.Enabled = False
            ToolBarAppNSI.Enabled = False
        End If

        If File.Exists(gAppSELNEZOPath & "TUNING.exe") = True Then
            MnuAрр_Tuning.Enabled = True
            ToolBarAppTuning.Enabled = True
        Else
            MnuAрр_Tuning.Enabled = False
            ToolBarAppTuning.Enabled = False
        End If

        If File.Exists(gAppSELNEZOPath & "ADMIN.exe") = True Then
            MnuAрр_Admin.Enabled = True
            ToolBarAppADMIN.Enabled = True
        Else
            MnuAрр_Admin.Enabled = False
            ToolBarAppADMIN.Enabled = False
        End If

    End Sub

    Private Sub FrmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The single status panel is stretched to the full form width on every resize, so the
        ' warning text is not cut short.
        StatusBarPanel1.Width = Me.Width
    End Sub

    Private Sub CmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbResidents.SelectedIndexChanged
        ' The ID combo is kept on the same row, and Priz_Refresh is cleared so the dependent forms
        ' reload from position 0 instead of keeping their current records.
        FCmbRESIDENT_ID.SelectedIndex = FCmbResidents.SelectedIndex
        Priz_Refresh = False
        Call Load_All_ForResident()
        ' When the PS combo is empty after the resident reload, the PS-dependent forms are still
        ' reloaded here directly.
        If CmbPS.Text.Trim.Length = 0 Then Call Load_All_ForPS()
    End Sub

    Private Sub CmbPS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbPS.SelectedIndexChanged
        ' The PS name, ID and PRIZ_138 combos are parallel lists matched by index, so all three
        ' move together.
        FCmbPS_ID.SelectedIndex = FCmbPS.SelectedIndex
        FCmbPS_PRIZ_138.SelectedIndex = FCmbPS.SelectedIndex
        ' The PS list grid is always repositioned on the chosen PS; the bank grid, partner grid
        ' and partner-bank combo follow that PS's bank and partner only when Priz_Refresh is
        ' False. Load_All_ForPS then reloads the remaining forms.
        Call PositionInGrid2("FrmListPS", FrmListPS.intStateFrm, FrmListPS.FGrid, FrmListPS.intFGridRowCount, FrmListPS.FTS, FrmListPS.FTSColumnsCount, _
                            "PS_ID", GetCurPS_ID_From_Cmb(), "RESIDENT_ID", GetCurRESIDENT_ID())
        If Not Priz_Refresh Then PositionInGrid("FrmBanks", FrmBanks.intStateFrm, FrmBanks.FGrid, FrmBanks.intFGridRowCount, FrmBanks.FTS, FrmBanks.FTSColumnsCount, _
                            "BANK_ID", DefBANK_ID_For_PS(GetCurPS_ID_From_Cmb()))
        If Not Priz_Refresh Then
            PositionInGrid("FrmIn_Partner", FrmIn_Partner.intStateFrm, FrmIn_Partner.FGrid, FrmIn_Partner.intFGridRowCount, FrmIn_Partner.FTS, FrmIn_Partner.FTSColumnsCount, _
                                "PARTNER_ID", DefPARTNER_ID_For_PS(GetCurPS_ID_From_Cmb()))
            PositionInCmb("FrmIn_Part_Banks", FrmIn_Part_Banks.intStateFrm, FrmIn_Part_Banks.FCmbIN_PART, FrmIn_Part_Banks.FCmbIN_PART_ID, _
                                DefPARTNER_ID_For_PS(GetCurPS_ID_From_Cmb()))
        End If
        Call Load_All_ForPS()
    End Sub

    ''' <summary>
    ''' Each child form is reloaded only when its filter state ties it to the current PS; payments
    ''' need filter 1, and the value-operations and RUB forms need filter 3. When Priz_Refresh is
    ''' False most loaders receive 0; otherwise they receive the current record ID so the selection
    ''' is kept.
    ''' </summary>
    Private Sub Load_All_ForPS()
        If FrmOplata.intFiltr = 1 Then
            If Not Priz_Refresh Then
                FrmOplata.Load_Grid(0)
            Else
                FrmOplata.Load_Grid(GetCurOPL_ID())
            End If
        End If

        If FrmSPR_VAL_OPR.intFiltr = 3 Then
            If Not Priz_Refresh Then
                FrmSPR_VAL_OPR.Load_Cmb(GetCurSPR_VAL_OPR_ID_From_Cmb())
            Else
                FrmSPR_VAL_OPR.Load_Cmb(GetCurSPR_VAL_OPR_ID_From_Cmb())
            End If
        End If

        If FrmSPR_RUB.intFiltr = 3 Then
            If Not Priz_Refresh Then
                FrmSPR_RUB.Load_Cmb(GetCurSPR_RUB_ID_From_Cmb())
            Else
                FrmSPR_RUB.Load_Cmb(GetCurSPR_RUB_ID_From_Cmb())
            End If
        End If

        ' The confirmation, security, credit and execution forms are reloaded on every PS change,
        ' whatever their filter state.
        If Not Priz_Refresh Then
            FrmSPR_CONFIRM.Load_Cmb(0)
        Else
            FrmSPR_CONFIRM.Load_Cmb(GetCurSPR_CONFIRM_ID_From_Cmb())
        End If

        If Not Priz_Refresh Then
            FrmOBESPECH.Load_Grid(0, 0)
        Else
            FrmOBESPECH.Load_Grid(GetCurOBESPECH_ID(), GetCurOBESPECH_PS_ID())
        End If

        If Not Priz_Refresh Then
            FrmKREDIT.Load_Grid(0, 0)
        Else
            FrmKREDIT.Load_Grid(GetCurKREDIT_ID(), GetCurKREDIT_PS_ID())
        End If


        If Not Priz_Refresh Then
            FrmISPOLNEN.Load_Grid(0, 0)
        Else
            FrmISPOLNEN.Load_Grid(GetCurISPOLNEN_ID(), GetCurISPOLNEN_PS_ID())
        End If

        ' Both sides are trimmed and uppercased, so the files form reloads only when it is
        ' attached to the PS list, regardless of letter case.
        If FrmFiles.strMDIFormForFiles.Trim.ToUpper = "FrmListPS".Trim.ToUpper Then
            If Not Priz_Refresh Then
                FrmFiles.Load_Grid(0, FrmFiles.strMDIFormForFiles)
            Else
                FrmFiles.Load_Grid(GetCurFiles_ID(), FrmFiles.strMDIFormForFiles)
            End If
        End If

        ' The contract form reloads under either filter 3 or filter 8.
        If FrmDOGOVOR.intFiltr = 3 Or FrmDOGOVOR.intFiltr = 8 Then
            If Not Priz_Refresh Then
                FrmDOGOVOR.Load_Cmb(0)
            Else
                FrmDOGOVOR.Load_Cmb(GetCurDOGOVOR_ID_From_Cmb())
            End If
        End If


    End Sub

    Private Sub WindowCascade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowCascade.Click
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.Cascade)
    End Sub

    Private Sub WindowArrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowArrange.Click
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.ArrangeIcons)
    End Sub

    Private Sub WindowHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowHorizontal.Click
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.TileHorizontal)
    End Sub

    Private Sub WindowVertical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowVertical.Click
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.TileVertical)
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Dim FileName As String = ""
        ' Relies on gAppSELNEZOPath ending in a backslash, which SetMnuApp adds.
        FileName = gAppSELNEZOPath + "UsersManualSELNEZO.doc"
        ' A missing manual produces a beep and a warning naming the expected full path, and
        ' nothing is started.
        If Not File.Exists(FileName.Trim) Then
            Beep()
            MsgBox("В каталоге установки не найден файл: " + FileName, MsgBoxStyle.Exclamation, "Сообщение об ошибке")
            Return
        End If
        Try
            ' Process.Start opens the document through the program associated with its file type;
            ' a failure there is reported rather than thrown.
            System.Diagnostics.Process.Start(FileName.Trim)
        Catch err As Exception
            MsgError("Ошибка при просмотре файла UsersManualSELNEZO.doc" & ControlChars.CrLf + err.Message.ToString, "Сообщение об ошибке")
        End Try
    End Sub


    Private Sub mnuOplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuOplata.Click
        Call RunFrmOplata()
    End Sub

    Private Sub MnuListOplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_ListOplata.Click
        Dim FRepOplata As New FrmOTCHET_OPLATA
        FRepOplata.ShowDialog()
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim F As New FrmAboutProgramm
        F.ShowDialog()
    End Sub

    Private Sub btnFindPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPS.Click
        Dim F As New FrmFindPS
        F.ShowDialog()
    End Sub

    Private Sub MnuPS_REPORT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_PS_REPORT.Click
        Dim FReportPS As New FrmPS_REPORT
        FReportPS.ShowDialog()
    End Sub

    Private Sub MnuRep_ListBanks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_ListBanks.Click
        ' The viewer is shown modelessly first; the report method is then called through the type
        ' name, so the window is already open when the report is produced.
        Dim FReportViewer As New FrmReportViewer
        FReportViewer.Text = "Список Уполномоченных Банков"
        FReportViewer.Show()
        FrmReportViewer.Print_BANKS_REPORT()
    End Sub

    Private Sub MnuListIn_Partner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_ListIn_Partner.Click
        Dim FReportViewer As New FrmReportViewer
        FReportViewer.Text = "Список Иностранных Контрагентов"
        FReportViewer.Show()
        FrmReportViewer.Print_IN_PARTNER_REPORT()
    End Sub

    Private Sub MnuPS_TO_CLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuLRPS_TO_CLOSE.Click
        Dim FReportViewer As New FrmReportViewer
        FReportViewer.Text = "Список ПС, рекомендуемых к закрытию"
        FReportViewer.Show()
        FrmReportViewer.Print_PS_TO_CLOSE()
    End Sub

    Private Sub MnuRep_END_RAZRESH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_END_RAZRESH.Click
        Dim FReportViewer As New FrmReportViewer
        FReportViewer.Text = "Список ПС, у которых закончился срок действия разрешения"
        FReportViewer.Show()
        FrmReportViewer.Print_RAZRESH_OTCHET()
    End Sub

    Private Sub MnuListOplata2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_ListOplata2.Click
        Dim FRepOplata_2 As New FrmOTСHET_OPLATA_2
        FRepOplata_2.ShowDialog()
    End Sub

    Private Sub MnFiltrOPL_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrOPL_All.Click
        ' Resets the payments form's filter through SetFiltr_All.
        FrmOplata.SetFiltr_All()
    End Sub
End Class
End Namespace
