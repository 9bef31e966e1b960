' Lists the current resident's certificates in a combo box and their receipt rows in a DataGrid.
' Both are loaded by stored procedures, and the grid is narrowed on the client through a DataView
' RowFilter chosen by intFiltr. Load stores the Shared control references that every Shared method
' relies on, then calls Load_Cmb; selecting a combo item calls Load_Grid, which fetches, filters,
' styles and repositions the grid. intStateFrm gates both loaders, which do nothing unless it is 0
' or 1; Closing and Activated move it through 3 and 4 because the form is hidden rather than
' closed. The extended filter builds its RowFilter from the Shared fields of FrmFiltrSPR_RUB and
' checks each chosen value against the loaded rows.
Imports System.Data.SqlClient

Namespace VELVATIX
Public Class FrmSPR_RUB
    ''' <summary>
    ''' Selects the RowFilter in Load_Grid: 0 none, 1 rows with no D_PRED_BANK, 2 the extended
    ''' filter, 3 the main window's PS, 4 the warning window, 5 DAYS_AFTER_DATE_CHECK above zero, 6
    ''' D_UNLOAD set but D_PRED_BANK empty.
    ''' </summary>
    Public Shared intFiltr As Integer = 0
    ''' <summary>
    ''' SetFiltr_Enh sets this False before opening the filter dialog, and updates the caption only
    ''' if it is True once the dialog closes.
    ''' </summary>
    Public Shared blnEnhFiltrOn As Boolean = False
    ''' <summary>
    ''' Form state: -1 before the first load, 0 shown, 1 minimized, 3 or 4 hidden by Closing from
    ''' state 0 or from any other state. Load_Cmb and Load_Grid act only in state 0 or 1.
    ''' </summary>
    Public Shared intStateFrm As Integer = -1
    ''' <summary>
    ''' Holds the number of rows visible after filtering (the DataView count), not the number
    ''' fetched. It drives the status text, double-click editing and the payment menu item.
    ''' </summary>
    Public Shared intFGridRowCount As Integer = 0
    ''' <summary>
    ''' These Shared handles to this form's controls are assigned in Load, so the Shared methods
    ''' called from other forms can reach them; they are unset until Load has run.
    ''' </summary>
    Public Shared FGrid As DataGrid
    Public Shared FTS As DataGridTableStyle
    Public Shared FTSColumnsCount As Integer
    Public Shared FStatusBarPanel1 As StatusBarPanel
    Public Shared FCombobox As ComboBox
    Public Shared FCombobox_ID As ComboBox
    ''' <summary>
    ''' MouseUp sets this on a header click, so the next Paint finds the saved record again after
    ''' sorting; CurrentColumn keeps the clicked column.
    ''' </summary>
    Private FlagForPaint As Boolean = False
    Private CurrentColumn As Integer
    Public Shared Priz_Color As Boolean = True

    ''' <summary>
    ''' DS_RUB feeds the combo; DS_SPR_Grid keeps the unfiltered grid rows that
    ''' CheckExistValueSPR_RUB searches.
    ''' </summary>
    Public Shared DS_RUB As New DataSet
    Public Shared DS_SPR_Grid As New DataSet

    Public Shared strNameFiltr As String = ""
    ''' <summary>
    ''' Caption suffix used while a specific certificate (combo index above 0) is chosen; Load_Cmb
    ''' clears it and the combo handler sets it again.
    ''' </summary>
    Public Shared strNameFiltrTail As String = " (по выбранной Справке)"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' The close is cancelled and the form is hidden, so the instance and its Shared state survive.
    ''' State 3 marks a hide from state 0 and state 4 a hide from any other state; Activated turns
    ''' these back into 0 or 1 and reloads.
    ''' </summary>
    Private Sub FrmSPR_RUB_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If intStateFrm = 0 Then
            intStateFrm = 3
        Else
            intStateFrm = 4
        End If
        RedirectMDIForm("FrmSPR_RUB")
        e.Cancel = True
        Me.Hide()
        DefEnabledToolBarGeneral()

        ' After RedirectMDIForm, strLastMDIForm may name another form, so the files panel is
        ' reloaded when it tracks a different form.
        If FrmFiles.strMDIFormForFiles.Trim.ToUpper <> [GLOBAL].strLastMDIForm.Trim.ToUpper Then
            'Обновление информации о файлах
            FrmFiles.Load_Grid(GetCurFiles_ID, [GLOBAL].strLastMDIForm)
        End If
    End Sub

    ''' <summary>
    ''' The control references are stored before Load_Cmb, which reads FGrid, both combos and the
    ''' status panel.
    ''' </summary>
    Private Sub FrmSPR_RUB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Форма открыта в первый раз
        intStateFrm = 0
        FGrid = GridSPR_RUB
        FCombobox = cmbSPR_RUB
        FCombobox_ID = cmbSPR_RUB_ID
        FStatusBarPanel1 = StatusBarPanel1
        Load_Cmb(0)
    End Sub

    Private Sub FrmSPR_RUB_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'Устанавливаем значение последней MDI формы
        [GLOBAL].strLastMDIForm = Me.Tag

        ' Coming back from a hide reloads the combo, and through it the grid, since the data may
        ' have changed meanwhile; otherwise only the toolbar is refreshed.
        If intStateFrm = 3 Then
            intStateFrm = 0
            Load_Cmb(0)
        ElseIf intStateFrm = 4 Then
            intStateFrm = 1
            Load_Cmb(0)
        Else
            DefEnabledToolBarGeneral()
        End If

        If FrmFiles.strMDIFormForFiles.Trim.ToUpper <> [GLOBAL].strLastMDIForm.Trim.ToUpper Then
            'Обновление информации о файлах
            FrmFiles.Load_Grid(GetCurFiles_ID, [GLOBAL].strLastMDIForm)
        End If
    End Sub

    Private Sub GridSPR_RUB_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridSPR_RUB.CurrentCellChanged
        ' Highlights the whole current row; CurrentRowIndex is -1 when there is no current row, so
        ' the call is skipped then.
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
        ' Shows the 1-based position over the filtered count. For example, CurrentRowIndex 4 with
        ' 12 rows gives "5 / 12", and no rows gives "0 / 0".
        FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CType(FGrid.CurrentRowIndex + 1, String).ToString & " / " & intFGridRowCount.ToString)

        ' Keeps the files panel in step with the selected row while that panel is bound to this
        ' form.
        If FrmFiles.strMDIFormForFiles.Trim.ToUpper = "FrmSPR_RUB".Trim.ToUpper Then
            'Обновление информации о файлах
            FrmFiles.Load_Grid(GetCurFiles_ID, FrmFiles.strMDIFormForFiles)
        End If
    End Sub

    Private Sub GridSPR_RUB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridSPR_RUB.DoubleClick
        ' Editing by double-click is only offered when the filtered view has rows.
        If intFGridRowCount > 0 Then
            FrmMain.ButtonEditClick()
        End If
    End Sub

    Private Sub FrmSPR_RUB_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        StatusBarPanel1.Width = Me.Width
        ' Minimizing moves the state to 1, so the next restore can be detected.
        If Me.WindowState = FormWindowState.Minimized Then
            intStateFrm = 1
            DefEnabledToolBarGeneral()
        End If
        ' VB's And binds tighter than Or, so this reads (Normal And state 1) Or (Maximized And
        ' state 1); a restore from minimized returns the state to 0.
        If Me.WindowState = FormWindowState.Normal And intStateFrm = 1 Or Me.WindowState = FormWindowState.Maximized And intStateFrm = 1 Then
            intStateFrm = 0
            DefEnabledToolBarGeneral()
        End If
    End Sub

    Private Sub MnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAdd.Click
        FrmMain.ButtonAddClick()
    End Sub

    Private Sub MnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuEdit.Click
        FrmMain.ButtonEditClick()
    End Sub

    Private Sub MnuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDel.Click
        FrmMain.ButtonDeleteClick()
    End Sub

    Private Sub MnuFindL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFindL.Click
        FrmMain.ButtonFindClick()
    End Sub

    ''' <summary>
    ''' Menu items take the enabled state of the matching main toolbar buttons, so the menu and the
    ''' toolbar offer the same actions.
    ''' </summary>
    Private Sub CntMnuSPR_RUB_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CntMnuSPR_RUB.Popup
        MnuAdd.Enabled = FrmMain.FToolBarAdd.Enabled
        MnuEdit.Enabled = FrmMain.FToolBarEdit.Enabled
        MnuDel.Enabled = FrmMain.FToolBarDelete.Enabled
        ' Payment entry needs at least one visible row, and the "AUDIT" role blocks it even then.
        If intFGridRowCount > 0 Then
            MnuToOPLATA.Enabled = True
        Else
            MnuToOPLATA.Enabled = False
        End If
        If gUserRole = "AUDIT" Then
            MnuToOPLATA.Enabled = False
        End If
        MnuFindL.Enabled = FrmMain.FToolBarFind.Enabled
        MnuFiltr.Enabled = FrmMain.FToolBarFiltr.Enabled

        ' The current-PS filter is only offered while the main window's PS combo has text.
        If FrmMain.FCmbPS.Text.Trim.Length = 0 Then
            MnuFiltrCurPS.Enabled = False
        Else
            MnuFiltrCurPS.Enabled = True
        End If
        MnuColor.Enabled = True
        ' The menu text offers the opposite of the current coloring state.
        If Priz_Color = False Then
            MnuColorOnOff.Text = "Включить"
        Else
            MnuColorOnOff.Text = "Отключить"
        End If
    End Sub

    Private Sub MnuToOPLATA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuToOPLATA.Click
        ' FrmOplataD takes its mode and resident through Shared fields, so they are set before the
        ' dialog opens.
        Dim fd As New FrmOplataD
        FrmOplataD.Priz_ADD = True
        FrmOplataD.RESIDENT_ID_Saved = GetCurRESIDENT_ID
        fd.Owner = Me
        fd.StartPosition = FormStartPosition.CenterScreen ' Mono would centre the card on this MDI child's place inside the main window, off the screen
        fd.ShowDialog()
    End Sub

    Private Sub GridSPR_RUB_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridSPR_RUB.MouseDown
        ' A right-click assigns the context menu only while this form is the current MDI form;
        ' otherwise the click just activates the form.
        If UCase(strLastMDIForm.Trim) = UCase(Me.Tag.ToString.Trim) Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                FGrid.ContextMenu = CntMnuSPR_RUB
            End If
        Else
            Me.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Fills FCombobox and FCombobox_ID in parallel, so each index in the text combo matches the ID
    ''' at the same index; pID is passed to PositionInCmb to choose the entry.
    ''' </summary>
    Public Shared Sub Load_Cmb(ByVal pID As Integer)
        'Процедура размещает информацию в combobox-е

        If intStateFrm = 0 Or intStateFrm = 1 Then
            Dim i As Integer
            FCombobox.Items.Clear()
            FCombobox_ID.Items.Clear()
            FCombobox_ID.Text = ""

            ' The caption gets no suffix here, because strNameFiltrTail is cleared; the combo
            ' handler adds it back when a specific certificate is chosen.
            FGrid.CaptionText = strNameFiltr
            strNameFiltrTail = ""
            'Setup database connection information.
            Try
                ' The connection is opened explicitly here, and the Finally block closes it on
                ' every path, including the error exit.
                gConString.Open()

                Dim da As New SqlDataAdapter("EXECUTE U_SPR_RUB_SELECT @RESIDENT_ID = " & GetCurRESIDENT_ID.ToString, gConString)

                DS_RUB.Clear()
                da.Fill(DS_RUB, "SPR_COMBO")
                ' The "all certificates" entry, with ID 0, is added only when rows exist, so an
                ' empty result leaves both combos empty.
                If DS_RUB.Tables(0).Rows.Count > 0 Then
                    FCombobox.Items.Add("<все справки текущего Участника ВЭД>")
                    FCombobox_ID.Items.Add("0")
                End If

                For i = 0 To DS_RUB.Tables(0).Rows.Count - 1
                    FCombobox.Items.Add("Справка № " & DS_RUB.Tables(0).Rows(i).Item("SPR_ID").ToString.Trim & "  от " & Format(DS_RUB.Tables(0).Rows(i).Item("D_PRED"), "dd.MM.yyyy") & ",  счёт № " & DS_RUB.Tables(0).Rows(i).Item("N_SCHET").ToString.Trim & ",  " & DS_RUB.Tables(0).Rows(i).Item("NAME_BANK").ToString.Trim)
                    FCombobox_ID.Items.Add(DS_RUB.Tables(0).Rows(i).Item("SPR_ID"))
                Next

                'Вычисление позиции в combobox-е
                PositionInCmb("FrmSPR_RUB", intStateFrm, FCombobox, FCombobox_ID, pID)

                ' With no rows there is no item to select and no selection change to load the
                ' grid, so the grid is cleared by a direct Load_Grid(0, 0) call.
                If DS_RUB.Tables(0).Rows.Count = 0 Then
                    Load_Grid(0, 0)
                End If

            Catch SQLexception As Exception
                ' On failure the message is shown and the sub exits; Finally still closes the
                ' connection.
                MsgError("Ошибка при выполнении хранимой процедуры U_SPR_RUB_SELECT: " & vbCrLf & SQLexception.Message.ToString, "Сообщение об ошибке")
                Exit Sub
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' pID (SPR_ID) and pID2 (NPP) name the row to return to after the reload; the certificate to
    ''' fetch comes from the combo, not from these arguments.
    ''' </summary>
    Public Shared Sub Load_Grid(ByVal pID As Integer, ByVal pID2 As Integer)
        'Процедура размещает информацию в гриде

        Dim ds As New DataSet
        Dim dv As New DataView

        If intStateFrm = 0 Or intStateFrm = 1 Then
            'Setup database connection information.
            Try
                ' The combo's ID selects the certificate, and ID 0 from the "all" entry is passed
                ' the same way; the command may run up to 300 seconds.
                Dim da As New SqlDataAdapter("EXECUTE U_SPR_RUB_SELECT_BY_ID  @RESIDENT_ID = '" & GetCurRESIDENT_ID.ToString & "', @SPR_ID      = " & GetCurSPR_RUB_ID_From_Cmb.ToString, gConString)
                da.SelectCommand.CommandTimeout = 300
                da.Fill(ds, "U_SPR_RUB")

                ' The unfiltered rows are stored before filtering, because case 2 checks the
                ' chosen values against them through CheckExistValueSPR_RUB.
                DS_SPR_Grid = ds

                dv = ds.Tables(0).DefaultView
                Select Case intFiltr
                    Case 0
                        dv.RowFilter = ""
                    Case 1
                        ' Converting the date to text and replacing null with a marker string
                        ' keeps only the rows whose D_PRED_BANK is empty.
                        dv.RowFilter = "Isnull(Convert(D_PRED_BANK, 'System.String'),'Null Column') = 'Null Column'"
                    Case 2
                        ' Builds the RowFilter from FrmFiltrSPR_RUB's fields; this may prompt the
                        ' user and uncheck items in that dialog.
                        DefDVFromFilterSPR_RUB(dv)
                    Case 3
                        dv.RowFilter = "PS_ID = " & GetCurPS_ID_From_Cmb.ToString
                    Case 4
                        ' Example with intWarnDays 10: a row with no D_PRED_BANK,
                        ' DAYS_BEFORE_DATE_CHECK 3 and a null DAYS_AFTER_DATE_CHECK is kept, while
                        ' a value of 11 or -1 drops it.
                        dv.RowFilter = "Isnull(Convert(D_PRED_BANK, 'System.String'),'Null Column') = 'Null Column' AND DAYS_BEFORE_DATE_CHECK >= 0 AND DAYS_BEFORE_DATE_CHECK <= " & FrmReportViewer.intWarnDays.ToString.Trim & " AND DAYS_AFTER_DATE_CHECK is null"
                    Case 5
                        dv.RowFilter = "DAYS_AFTER_DATE_CHECK > 0"
                    Case 6
                        dv.RowFilter = "D_PRED_BANK is null and D_UNLOAD is not null"
                End Select

                ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
                FGrid.TableStyles.Remove(FTS)
                FGrid.DataSource = dv

                ' The table style is built once and then reused by later loads; the tuning and
                ' color menus rebuild it through SetTSForGrids.
                If FTS Is Nothing Then
                    SetTSForGrids("FrmSPR_RUB", "U_SPR_RUB", FTS, FTSColumnsCount, TSGrids.gGridFrmSPR_RUB, TSGrids.gGridFrmSPR_RUB_Flag_User)
                End If

                ' Clearing and then adding leaves FTS as the grid's only table style.
                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(FTS)

                ' Counts the filtered rows, which the status text and the position logic use.
                intFGridRowCount = dv.Count
                FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CType(FGrid.CurrentRowIndex + 1, String).ToString & " / " & intFGridRowCount.ToString)

                If FrmFiles.strMDIFormForFiles.Trim.ToUpper = "FrmSPR_RUB".Trim.ToUpper Then
                    'Обновление информации о файлах
                    FrmFiles.Load_Grid(GetCurFiles_ID, FrmFiles.strMDIFormForFiles)
                End If

            Catch SQLexception As Exception
                ' Exiting here also skips the repositioning, the toolbar refresh and the warning
                ' check below.
                MsgError("Ошибка при выполнении хранимой процедуры U_SPR_RUB_SELECT_BY_ID: " & vbCrLf & SQLexception.Message.ToString, "Справки о поступлении валюты РФ")
                Exit Sub
            Finally
                gConString.Close()
            End Try

            'Вычисление позиции в таблице
            PositionInGrid3("FrmSPR_RUB", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "NPP", pID2, "SPR_ID", pID, "RESIDENT_ID", GetCurRESIDENT_ID)
            DefEnabledToolBarGeneral()
            FrmMain.CheckWarning(0, "258_2_7")
        End If
    End Sub

    Private Sub GridSPR_RUB_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridSPR_RUB.Paint
        ' Full-row selection is reapplied on every paint.
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If

        ' Runs once after a header click: sorting moved the rows, so the saved SPR_ID and NPP are
        ' looked up again, the clicked column is restored and the flag is reset.
        If FlagForPaint Then
            'Вычисление позиции в таблице
            PositionInGrid3("FrmSPR_RUB", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "NPP", FrmSPR_RUBD.NPP_Saved, "SPR_ID", FrmSPR_RUBD.SPR_ID_Saved, "RESIDENT_ID", GetCurRESIDENT_ID)
            FGrid.CurrentCell = New DataGridCell(FGrid.CurrentRowIndex, CurrentColumn)
            FlagForPaint = False
        End If
    End Sub

    Private Sub MnuTunGrid_User_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click
        ' Rebuilds the style from the user's saved column widths; a second click on an
        ' already-checked item does nothing.
        If MnuTunGrid_User.Checked = False Then
            MnuTunGrid_User.Checked = True
            MnuTunGrid_Default.Checked = False
            gGridFrmSPR_RUB_Flag_User = True
            SetTSForGrids("FrmSPR_RUB", "U_SPR_RUB", FTS, FTSColumnsCount, gGridFrmSPR_RUB, gGridFrmSPR_RUB_Flag_User)
        End If
    End Sub

    Private Sub MnuTunGrid_Default_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click
        ' The user layout's widths are saved before switching, so the default layout does not
        ' overwrite them.
        If gGridFrmSPR_RUB_Flag_User Then
            SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmSPR_RUB)
        End If
        MnuTunGrid_Default.Checked = True
        MnuTunGrid_User.Checked = False
        gGridFrmSPR_RUB_Flag_User = False
        SetTSForGrids("FrmSPR_RUB", "U_SPR_RUB", FTS, FTSColumnsCount, gGridFrmSPR_RUB, gGridFrmSPR_RUB_Flag_User)
    End Sub

    Private Sub MnuTunGrid_Mod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click
        If gGridFrmSPR_RUB_Flag_User Then
            SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmSPR_RUB)
        End If

        Dim fTSGridsTuning As New FrmTSGridsTuning

        ' The tuning dialog may change the layout flag, so the menu checks are synced from it
        ' afterwards.
        fTSGridsTuning.ShowDialog()
        fTSGridsTuning.Dispose()

        MnuTunGrid_User.Checked = gGridFrmSPR_RUB_Flag_User
        MnuTunGrid_Default.Checked = Not (gGridFrmSPR_RUB_Flag_User)
    End Sub

    Private Sub cmbSPR_RUB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSPR_RUB.SelectedIndexChanged
        ' Moves the ID combo to the same index, so GetCurSPR_RUB_ID_From_Cmb reads the ID of the
        ' chosen text.
        FCombobox_ID.SelectedIndex = FCombobox.SelectedIndex
        ' Index 0 is the "all certificates" entry, which gets no caption suffix.
        If FCombobox.SelectedIndex > 0 Then
            strNameFiltrTail = " (по выбранной Справке)"
        Else
            strNameFiltrTail = ""
        End If

        FGrid.CaptionText = strNameFiltr & strNameFiltrTail
        ' Reloads with the grid's current SPR_ID and NPP, so the cursor can return to the same
        ' row.
        Load_Grid(GetCurSPR_RUB_ID, GetCurSPR_RUB_NPP)
    End Sub

    Public Shared Sub ViewSPR()
        ' A certificate chosen in the combo takes priority over the grid row. For example, combo
        ' ID 0 with grid SPR_ID 15 uses 15; if both are 0, the user is warned and nothing is
        ' shown.
        If GetCurSPR_RUB_ID() = 0 And GetCurSPR_RUB_ID_From_Cmb() = 0 Then
            MsgBox("Выберите справку для просмотра", MsgBoxStyle.Exclamation, "Просмотр Справки о поступлении валюты РФ")
            Exit Sub
        End If
        Dim intSPR_ID As Integer
        If GetCurSPR_RUB_ID_From_Cmb() > 0 Then
            intSPR_ID = GetCurSPR_RUB_ID_From_Cmb()
        Else
            intSPR_ID = GetCurSPR_RUB_ID()
        End If
        Dim fRV As New FrmReportViewer
        fRV.Text = "Справка о поступлении валюты РФ"
        fRV.Show()
        ' ViewSPR shows a viewer form and passes 0, while PrintSPR passes 1 without opening one.
        FrmReportViewer.Print_SPR_RUB(0, intSPR_ID, GetCurRESIDENT_ID())
    End Sub

    Public Shared Sub PrintSPR()
        If GetCurSPR_RUB_ID() = 0 And GetCurSPR_RUB_ID_From_Cmb() = 0 Then
            MsgBox("Выберите справку для печати", MsgBoxStyle.Exclamation, "Печать Справки о поступлении валюты РФ")
            Exit Sub
        End If
        Dim intSPR_ID As Integer
        If GetCurSPR_RUB_ID_From_Cmb() > 0 Then
            intSPR_ID = GetCurSPR_RUB_ID_From_Cmb()
        Else
            intSPR_ID = GetCurSPR_RUB_ID()
        End If
        FrmReportViewer.Print_SPR_RUB(1, intSPR_ID, GetCurRESIDENT_ID())
    End Sub

    Private Sub MnuColorShowLeg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuColorShowLeg.Click
        Dim fLeg_SPR_PD As New FrmLegenda_SPR_PD
        ' The legend mode is set through a Shared field before the dialog opens.
        FrmLegenda_SPR_PD.Flag_PD = False
        fLeg_SPR_PD.ShowDialog()
    End Sub

    Private Sub MnuColorOnOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuColorOnOff.Click
        ' Toggling the coloring rebuilds the table style; user widths are saved first, so the
        ' rebuild keeps them.
        Priz_Color = Not (Priz_Color)
        If gGridFrmSPR_RUB_Flag_User Then
            SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmSPR_RUB)
        End If
        SetTSForGrids("FrmSPR_RUB", "U_SPR_RUB", FTS, FTSColumnsCount, gGridFrmSPR_RUB, gGridFrmSPR_RUB_Flag_User)
    End Sub

    Private Sub MnuView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuView.Click
        ViewSPR()
    End Sub

    Private Sub MnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrint.Click
        PrintSPR()
    End Sub

    Private Sub MnuFiltrAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltrAll.Click
        SetFiltr_All()
    End Sub

    ''' <summary>
    ''' Each SetFiltr_ method sets intFiltr and the caption, then reloads while keeping the current
    ''' row; this one also hides the caption.
    ''' </summary>
    Public Shared Sub SetFiltr_All()
        intFiltr = 0
        FGrid.CaptionVisible = False
        FGrid.CaptionText = ""
        strNameFiltr = ""
        Load_Grid(GetCurSPR_RUB_ID, GetCurSPR_RUB_NPP)
    End Sub

    Public Shared Sub SetFiltr_CurPS()
        intFiltr = 3
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> Поступления валюты РФ по текущему ПС"
        FGrid.CaptionText = strNameFiltr & strNameFiltrTail
        Load_Grid(GetCurSPR_RUB_ID, GetCurSPR_RUB_NPP)
    End Sub

    Private Sub MnuFiltrNoBank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltrNoBank.Click
        SetFiltr_NotBank()
    End Sub

    Public Shared Sub SetFiltr_NotBank()
        intFiltr = 1
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> Поступления валюты РФ из Справок, не представленных в Банк"
        FGrid.CaptionText = strNameFiltr & strNameFiltrTail
        Load_Grid(GetCurSPR_RUB_ID, GetCurSPR_RUB_NPP)
    End Sub

    Public Shared Sub SetFiltr_Enh()
        ' Cleared first, so a dialog closed without applying leaves the caption as it was. This
        ' method does not reload the grid itself.
        blnEnhFiltrOn = False
        Dim fFiltr As New FrmFiltrSPR_RUB
        fFiltr.ShowDialog()
        If blnEnhFiltrOn Then
            FGrid.CaptionVisible = True
            strNameFiltr = " фильтр -> Расширенный фильтр по поступлениям валюты РФ"
            FGrid.CaptionText = strNameFiltr & strNameFiltrTail
        End If
    End Sub

    ''' <summary>
    ''' A condition is joined with AND only when text already exists, so an empty dialog gives an
    ''' empty RowFilter and shows all rows. Each checked list becomes one OR group in parentheses;
    ''' for example, BANK_ID 7 with KODOP X and Y checked gives " BANK_ID = 7 AND  ( KODOP = 'X' OR
    ''' KODOP = 'Y')".
    ''' </summary>
    Public Shared Sub DefDVFromFilterSPR_RUB(ByRef DV As DataView)
        Dim i As Integer
        Dim strFiltrUs As String
        Dim blSetFiltr As Boolean = False
        Dim valk_str As String = ""

        strFiltrUs = ""

        If FrmFiltrSPR_RUB.pBANK_ID > 0 Then
            strFiltrUs = strFiltrUs & " BANK_ID = " & FrmFiltrSPR_RUB.pBANK_ID
        End If

        If FrmFiltrSPR_RUB.pDPRED_C.Trim.Length > 0 Then
            If strFiltrUs.Trim.Length > 0 Then
                strFiltrUs = strFiltrUs & " AND "
            End If
            ' Dates go through FormatDateForDataView; _C fields are inclusive lower bounds and _PO
            ' fields inclusive upper bounds.
            strFiltrUs = strFiltrUs & " D_PRED >= " & FormatDateForDataView(FrmFiltrSPR_RUB.pDPRED_C.Trim)
        End If
        If FrmFiltrSPR_RUB.pDPRED_PO.Trim.Length > 0 Then
            If strFiltrUs.Trim.Length > 0 Then
                strFiltrUs = strFiltrUs & " AND "
            End If
            strFiltrUs = strFiltrUs & " D_PRED <= " & FormatDateForDataView(FrmFiltrSPR_RUB.pDPRED_PO.Trim)
        End If

        If FrmFiltrSPR_RUB.pDPRED_BANK_C.Trim.Length > 0 Then
            If strFiltrUs.Trim.Length > 0 Then
                strFiltrUs = strFiltrUs & " AND "
            End If
            strFiltrUs = strFiltrUs & " D_PRED_BANK >= " & FormatDateForDataView(FrmFiltrSPR_RUB.pDPRED_BANK_C.Trim)
        End If
        If FrmFiltrSPR_RUB.pDPRED_BANK_PO.Trim.Length > 0 Then
            If strFiltrUs.Trim.Length > 0 Then
                strFiltrUs = strFiltrUs & " AND "
            End If
            strFiltrUs = strFiltrUs & " D_PRED_BANK <= " & FormatDateForDataView(FrmFiltrSPR_RUB.pDPRED_BANK_PO.Trim)
        End If

        If FrmFiltrSPR_RUB.pDDOC_C.Trim.Length > 0 Then
            If strFiltrUs.Trim.Length > 0 Then
                strFiltrUs = strFiltrUs & " AND "
            End If
            strFiltrUs = strFiltrUs & " D_ZACH >= " & FormatDateForDataView(FrmFiltrSPR_RUB.pDDOC_C.Trim)
        End If
        If FrmFiltrSPR_RUB.pDDOC_PO.Trim.Length > 0 Then
            If strFiltrUs.Trim.Length > 0 Then
                strFiltrUs = strFiltrUs & " AND "
            End If
            strFiltrUs = strFiltrUs & " D_ZACH <= " & FormatDateForDataView(FrmFiltrSPR_RUB.pDDOC_PO.Trim)
        End If

        blSetFiltr = False
        ' blSetFiltr tracks whether the group's "(" is open, so later values add OR and a closing
        ' ")" follows the loop. A value the user agrees to drop is unchecked in the dialog.
        For i = 0 To FrmFiltrSPR_RUB.pChkLstBoxKODOP.Items.Count - 1
            If FrmFiltrSPR_RUB.pChkLstBoxKODOP.GetItemChecked(i) Then
                If CheckExistValueSPR_RUB(FrmFiltrSPR_RUB.pChkLstBoxKODOP.Items(i).ToString, "KODOP", "Код вида валютной операции") Then
                    If Not CBool(blSetFiltr) Then
                        If strFiltrUs.Trim.Length > 0 Then
                            strFiltrUs = strFiltrUs & " AND "
                        End If
                        strFiltrUs = strFiltrUs & " ( KODOP = '" & FrmFiltrSPR_RUB.pChkLstBoxKODOP.Items(i).ToString.Trim & "'"
                        blSetFiltr = True
                    Else
                        strFiltrUs = strFiltrUs & " OR KODOP = '" & FrmFiltrSPR_RUB.pChkLstBoxKODOP.Items(i).ToString.Trim & "'"
                    End If
                Else
                    FrmFiltrSPR_RUB.pChkLstBoxKODOP.SetItemChecked(i, False)
                End If
            End If
        Next i
        If CBool(blSetFiltr) Then
            strFiltrUs = strFiltrUs & ")"
        End If

        blSetFiltr = False
        valk_str = ""
        For i = 0 To FrmFiltrSPR_RUB.pChkLstBoxVALK.Items.Count - 1
            If FrmFiltrSPR_RUB.pChkLstBoxVALK.GetItemChecked(i) Then
                ' The VALK code is taken as the first three characters of the list item's text.
                valk_str = FrmFiltrSPR_RUB.pChkLstBoxVALK.Items(i).ToString.Trim.Substring(0, 3)
                If CheckExistValueSPR_RUB(valk_str, "VALK", "Код валюты цены контракта (кредитного договора)") Then
                    If Not CBool(blSetFiltr) Then
                        If strFiltrUs.Trim.Length > 0 Then
                            strFiltrUs = strFiltrUs & " AND "
                        End If
                        strFiltrUs = strFiltrUs & " ( VALK = '" & valk_str & "'"
                        blSetFiltr = True
                    Else
                        strFiltrUs = strFiltrUs & " OR VALK = '" & valk_str & "'"
                    End If
                Else
                    FrmFiltrSPR_RUB.pChkLstBoxVALK.SetItemChecked(i, False)
                End If
            End If
        Next i
        If CBool(blSetFiltr) Then
            strFiltrUs = strFiltrUs & ")"
        End If

        If FrmFiltrSPR_RUB.pSUMP_C.Trim.Length > 0 Then
            If strFiltrUs.Trim.Length > 0 Then
                strFiltrUs = strFiltrUs & " and "
            End If
            ' Sums go through FormatSumForSQL; the bounds on SUM_RUB and SUM_VALK are inclusive.
            strFiltrUs = strFiltrUs & " SUM_RUB >= " & FormatSumForSQL(FrmFiltrSPR_RUB.pSUMP_C.Trim)
        End If
        If FrmFiltrSPR_RUB.pSUMP_PO.Trim.Length > 0 Then
            If strFiltrUs.Trim.Length > 0 Then
                strFiltrUs = strFiltrUs & " and "
            End If
            strFiltrUs = strFiltrUs & " SUM_RUB <= " & FormatSumForSQL(FrmFiltrSPR_RUB.pSUMP_PO.Trim)
        End If

        If FrmFiltrSPR_RUB.pSUMK_C.Trim.Length > 0 Then
            If strFiltrUs.Trim.Length > 0 Then
                strFiltrUs = strFiltrUs & " and "
            End If
            strFiltrUs = strFiltrUs & " SUM_VALK >= " & FormatSumForSQL(FrmFiltrSPR_RUB.pSUMK_C.Trim)
        End If
        If FrmFiltrSPR_RUB.pSUMK_PO.Trim.Length > 0 Then
            If strFiltrUs.Trim.Length > 0 Then
                strFiltrUs = strFiltrUs & " and "
            End If
            strFiltrUs = strFiltrUs & " SUM_VALK <= " & FormatSumForSQL(FrmFiltrSPR_RUB.pSUMK_PO.Trim)
        End If

        blSetFiltr = False
        For i = 0 To FrmFiltrSPR_RUB.pChkLstBoxPS.Items.Count - 1
            If FrmFiltrSPR_RUB.pChkLstBoxPS.GetItemChecked(i) Then
                If CheckExistValueSPR_RUB(FrmFiltrSPR_RUB.pChkLstBoxPS.Items(i).ToString, "N_PS", "Номер ПС") Then
                    If Not CBool(blSetFiltr) Then
                        If strFiltrUs.Trim.Length > 0 Then
                            strFiltrUs = strFiltrUs & " and "
                        End If
                        ' The filter uses the untrimmed item text for N_PS, while the existence
                        ' check trims both sides.
                        strFiltrUs = strFiltrUs & " ( N_PS = '" & FrmFiltrSPR_RUB.pChkLstBoxPS.Items(i).ToString & "'"
                        blSetFiltr = True
                    Else
                        strFiltrUs = strFiltrUs & "  or   N_PS = '" & FrmFiltrSPR_RUB.pChkLstBoxPS.Items(i).ToString & "'"
                    End If
                Else
                    FrmFiltrSPR_RUB.pChkLstBoxPS.SetItemChecked(i, False)
                End If
            End If
        Next i
        If CBool(blSetFiltr) Then
            strFiltrUs = strFiltrUs & ")"
        End If

        ' An empty string here removes any row filter.
        DV.RowFilter = strFiltrUs
    End Sub

    ''' <summary>
    ''' Scans the unfiltered rows for a non-null value whose trimmed text equals strValue; a match
    ''' returns True with no prompt. With no match, the user decides: OK returns False, so the
    ''' caller unchecks and skips the value, and Cancel returns True, keeping a condition that
    ''' matches no rows.
    ''' </summary>
    Public Shared Function CheckExistValueSPR_RUB(ByVal strValue As String, ByVal strNameColumn As String, ByVal strNameColumnRus As String) As Boolean
        Dim i As Integer
        Dim msgAns As Integer
        Dim MsgStroka As String = "В выбранной справке"
        CheckExistValueSPR_RUB = False
        If IsNothing(DS_SPR_Grid) Or DS_SPR_Grid.Tables.Count <= 0 Then
            Exit Function
        End If

        For i = 0 To DS_SPR_Grid.Tables(0).Rows.Count - 1
            If Not IsDBNull(DS_SPR_Grid.Tables(0).Rows(i).Item(strNameColumn)) Then
                If DS_SPR_Grid.Tables(0).Rows(i).Item(strNameColumn).ToString.Trim = strValue.Trim Then
                    CheckExistValueSPR_RUB = True
                    Exit For
                End If
            End If
        Next i

        If Not CBool(CheckExistValueSPR_RUB) Then
            ' Index 0 or no selection means all of the resident's certificates were searched, and
            ' the message wording changes to say so.
            If FCombobox.SelectedIndex <= 0 Then
                MsgStroka = "У текущего Участника ВЭД"
            End If
            msgAns = MsgBox("В расширенном фильтре по поступлениям валюты РФ задано условие отбора информации:" & vbCrLf & strNameColumnRus & " равен " & Chr(34) & strValue & Chr(34) & vbCrLf & vbCrLf & MsgStroka & " нет поступлений валюты РФ, удовлетворяющих данному" & vbCrLf & "условию отбора информации." & vbCrLf & vbCrLf & "Исключить данное условие отбора информации из расширенного фильтра ?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Проверка допустимости указанных условий отбора информации")
            If msgAns = vbOK Then
                CheckExistValueSPR_RUB = False
            Else
                CheckExistValueSPR_RUB = True
            End If
        End If
    End Function

    Private Sub MnuFiltrEnh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltrEnh.Click
        SetFiltr_Enh()
    End Sub

    Private Sub MnuFiltrCurPS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltrCurPS.Click
        SetFiltr_CurPS()
    End Sub

    Private Sub MnuFiltrWarn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrWarn.Click
        SetFiltr_Warn()
    End Sub

    Private Sub MnuFiltrViol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrViol.Click
        SetFiltr_Viol()
    End Sub

    Public Shared Sub SetFiltr_Warn()
        ' Reloads with the warning-window filter built in Load_Grid case 4, whose upper bound
        ' comes from FrmReportViewer.intWarnDays.
        intFiltr = 4
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> Поступления валюты РФ с истекающим контрольным сроком"
        FGrid.CaptionText = strNameFiltr & strNameFiltrTail
        Load_Grid(GetCurSPR_RUB_ID, GetCurSPR_RUB_NPP)
    End Sub

    Public Shared Sub SetFiltr_Viol()
        ' Case 5 keeps rows whose DAYS_AFTER_DATE_CHECK is above zero.
        intFiltr = 5
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> Поступления валюты РФ с нарушением контрольного срока представления в Банк"
        FGrid.CaptionText = strNameFiltr & strNameFiltrTail
        Load_Grid(GetCurSPR_RUB_ID, GetCurSPR_RUB_NPP)
    End Sub

    Private Sub MnuFiltrUnload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltrUnload.Click
        SetFiltr_Unload()
    End Sub

    Public Shared Sub SetFiltr_Unload()
        ' Case 6 keeps rows that have D_UNLOAD but no D_PRED_BANK.
        intFiltr = 6
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> Поступления валюты РФ, переданные в Банк (проекты)"
        FGrid.CaptionText = strNameFiltr & strNameFiltrTail
        Load_Grid(GetCurSPR_RUB_ID, GetCurSPR_RUB_NPP)
    End Sub

    ''' <summary>
    ''' A header click sorts the grid, so the current SPR_ID, NPP and column are saved for Paint to
    ''' reselect the same record.
    ''' </summary>
    Private Sub GridSPR_RUB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridSPR_RUB.MouseUp
        Dim hti As DataGrid.HitTestInfo
        hti = FGrid.HitTest(e.X, e.Y)
        If hti.Type = DataGrid.HitTestType.ColumnHeader Then
            FlagForPaint = True
            FrmSPR_RUBD.SPR_ID_Saved = GetCurSPR_RUB_ID()
            FrmSPR_RUBD.NPP_Saved = GetCurSPR_RUB_NPP()
            CurrentColumn = hti.Column
        End If
    End Sub

End Class
End Namespace
