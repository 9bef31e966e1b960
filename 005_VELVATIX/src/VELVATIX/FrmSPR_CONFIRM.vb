' Shows the confirming-document certificates for the current resident and deal passport as an MDI
' child: a combo box lists the certificates and a DataGrid shows the document rows of the chosen
' one, or of all of them. Load_Cmb fills the combo from U_SPR_CONFIRM_SELECT, and changing the
' combo selection calls Load_Grid, which fetches rows from U_SPR_CONFIRM_SELECT_BY_ID, applies the
' filter chosen by intFiltr and repositions on a PD_ID. Controls and state live in shared fields
' that the Load handler fills, so the shared methods work only after the form has loaded. The
' shared intStateFrm tracks shown, minimized and hidden states, and both loaders do nothing
' outside states 0 and 1.
Namespace VELVATIX
Public Class FrmSPR_CONFIRM

    ''' <summary>
    ''' Shared aliases of this form's grid, table style, status panel and two combos, assigned in
    ''' the Load handler. Shared methods called from other forms reach the controls through them.
    ''' </summary>
    Public Shared FGrid As DataGrid
    Public Shared FTS As DataGridTableStyle
    Public Shared FTSColumnsCount As Integer
    Public Shared FStatusBarPanel1 As StatusBarPanel
    Public Shared FCombobox As ComboBox
    Public Shared FCombobox_ID As ComboBox

    ''' <summary>
    ''' Filter code read by Load_Grid: 0 all, 1 not yet given to the bank, 2 extended, 3 distributed
    ''' to payments, 4 warning, 5 violation, 6 unloaded, 7 ready flag, 8 counted rows. Any other
    ''' value leaves the view unfiltered.
    ''' </summary>
    Public Shared intFiltr As Integer = 0
    Public Shared DS_SPR As New DataSet '(Все Справки по данному Паспорту сделки, переданные Резидентом)
    Public Shared DS_SPR_Grid As New DataSet '(Справка, выбранная в Выпадающем списке справок)
    ''' <summary>
    ''' Cleared before the extended filter dialog opens, and read after it closes to decide whether
    ''' the caption shows the extended filter.
    ''' </summary>
    Public Shared blnEnhFiltrOn As Boolean = False
    Public Shared strNameFiltr As String = ""
    ''' <summary>
    ''' Caption suffix added while one certificate (combo index above 0) is selected, and empty
    ''' while "all certificates" is selected.
    ''' </summary>
    Public Shared strNameFiltrTail As String = " (по выбранной Справке)"
    ''' <summary>
    ''' Number of rows in the filtered view, not in the table. The status bar, double-click and
    ''' context menu all read it.
    ''' </summary>
    Public Shared intFGridRowCount As Integer = 0
    ''' <summary>
    ''' Colour highlighting switch, flipped by the colour menu. The menu caption shows the opposite
    ''' action.
    ''' </summary>
    Public Shared Priz_Color As Boolean = True

    ''' <summary>
    ''' Form state: -1 before the first load, 0 shown, 1 minimized or reopened after minimizing, 3
    ''' and 4 hidden by Close from state 0 or from another state. Load_Cmb and Load_Grid run only in
    ''' states 0 and 1.
    ''' </summary>
    Public Shared intStateFrm As Integer = -1

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Closing is cancelled and the form is only hidden, so the shared controls stay alive.
    ''' Activation later reloads from the recorded state 3 or 4.
    ''' </summary>
    Private Sub FrmSPR_CONFIRM_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Records where the form was when hidden, so Activated can bring it back to 0 or to 1.
        If intStateFrm = 0 Then
            intStateFrm = 3
        Else
            intStateFrm = 4
        End If
        VELVATIX.REFRESH.RedirectMDIForm("FrmSPR_CONFIRM")
        e.Cancel = True
        Me.Hide()
        VELVATIX.REFRESH.DefEnabledToolBarGeneral()

        ' The attached-files list is reloaded only when it is not already showing files for the
        ' MDI form now recorded as last active.
        If FrmFiles.strMDIFormForFiles.Trim.ToUpper = [GLOBAL].strLastMDIForm.Trim.ToUpper Then
        Else
            FrmFiles.Load_Grid(VELVATIX.REFRESH.GetCurFiles_ID(), [GLOBAL].strLastMDIForm)
        End If
    End Sub

    Private Sub FrmSPR_CONFIRM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' State 0 must be set before Load_Cmb, or the loader would skip all work while the state
        ' is still -1.
        intStateFrm = 0

        ' These shared aliases must be assigned before Load_Cmb, because it and Load_Grid reach
        ' the controls only through them.
        FGrid = Me.GridSPR_CONFIRM
        FCombobox = Me.cmbSPR_CONFIRM
        FCombobox_ID = Me.cmbSPR_CONFIRM_ID
        FStatusBarPanel1 = Me.StatusBarPanel1

        Load_Cmb()
    End Sub

    Private Sub FrmSPR_CONFIRM_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Each activation makes this form the last active MDI form (by Tag), and the toolbar and
        ' file list checks below compare against that value.
        [GLOBAL].strLastMDIForm = Me.Tag
        ' Reopening after Close reloads the data: state 3 returns to 0 and state 4 returns to 1.
        ' Any other state only refreshes the toolbar.
        If intStateFrm = 3 Then
            intStateFrm = 0
            Load_Cmb()
        Else
            If intStateFrm = 4 Then
                intStateFrm = 1
                Load_Cmb()
            Else
                VELVATIX.REFRESH.DefEnabledToolBarGeneral()
            End If

        End If

        If FrmFiles.strMDIFormForFiles.Trim.ToUpper = [GLOBAL].strLastMDIForm.Trim.ToUpper Then
        Else
            FrmFiles.Load_Grid(VELVATIX.REFRESH.GetCurFiles_ID(), [GLOBAL].strLastMDIForm)
        End If
    End Sub

    Private Sub GridSPR_CONFIRM_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridSPR_CONFIRM.CurrentCellChanged
        ' Highlights the whole current row. The status shows position over filtered count, for
        ' example row index 2 of 7 shows "3 / 7".
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", (FGrid.CurrentRowIndex + 1).ToString + " / " + intFGridRowCount.ToString)

        ' Keeps the files list in step with the selected row while that list is bound to this
        ' form.
        If FrmFiles.strMDIFormForFiles.Trim.ToUpper = "FrmSPR_CONFIRM".Trim.ToUpper Then
            FrmFiles.Load_Grid(VELVATIX.REFRESH.GetCurFiles_ID(), FrmFiles.strMDIFormForFiles)
        End If
    End Sub

    Private Sub GridSPR_CONFIRM_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridSPR_CONFIRM.DoubleClick
        ' Edit is offered only when the filtered view has rows, so a double-click on an empty grid
        ' does nothing.
        If intFGridRowCount > 0 Then
            FrmMain.ButtonEditClick()
        End If
    End Sub

    Private Sub FrmSPR_CONFIRM_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Keeps the single status panel as wide as the form.
        StatusBarPanel1.Width = Me.Width

        If Me.WindowState = FormWindowState.Minimized Then
            intStateFrm = 1
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If

        ' Restoring or maximizing after a minimize moves state 1 back to 0. Because And binds
        ' tighter than Or, this reads as (Normal and 1) or (Maximized and 1).
        If Me.WindowState = FormWindowState.Normal And intStateFrm = 1 Or Me.WindowState = FormWindowState.Maximized And intStateFrm = 1 Then
            intStateFrm = 0
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If

    End Sub

    Private Sub MnuAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuAdd.Click
        FrmMain.ButtonAddClick()
    End Sub

    Private Sub MnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuEdit.Click
        FrmMain.ButtonEditClick()
    End Sub

    Private Sub MnuDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuDel.Click
        FrmMain.ButtonDeleteClick()
    End Sub

    Private Sub MnuFindL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFindL.Click
        FrmMain.ButtonFindClick()
    End Sub

    Private Sub CntMnuSpr_Confirm_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CntMnuSpr_Confirm.Popup
        ' Context menu items mirror the enabled state of the main toolbar buttons, so both routes
        ' allow the same actions.
        MnuAdd.Enabled = FrmMain.FToolBarAdd.Enabled
        MnuEdit.Enabled = FrmMain.FToolBarEdit.Enabled
        MnuDel.Enabled = FrmMain.FToolBarDelete.Enabled
        MnuFindL.Enabled = FrmMain.FToolBarFind.Enabled
        MnuFindG.Enabled = True

        ' Payment distribution starts disabled and is enabled only when a row exists and the
        ' checks below pass.
        MnuRSPR_CONFIRM_Oplata.Enabled = False

        If intFGridRowCount > 0 Then
            ' The row must have a non-null VID_KONTR_DOG that VK.IsVidDogovorKontract accepts, and
            ' VK.CheckSPR_CONFIRMForRaspredToOplata must return 0 for the row's KODD, DIRECTION
            ' and PR_NOT_CALC values. Each column is found by name through the table style.
            If Not IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(FTS, FTSColumnsCount, "VID_KONTR_DOG"))) _
               And VK.IsVidDogovorKontract(FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(FTS, FTSColumnsCount, "VID_KONTR_DOG")).ToString) _
               And Not VK.CheckSPR_CONFIRMForRaspredToOplata(FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(FTS, FTSColumnsCount, "KODD")).ToString.Trim, _
                                                         FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(FTS, FTSColumnsCount, "DIRECTION")).ToString.Trim, _
                                                         FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(FTS, FTSColumnsCount, "PR_NOT_CALC")).ToString.Trim) = 0 Then
                MnuRSPR_CONFIRM_Oplata.Enabled = True
            End If
        End If

        MnuFiltr.Enabled = FrmMain.FToolBarFiltr.Enabled

        MnuColor.Enabled = True
        ' The menu caption names the action the click will perform: "Enable" when colouring is off
        ' and "Disable" when it is on.
        If Priz_Color = False Then
            MnuColorOnOff.Text = "Включить"
        Else
            MnuColorOnOff.Text = "Отключить"
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the two parallel combos, one for display text and one for certificate IDs, at
    ''' matching indexes. pID is passed to PositionInCmb as the row to reposition on.
    ''' </summary>
    Public Shared Sub Load_Cmb(Optional ByVal pID As Integer = 0)
        If intStateFrm = 0 Or intStateFrm = 1 Then
            Dim da As SqlClient.SqlDataAdapter
            Dim n As Integer
            ' Both combos are cleared together so that their indexes stay aligned.
            ' cmbSPR_CONFIRM_SelectedIndexChanged copies the index from one to the other.
            FCombobox.Items.Clear()

            '<Код выбранной справки>
            FCombobox_ID.Items.Clear()
            FCombobox_ID.Text = ""
            '</Код выбранной справки>
            FGrid.CaptionText = strNameFiltr
            ' The suffix is reset because the selection is rebuilt, and the selection handler sets
            ' it again.
            strNameFiltrTail = ""

            Try
                ' The connection stays open while PositionInCmb runs, so a Load_Grid started by
                ' the selection change finds it open. This is why Load_Grid checks the state
                ' before opening.
                gConString.Open()
                da = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_CONFIRM_SELECT @RESIDENT_ID = @RESIDENT_ID , @PS_ID = @PS_ID", gConString)
                da.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", VELVATIX.REFRESH.GetCurRESIDENT_ID)
                da.SelectCommand.Parameters.AddWithValue("@PS_ID", VELVATIX.REFRESH.GetCurPS_ID_From_Cmb)
                ' DS_SPR is cleared before the fill, so rows from the previous resident or
                ' passport do not remain.
                DS_SPR.Clear()
                da.Fill(DS_SPR, "U_SPR_CONFIRM")

                ' The "all certificates" entry with ID "0" is added only when certificates exist,
                ' so index 0 means all and indexes from 1 map to rows.
                If DS_SPR.Tables(0).Rows.Count > 0 Then
                    FCombobox.Items.Add("<все справки по текущему Паспорту сделки>")
                    '<Код выбранной справки>
                    FCombobox_ID.Items.Add("0")
                    '</Код выбранной справки>
                End If

                ' Each entry shows the certificate number and its D_PRED date as dd.MM.yyyy, plus
                ' a correction note when KOR_SPR is "*". The ID combo receives the matching
                ' SPR_ID.
                For n = 0 To DS_SPR.Tables(0).Rows.Count - 1
                    FCombobox.Items.Add("Справка № " + (DS_SPR.Tables(0).Rows(n).Item("SPR_ID").ToString.Trim) + _
                                        "  от " + Format(DS_SPR.Tables(0).Rows(n).Item("D_PRED"), "dd.MM.yyyy") & _
                                        IIf(DS_SPR.Tables(0).Rows(n).Item("KOR_SPR").ToString.Trim = "*", "  (с признаком корректировки)", ""))
                    '<Код выбранной справки>
                    FCombobox_ID.Items.Add(DS_SPR.Tables(0).Rows(n).Item("SPR_ID"))
                    '</Код выбранной справки>
                Next


                PositionInCmb("FrmSPR_CONFIRM", intStateFrm, FCombobox, FCombobox_ID, pID)

                ' With no certificates the combo stays empty and no selection event fires, so the
                ' grid is loaded directly to clear it.
                If DS_SPR.Tables(0).Rows.Count = 0 Then
                    Load_Grid(0)
                End If

            Catch ex As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_SELECT: " + Chr(13) + Chr(10) + ex.Message.ToString, "Сообщение об ошибке")
            Finally
                ' Closes the connection even after errors. Load_Grid may already have closed it,
                ' and closing a closed SqlConnection is allowed.
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid for the current resident, passport and combo certificate, filters it by
    ''' intFiltr, and then moves the current row to the record with PD_ID = pID.
    ''' </summary>
    Public Shared Sub Load_Grid(ByVal pID As Integer)
        Dim da As SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        Dim DV As New DataView
        Dim i As Integer
        Dim strTypeCurrent As String

        If intStateFrm = 0 Or intStateFrm = 1 Then

            ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
            FGrid.TableStyles.Remove(FTS)
            ' The grid is unbound while data is fetched, so it never shows a half-filled source.
            FGrid.DataSource = Nothing

            Try
                ' Load_Cmb calls this with the connection it opened still open (its combo selection).
                If gConString.State <> ConnectionState.Open Then gConString.Open()

                ' The procedure has up to 300 seconds to run, more than the other query in this
                ' form gets. SPR_ID comes from the ID combo, where 0 means the "all certificates"
                ' entry.
                da = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_CONFIRM_SELECT_BY_ID  @RESIDENT_ID  = @RESIDENT_ID" + _
                                                  ", @PS_ID        = @PS_ID" + _
                                                  ", @SPR_ID       = @SPR_ID", gConString)
                da.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", VELVATIX.REFRESH.GetCurRESIDENT_ID)
                da.SelectCommand.Parameters.AddWithValue("@PS_ID", VELVATIX.REFRESH.GetCurPS_ID_From_Cmb)
                da.SelectCommand.Parameters.AddWithValue("@SPR_ID", VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb)
                da.SelectCommand.CommandTimeout = 300
                da.Fill(DS, "U_SPR_CONFIRM")

                ' DS_SPR_Grid keeps the whole unfiltered result, so CheckExistValueSPR_CONFIRM can
                ' test filter values against it.
                DS_SPR_Grid = DS
                DV = DS.Tables(0).DefaultView

                Select Case intFiltr
                    '0 - All
                    Case 0
                        DV.RowFilter = ""
                        '1 - Not Posted DPred_Bank
                    Case 1
                        ' A null D_PRED_BANK becomes the marker text through Isnull after Convert,
                        ' so this keeps only rows with no bank submission date.
                        DV.RowFilter = "Isnull(Convert(D_PRED_BANK, 'System.String'),'Null Column') = 'Null Column'"
                        '2 - Extend Filtr
                    Case 2
                        DefDVFromFilterSPR_CONFIRM(DV)
                        '3 - Raspred Oplata
                    Case 3
                        DV.RowFilter = "SUMK_RASP > 0"
                        '4 - Warning
                    Case 4
                        ' Warning: not yet given to the bank, with DAYS_BEFORE_DATE_CHECK from 0
                        ' up to intWarnDays inclusive and no days after the deadline. With
                        ' intWarnDays = 10, a row with 4 days left is kept and a row with 11 days
                        ' left is dropped.
                        DV.RowFilter = "Isnull(Convert(D_PRED_BANK, 'System.String'),'Null Column') = 'Null Column'" + _
                                       " AND DAYS_BEFORE_DATE_CHECK >= 0 AND DAYS_BEFORE_DATE_CHECK <= " + FrmReportViewer.intWarnDays.ToString.Trim + _
                                       " AND DAYS_AFTER_DATE_CHECK is null"
                        '5 - Violation
                    Case 5
                        DV.RowFilter = "DAYS_AFTER_DATE_CHECK > 0"
                        '6 - Sostav predstavl is null and Dunload is not null
                    Case 6
                        DV.RowFilter = "D_PRED_BANK is null and D_UNLOAD is not null"
                        '7 - FLAG_READY_TO_BANK is not null
                    Case 7
                        DV.RowFilter = "FLAG_READY_TO_BANK is not null"
                        '8 - PR_NOT_CALC is null
                    Case 8
                        DV.RowFilter = "PR_NOT_CALC is null"
                End Select

                FGrid.TableStyles.Clear()
                FGrid.DataSource = DV

                '<преобразование кода вида валютной операции в полный вид>
                For i = 0 To DS.Tables(0).Rows.Count - 1
                    With DS.Tables(0).Rows(i)
                        If Not IsDBNull(.Item("TYPE")) Then
                            strTypeCurrent = .Item("TYPE").ToString()
                            Select Case strTypeCurrent
                                Case "1"
                                    .Item("TYPE") = "1 - Экспорт"
                                Case "2"
                                    .Item("TYPE") = "2 - Импорт"
                                Case "3"
                                    .Item("TYPE") = "3 - Услуги резидента"
                                Case "4"
                                    .Item("TYPE") = "4 - Услуги нерезидента"
                            End Select
                        End If
                    End With
                Next
                '</преобразование кода вида валютной операции в полный вид>


                If FTS Is Nothing Then
                    ' The table style is built on the first load only. Later loads reuse FTS, and
                    ' the column lookups elsewhere depend on it.
                    TSGrids.SetTSForGrids("FrmSPR_CONFIRM", "U_SPR_CONFIRM", FTS, FTSColumnsCount, TSGrids.gGridFrmSPR_CONFIRM, TSGrids.gGridFrmSPR_CONFIRM_Flag_User)
                End If

                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(FTS)

                ' Taken from the filtered view, so the status bar and row checks count only the
                ' visible rows.
                intFGridRowCount = DV.Count

                FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", (FGrid.CurrentRowIndex + 1).ToString + " / " + intFGridRowCount.ToString)

                If FrmFiles.strMDIFormForFiles.Trim.ToUpper = "FrmSPR_CONFIRM".Trim.ToUpper Then
                    FrmFiles.Load_Grid(VELVATIX.REFRESH.GetCurFiles_ID(), FrmFiles.strMDIFormForFiles)
                End If

            Catch ex As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_SELECT_BY_ID: " + Chr(13) + Chr(10) + ex.Message.ToString, "Справки о валютных операциях")
                ' After a failed load the method leaves once Finally has run, so repositioning,
                ' the toolbar refresh and the warning check are skipped.
                Exit Sub
            Finally
                gConString.Close()
            End Try

            ' Moves the current row to the record whose PD_ID equals pID, within the current
            ' resident.
            PositionInGrid2("FrmSPR_CONFIRM", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "PD_ID", pID, "RESIDENT_ID", VELVATIX.REFRESH.GetCurRESIDENT_ID)

            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
            ' Runs the main form's warning check with the arguments shown, after each successful
            ' load.
            FrmMain.CheckWarning(0, "258_2_4")
        End If
    End Sub

    Private Sub GridSPR_CONFIRM_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridSPR_CONFIRM.Paint
        ' Repaints keep the whole current row highlighted.
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        ' Set by a click on a column header. A header click re-sorts the DataGrid, so the row with
        ' the saved PD_ID is found again and the clicked column becomes current, once per click.
        If FlagForPaint = True Then
            PositionInGrid2("FrmSPR_CONFIRM", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "PD_ID", FrmSPR_CONFIRMD.PD_ID_Saved, "RESIDENT_ID", VELVATIX.REFRESH.GetCurRESIDENT_ID)
            FGrid.CurrentCell = New DataGridCell(FGrid.CurrentRowIndex, CurrentColumn)
            FlagForPaint = False
        End If
    End Sub

    Private Sub MnuTunGrid_User_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click
        ' Acts only when user mode is not already on, then rebuilds the style with the user column
        ' widths.
        If MnuTunGrid_User.Checked = False Then
            MnuTunGrid_User.Checked = True
            MnuTunGrid_Default.Checked = False

            TSGrids.gGridFrmSPR_CONFIRM_Flag_User = True
            SetTSForGrids("FrmSPR_CONFIRM", "U_SPR_CONFIRM", FTS, FTSColumnsCount, TSGrids.gGridFrmSPR_CONFIRM, TSGrids.gGridFrmSPR_CONFIRM_Flag_User)
        End If
    End Sub

    Private Sub MnuTunGrid_Default_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click
        ' User widths are saved before the switch to default, so user mode can bring them back
        ' later.
        If TSGrids.gGridFrmSPR_CONFIRM_Flag_User Then SaveUsersWidthColForGrid(FTS, FTSColumnsCount, TSGrids.gGridFrmSPR_CONFIRM)

        MnuTunGrid_Default.Checked = True
        MnuTunGrid_User.Checked = False

        TSGrids.gGridFrmSPR_CONFIRM_Flag_User = False
        SetTSForGrids("FrmSPR_CONFIRM", "U_SPR_CONFIRM", FTS, FTSColumnsCount, TSGrids.gGridFrmSPR_CONFIRM, TSGrids.gGridFrmSPR_CONFIRM_Flag_User)
    End Sub

    Private Sub MnuTunGrid_Mod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click
        If TSGrids.gGridFrmSPR_CONFIRM_Flag_User Then SaveUsersWidthColForGrid(FTS, FTSColumnsCount, TSGrids.gGridFrmSPR_CONFIRM)

        Dim FrmT As New FrmTSGridsTuning
        FrmT.ShowDialog()
        FrmT.Dispose()

        ' The tuning dialog may change the user-mode flag, so both menu checks are set from it
        ' afterwards.
        MnuTunGrid_User.Checked = TSGrids.gGridFrmSPR_CONFIRM_Flag_User
        MnuTunGrid_Default.Checked = Not TSGrids.gGridFrmSPR_CONFIRM_Flag_User

    End Sub

    Private Sub cmbSPR_CONFIRM_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSPR_CONFIRM.SelectedIndexChanged
        ' Keeps the hidden ID combo on the same index as the visible one, and the ID getters read
        ' from it.
        FCombobox_ID.SelectedIndex = FCombobox.SelectedIndex

        ' Index 0 is the "all certificates" entry, so only a higher index adds the
        ' single-certificate suffix.
        If FCombobox.SelectedIndex > 0 Then
            strNameFiltrTail = " (по выбранной Справке)"
        Else
            strNameFiltrTail = ""
        End If

        FGrid.CaptionText = strNameFiltr + strNameFiltrTail

        ' Reloads while staying on the document row that was current before the selection changed.
        Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID())
    End Sub

    Public Shared Sub ViewSPR()
        Dim i As Integer
        ' The certificate chosen in the combo wins over the grid row's certificate. For example,
        ' with the combo on "all" (0) and a grid row from certificate 15, certificate 15 is shown.
        ' With both at 0 the user is warned.
        If VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID() = 0 And VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb() = 0 Then
            MsgBox("Выберите справку для просмотра", MsgBoxStyle.Exclamation, "Просмотр Справки о подтверждающих документах")
            Exit Sub
        End If

        If VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb() > 0 Then
            i = VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb()
        Else
            i = VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID()
        End If

        Dim Rp As New FrmReportViewer
        Rp.Text = "Справка о подтверждающих документах"
        ' The viewer form is shown before Print_SPR_CONFIRM is called in mode 0, the view mode.
        Rp.Show()

        FrmReportViewer.Print_SPR_CONFIRM(0, i, VELVATIX.REFRESH.GetCurPS_ID_From_Cmb(), VELVATIX.REFRESH.GetCurRESIDENT_ID())
    End Sub

    Public Shared Sub PrintSPR()
        Dim i As Integer
        If VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID() = 0 And VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb() = 0 Then
            MsgBox("Выберите справку для печати", MsgBoxStyle.Exclamation, "Печать Справки о подтверждающих документах")
            Exit Sub
        End If
        If VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb() > 0 Then
            i = VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb()
        Else
            i = VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID()
        End If
        ' Same certificate choice as ViewSPR, but mode 1 is passed and no viewer form is opened
        ' here.
        FrmReportViewer.Print_SPR_CONFIRM(1, i, VELVATIX.REFRESH.GetCurPS_ID_From_Cmb(), VELVATIX.REFRESH.GetCurRESIDENT_ID())
    End Sub

    Private Sub MnuColorShowLeg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuColorShowLeg.Click
        Dim FrmLeg As New FrmLegenda_SPR_PD
        ' The shared flag is cleared before the legend dialog opens.
        FrmLegenda_SPR_PD.Flag_PD = False
        FrmLeg.ShowDialog()
    End Sub

    Private Sub MnuColorOnOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuColorOnOff.Click
        ' The setting is toggled first. User widths are saved when user mode is on, then the table
        ' style is rebuilt, so the column widths survive the rebuild.
        Priz_Color = Not Priz_Color
        If TSGrids.gGridFrmSPR_CONFIRM_Flag_User Then SaveUsersWidthColForGrid(FTS, FTSColumnsCount, TSGrids.gGridFrmSPR_CONFIRM)
        SetTSForGrids("FrmSPR_CONFIRM", "U_SPR_CONFIRM", FTS, FTSColumnsCount, TSGrids.gGridFrmSPR_CONFIRM, TSGrids.gGridFrmSPR_CONFIRM_Flag_User)
    End Sub

    Private Sub MnuView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuView.Click
        ViewSPR()
    End Sub

    Private Sub MnuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPrint.Click
        PrintSPR()
    End Sub

    Private Sub MnuFiltrAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltrAll.Click
        SetFiltr_All()
    End Sub

    Public Shared Sub SetFiltr_All()
        ' Clears the filter code and hides the caption. strNameFiltrTail is left as it is.
        intFiltr = 0
        FGrid.CaptionVisible = False
        FGrid.CaptionText = ""
        strNameFiltr = ""
        Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID)
    End Sub

    Private Sub MnuFiltrNotBank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltrNotBank.Click
        SetFiltr_NotBank()
    End Sub

    Public Shared Sub SetFiltr_NotBank()
        ' Each filter setter stores its code and caption, then reloads while keeping the current
        ' PD_ID row.
        intFiltr = 1
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД в СПД по текущему ПС, не представленные в Банк" + _
                       " (отсутствует Дата представления справки в банк)"
        FGrid.CaptionText = strNameFiltr + strNameFiltrTail
        Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID)
    End Sub

    Public Shared Sub SetFiltr_FlagReady()
        intFiltr = 7
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД в СПД по текущему ПС с флагом" + _
                       " Справка готова для передачи в Банк "
        FGrid.CaptionText = strNameFiltr + strNameFiltrTail
        Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID)
    End Sub

    Private Sub MnuFiltrEnh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltrEnh.Click
        SetFiltr_Enh()
    End Sub

    Public Shared Sub SetFiltr_Enh()
        ' This method neither changes intFiltr nor reloads the grid. The caption changes only when
        ' blnEnhFiltrOn comes back True after the modal dialog closes.
        blnEnhFiltrOn = False
        Dim FrmF As New FrmFiltrSPR_CONFIRM
        FrmF.ShowDialog()
        If blnEnhFiltrOn Then
            FGrid.CaptionVisible = True
            strNameFiltr = " фильтр -> Расширенный фильтр по ПД в СПД по текущему ПС"
            FGrid.CaptionText = strNameFiltr + strNameFiltrTail
        End If
    End Sub

    ''' <summary>
    ''' Builds one RowFilter from the extended filter form's shared fields. Blank inputs are
    ''' skipped, and the conditions that are set are joined by AND. If nothing is set, the string
    ''' stays empty and no rows are filtered out.
    ''' </summary>
    Public Shared Sub DefDVFromFilterSPR_CONFIRM(ByRef DV As DataView)
        Dim i As Integer
        Dim strFilterAll As String
        Dim blnOrCondition As Boolean = False
        Dim strVal As String = ""
        strFilterAll = ""

        If FrmFiltrSPR_CONFIRM.pBANK_ID > 0 Then
            strFilterAll += " BANK_ID = " & FrmFiltrSPR_CONFIRM.pBANK_ID
        End If

        If FrmFiltrSPR_CONFIRM.pDPRED_C.Trim.Length > 0 Then
            If strFilterAll.Trim.Length > 0 Then strFilterAll += " AND "
            ' Date bounds are inclusive on both ends and are formatted for DataView expressions by
            ' FormatDateForDataView.
            strFilterAll += " D_PRED >= " + FormatDateForDataView(FrmFiltrSPR_CONFIRM.pDPRED_C.Trim)
        End If
        If FrmFiltrSPR_CONFIRM.pDPRED_PO.Trim.Length > 0 Then
            If strFilterAll.Trim.Length > 0 Then strFilterAll += " AND "
            strFilterAll += " D_PRED <= " + FormatDateForDataView(FrmFiltrSPR_CONFIRM.pDPRED_PO.Trim)
        End If

        If FrmFiltrSPR_CONFIRM.pDPRED_BANK_C.Trim.Length > 0 Then
            If strFilterAll.Trim.Length > 0 Then strFilterAll += " AND "
            strFilterAll += " D_PRED_BANK >= " + FormatDateForDataView(FrmFiltrSPR_CONFIRM.pDPRED_BANK_C.Trim)
        End If
        If FrmFiltrSPR_CONFIRM.pDPRED_BANK_PO.Trim.Length > 0 Then
            If strFilterAll.Trim.Length > 0 Then strFilterAll += " AND "
            strFilterAll += " D_PRED_BANK <= " + FormatDateForDataView(FrmFiltrSPR_CONFIRM.pDPRED_BANK_PO.Trim)
        End If

        If FrmFiltrSPR_CONFIRM.pDDOC_C.Trim.Length > 0 Then
            If strFilterAll.Trim.Length > 0 Then strFilterAll += " AND "
            strFilterAll += " D_DOC >= " + FormatDateForDataView(FrmFiltrSPR_CONFIRM.pDDOC_C.Trim)
        End If
        If FrmFiltrSPR_CONFIRM.pDDOC_PO.Trim.Length > 0 Then
            If strFilterAll.Trim.Length > 0 Then strFilterAll += " AND "
            strFilterAll += " D_DOC <= " + FormatDateForDataView(FrmFiltrSPR_CONFIRM.pDDOC_PO.Trim)
        End If

        '<Вид документа>
        blnOrCondition = False
        ' Checked document kinds become one bracketed OR group, for example " ( KODD = 'A' OR KODD
        ' = 'B')". The opening bracket goes in with the first accepted value, and the closing one
        ' only if some value was accepted.
        For i = 0 To FrmFiltrSPR_CONFIRM.pChkLstBoxKODD.Items.Count - 1
            If FrmFiltrSPR_CONFIRM.pChkLstBoxKODD.GetItemChecked(i) Then
                '<проверка наличия выбранного значения>
                If CheckExistValueSPR_CONFIRM(FrmFiltrSPR_CONFIRM.pChkLstBoxKODD.Items.Item(i).ToString.Trim, "KODD", "Код вида документа") = True Then
                    '</проверка наличия выбранного значения>
                    If blnOrCondition = False Then
                        If strFilterAll.Trim.Length > 0 Then strFilterAll += " AND "
                        strFilterAll += " ( KODD = '" + FrmFiltrSPR_CONFIRM.pChkLstBoxKODD.Items.Item(i).ToString.Trim + "'"
                        blnOrCondition = True
                    Else
                        strFilterAll += " OR KODD = '" + FrmFiltrSPR_CONFIRM.pChkLstBoxKODD.Items.Item(i).ToString.Trim + "'"
                    End If
                Else '<Если нет записей с указанным значением кода вида документа в текущей выборке>
                    ' The user chose to drop this value, so it is unchecked in the filter form as
                    ' well as left out of the expression.
                    FrmFiltrSPR_CONFIRM.pChkLstBoxKODD.SetItemChecked(i, False)
                End If
            End If
        Next
        If blnOrCondition = True Then strFilterAll += ")"
        '</Вид документа>

        '<Код валюты документа>
        blnOrCondition = False
        For i = 0 To FrmFiltrSPR_CONFIRM.pChkLstBoxVALP.Items.Count - 1
            If FrmFiltrSPR_CONFIRM.pChkLstBoxVALP.GetItemChecked(i) Then

                ' Only the first three characters of the list item are used as the currency code
                ' to match VALP.
                strVal = FrmFiltrSPR_CONFIRM.pChkLstBoxVALP.Items.Item(i).ToString.Trim.Substring(0, 3)
                '<проверка наличия выбранного значения>
                If CheckExistValueSPR_CONFIRM(strVal, "VALP", "Код валюты документа") = True Then
                    '</проверка наличия выбранного значения>
                    If blnOrCondition = False Then
                        If strFilterAll.Trim.Length > 0 Then strFilterAll += " AND "
                        strFilterAll += " ( VALP = '" + strVal + "'"
                        blnOrCondition = True
                    Else
                        strFilterAll += " OR VALP = '" + strVal + "'"
                    End If
                Else '<Если нет записей с указанным значением кода валюты документа в текущей выборке>
                    FrmFiltrSPR_CONFIRM.pChkLstBoxVALP.SetItemChecked(i, False)
                End If
            End If
        Next
        If blnOrCondition = True Then strFilterAll += ")"
        '</Код валюты документа>

        '<Код валюты цена контракта>
        blnOrCondition = False
        For i = 0 To FrmFiltrSPR_CONFIRM.pChkLstBoxVALK.Items.Count - 1
            If FrmFiltrSPR_CONFIRM.pChkLstBoxVALK.GetItemChecked(i) Then

                ' Same rule for the contract price currency, matched against VALK.
                strVal = FrmFiltrSPR_CONFIRM.pChkLstBoxVALK.Items.Item(i).ToString.Trim.Substring(0, 3)
                '<проверка наличия выбранного значения>
                If CheckExistValueSPR_CONFIRM(strVal, "VALK", "Код валюты цены контракта") = True Then
                    '</проверка наличия выбранного значения>
                    If blnOrCondition = False Then
                        If strFilterAll.Trim.Length > 0 Then strFilterAll += " AND "
                        strFilterAll += " ( VALK = '" + strVal + "'"
                        blnOrCondition = True
                    Else
                        strFilterAll += " OR VALK = '" + strVal + "'"
                    End If
                Else '<Если нет записей с указанным значением кода валюты цены контракта в текущей выборке>
                    FrmFiltrSPR_CONFIRM.pChkLstBoxVALK.SetItemChecked(i, False)
                End If
            End If
        Next
        If blnOrCondition = True Then strFilterAll += ")"
        '</Код валюты цена контракта>

        If FrmFiltrSPR_CONFIRM.pSUMP_C.Trim.Length > 0 Then
            If strFilterAll.Trim.Length > 0 Then strFilterAll += " and "
            ' Sum bounds are inclusive and formatted by FormatSumForSQL. Lowercase "and" works the
            ' same as "AND" in DataView expressions.
            strFilterAll += " SUMP >= " + FormatSumForSQL(FrmFiltrSPR_CONFIRM.pSUMP_C.Trim)
        End If
        If FrmFiltrSPR_CONFIRM.pSUMP_PO.Trim.Length > 0 Then
            If strFilterAll.Trim.Length > 0 Then strFilterAll += " and "
            strFilterAll += " SUMP <= " + FormatSumForSQL(FrmFiltrSPR_CONFIRM.pSUMP_PO.Trim)
        End If

        If FrmFiltrSPR_CONFIRM.pSUMK_C.Trim.Length > 0 Then
            If strFilterAll.Trim.Length > 0 Then strFilterAll += " and "
            strFilterAll += " SUMK >= " + FormatSumForSQL(FrmFiltrSPR_CONFIRM.pSUMK_C.Trim)
        End If
        If FrmFiltrSPR_CONFIRM.pSUMK_PO.Trim.Length > 0 Then
            If strFilterAll.Trim.Length > 0 Then strFilterAll += " and "
            strFilterAll += " SUMK <= " + FormatSumForSQL(FrmFiltrSPR_CONFIRM.pSUMK_PO.Trim)
        End If
        DV.RowFilter = strFilterAll

    End Sub

    ''' <summary>
    ''' Returns True when some row of the last loaded grid data has strValue in strNameColumn (both
    ''' trimmed). Otherwise it asks: OK drops the condition (False) and Cancel keeps it (True), with
    ''' Cancel as the default button.
    ''' </summary>
    Public Shared Function CheckExistValueSPR_CONFIRM(ByVal strValue As String, ByVal strNameColumn As String, ByVal strNameColumnRus As String) As Boolean
        Dim retVal As Integer
        Dim strF As String = "По текущему ПС и выбранной справке"

        CheckExistValueSPR_CONFIRM = False
        ' With no loaded table the result is False, which makes the caller uncheck the value
        ' without asking.
        If IsNothing(DS_SPR_Grid) Or DS_SPR_Grid.Tables.Count <= 0 Then Exit Function

        Dim i As Integer
        For i = 0 To DS_SPR_Grid.Tables(0).Rows.Count - 1
            If Not IsDBNull(DS_SPR_Grid.Tables(0).Rows(i).Item(strNameColumn)) Then
                If DS_SPR_Grid.Tables(0).Rows(i).Item(strNameColumn).ToString.Trim = strValue.Trim Then
                    CheckExistValueSPR_CONFIRM = True
                    Exit For
                End If
            End If
        Next
        If CheckExistValueSPR_CONFIRM = False Then
            ' The message names the scope: all certificates of the passport when combo index is 0
            ' or less, otherwise the selected certificate.
            If FCombobox.SelectedIndex <= 0 Then strF = "По текущему ПС"
            retVal = MsgBox("В расширенном фильтре по ПД задано условие отбора информации:" + Chr(13) + Chr(10) + _
                            strNameColumnRus + " равен " + Chr(34) + strValue + Chr(34) + Chr(13) + Chr(10) + Chr(13) + Chr(10) + strF + " нет ПД, удовлетворяющих данному" + Chr(13) + Chr(10) + _
                            "условию отбора информации." + Chr(13) + Chr(10) + Chr(13) + Chr(10) + "Исключить данное условие отбора информации из расширенного фильтра ?", MsgBoxStyle.OKCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Проверка допустимости указанных условий отбора информации")
            If retVal = MsgBoxResult.Ok Then
                CheckExistValueSPR_CONFIRM = False
            Else
                CheckExistValueSPR_CONFIRM = True
            End If
        End If
    End Function

    Public Shared Sub FindG()
        Dim FrmFGlobal As New FrmFindConfirm
        FrmFGlobal.ShowDialog()
    End Sub

    Private Sub MnuFindG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFindG.Click
        FindG()
    End Sub

    Private Sub MnuFiltrRaspredOplata_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltrRaspredOplata.Click
        SetFiltr_RaspredOplata()
    End Sub

    Public Shared Sub SetFiltr_NotCalc()
        intFiltr = 8
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД в СПД по текущему ПС, отображаемые в ВБК (без признака Не учитывать в расчёте сальдо, оборотов и не показывать в ВБК)"
        FGrid.CaptionText = strNameFiltr + strNameFiltrTail
        Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID)
    End Sub

    Public Shared Sub SetFiltr_RaspredOplata()
        intFiltr = 3
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД в СПД по текущему ПС с распределением на Платежи"
        FGrid.CaptionText = strNameFiltr + strNameFiltrTail
        Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID)
    End Sub

    Private Sub MnuRSPR_CONFIRM_Oplata_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRSPR_CONFIRM_Oplata.Click
        RunRaspredSPR_CONFIRMToOplata()
    End Sub

    Public Shared Sub RunRaspredSPR_CONFIRMToOplata()
        Dim FRSPR_CONFIRMOplata As New FrmRaspSPR_CONFIRMOplata
        ' The resident and PD_ID are stored in the dialog's shared fields before ShowDialog, so
        ' they are set when it opens.
        FrmRaspSPR_CONFIRMOplata.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
        FrmRaspSPR_CONFIRMOplata.PD_ID_Saved = VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID
        FRSPR_CONFIRMOplata.ShowDialog()
    End Sub

    Private Sub MnuFiltrWarn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltrWarn.Click
        SetFiltr_Warn()
    End Sub

    Private Sub MnuFiltrViol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltrViol.Click
        SetFiltr_Viol()
    End Sub

    Public Shared Sub SetFiltr_Warn()
        intFiltr = 4
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД в СПД по текущему ПС с истекающим контрольным сроком"
        FGrid.CaptionText = strNameFiltr + strNameFiltrTail
        Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID)
    End Sub

    Public Shared Sub SetFiltr_Viol()
        intFiltr = 5
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД в СПД по текущему ПС с нарушением контрольного срока представления в Банк"
        FGrid.CaptionText = strNameFiltr + strNameFiltrTail
        Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID)
    End Sub

    Private Sub MnuFiltrUnload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltrUnload.Click
        SetFiltr_Unload()
    End Sub

    Public Shared Sub SetFiltr_Unload()
        intFiltr = 6
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД в СПД по текущему ПС, переданные в Банк (проекты)"
        FGrid.CaptionText = strNameFiltr + strNameFiltrTail
        Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID)
    End Sub

    ''' <summary>
    ''' Column of the last header click, restored as the current column by the Paint handler after
    ''' re-sorting.
    ''' </summary>
    Private CurrentColumn As Integer
    Private Sub GridSPR_CONFIRM_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridSPR_CONFIRM.MouseUp
        Dim HTI As DataGrid.HitTestInfo

        HTI = FGrid.HitTest(e.X, e.Y)

        ' Only header clicks save the current PD_ID and column for the next Paint. Clicks on cells
        ' leave FlagForPaint unchanged.
        If HTI.Type = DataGrid.HitTestType.ColumnHeader Then
            FlagForPaint = True
            FrmSPR_CONFIRMD.PD_ID_Saved = VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID
            CurrentColumn = HTI.Column
        End If
    End Sub

    ''' <summary>
    ''' Set by a header click and cleared by the next Paint once it has repositioned the grid.
    ''' </summary>
    Private FlagForPaint As Boolean = False
    Private Sub GridSPR_CONFIRM_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridSPR_CONFIRM.MouseDown
        ' When this form is not the last active MDI form, a click only activates it. When it is, a
        ' right click attaches the context menu before the menu opens.
        If UCase([GLOBAL].strLastMDIForm.Trim) = UCase(Trim(Me.Tag)) Then
            If e.Button = MouseButtons.Right Then
                FGrid.ContextMenu = CntMnuSpr_Confirm
            End If
        Else
            Me.Activate()
        End If
    End Sub

    Private Sub MnuFiltrFlagReady_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrFlagReady.Click
        SetFiltr_FlagReady()
    End Sub

    Private Sub MnuFiltrNotCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrNotCalc.Click
        SetFiltr_NotCalc()
    End Sub
End Class
End Namespace
