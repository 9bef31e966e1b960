' Shows the currently selected resident's deal passports in a DataGrid, filters them, and opens
' report, print, close and conversion dialogs for the selected row. The form's controls are copied
' into shared fields when it loads, so the shared Load_Grid and the SetFiltrPS_* methods can be
' called from other forms. Each SetFiltrPS_* method stores a filter code in intFiltr and calls
' Load_Grid. Load_Grid runs the U_PS_SELECT procedure, applies the RowFilter that matches
' intFiltr, rebinds the grid, puts the previous row back under the cursor and refreshes FrmMain's
' toolbar and warnings. The intStateFrm code records whether the form is visible, minimized or
' hidden, and Load_Grid does nothing while the form is hidden.
Namespace VELVATIX
Public Class FrmListPS
    ''' <summary>
    ''' Shared references to this form's grid, table style and status panel, filled in
    ''' FrmListPS_Load. Shared methods go through them instead of the instance controls.
    ''' </summary>
    Public Shared FGrid As DataGrid
    Public Shared FTS As DataGridTableStyle
    ''' <summary>
    ''' Column count passed with FTS to GetColNumberByName, which turns a column name such as
    ''' "PS_ID" into the index used to read a cell in the current row.
    ''' </summary>
    Public Shared FTSColumnsCount As Integer
    Public Shared FStatusBarPanel1 As StatusBarPanel
    ''' <summary>
    ''' Filter code read by Load_Grid: 0 all, 1 open, 2 closed, 3 and 31–39 contract passports, 4
    ''' and 45–46 credit passports, 5 projects, 6 extended filter, 7 projects with D_UNLOAD set.
    ''' </summary>
    Public Shared intFiltr As Integer = 0
    Public Shared blnEnhFiltrOn As Boolean = False
    ''' <summary>
    ''' Form state: -1 never loaded, 0 shown, 1 minimized, 3 hidden from state 0, 4 hidden from any
    ''' other state. Load_Grid only queries the database in states 0 and 1.
    ''' </summary>
    Public Shared intStateFrm As Integer = -1
    ''' <summary>
    ''' Number of rows left after filtering (DV.Count). Menus and the status text use it to tell an
    ''' empty grid from a filled one.
    ''' </summary>
    Public Shared intFGridRowCount As Integer = 0
    ''' <summary>
    ''' When False, colouring is switched off. MnuColorOff toggles it and the popup menu relabels
    ''' the item to match.
    ''' </summary>
    Public Shared Priz_Color As Boolean = True
    ''' <summary>
    ''' Holds the unfiltered dataset from the last Load_Grid. CheckExistValuePS searches it.
    ''' </summary>
    Public Shared DS_GridPS As New DataSet
    ''' <summary>
    ''' Set on a mouse-up over a cell so that the next Paint moves the cursor back to the clicked
    ''' row and column once.
    ''' </summary>
    Private FlagForPaint As Boolean = False
    Private CurrentColumn As Integer

    Public Sub New()
        MyBase.New()

        'Этот вызов является обязательным для конструктора форм Windows.Forms.
        InitializeComponent()

        'Добавьте все инициализирующие действия после вызова InitializeComponent().

    End Sub

    ''' <summary>
    ''' The close is cancelled and the form is only hidden, so this instance and its shared fields
    ''' stay alive. The state becomes 3 or 4, which tells Activated which state to restore and
    ''' reload into.
    ''' </summary>
    Private Sub FrmListPS_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If intStateFrm = 0 Then
            intStateFrm = 3
        Else
            intStateFrm = 4
        End If
        ' The MDI focus is redirected before hiding so that the toolbar refresh on the next line
        ' reflects the form that takes over.
        Call RedirectMDIForm("FrmListPS")
        '------------------------------------
        e.Cancel = True    'Отмена реальной проверки условия, затем скрытие текущей формы 
        Me.Hide()
        Call DefEnabledToolBarGeneral()
        '------------------------------------
        If FrmFiles.strMDIFormForFiles.Trim.ToUpper <> [GLOBAL].strLastMDIForm.Trim.ToUpper Then
            Call FrmFiles.Load_Grid(GetCurFiles_ID(), [GLOBAL].strLastMDIForm)
        End If
    End Sub

    Private Sub FrmListPS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Для контроля абстрактного открытия и закрытия формы
        intStateFrm = 0
        ' The shared references must be set before Load_Grid, because Load_Grid reaches the grid
        ' and status panel only through them.
        FGrid = GridPS
        FStatusBarPanel1 = StatusBarPanel1
        Call Load_Grid(GetCurPS_ID_From_Cmb())
    End Sub

    Private Sub FrmListPS_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Recording the tag as the last MDI form is what GridPS_MouseDown checks before it
        ' attaches the context menu.
        [GLOBAL].strLastMDIForm = Me.Tag
        ' A form that was hidden comes back to the state it had before and reloads. State 3
        ' returns to 0 and state 4 returns to 1; the state must be set first because Load_Grid
        ' skips loading in states 3 and 4.
        If intStateFrm = 3 Then ' form don't been load (unload)
            intStateFrm = 0
            Call Load_Grid(GetCurPS_ID_From_Cmb())
        ElseIf intStateFrm = 4 Then
            intStateFrm = 1
            Call Load_Grid(GetCurPS_ID_From_Cmb())
        Else
            Call DefEnabledToolBarGeneral()
        End If
        If FrmFiles.strMDIFormForFiles.Trim.ToUpper <> [GLOBAL].strLastMDIForm.Trim.ToUpper Then
            Call FrmFiles.Load_Grid(GetCurFiles_ID(), [GLOBAL].strLastMDIForm)
        End If
    End Sub

    Private Sub GridPS_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridPS.CurrentCellChanged
        ' Selecting the whole current row keeps the highlight on the row rather than on a single
        ' cell.
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        ' Shows "row / total", for example "3 / 12" for the third of twelve rows. If there is no
        ' current row, CurrentRowIndex is -1 and the text reads "0 / 12".
        FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CStr(FGrid.CurrentRowIndex + 1).ToString & " / " & intFGridRowCount.ToString)
        ' Keeps the passport combo box in the main form in step with the grid row.
        Call FrmMain.Position_InCmbPS(GetCurPS_ID)
    End Sub

    Private Sub GridPS_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridPS.DoubleClick
        ' Editing is only offered when the filtered grid has rows.
        If intFGridRowCount > 0 Then Call FrmMain.ButtonEditClick()
    End Sub

    Private Sub FrmListPS_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The single status panel is stretched to the full form width.
        StatusBarPanel1.Width = Me.Width
        If Me.WindowState = FormWindowState.Minimized Then
            intStateFrm = 1 ' form minimized
            Call DefEnabledToolBarGeneral()
        End If
        ' Coming back from minimized (state 1) to normal or maximized returns to state 0. A form
        ' in state 0 that is merely resized stays as it is.
        If (Me.WindowState = FormWindowState.Normal And intStateFrm = 1) Or (Me.WindowState = FormWindowState.Maximized And intStateFrm = 1) Then
            intStateFrm = 0 ' form normalized
            Call DefEnabledToolBarGeneral()
        End If
    End Sub

    Private Sub CntMnuPS_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CntMnuPS.Popup
        ' Add, edit and delete mirror the enabled state of the main toolbar buttons.
        MnuAdd.Enabled = FrmMain.FToolBarAdd.Enabled
        MnuEdit.Enabled = FrmMain.FToolBarEdit.Enabled
        MnuDel.Enabled = FrmMain.FToolBarDelete.Enabled
        If intFGridRowCount > 0 Then
            ' Converting to the 138-I form is allowed only for a row whose D_CLOSE is null and
            ' whose PRIZ_138 is "0". Both cell reads use And, so both are evaluated.
            If CBool(IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "D_CLOSE"))) And _
               (FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PRIZ_138")) = "0")) Then
                MnuPEREOF_138I.Enabled = True
            Else
                MnuPEREOF_138I.Enabled = False
            End If
        Else
            MnuPEREOF_138I.Enabled = False
        End If
        If intFGridRowCount > 0 Then
            ' Closing a passport is offered only while its D_CLOSE is still null.
            If IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "D_CLOSE"))) Then
                MnuClose.Enabled = True
            Else
                MnuClose.Enabled = False
            End If
        Else
            MnuClose.Enabled = False
        End If
        MnuFiltrPS.Enabled = True
        MnuFindL.Enabled = FrmMain.FToolBarFind.Enabled
        MnuFindG.Enabled = True
        MnuView.Enabled = FrmMain.FToolBarView.Enabled
        MnuPrint.Enabled = FrmMain.FToolBarPrint.Enabled
        MnuInfByPS.Enabled = MnuView.Enabled
        MnuSaldoZadol.Enabled = MnuView.Enabled
        ' The caption of the balance item depends on the passport kind. Contract passports get the
        ' settlement balance and the others get the principal debt, matching the two branches of
        ' MnuSaldoZadol_Click.
        If intFGridRowCount > 0 Then
            If CBool(IsCurPS_Contract()) = False Then
                MnuSaldoZadol.Text = "Задолженность по основному долгу по ПС"
            Else
                MnuSaldoZadol.Text = "Сальдо расчётов по ПС"
            End If
        End If
        MnuViewVBK.Enabled = MnuView.Enabled
        MnuPrintVBK.Enabled = MnuPrint.Enabled
        If intFGridRowCount > 0 Then MnuOPIS.Enabled = True Else MnuOPIS.Enabled = False
        MnuColor.Enabled = True
        ' The caption offers the opposite of the current colour state.
        If Priz_Color = False Then MnuColorOff.Text = "Включить" Else MnuColorOff.Text = "Отключить"
    End Sub

    Private Sub MnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAdd.Click
        Call FrmMain.ButtonAddClick()
    End Sub

    Private Sub MnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuEdit.Click
        Call FrmMain.ButtonEditClick()
    End Sub

    Private Sub MnuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDel.Click
        Call FrmMain.ButtonDeleteClick()
    End Sub

    Private Sub MnFiltrPS_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_All.Click
        Call SetFiltrPS_All()
    End Sub

    Private Sub MnFiltrPS_Open_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Open.Click
        Call SetFiltrPS_Open()
    End Sub

    Private Sub MnFiltrPS_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Close.Click
        Call SetFiltrPS_Close()
    End Sub

    Private Sub MnuProjectPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Project.Click
        Call SetFiltrPS_Project()
    End Sub

    Private Sub GridPS_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridPS.MouseDown
        ' The context menu is attached only when this form is already the active MDI form.
        ' Otherwise the click just activates the form, which runs Activated and reloads when
        ' needed.
        If [GLOBAL].strLastMDIForm.Trim.ToUpper = UCase(Trim(Me.Tag)) Then
            If e.Button = MouseButtons.Right Then
                FGrid.ContextMenu = CntMnuPS
            End If
        Else
            Me.Activate()
        End If
    End Sub

    Private Sub MnuView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuView.Click
        Call ViewPS()
    End Sub

    ''' <summary>
    ''' Opens a report viewer owned by the main list form and renders the current passport in it.
    ''' The first argument 0 is used on these viewing paths, while the print paths pass 1. Contract
    ''' and credit passports use different report routines.
    ''' </summary>
    Public Shared Sub ViewPS()
        Dim frmni As New FrmReportViewer
        frmni.Owner = FrmMain.FFrmListPS
        If IsCurPS_Contract() Then
            frmni.Text = "Просмотр Паспорта сделки (контракты)"
            frmni.Show()
            FrmReportViewer.Print_Contract(0, GetCurRESIDENT_ID().ToString, GetCurPS_ID.ToString, GetCurN_PS_From_Cmb)
        Else
            frmni.Text = "Просмотр Паспорта сделки (кредитные договоры)"
            frmni.Show()
            FrmReportViewer.Print_Credit(0, GetCurRESIDENT_ID.ToString, GetCurPS_ID.ToString, GetCurN_PS_From_Cmb)
        End If
    End Sub
    Private Sub MnuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPrint.Click
        Call PrintPS()
    End Sub

    ''' <summary>
    ''' Prints the current passport using RESIDENT_ID, PS_ID and N_PS read straight from the current
    ''' grid row, so a current row must exist. Mode 1 goes with printing, unlike ViewPS, which
    ''' passes 0 after showing a viewer.
    ''' </summary>
    Public Shared Sub PrintPS()
        If IsCurPS_Contract() Then FrmReportViewer.Print_Contract(1, FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "RESIDENT_ID")), _
                                        FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PS_ID")), _
                                        FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "N_PS"))) _
                                    Else FrmReportViewer.Print_Credit(1, FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "RESIDENT_ID")), _
                                        FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PS_ID")), _
                                        FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "N_PS")))
    End Sub

    Private Sub MnuFindL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFindL.Click
        Call FrmMain.ButtonFindClick()
    End Sub

    Private Sub MnuPrintVBK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPrintVBK.Click
        ' The signature confirmation runs before the bank control sheet is printed. The last two
        ' string arguments are passed empty.
        Call ConfirmPodpisVBK()
        If IsCurPS_Contract() Then _
            FrmReportViewer.Print_VBK1_KONTRAKT(1, GetCurRESIDENT_ID().ToString, GetCurPS_ID_From_Cmb, "", "") Else _
            FrmReportViewer.Print_VBK_KREDIT(1, GetCurRESIDENT_ID().ToString, GetCurPS_ID_From_Cmb, "", "")
    End Sub

    Private Sub MnuClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuClose.Click
        If FGrid.CurrentRowIndex >= 0 Then
            Dim frmni As New FrmPS_Close
            ' FrmPS_Close reads its input from shared fields, so they must be set before
            ' ShowDialog.
            FrmPS_Close.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
            FrmPS_Close.ID_Saved = GetCurPS_ID()
            FrmPS_Close.N_PS_Saved = FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "N_PS"))
            frmni.ShowDialog()
        End If
    End Sub

    Private Sub MenuShowLeg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuShowLeg.Click
        Dim frmLeg As New FrmLegenda
        frmLeg.ShowDialog()
    End Sub

    Private Sub MnuColorOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuColorOff.Click
        Priz_Color = Not Priz_Color
        ' Refresh repaints the grid so the new colour setting shows at once.
        FGrid.Refresh()
    End Sub

    Private Sub MnuViewVBK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuViewVBK.Click
        ' The signature is confirmed before the sheet is viewed, as in MnuPrintVBK_Click.
        Call ConfirmPodpisVBK()
        Dim frmni As New FrmReportViewer
        frmni.Owner = Me
        If IsCurPS_Contract() Then
            frmni.Text = "Просмотр Ведомости Банковского Контроля (контракты)"
            frmni.Show()
            FrmReportViewer.Print_VBK1_KONTRAKT(0, GetCurRESIDENT_ID.ToString, GetCurPS_ID.ToString, "", "")
        Else
            frmni.Text = "Просмотр Ведомости Банковского Контроля (кредитные договоры)"
            frmni.Show()
            FrmReportViewer.Print_VBK_KREDIT(0, GetCurRESIDENT_ID.ToString, GetCurPS_ID.ToString, "", "")
        End If
    End Sub

    Private Sub MnuInfByPS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuInfByPS.Click
        If intFGridRowCount > 0 Then
            Dim frmni As New FrmReportViewer
            frmni.Owner = Me
            frmni.Text = "Основная информация по ПС"
            frmni.Show()
            ' The general information report is chosen by passport kind: credit when the current
            ' passport is not a contract, contract otherwise.
            If IsCurPS_Contract() = False Then _
                FrmReportViewer.Print_PS_Credit_General_Info(0, GetCurRESIDENT_ID, GetCurPS_ID) Else _
                FrmReportViewer.Print_PS_Contract_General_Info(0, GetCurRESIDENT_ID, GetCurPS_ID)
        End If
    End Sub

    Private Sub GridPS_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridPS.Paint
        ' The full row is selected again on every paint so the highlight stays on the current row
        ' after a repaint.
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentCell.RowNumber)
        ' Runs only after a mouse-up on a cell. PositionInGrid2 moves the cursor back to the saved
        ' PS_ID for the current resident, and the clicked column is restored. The flag is then
        ' cleared so later repaints do not move the cursor again.
        If FlagForPaint Then
            Call PositionInGrid2("FrmListPS", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "PS_ID", FrmPS_Contract.ID_Saved, "RESIDENT_ID", GetCurRESIDENT_ID)
            FGrid.CurrentCell = New DataGridCell(FGrid.CurrentRowIndex, CurrentColumn)
            FlagForPaint = False
        End If
    End Sub

    Private Sub MnuOPIS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuOPIS.Click
        If FGrid.CurrentRowIndex >= 0 Then
            Dim frmni As New FrmReportViewer
            frmni.Owner = Me
            frmni.Text = "Опись документов валютного контроля"
            frmni.Show()
            ' The inventory report takes RESIDENT_ID and PS_ID from the current grid row.
            FrmReportViewer.Print_OPIS(0, FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "RESIDENT_ID")), _
                                                                FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PS_ID")))
        End If
    End Sub

    Private Sub MnuTunGrid_User_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click
        ' Acts only when the user layout is not already checked, so a second click does not apply
        ' the same style again.
        If MnuTunGrid_User.Checked = False Then
            MnuTunGrid_User.Checked = True
            MnuTunGrid_Default.Checked = False
            gGridFrmListPS_Flag_User = True
            Call SetTSForGrids("FrmListPS", "U_PS", FTS, FTSColumnsCount, gGridFrmListPS, gGridFrmListPS_Flag_User)
        End If
    End Sub

    Private Sub MnuTunGrid_Default_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click
        ' The user's current column widths are saved before switching to the default layout so
        ' they are not lost. The table style is then rebuilt from the default settings.
        If gGridFrmListPS_Flag_User Then Call SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmListPS)
        MnuTunGrid_Default.Checked = True
        MnuTunGrid_User.Checked = False
        gGridFrmListPS_Flag_User = False
        Call SetTSForGrids("FrmListPS", "U_PS", FTS, FTSColumnsCount, gGridFrmListPS, gGridFrmListPS_Flag_User)
    End Sub

    Private Sub MnuTunGrid_Mod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click
        ' The widths are saved before the tuning dialog opens. After it closes, both check marks
        ' are set from gGridFrmListPS_Flag_User, because the dialog may have changed that flag.
        If gGridFrmListPS_Flag_User Then Call SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmListPS)
        Dim frmni As New FrmTSGridsTuning
        frmni.ShowDialog()
        frmni.Dispose()
        MnuTunGrid_User.Checked = gGridFrmListPS_Flag_User
        MnuTunGrid_Default.Checked = Not gGridFrmListPS_Flag_User
    End Sub

    ''' <summary>
    ''' Reloads the grid for the current resident and then tries to put the cursor on passport pID.
    ''' Loading is skipped entirely unless the form is shown or minimized (state 0 or 1).
    ''' </summary>
    Public Shared Sub Load_Grid(ByVal pID As Integer)
        Dim adapt As System.Data.SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim DV As New DataView
        If intStateFrm = 0 Or intStateFrm = 1 Then
            Try
                adapt = New System.Data.SqlClient.SqlDataAdapter( _
                        "EXECUTE U_PS_SELECT @RESIDENT_ID = @RESIDENT_ID", gConString)
                adapt.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", GetCurRESIDENT_ID)
                ' The procedure may run for up to 300 seconds before the command times out.
                adapt.SelectCommand.CommandTimeout = 300
                adapt.Fill(ds, "U_PS")
                ' The unfiltered dataset is stored before the filter is applied, so the extended
                ' filter in case 6 checks values against the rows that were just loaded.
                DS_GridPS = ds
                DV = ds.Tables(0).DefaultView
                '----------------------------------------------------
                Select Case intFiltr
                    Case 0
                        DV.RowFilter = ""
                    Case 1 'Открытые ПС
                        ' A null D_CLOSE is turned into a marker string so that open passports
                        ' match "= 'Null Column'" and closed ones match "<>". Project rows
                        ' (PRIZ_PROJECT set) are excluded in both cases.
                        DV.RowFilter = "Isnull(Convert(D_CLOSE, 'System.String'),'Null Column') = 'Null Column' and PRIZ_PROJECT is null"
                    Case 2 'Закрытые ПС
                        DV.RowFilter = "Isnull(Convert(D_CLOSE, 'System.String'),'Null Column') <> 'Null Column' and PRIZ_PROJECT is null"
                    Case 3 'Контрактные ПС
                        ' SUBSTRING in a DataView expression counts from 1, so this tests the 20th
                        ' character of N_PS. A number whose 20th character is '3' passes this
                        ' filter and filter 33. vbTab only works as whitespace between the OR
                        ' clauses.
                        DV.RowFilter = "SUBSTRING( N_PS, 20, 1 ) = '1'" & vbTab & "OR SUBSTRING( N_PS, 20, 1 ) = '2'" & _
                            vbTab & "OR SUBSTRING( N_PS, 20, 1 ) = '3'" & vbTab & "OR SUBSTRING( N_PS, 20, 1 ) = '4'" & _
                            vbTab & "OR SUBSTRING( N_PS, 20, 1 ) = '9'"
                    Case 31 'Контрактные ПС c кодом контракта 1
                        DV.RowFilter = "SUBSTRING( N_PS, 20, 1 ) = '1'"
                    Case 32 'Контрактные ПС c кодом контракта 2
                        DV.RowFilter = "SUBSTRING( N_PS, 20, 1 ) = '2'"
                    Case 33 'Контрактные ПС c кодом контракта 3
                        DV.RowFilter = "SUBSTRING( N_PS, 20, 1 ) = '3'"
                    Case 34 'Контрактные ПС c кодом контракта 4
                        DV.RowFilter = "SUBSTRING( N_PS, 20, 1 ) = '4'"
                    Case 39 'Контрактные ПС c кодом контракта 9
                        DV.RowFilter = "SUBSTRING( N_PS, 20, 1 ) = '9'"
                    Case 4 'Кредитные ПС
                        DV.RowFilter = "SUBSTRING( N_PS, 20, 1 ) = '5'" & vbTab & "OR SUBSTRING( N_PS, 20, 1 ) = '6'"
                    Case 45 'Кредитные ПС c кодом вида кредитного договора 5
                        DV.RowFilter = "SUBSTRING( N_PS, 20, 1 ) = '5'"
                    Case 46 'Кредитные ПС c кодом вида кредитного договора 6
                        DV.RowFilter = "SUBSTRING( N_PS, 20, 1 ) = '6'"
                    Case 5 'Проекты ПС
                        DV.RowFilter = "PRIZ_PROJECT is not null"
                    Case 6 'Расширенный фильтр по ПС
                        ' The extended filter is built from the FrmFilterPS fields and may show
                        ' prompts while it is built.
                        Call DefDVFromFilterPS(DV)
                    Case 7 'Проекты ПС, переданные в Банк
                        DV.RowFilter = "PRIZ_PROJECT is not null and D_UNLOAD is not null"
                End Select
                ' Take the TableStyle out and then bind GridPS to DV.
                ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
                FGrid.TableStyles.Remove(FTS)
                FGrid.DataSource = DV
                ' Add the TableStyle for Grid and set it to gGrid general module object.
                If FTS Is Nothing Then Call SetTSForGrids("FrmListPS", "U_PS", FTS, FTSColumnsCount, gGridFrmListPS, gGridFrmListPS_Flag_User)
                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(FTS)
                ' The count reflects the filtered view, not all rows returned by the procedure.
                intFGridRowCount = DV.Count
                FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CStr(FGrid.CurrentRowIndex + 1).ToString & " / " & intFGridRowCount.ToString)
                ' The files panel is reloaded only when it is bound to this form.
                If FrmFiles.strMDIFormForFiles.Trim.ToUpper = "FrmListPS".Trim.ToUpper Then
                    Call FrmFiles.Load_Grid(GetCurFiles_ID(), FrmFiles.strMDIFormForFiles)
                End If
            Catch ex As System.Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT: " & vbCrLf & ex.Message.ToString, "Паспорта сделок")
                ' After a query error the method leaves at once. Finally still closes the
                ' connection, but positioning, the toolbar refresh and the warning checks are
                ' skipped.
                Exit Sub
            Finally
                gConString.Close()
            End Try
            ' With a good load the cursor moves to pID and the main form's combo box, toolbar and
            ' warning checks are brought up to date from the new row.
            Call PositionInGrid2("FrmListPS", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "PS_ID", pID, "RESIDENT_ID", GetCurRESIDENT_ID)
            FrmMain.Position_InCmbPS(GetCurPS_ID)
            Call DefEnabledToolBarGeneral()
            FrmMain.CheckWarning(0, "117_4_10")
            FrmMain.CheckWarningPS_TO_PEREOF(0)
            FrmMain.CheckWarningDZIO(0)
        End If
    End Sub

    ''' <summary>
    ''' Clears the filter and hides the caption. The other SetFiltrPS_* methods differ only in the
    ''' code and the caption text.
    ''' </summary>
    Public Shared Sub SetFiltrPS_All()
        intFiltr = 0
        FGrid.CaptionVisible = False
        FGrid.CaptionText = ""
        ' Passing the current PS_ID keeps the same passport selected across the reload when it
        ' still passes the filter.
        Call Load_Grid(GetCurPS_ID)
    End Sub

    Public Shared Sub SetFiltrPS_Open()
        intFiltr = 1
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> " & "Открытые ПС (без проектов)"
        Call Load_Grid(GetCurPS_ID)
    End Sub

    Public Shared Sub SetFiltrPS_Close()
        intFiltr = 2
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> " & "Закрытые ПС (без проектов)"
        Call Load_Grid(GetCurPS_ID)
    End Sub

    Public Shared Sub SetFiltrPS_Contract()
        intFiltr = 3 'Контрактные ПС - DataView contract
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> " & "Контрактные ПС"
        Call Load_Grid(GetCurPS_ID)
    End Sub

    Public Shared Sub SetFiltrPS_Contract_1()
        intFiltr = 31 'Контрактные ПС c кодом контракта 1
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> " & "Контрактные ПС с кодом вида контракта 1"
        Call Load_Grid(GetCurPS_ID)
    End Sub
    Public Shared Sub SetFiltrPS_Contract_2()
        intFiltr = 32 'Контрактные ПС c кодом контракта 2
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> " & "Контрактные ПС с кодом вида контракта 2"
        Call Load_Grid(GetCurPS_ID)
    End Sub
    Public Shared Sub SetFiltrPS_Contract_3()
        intFiltr = 33 'Контрактные ПС c кодом контракта 3
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> " & "Контрактные ПС с кодом вида контракта 3"
        Call Load_Grid(GetCurPS_ID)
    End Sub
    Public Shared Sub SetFiltrPS_Contract_4()
        intFiltr = 34 'Контрактные ПС c кодом контракта 4
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> " & "Контрактные ПС с кодом вида контракта 4"
        Call Load_Grid(GetCurPS_ID)
    End Sub
    Public Shared Sub SetFiltrPS_Contract_9()
        intFiltr = 39 'Контрактные ПС c кодом контракта 9
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> " & "Контрактные ПС с кодом вида контракта 9"
        Call Load_Grid(GetCurPS_ID)
    End Sub

    Public Shared Sub SetFiltrPS_Credit() ' Кредитные ПС - intFiltr = 4
        intFiltr = 4 'Кредитные ПС
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> " & "Кредитные ПС"
        Call Load_Grid(GetCurPS_ID)
    End Sub
    Public Shared Sub SetFiltrPS_Credit_5() ' Кредитные ПС c кодом вида кредитного договора 5
        intFiltr = 45 'Кредитные ПС c кодом вида кредитного договора 5
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> " & "Кредитные ПС с кодом вида кредитного договора 5"
        Call Load_Grid(GetCurPS_ID)
    End Sub
    Public Shared Sub SetFiltrPS_Credit_6() ' Кредитные ПС c кодом вида кредитного договора 6
        intFiltr = 46 'Кредитные ПС c кодом вида кредитного договора 6
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> " & "Кредитные ПС с кодом вида кредитного договора 6"
        Call Load_Grid(GetCurPS_ID)
    End Sub

    Public Shared Sub SetFiltrPS_Project() ' Проекты ПС
        intFiltr = 5 'Проекты ПС
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> " & "Проекты ПС"
        Call Load_Grid(GetCurPS_ID)
    End Sub

    Private Sub MnuFindG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFindG.Click
        Call FindG()
    End Sub

    Public Shared Sub FindG()
        Dim frmni As New FrmFindPS
        frmni.ShowDialog()
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        Call SetFiltrPS_Enh()
    End Sub

    ''' <summary>
    ''' The FrmFilterPS dialog is expected to set blnEnhFiltrOn. This method only shows the caption
    ''' afterwards; it neither sets intFiltr nor reloads the grid itself.
    ''' </summary>
    Public Shared Sub SetFiltrPS_Enh()
        blnEnhFiltrOn = False
        Dim frmni As New FrmFilterPS
        frmni.ShowDialog()
        If blnEnhFiltrOn = True Then
            FGrid.CaptionVisible = True
            FGrid.CaptionText = " фильтр -> " & "Расширенный фильтр по ПС"
        End If
    End Sub

    ''' <summary>
    ''' Joins every non-empty condition from the FrmFilterPS fields with "and" and assigns the
    ''' result to DV.RowFilter. When no condition is set, the filter is empty and all rows show.
    ''' </summary>
    Public Shared Sub DefDVFromFilterPS(ByRef DV As DataView)
        Dim i As Integer
        Dim strFilter As String
        Dim blnFR As Boolean = False
        Dim strElementOfCheckList As String = ""
        strFilter = ""
        'BANK_ID 
        If FrmFilterPS.pBANK_ID > 0 Then strFilter = strFilter & " BANK_ID = " & FrmFilterPS.pBANK_ID
        'Код контракта 
        If FrmFilterPS.pKodContract.Trim.Length > 0 Then
            ' " and " is added only when something is already in the string, so the first
            ' condition never starts with a connector. The same pattern repeats for every field
            ' below.
            If strFilter.Trim.Length > 0 Then strFilter = strFilter & " and "
            strFilter = strFilter & " SUBSTRING( N_PS, 20, 1 ) = '" & FrmFilterPS.pKodContract.Trim & "'"
        End If
        'PARTNER_ID 
        If FrmFilterPS.pPARTNER_ID > 0 Then
            If strFilter.Trim.Length > 0 Then strFilter = strFilter & " and "
            strFilter = strFilter & " PARTNER_ID = '" & FrmFilterPS.pPARTNER_ID & "'"
        End If
        'dataPS
        If FrmFilterPS.pD_PS_C.Trim.Length > 0 Then
            If strFilter.Trim.Length > 0 Then strFilter = strFilter & " and "
            ' Date bounds are inclusive on both ends and are formatted by FormatDateForDataView so
            ' the DataView expression can compare them.
            strFilter = strFilter & " D_PS >= " & FormatDateForDataView(FrmFilterPS.pD_PS_C.Trim)
        End If
        If FrmFilterPS.pD_PS_PO.Trim.Length > 0 Then
            If strFilter.Trim.Length > 0 Then strFilter = strFilter & " and "
            strFilter = strFilter & " D_PS <= " & FormatDateForDataView(FrmFilterPS.pD_PS_PO.Trim)
        End If
        'KVALK 
        '-------------------------------------------------------------------
        blnFR = False
        ' Each checked currency item contributes its first three characters, so each checked
        ' item's trimmed text needs at least three characters or Substring throws. Codes found in
        ' the data, or kept by the user, are joined with "or" inside one parenthesised group, for
        ' example " ( KVALK = 'A01' or KVALK = 'B02')".
        For i = 0 To FrmFilterPS.pChkLstBoxKVALK.Items.Count - 1
            If FrmFilterPS.pChkLstBoxKVALK.GetItemChecked(i) Then
                strElementOfCheckList = FrmFilterPS.pChkLstBoxKVALK.Items.Item(i).ToString.Trim.Substring(0, 3)
                If CheckExistValuePS(strElementOfCheckList, "KVALK", "Код валюты цены контракта") Then
                    If blnFR = False Then
                        If strFilter.Trim.Length > 0 Then strFilter = strFilter & " and "
                        strFilter = strFilter & " ( KVALK = '" & strElementOfCheckList & "'"
                        blnFR = True
                    Else
                        strFilter = strFilter & " or KVALK = '" & strElementOfCheckList & "'"
                    End If
                Else
                    ' When the user agrees to drop a code that no loaded passport has, the item is
                    ' also unchecked in the dialog so it is not offered again.
                    FrmFilterPS.pChkLstBoxKVALK.SetItemChecked(i, False)
                End If
            End If
        Next
        ' The parenthesis is closed only if it was opened, so unchecked or rejected items leave no
        ' empty group.
        If blnFR Then strFilter = strFilter & ")"
        '-------------------------------------------------------------------
        'SUMK 
        If FrmFilterPS.pSUMK_C.Trim.Length > 0 Then
            If strFilter.Trim.Length > 0 Then strFilter = strFilter & " and "
            ' Amount bounds go through FormatSumForSQL before they are concatenated.
            strFilter = strFilter & " SUMK >= " & FormatSumForSQL(FrmFilterPS.pSUMK_C.Trim)
        End If
        If FrmFilterPS.pSUMK_PO.Trim.Length > 0 Then
            If strFilter.Trim.Length > 0 Then strFilter = strFilter & " and "
            strFilter = strFilter & " SUMK <= " & FormatSumForSQL(FrmFilterPS.pSUMK_PO.Trim)
        End If
        'D_END 
        If FrmFilterPS.pD_END_C.Trim.Length > 0 Then
            If strFilter.Trim.Length > 0 Then strFilter = strFilter & " and "
            strFilter = strFilter & " D_END >= " & FormatDateForDataView(FrmFilterPS.pD_END_C.Trim)
        End If
        If FrmFilterPS.pD_END_PO.Trim.Length > 0 Then
            If strFilter.Trim.Length > 0 Then strFilter = strFilter & " and "
            strFilter = strFilter & " D_END <= " & FormatDateForDataView(FrmFilterPS.pD_END_PO.Trim)
        End If
        'D_CLOSE 
        If FrmFilterPS.pD_CLOSE_C.Trim.Length > 0 Then
            If strFilter.Trim.Length > 0 Then strFilter = strFilter & " and "
            strFilter = strFilter & " D_CLOSE >= " & FormatDateForDataView(FrmFilterPS.pD_CLOSE_C.Trim)
        End If
        If FrmFilterPS.pD_CLOSE_PO.Trim.Length > 0 Then
            If strFilter.Trim.Length > 0 Then strFilter = strFilter & " and "
            strFilter = strFilter & " D_CLOSE <= " & FormatDateForDataView(FrmFilterPS.pD_CLOSE_PO.Trim)
        End If
        'D_PS_MOD 
        If FrmFilterPS.pD_PS_MOD_C.Trim.Length > 0 Then
            If strFilter.Trim.Length > 0 Then strFilter = strFilter & " and "
            strFilter = strFilter & " D_PS_MOD >= " & FormatDateForDataView(FrmFilterPS.pD_PS_MOD_C.Trim)
        End If
        If FrmFilterPS.pD_PS_MOD_PO.Trim.Length > 0 Then
            If strFilter.Trim.Length > 0 Then strFilter = strFilter & " and "
            strFilter = strFilter & " D_PS_MOD <= " & FormatDateForDataView(FrmFilterPS.pD_PS_MOD_PO.Trim)
        End If
        'F1_R62_SROK
        If FrmFilterPS.pF1_R62_SROK_C.Trim.Length > 0 Then
            If strFilter.Trim.Length > 0 Then strFilter = strFilter & " and "
            ' F1_R62_SROK bounds are quoted, so they are compared as strings and not as numbers.
            strFilter = strFilter & " F1_R62_SROK >= '" & FrmFilterPS.pF1_R62_SROK_C.Trim & "'"
        End If
        If FrmFilterPS.pF1_R62_SROK_PO.Trim.Length > 0 Then
            If strFilter.Trim.Length > 0 Then strFilter = strFilter & " and "
            strFilter = strFilter & " F1_R62_SROK <= '" & FrmFilterPS.pF1_R62_SROK_PO.Trim & "'"
        End If
        '***********************************************************************
        DV.RowFilter = strFilter
    End Sub

    ''' <summary>
    ''' Checks whether strValue appears, after trimming, in column strNameColumn of the loaded
    ''' dataset; null cells are skipped. When the value is missing, the user is asked whether to
    ''' drop the condition: OK returns False (drop) and Cancel returns True (keep). DefaultButton2
    ''' makes Cancel the default answer.
    ''' </summary>
    Public Shared Function CheckExistValuePS(ByVal strValue As String, ByVal strNameColumn As String, ByVal strNameColumnRus As String) As Boolean
        'Проверяет наличие в DS_GridPS значения strValue в столбце strNameColumn
        'Возвращает TRUE - если значение найдено или пользователь оставил условие в фильтре, FALSE - если иначе
        Dim blnExist As Boolean = False
        Dim intI As Integer
        Dim strMsg As String
        Dim intRet As Integer
        ' A linear scan that stops at the first match.
        For intI = 0 To DS_GridPS.Tables(0).Rows.Count - 1
            If IsDBNull(DS_GridPS.Tables(0).Rows(intI)(strNameColumn)) = False AndAlso DS_GridPS.Tables(0).Rows(intI)(strNameColumn).ToString.Trim = strValue.Trim Then
                blnExist = True
                Exit For
            End If
        Next
        If blnExist = False Then
            '------------------------------------------------------------------------
            strMsg = "В расширенном фильтре по ПС задано условие отбора информации:" & vbCrLf & strNameColumnRus & " равен " & Chr(34) & strValue & Chr(34)
            strMsg = strMsg & vbCrLf & vbCrLf & "У текущего Участника ВЭД нет Паспортов сделок, удовлетворяющих данному" & vbCrLf & _
                     "условию отбора информации." & vbCrLf & vbCrLf & "Исключить данное условие отбора информации из расширенного фильтра ?"
            intRet = MsgBox(strMsg, MsgBoxStyle.OKCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Проверка допустимости указанных условий отбора информации")
            '---------------------------------------------------------------------------
            ' Если пользователь согласен исключить условие из фильтра
            If intRet = vbOK Then
                blnExist = False
            Else
                blnExist = True
            End If
        End If
        CheckExistValuePS = blnExist
    End Function

    Private Sub MnFiltrPS_Unload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Unload.Click
        Call SetFiltrPS_Unload()
    End Sub

    Public Shared Sub SetFiltrPS_Unload() ' Проекты ПС, переданные в Банк
        intFiltr = 7 'Проекты ПС, переданные в Банк
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> " & "Проекты ПС, переданные в Банк"
        Call Load_Grid(GetCurPS_ID)
    End Sub

    ''' <summary>
    ''' Only a mouse-up over a data cell arms the repaint repositioning. The current PS_ID is stored
    ''' in FrmPS_Contract.ID_Saved, where GridPS_Paint reads it, together with the clicked column.
    ''' </summary>
    Private Sub GridPS_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridPS.MouseUp
        Dim info As DataGrid.HitTestInfo
        info = FGrid.HitTest(e.X, e.Y)
        If info.Type = DataGrid.HitTestType.Cell Then
            FlagForPaint = True
            FrmPS_Contract.ID_Saved = GetCurPS_ID()
            CurrentColumn = info.Column
        End If
    End Sub

    Private Sub MnFiltrPS_Contract_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_0.Click
        Call SetFiltrPS_Contract()
    End Sub

    Private Sub MnFiltrPS_Credit_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Credit_0.Click
        Call SetFiltrPS_Credit()
    End Sub

    Private Sub MnFiltrPS_Contract_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_1.Click
        Call SetFiltrPS_Contract_1()
    End Sub

    Private Sub MnFiltrPS_Contract_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_2.Click
        Call SetFiltrPS_Contract_2()
    End Sub

    Private Sub MnFiltrPS_Contract_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_3.Click
        Call SetFiltrPS_Contract_3()
    End Sub

    Private Sub MnFiltrPS_Contract_4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_4.Click
        Call SetFiltrPS_Contract_4()
    End Sub

    Private Sub MnFiltrPS_Contract_9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_9.Click
        Call SetFiltrPS_Contract_9()
    End Sub

    Private Sub MnFiltrPS_Credit_5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Credit_5.Click
        Call SetFiltrPS_Credit_5()
    End Sub

    Private Sub MnFiltrPS_Credit_6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Credit_6.Click
        Call SetFiltrPS_Credit_6()
    End Sub

    Private Sub MnuSaldoZadol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSaldoZadol.Click
        ' The report's parameters are passed through shared fields of FrmPS_ZADOL or FrmPS_SALDO,
        ' which must be filled before Print_PS_ZADOL or Print_PS_SALDO runs. The request covers
        ' only the current passport, as of today's date in dd.MM.yyyy form, with empty period
        ' bounds.
        If intFGridRowCount > 0 Then
            Dim frmni As New FrmReportViewer
            frmni.Owner = Me
            frmni.Text = "Сальдо расчётов/Задолженность по основному долгу"
            frmni.Show()
            If CBool(IsCurPS_Contract()) = False Then
                ' The generic title set before Show is replaced here by the title for the passport
                ' kind.
                frmni.Text = "Задолженность по основному долгу по ПС"
                FrmPS_ZADOL.RESIDENT_ID = GetCurRESIDENT_ID()
                FrmPS_ZADOL.BANK_ID = 0
                FrmPS_ZADOL.VID_KONTR = "0"
                FrmPS_ZADOL.PS_ID = GetCurPS_ID()
                FrmPS_ZADOL.DBEG = ""
                FrmPS_ZADOL.DEND = ""
                FrmPS_ZADOL.DSOST = Format(Date.Now, "dd.MM.yyyy")
                FrmPS_ZADOL.SUM_ZADOL = "0"
                FrmPS_ZADOL.FLAG_PEREOF = 0
                FrmReportViewer.Print_PS_ZADOL(0, "")
            Else
                frmni.Text = "Сальдо расчётов по ПС"
                FrmPS_SALDO.RESIDENT_ID = GetCurRESIDENT_ID()
                FrmPS_SALDO.BANK_ID = 0
                FrmPS_SALDO.VID_KONTR = "0"
                FrmPS_SALDO.PS_ID = GetCurPS_ID()
                FrmPS_SALDO.DBEG = ""
                FrmPS_SALDO.DEND = ""
                FrmPS_SALDO.DSOST = Format(Date.Now, "dd.MM.yyyy")
                FrmPS_SALDO.SUM_SALDO = "0"
                FrmReportViewer.Print_PS_SALDO(0, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, PRIZ_138 decides the path: "1" means already converted, "0" opens the
    ''' matching 138-I edit form in conversion mode, and an empty or other value is reported as an
    ''' error.
    ''' </summary>
    Private Sub MnuPEREOF_138I_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPEREOF_138I.Click
        Dim intRet As Integer
        Dim strPriz_138 As String
        intRet = MsgBox("Вы действительно хотите привести ПС к форме по 138-И ?", MsgBoxStyle.OKCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Приведение ПС к форме по 138-И")
        If intRet = vbOK Then
            strPriz_138 = GetCurPS_PRIZ_138()
            If strPriz_138 = "1" Then
                MsgBox("ПС оформлен по форме 138-И.")
                Exit Sub
            ElseIf strPriz_138 = "0" Then
                If IsCurPS_Contract() Then
                    Dim frmni As New FrmPS_Contract_138I
                    ' The shared conversion flag and the ids are set before ShowDialog, because
                    ' the dialog reads them. The flag is reset after the dialog closes so that
                    ' later opens of that form do not run in conversion mode.
                    FrmPS_Contract_138I.PRIZ_PEREOF_FROM_117_TO_138 = True
                    FrmPS_Contract_138I.Priz_ADD = False
                    FrmPS_Contract_138I.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                    FrmPS_Contract_138I.ID_Saved = GetCurPS_ID()
                    frmni.ShowDialog()
                    FrmPS_Contract_138I.PRIZ_PEREOF_FROM_117_TO_138 = False
                Else
                    Dim frmni As New FrmPS_Credit_138I
                    FrmPS_Credit_138I.PRIZ_PEREOF_FROM_117_TO_138 = True
                    FrmPS_Credit_138I.Priz_ADD = False
                    FrmPS_Credit_138I.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                    FrmPS_Credit_138I.ID_Saved = GetCurPS_ID()
                    frmni.ShowDialog()
                    FrmPS_Credit_138I.PRIZ_PEREOF_FROM_117_TO_138 = False
                End If
            ElseIf strPriz_138 = "" Then
                MsgError("Не определён признак оформления ПС по 138-И", "Сообщение для программиста")
                Exit Sub
            Else
                MsgError("Неверный признак оформления ПС по 138-И", "Сообщение для программиста")
                Exit Sub
            End If
        End If
    End Sub
End Class
End Namespace
