' Shows the current participant's currency-operation rows in a grid. Rows can be narrowed to one
' certificate picked in a combo box and by one of several row filters. Load_Cmb fills the combo
' pair from U_SPR_VAL_OPR_SELECT and positions it. A selection change then calls Load_Grid, which
' runs U_SPR_VAL_OPR_SELECT_BY_ID, applies the filter chosen by intFiltr as a DataView RowFilter,
' re-attaches the table style and repositions the row. Shared fields hold the controls, the filter
' code and the loaded data, so the main form can drive the Shared methods. intStateFrm gates every
' reload, and closing only hides the form and marks it for a reload on its next activation.
Imports System.Math
Imports System.Data.SqlClient
Imports System.Globalization.CultureInfo
Imports System.Security.Cryptography

Namespace VELVATIX
Public Class FrmSPR_VAL_OPR
    Inherits System.Windows.Forms.Form

#Region " Переменные для работы с справками "

    ''' <summary>
    ''' Shared references to this form's grid, table style, status panel and combo pair, set in the
    ''' Load handler. The Shared methods dereference them, so they need a loaded form.
    ''' </summary>
    Public Shared FGrid As DataGrid
    Public Shared FTS As DataGridTableStyle
    ''' <summary>
    ''' Column count of FTS, passed with it to the TSGrids and positioning helpers.
    ''' </summary>
    Public Shared FTSColumnsCount As Integer
    Public Shared FStatusBarPanel1 As StatusBarPanel
    Public Shared FCombobox As ComboBox
    ''' <summary>
    ''' Filled in parallel with FCombobox: item i holds the SPR_ID of text item i, and "0" sits
    ''' under the leading all-certificates entry.
    ''' </summary>
    Public Shared FCombobox_ID As ComboBox

    ''' <summary>
    ''' Set by a mouse-up on a column header so the next Paint restores the saved row and the
    ''' clicked column; cleared after one use.
    ''' </summary>
    Dim FlagForPaint As Boolean = False
    Dim CurrentColumn As Integer

    ''' <summary>
    ''' Row filter code read by Load_Grid: 0 all, 1 not given to the bank, 2 extended, 3 current ПС,
    ''' 4 without ПС, 5 deadline approaching, 6 deadline broken, 7 card file.
    ''' </summary>
    Public Shared intFiltr As Integer = 0
    ''' <summary>
    ''' Reset to False before the extended-filter dialog opens; SetFiltr_Enh changes the caption
    ''' only if it is True afterwards.
    ''' </summary>
    Public Shared blnEnhFiltrOn As Boolean = False
    ''' <summary>
    ''' Form state: -1 before the first load, 0 shown, 1 minimised or reactivated from 4, 3 and 4
    ''' hidden by Close from state 0 or from another state. Load_Cmb and Load_Grid do nothing unless
    ''' it is 0 or 1.
    ''' </summary>
    Public Shared intStateFrm As Integer = -1
    ''' <summary>
    ''' Row count of the filtered view. It feeds the "n / total" status text and gates editing and
    ''' the payment menu item.
    ''' </summary>
    Public Shared intFGridRowCount As Integer = 0

    ''' <summary>
    ''' Certificate list behind the combo. Load_Grid declares its own local DataSet with the same
    ''' name, so it never touches this one.
    ''' </summary>
    Public Shared DS_SPR As New DataSet
    ''' <summary>
    ''' Unfiltered result of the last Load_Grid. CheckExistValueSPR_VAL_OPR searches it, so filter
    ''' values are judged against all loaded rows, not only the visible ones.
    ''' </summary>
    Public Shared DS_SPR_Grid As New DataSet

    ''' <summary>
    ''' Caption text of the active filter. The grid caption is this plus strNameFiltrTail, which is
    ''' non-empty only while a specific certificate is selected.
    ''' </summary>
    Public Shared strNameFiltr As String = ""
    Public Shared strNameFiltrTail As String = " (по выбранной Справке)"

#End Region

#Region " Переменные для работы с условными обозначениями "

    ''' <summary>
    ''' Toggled by the colour menu item, which then rebuilds the table style; the popup caption is
    ''' chosen from it.
    ''' </summary>
    Public Shared Priz_Color As Boolean = True

#End Region

#Region " Работа с Фотмой "

    ''' <summary>
    ''' Cancels the close and hides the form, so the same instance and its shared control references
    ''' stay alive. State 0 becomes 3 and any other state becomes 4. Activated turns these back into
    ''' 0 or 1 and reloads; while the form is hidden the loaders skip all work.
    ''' </summary>
    Private Sub FrmSPR_VAL_OPR_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If intStateFrm = 0 Then
            intStateFrm = 3
        Else
            intStateFrm = 4
        End If

        'Перенаправление вызова MDI Формы
        Call VELVATIX.REFRESH.RedirectMDIForm("FrmSPR_VAL_OPR")

        e.Cancel = True
        Me.Hide()

        'Установка пунктов Меню и кнопок на ToolBar-е
        Call VELVATIX.REFRESH.DefEnabledToolBarGeneral()

        'Обновление Грида Файлов
        If FrmFiles.strMDIFormForFiles.Trim.ToUpper <> [GLOBAL].strLastMDIForm.Trim.ToUpper Then
            ' The file list is reloaded for the last active MDI form only when it belongs to a
            ' different form, so no reload happens when it already matches.
            Call FrmFiles.Load_Grid(VELVATIX.REFRESH.GetCurFiles_ID(), [GLOBAL].strLastMDIForm)
        End If

    End Sub

    ''' <summary>
    ''' Marks the form as shown before loading, because Load_Cmb returns at once in any other state.
    ''' The shared control references must also be set before Load_Cmb uses them.
    ''' </summary>
    Private Sub FrmSPR_VAL_OPR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        intStateFrm = 0

        FGrid = GridSPR_VAL_OPR
        FCombobox = cmbSPR_VAL_OPR
        FCombobox_ID = cmbSPR_VAL_OPR_ID
        FStatusBarPanel1 = StatusBarPanel1

        Call Load_Cmb(0)

    End Sub

    ''' <summary>
    ''' Records this form's Tag as the last active MDI form, which MouseDown and the file-grid
    ''' checks compare against. A form hidden by Close (state 3 or 4) is returned to 0 or 1 and
    ''' reloaded, so it shows current data. Otherwise only the toolbar state is refreshed.
    ''' </summary>
    Private Sub FrmSPR_VAL_OPR_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        [GLOBAL].strLastMDIForm = Me.Tag

        If intStateFrm = 3 Then
            intStateFrm = 0
            Load_Cmb(0)
        ElseIf intStateFrm = 4 Then
            intStateFrm = 1
            Load_Cmb(0)
        Else
            Call VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If

        'Обновление Грида Файлов
        If FrmFiles.strMDIFormForFiles.Trim.ToUpper <> [GLOBAL].strLastMDIForm.Trim.ToUpper Then
            Call FrmFiles.Load_Grid(VELVATIX.REFRESH.GetCurFiles_ID(), [GLOBAL].strLastMDIForm)
        End If

    End Sub

    ''' <summary>
    ''' Highlights the whole current row and shows its 1-based position. A CurrentRowIndex of 4 with
    ''' 12 rows gives "5 / 12", and an empty view gives "0 / 0".
    ''' </summary>
    Private Sub GridSPR_VAL_OPR_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridSPR_VAL_OPR.CurrentCellChanged

        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CStr(FGrid.CurrentRowIndex + 1).ToString & " / " & intFGridRowCount.ToString)

        'Обновление Грида Файлов
        If FrmFiles.strMDIFormForFiles.Trim.ToUpper = "FrmSPR_VAL_OPR".Trim.ToUpper Then
            ' The file grid follows the current row only while it is bound to this form.
            Call FrmFiles.Load_Grid(VELVATIX.REFRESH.GetCurFiles_ID(), FrmFiles.strMDIFormForFiles)
        End If

    End Sub

    ''' <summary>
    ''' Editing starts only when the view has rows, so a double-click on an empty grid does nothing.
    ''' </summary>
    Private Sub GridSPR_VAL_OPR_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridSPR_VAL_OPR.DoubleClick
        If intFGridRowCount > 0 Then FrmMain.ButtonEditClick()
    End Sub

    ''' <summary>
    ''' Keeps the status panel as wide as the form and tracks minimising in intStateFrm. Minimising
    ''' sets 1, and restoring or maximising from 1 sets 0; both transitions refresh the toolbar.
    ''' </summary>
    Private Sub FrmSPR_VAL_OPR_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        StatusBarPanel1.Width = Me.Width

        If WindowState = FormWindowState.Minimized Then 'форма свернута   

            intStateFrm = 1 'Была ранее развернута

            'Установка пунктов Меню и кнопок на ToolBar-е
            Call VELVATIX.REFRESH.DefEnabledToolBarGeneral()

        End If

        ' Only state 1 is switched back, so resizing an already visible form, or one in state 3 or
        ' 4, leaves the state alone.
        If (WindowState = FormWindowState.Normal And intStateFrm = 1) Or _
           (WindowState = FormWindowState.Maximized And intStateFrm = 1) Then 'форма в нормальном режиме или развернута на весь экран   

            intStateFrm = 0 'Была ранее свернута

            'Установка пунктов Меню и кнопок на ToolBar-е
            Call VELVATIX.REFRESH.DefEnabledToolBarGeneral()

        End If
    End Sub

#End Region

#Region " Работа с Меню "

    ''' <summary>
    ''' The context-menu commands forward to the main form's toolbar handlers, so menu and toolbar
    ''' run the same code.
    ''' </summary>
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
    ''' Copies the enabled state of the matching main-toolbar buttons before the context menu opens.
    ''' </summary>
    Private Sub CntMnuSPR_VAL_OPR_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CntMnuSPR_VAL_OPR.Popup

        MnuAdd.Enabled = FrmMain.FToolBarAdd.Enabled

        MnuEdit.Enabled = FrmMain.FToolBarEdit.Enabled

        MnuDel.Enabled = FrmMain.FToolBarDelete.Enabled

        ' The AUDIT role never gets the payment item; other roles get it only when the grid has
        ' rows.
        If [GLOBAL].gUserRole = "AUDIT" Then
            MnuToOPLATA.Enabled = False
        Else
            If intFGridRowCount > 0 Then
                MnuToOPLATA.Enabled = True
            Else
                MnuToOPLATA.Enabled = False
            End If
        End If

        MnuFindL.Enabled = FrmMain.FToolBarFind.Enabled

        MnuFiltr.Enabled = FrmMain.FToolBarFiltr.Enabled

        ' A non-empty ПС combo text converts to True, which enables the current-ПС filter that
        ' compares against that ПС.
        If FrmMain.FCmbPS.Text.Trim.Length Then
            MnuFiltrCurPS.Enabled = True
        Else
            MnuFiltrCurPS.Enabled = False
        End If


        MnuColor.Enabled = True
        ' The toggle's caption names the action it will take: "Включить" while colouring is off
        ' and "Отключить" while it is on.
        If Priz_Color = False Then
            MnuColorOnOff.Text = "Включить"
        Else
            MnuColorOnOff.Text = "Отключить"
        End If

    End Sub

#End Region

#Region " Работа с БД, заполнение справочников "

    ''' <summary>
    ''' Opens the payment card in add mode for the current participant. Priz_ADD and
    ''' RESIDENT_ID_Saved are set through the type name as shared values, before ShowDialog, so they
    ''' are in place when the modal card opens.
    ''' </summary>
    Private Sub MnuToOPLATA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuToOPLATA.Click

        Dim frmOplata As New FrmOplataD
        FrmOplataD.Priz_ADD = True

        FrmOplataD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()

        frmOplata.Owner = Me
        frmOplata.StartPosition = FormStartPosition.CenterScreen ' Mono would centre the card on this MDI child's place inside the main window, off the screen
        frmOplata.ShowDialog()

    End Sub

    ''' <summary>
    ''' A right-click attaches the context menu only when this form is already the last active MDI
    ''' form. A click on another form's grid just activates this form and gets no menu from that
    ''' click.
    ''' </summary>
    Private Sub GridSPR_VAL_OPR_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridSPR_VAL_OPR.MouseDown
        If UCase([GLOBAL].strLastMDIForm.Trim()) = UCase(Me.Tag.ToString.Trim) Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                FGrid.ContextMenu = CntMnuSPR_VAL_OPR
            End If
        Else
            Call Activate()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the certificate combo pair for the current participant, then lets PositionInCmb
    ''' pick an entry using pID. With two certificates the lists hold three items: index 0 is the
    ''' all entry with ID "0", and indexes 1 and 2 are the certificates. The all entry is added only
    ''' when at least one certificate exists.
    ''' </summary>
    Public Shared Sub Load_Cmb(ByVal pID As Integer)

        Dim n As Integer

        If intStateFrm = 0 Or intStateFrm = 1 Then

            FCombobox.Items.Clear()
            FCombobox_ID.Items.Clear()
            FCombobox_ID.Text = ""

            ' The caption is reset to the filter name without the tail, because no specific
            ' certificate is selected at this point.
            FGrid.CaptionText = strNameFiltr
            strNameFiltrTail = ""

            Try
                ' The connection is opened here and closed in Finally, whether the fill succeeds
                ' or fails.
                [GLOBAL].gConString.Open()

                Dim da As SqlDataAdapter = _
                    New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_SELECT @RESIDENT_ID = @RESIDENT_ID", [GLOBAL].gConString)
                da.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", VELVATIX.REFRESH.GetCurRESIDENT_ID())

                ' Fill appends to an existing table, so without Clear a reload would duplicate the
                ' entries.
                DS_SPR.Clear()
                da.Fill(DS_SPR, "SPR_COMBO")

                If DS_SPR.Tables(0).Rows.Count > 0 Then
                    FCombobox.Items.Add("<все справки текущего Участника ВЭД>")
                    FCombobox_ID.Items.Add("0")
                End If

                For n = 0 To DS_SPR.Tables(0).Rows.Count - 1
                    ' Entry text is "Справка № <SPR_ID>  от <D_PRED as dd.MM.yyyy>", then a
                    ' correction note when KOR_SPR is "*", then the bank name after a comma.
                    FCombobox.Items.Add("Справка № " & DS_SPR.Tables(0).Rows(n).Item("SPR_ID").ToString.Trim & _
                                "  от " & Format(DS_SPR.Tables(0).Rows(n).Item("D_PRED"), "dd.MM.yyyy") & _
                                IIf(DS_SPR.Tables(0).Rows(n).Item("KOR_SPR").ToString.Trim = "*", "  (с признаком корректировки)", "") & _
                                ",  " & DS_SPR.Tables(0).Rows(n).Item("NAME_BANK").ToString.Trim)
                    FCombobox_ID.Items.Add(DS_SPR.Tables(0).Rows(n).Item("SPR_ID"))
                Next

                Call VELVATIX.REFRESH.PositionInCmb("FrmSPR_VAL_OPR", intStateFrm, FCombobox, FCombobox_ID, pID)

                ' With no certificates the combo is empty and nothing can be selected, so the grid
                ' is loaded directly to show the empty state.
                If DS_SPR.Tables(0).Rows.Count = 0 Then Load_Grid(0)

            Catch ex As Exception

                Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_SELECT: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
            Finally
                [GLOBAL].gConString.Close()
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Loads operations for the current participant and the certificate ID taken from the combo,
    ''' then filters them by intFiltr. It rebinds the grid and repositions to the row whose VO_ID
    ''' equals pID. Each call builds a fresh local DataSet, and its reference is kept in DS_SPR_Grid
    ''' for later value checks.
    ''' </summary>
    Public Shared Sub Load_Grid(ByVal pID As Integer)
        Dim da As SqlDataAdapter
        Dim DS_SPR As New DataSet
        Dim DV As New DataView

        If intStateFrm = 0 Or intStateFrm = 1 Then

            Try
                da = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_SELECT_BY_ID  " & _
                    "@RESIDENT_ID = @RESIDENT_ID, " & _
                    "@SPR_ID      = @SPR_ID", [GLOBAL].gConString)
                da.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", VELVATIX.REFRESH.GetCurRESIDENT_ID().ToString())
                da.SelectCommand.Parameters.AddWithValue("@SPR_ID", VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID_From_Cmb)
                ' CommandTimeout is in seconds, so the select may run for up to five minutes
                ' before it fails.
                da.SelectCommand.CommandTimeout = 300

                ' Fill opens a closed connection itself and restores its state afterwards; Finally
                ' closes it in any case.
                da.Fill(DS_SPR, "U_SPR_VAL_OPR")
                DS_SPR_Grid = DS_SPR

                ' DefaultView is the table's own view, so the RowFilter set below applies to
                ' exactly what the grid binds to.
                DV = DS_SPR.Tables(0).DefaultView

                Select Case intFiltr

                    Case 0 'все

                        DV.RowFilter = ""

                    Case 1 'не представленные в Банк

                        ' D_PRED_BANK is converted to a string and null is replaced with a marker
                        ' text, so only rows with no bank date match. A dated row yields a date
                        ' string that never equals the marker.
                        DV.RowFilter = "Isnull(Convert(D_PRED_BANK, 'System.String'),'Null Column') = 'Null Column'"

                    Case 2 'расширенный фильтр

                        ' The extended filter is rebuilt from the dialog's last values on every
                        ' load.
                        DefDVFromFilterSPR_VAL_OPR(DV)

                    Case 3 'по текущему ПС

                        ' Compares PS_ID with the ID of the ПС currently chosen on the main form.
                        DV.RowFilter = "PS_ID = " & VELVATIX.REFRESH.GetCurPS_ID_From_Cmb.ToString

                    Case 4 'без ПС

                        ' Uses the same null marker on N_PS, so only rows without a ПС number
                        ' remain.
                        DV.RowFilter = "Isnull(N_PS,'Null Column') = 'Null Column'"

                    Case 5 'с истекающим сроком

                        ' Keeps rows not yet given to the bank whose days-before value lies from 0
                        ' to intWarnDays and which have no days-after value. With intWarnDays 5,
                        ' the values 0 to 5 pass and 6 does not.
                        DV.RowFilter = "Isnull(Convert(D_PRED_BANK, 'System.String'),'Null Column') = 'Null Column' " & _
                            "AND DAYS_BEFORE_DATE_CHECK >= 0 " & _
                            "AND DAYS_BEFORE_DATE_CHECK <= " & _
                            FrmReportViewer.intWarnDays.ToString.Trim & _
                            " AND DAYS_AFTER_DATE_CHECK is null"

                    Case 6 'с нарушением срока

                        ' Any positive days-after value counts as a broken deadline.
                        DV.RowFilter = "DAYS_AFTER_DATE_CHECK > 0"

                    Case 7 'картотека (проекты)

                        ' Keeps rows that were unloaded (D_UNLOAD set) but still have no bank
                        ' date.
                        DV.RowFilter = "D_PRED_BANK is null and D_UNLOAD is not null"

                End Select

                ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
                FGrid.TableStyles.Remove(FTS)
                FGrid.DataSource = DV

                ' The table style is built only on the first load and reused afterwards. The
                ' layout and colour menu handlers rebuild it through SetTSForGrids.
                If FTS Is Nothing Then
                    Call TSGrids.SetTSForGrids _
                            ("FrmSPR_VAL_OPR", "U_SPR_VAL_OPR", FTS, FTSColumnsCount, _
                            TSGrids.gGridFrmSPR_VAL_OPR, TSGrids.gGridFrmSPR_VAL_OPR_Flag_User)
                End If

                ' Clearing and re-adding leaves FTS as the grid's only table style.
                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(FTS)

                ' The count reflects the RowFilter, not the whole table.
                intFGridRowCount = DV.Count

                FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CStr(FGrid.CurrentRowIndex + 1).ToString & " / " & intFGridRowCount.ToString)

                'Обновление Грида Файлов
                If FrmFiles.strMDIFormForFiles.Trim.ToUpper = "FrmSPR_VAL_OPR".Trim.ToUpper Then
                    Call FrmFiles.Load_Grid(VELVATIX.REFRESH.GetCurFiles_ID(), FrmFiles.strMDIFormForFiles)
                End If

            Catch ex As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_SELECT_BY_ID: " & Chr(13) & Chr(10) & ex.ToString, "Справки о валютных операциях")
                ' Exit Sub still runs Finally, but it skips the repositioning, toolbar refresh and
                ' warning check below.
                Exit Sub
            Finally
                [GLOBAL].gConString.Close()
            End Try

            ' Moves to the row whose VO_ID equals pID for the current participant. Callers pass
            ' the current VO_ID, so reloads try to keep the same operation selected.
            Call VELVATIX.REFRESH.PositionInGrid2("FrmSPR_VAL_OPR", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "VO_ID", pID, "RESIDENT_ID", VELVATIX.REFRESH.GetCurRESIDENT_ID())

            'Установка пунктов Меню и кнопок на ToolBar-е
            Call VELVATIX.REFRESH.DefEnabledToolBarGeneral()

            ' Делаем проверку на необходимость вывода сообщения
            Call FrmMain.CheckWarning(0, "117_1_3")
        End If

    End Sub

#End Region

#Region " Работа с гридом "

    ''' <summary>
    ''' Keeps the current row highlighted on every repaint. After a column-header click, which sorts
    ''' the grid, FlagForPaint makes this repaint return to the VO_ID saved in
    ''' FrmSPR_VAL_OPRD.VO_ID_Saved and to the clicked column. The flag is then cleared, so this
    ''' happens once per click.
    ''' </summary>
    Private Sub GridSPR_VAL_OPR_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridSPR_VAL_OPR.Paint
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)

        If FlagForPaint = True Then
            Call VELVATIX.REFRESH.PositionInGrid2("FrmSPR_VAL_OPR", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "VO_ID", FrmSPR_VAL_OPRD.VO_ID_Saved, "RESIDENT_ID", VELVATIX.REFRESH.GetCurRESIDENT_ID())

            FGrid.CurrentCell = New DataGridCell(FGrid.CurrentRowIndex, CurrentColumn)
            FlagForPaint = False
        End If
    End Sub

    ''' <summary>
    ''' Switches to the user layout only when it is not already active, then rebuilds the table
    ''' style with the user flag set.
    ''' </summary>
    Private Sub MnuTunGrid_User_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click
        If MnuTunGrid_User.Checked = False Then
            MnuTunGrid_User.Checked = True
            MnuTunGrid_Default.Checked = False
            TSGrids.gGridFrmSPR_VAL_OPR_Flag_User = True
            Call TSGrids.SetTSForGrids("FrmSPR_VAL_OPR", "U_SPR_VAL_OPR", FTS, FTSColumnsCount, TSGrids.gGridFrmSPR_VAL_OPR, TSGrids.gGridFrmSPR_VAL_OPR_Flag_User)
        End If
    End Sub

    ''' <summary>
    ''' The current user-layout widths are saved before switching to the default layout, so they are
    ''' still there when the user layout is chosen again.
    ''' </summary>
    Private Sub MnuTunGrid_Default_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click
        If TSGrids.gGridFrmSPR_VAL_OPR_Flag_User = True Then
            Call TSGrids.SaveUsersWidthColForGrid(FTS, FTSColumnsCount, TSGrids.gGridFrmSPR_VAL_OPR)
        End If

        MnuTunGrid_Default.Checked = True
        MnuTunGrid_User.Checked = False
        TSGrids.gGridFrmSPR_VAL_OPR_Flag_User = False
        Call TSGrids.SetTSForGrids("FrmSPR_VAL_OPR", "U_SPR_VAL_OPR", FTS, FTSColumnsCount, TSGrids.gGridFrmSPR_VAL_OPR, TSGrids.gGridFrmSPR_VAL_OPR_Flag_User)
    End Sub

    ''' <summary>
    ''' Saves the user widths first, then opens the tuning dialog. Afterwards both check marks are
    ''' synced with the flag, which the dialog may have changed.
    ''' </summary>
    Private Sub MnuTunGrid_Mod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click
        If TSGrids.gGridFrmSPR_VAL_OPR_Flag_User = True Then
            Call TSGrids.SaveUsersWidthColForGrid(FTS, FTSColumnsCount, TSGrids.gGridFrmSPR_VAL_OPR)
        End If

        Dim FrmTSGridsTuning As New FrmTSGridsTuning
        FrmTSGridsTuning.ShowDialog()
        FrmTSGridsTuning.Dispose()
        MnuTunGrid_User.Checked = TSGrids.gGridFrmSPR_VAL_OPR_Flag_User
        MnuTunGrid_Default.Checked = Not TSGrids.gGridFrmSPR_VAL_OPR_Flag_User
    End Sub

#End Region

#Region " Прочие события "

    ''' <summary>
    ''' The ID list moves to the same index because both lists are filled in parallel. Index 0 is
    ''' the all entry and -1 means none, so only a higher index adds the certificate tail to the
    ''' caption.
    ''' </summary>
    Private Sub cmbSPR_VAL_OPR_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSPR_VAL_OPR.SelectedIndexChanged
        FCombobox_ID.SelectedIndex = FCombobox.SelectedIndex

        If FCombobox.SelectedIndex > 0 Then
            strNameFiltrTail = " (по выбранной Справке)"
        Else
            strNameFiltrTail = ""
        End If

        FGrid.CaptionText = strNameFiltr & strNameFiltrTail

        Call Load_Grid(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_VO_ID)
    End Sub

#End Region

#Region " Просмотр и печать Справки с помощью Crystal Reports "

    ''' <summary>
    ''' Takes the certificate ID from the combo when one is selected there and otherwise falls back
    ''' to the grid's current one. When both are 0 it only warns. A viewer window is shown before
    ''' Print_SPR_VAL_OPR runs with mode 0.
    ''' </summary>
    Public Shared Sub ViewSPR()
        If VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID() = 0 And VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID_From_Cmb() = 0 Then
            MsgBox("Выберите справку для просмотра", MsgBoxStyle.Exclamation, "Просмотр Справки о валютных операциях")
        Else
            Dim intID As Integer
            If VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID_From_Cmb() > 0 Then
                intID = VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID_From_Cmb()
            Else
                intID = VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID()
            End If

            Dim f As New FrmReportViewer
            f.Text = "Справка о валютных операциях"
            f.Show()

            Call FrmReportViewer.Print_SPR_VAL_OPR(0, intID, VELVATIX.REFRESH.GetCurRESIDENT_ID)

        End If
    End Sub

    ''' <summary>
    ''' Chooses the ID the same way as ViewSPR, but calls Print_SPR_VAL_OPR with mode 1 and opens no
    ''' viewer window.
    ''' </summary>
    Public Shared Sub PrintSPR()
        If VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID() = 0 And VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID_From_Cmb() = 0 Then
            MsgBox("Выберите справку для печати", MsgBoxStyle.Exclamation, "Печать Справки о валютных операциях")
        Else
            Dim intID As Integer
            If VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID_From_Cmb() > 0 Then
                intID = VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID_From_Cmb()
            Else
                intID = VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID()
            End If

            Call FrmReportViewer.Print_SPR_VAL_OPR(1, intID, VELVATIX.REFRESH.GetCurRESIDENT_ID)

        End If
    End Sub

#End Region

#Region " Работа с условными обозначениями "

    ''' <summary>
    ''' Sets the legend form's shared Flag_PD to False before showing the legend modally.
    ''' </summary>
    Private Sub MnuColorShowLeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuColorShowLeg.Click

        Dim FrmLegenda_SPR_PD As New FrmLegenda_SPR_PD

        FrmLegenda_SPR_PD.Flag_PD = False

        FrmLegenda_SPR_PD.ShowDialog()
    End Sub

    ''' <summary>
    ''' Flips colouring and saves the user column widths if the user layout is active. It then
    ''' rebuilds the table style so the grid reflects the new setting.
    ''' </summary>
    Private Sub MnuColorOnOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuColorOnOff.Click

        Priz_Color = Not (Priz_Color)

        If TSGrids.gGridFrmSPR_VAL_OPR_Flag_User = True Then
            Call TSGrids.SaveUsersWidthColForGrid(FTS, FTSColumnsCount, TSGrids.gGridFrmSPR_VAL_OPR)
        End If

        Call TSGrids.SetTSForGrids("FrmSPR_VAL_OPR", "U_SPR_VAL_OPR", FTS, FTSColumnsCount, TSGrids.gGridFrmSPR_VAL_OPR, TSGrids.gGridFrmSPR_VAL_OPR_Flag_User)

    End Sub

#End Region

#Region " Просмотр и печать Справки "

    Private Sub MnuView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuView.Click
        ViewSPR()
    End Sub

    Private Sub MnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrint.Click
        PrintSPR()
    End Sub


#End Region

#Region " Настройка фильтра "

    Private Sub MnuFiltrAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrAll.Click
        SetFiltr_All()
    End Sub

    ''' <summary>
    ''' Filter 0 hides the caption entirely and clears the filter name, so a later certificate
    ''' selection shows only the tail.
    ''' </summary>
    Public Shared Sub SetFiltr_All()

        intFiltr = 0

        FGrid.CaptionVisible = False
        FGrid.CaptionText = ""

        strNameFiltr = ""

        Call Load_Grid(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_VO_ID)

    End Sub

    ''' <summary>
    ''' Each SetFiltr_ method follows one pattern: set the intFiltr code, show the caption as the
    ''' filter name plus the current certificate tail, and reload the grid with the current VO_ID.
    ''' </summary>
    Public Shared Sub SetFiltr_CurPS()

        intFiltr = 3

        FGrid.CaptionVisible = True

        strNameFiltr = " фильтр -> Валютные операции по текущему ПС"

        FGrid.CaptionText = strNameFiltr & strNameFiltrTail

        Call Load_Grid(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_VO_ID)

    End Sub

    Public Shared Sub SetFiltr_BezPS()

        intFiltr = 4

        FGrid.CaptionVisible = True

        strNameFiltr = " фильтр -> Валютные операции без ПС"

        FGrid.CaptionText = strNameFiltr & strNameFiltrTail

        Call Load_Grid(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_VO_ID)

    End Sub

    Private Sub MnuFiltrNotBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrNotBank.Click
        SetFiltr_NotBank()
    End Sub

    Public Shared Sub SetFiltr_NotBank()

        intFiltr = 1

        FGrid.CaptionVisible = True

        strNameFiltr = " фильтр -> Валютные операции из Справок, не представленных в Банк"

        FGrid.CaptionText = strNameFiltr & strNameFiltrTail

        Call Load_Grid(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_VO_ID)

    End Sub

    Private Sub MnuFiltrEnh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrEnh.Click
        SetFiltr_Enh()
    End Sub

    ''' <summary>
    ''' Shows the extended-filter dialog modally. The caption switches to the extended filter only
    ''' when blnEnhFiltrOn comes back True. This method itself neither sets intFiltr nor reloads the
    ''' grid.
    ''' </summary>
    Public Shared Sub SetFiltr_Enh()
        blnEnhFiltrOn = False

        Dim FrmFiltrSPR_VAL_OPR As New FrmFiltrSPR_VAL_OPR

        FrmFiltrSPR_VAL_OPR.ShowDialog()

        If blnEnhFiltrOn = True Then

            FGrid.CaptionVisible = True
            strNameFiltr = " фильтр -> Расширенный фильтр по валютным операциям"
            FGrid.CaptionText = strNameFiltr & strNameFiltrTail
        End If
    End Sub

    ''' <summary>
    ''' Builds a RowFilter from the extended-filter dialog's shared values. Each set value adds one
    ''' condition joined with AND, and each checked list becomes one parenthesised OR group. A
    ''' checked value absent from the loaded data is confirmed through CheckExistValueSPR_VAL_OPR;
    ''' if the user drops it, it is unchecked in the dialog and left out. When nothing is set, the
    ''' filter is empty and all rows show.
    ''' </summary>
    Public Shared Sub DefDVFromFilterSPR_VAL_OPR(ByRef DV As DataView)

        Dim n As Integer
        Dim strWHERE As String
        Dim flag_First_Value As Boolean = False
        Dim strVALP As String = ""

        strWHERE = ""

        ' BANK_ID

        If FrmFiltrSPR_VAL_OPR.pBANK_ID > 0 Then
            ' A BANK_ID of 0 or less means no bank was chosen.
            strWHERE = strWHERE & " BANK_ID = " & FrmFiltrSPR_VAL_OPR.pBANK_ID
        End If

        ' Дата подачи - с

        If FrmFiltrSPR_VAL_OPR.pDPRED_C.Trim.Length > 0 Then
            ' A connector is added only when a condition already precedes, so the expression never
            ' starts with AND.
            If strWHERE.Trim.Length > 0 Then
                strWHERE = strWHERE & " AND "
            End If
            ' Date bounds are inclusive on both ends.
            strWHERE = strWHERE & " D_PRED >= " & Common.FormatDateForDataView(FrmFiltrSPR_VAL_OPR.pDPRED_C.Trim)
        End If

        ' Дата подачи - по

        If FrmFiltrSPR_VAL_OPR.pDPRED_PO.Trim.Length > 0 Then
            If strWHERE.Trim.Length > 0 Then
                strWHERE = strWHERE & " AND "
            End If
            strWHERE = strWHERE & " D_PRED <= " & Common.FormatDateForDataView(FrmFiltrSPR_VAL_OPR.pDPRED_PO.Trim)
        End If

        ' Дата представления в  Банком - с

        If FrmFiltrSPR_VAL_OPR.pDPRED_BANK_C.Trim.Length > 0 Then
            If strWHERE.Trim.Length > 0 Then
                strWHERE = strWHERE & " AND "
            End If
            strWHERE = strWHERE & " D_PRED_BANK >= " & Common.FormatDateForDataView(FrmFiltrSPR_VAL_OPR.pDPRED_BANK_C.Trim)
        End If

        ' Дата представления в  Банком - по

        If FrmFiltrSPR_VAL_OPR.pDPRED_BANK_PO.Trim.Length > 0 Then
            If strWHERE.Trim.Length > 0 Then
                strWHERE = strWHERE & " AND "
            End If
            strWHERE = strWHERE & " D_PRED_BANK <= " & Common.FormatDateForDataView(FrmFiltrSPR_VAL_OPR.pDPRED_BANK_PO.Trim)
        End If

        ' Дата составления Справки - с

        If FrmFiltrSPR_VAL_OPR.pDDOC_C.Trim.Length > 0 Then
            If strWHERE.Trim.Length > 0 Then
                strWHERE = strWHERE & " AND "
            End If
            strWHERE = strWHERE & " D_SPR >= " & Common.FormatDateForDataView(FrmFiltrSPR_VAL_OPR.pDDOC_C.Trim)
        End If

        ' Дата составления Справки - по

        If FrmFiltrSPR_VAL_OPR.pDDOC_PO.Trim.Length > 0 Then
            If strWHERE.Trim.Length > 0 Then
                strWHERE = strWHERE & " AND "
            End If
            strWHERE = strWHERE & " D_SPR <= " & Common.FormatDateForDataView(FrmFiltrSPR_VAL_OPR.pDDOC_PO.Trim)
        End If

        ' Направление

        If FrmFiltrSPR_VAL_OPR.pNaprav > 0 Then
            If strWHERE.Trim.Length > 0 Then
                strWHERE = strWHERE & " and "
            End If
            ' DIRECTION is compared as text, so pNaprav is quoted.
            strWHERE = strWHERE & " DIRECTION = '" & FrmFiltrSPR_VAL_OPR.pNaprav & "'"
        End If

        ' Код вида валютной операции

        flag_First_Value = False
        ' If codes A and B are checked and both are present, this adds " ( KODOP = 'A' OR KODOP =
        ' 'B'" and the closing parenthesis follows the loop. The group opens on the first accepted
        ' value and closes only if one was accepted.
        For n = 0 To FrmFiltrSPR_VAL_OPR.pChkLstBoxKODOP.Items.Count - 1
            If FrmFiltrSPR_VAL_OPR.pChkLstBoxKODOP.GetItemChecked(n) = True Then
                If CheckExistValueSPR_VAL_OPR(FrmFiltrSPR_VAL_OPR.pChkLstBoxKODOP.Items(n).ToString.Trim, "KODOP", "Код вида валютной операции") = True Then
                    If flag_First_Value = False Then
                        If strWHERE.Trim.Length > 0 Then
                            strWHERE = strWHERE & " AND "
                        End If
                        strWHERE = strWHERE & " ( KODOP = '" & FrmFiltrSPR_VAL_OPR.pChkLstBoxKODOP.Items(n).ToString.Trim & "'"
                        flag_First_Value = True
                    Else
                        strWHERE = strWHERE & " OR KODOP = '" & FrmFiltrSPR_VAL_OPR.pChkLstBoxKODOP.Items(n).ToString.Trim & "'"
                    End If
                Else
                    ' Unchecking keeps the dialog consistent with the filter actually applied.
                    FrmFiltrSPR_VAL_OPR.pChkLstBoxKODOP.SetItemChecked(n, False)
                End If
            End If
        Next
        If flag_First_Value Then
            strWHERE = strWHERE & ")"
        End If

        ' Код валюты платежа

        flag_First_Value = False
        For n = 0 To FrmFiltrSPR_VAL_OPR.pChkLstBoxVALP.Items.Count - 1
            If FrmFiltrSPR_VAL_OPR.pChkLstBoxVALP.GetItemChecked(n) = True Then
                ' Only the first three characters of the item text are used as the currency code.
                strVALP = FrmFiltrSPR_VAL_OPR.pChkLstBoxVALP.Items(n).ToString.Trim.Substring(0, 3)
                If CheckExistValueSPR_VAL_OPR(strVALP, "VALP", "Код валюты платежа") = True Then
                    If flag_First_Value = False Then
                        If strWHERE.Trim.Length > 0 Then
                            strWHERE = strWHERE & " AND "
                        End If
                        strWHERE = strWHERE & " ( VALP = '" & strVALP & "'"
                        flag_First_Value = True
                    Else
                        strWHERE = strWHERE & " OR VALP = '" & strVALP & "'"
                    End If
                Else
                    FrmFiltrSPR_VAL_OPR.pChkLstBoxVALP.SetItemChecked(n, False)
                End If
            End If
        Next
        If flag_First_Value Then
            strWHERE = strWHERE & ")"
        End If

        ' Код валюты цены контракта

        flag_First_Value = False
        For n = 0 To FrmFiltrSPR_VAL_OPR.pChkLstBoxVALK.Items.Count - 1
            If FrmFiltrSPR_VAL_OPR.pChkLstBoxVALK.GetItemChecked(n) = True Then
                strVALP = FrmFiltrSPR_VAL_OPR.pChkLstBoxVALK.Items(n).ToString.Trim.Substring(0, 3)
                If CheckExistValueSPR_VAL_OPR(strVALP, "VALK", "Код валюты цены контракта (кредитного договора)") = True Then
                    If flag_First_Value = False Then
                        If strWHERE.Trim.Length > 0 Then
                            strWHERE = strWHERE & " AND "
                        End If
                        strWHERE = strWHERE & " ( VALK = '" & strVALP & "'"
                        flag_First_Value = True
                    Else
                        strWHERE = strWHERE & " OR VALK = '" & strVALP & "'"
                    End If
                Else
                    FrmFiltrSPR_VAL_OPR.pChkLstBoxVALK.SetItemChecked(n, False)
                End If
            End If
        Next
        If flag_First_Value Then
            strWHERE = strWHERE & ")"
        End If

        ' Сумма платежа - от

        If FrmFiltrSPR_VAL_OPR.pSUMP_C.Trim.Length > 0 Then
            If strWHERE.Trim.Length > 0 Then
                strWHERE = strWHERE & " and "
            End If
            ' Amount bounds are inclusive, and the dialog text goes through FormatSumForSQL before
            ' it enters the expression.
            strWHERE = strWHERE & " SUMP >= " & Common.FormatSumForSQL(FrmFiltrSPR_VAL_OPR.pSUMP_C.Trim)
        End If

        ' Сумма платежа - до

        If FrmFiltrSPR_VAL_OPR.pSUMP_PO.Trim.Length > 0 Then
            If strWHERE.Trim.Length > 0 Then
                strWHERE = strWHERE & " and "
            End If
            strWHERE = strWHERE & " SUMP <= " & Common.FormatSumForSQL(FrmFiltrSPR_VAL_OPR.pSUMP_PO.Trim)
        End If

        ' Сумма валютного контракта - от

        If FrmFiltrSPR_VAL_OPR.pSUMK_C.Trim.Length > 0 Then
            If strWHERE.Trim.Length > 0 Then
                strWHERE = strWHERE & " and "
            End If
            strWHERE = strWHERE & " SUMK >= " & Common.FormatSumForSQL(FrmFiltrSPR_VAL_OPR.pSUMK_C.Trim)
        End If

        ' Сумма валютного контракта - до

        If FrmFiltrSPR_VAL_OPR.pSUMK_PO.Trim.Length > 0 Then
            If strWHERE.Trim.Length > 0 Then
                strWHERE = strWHERE & " and "
            End If
            strWHERE = strWHERE & " SUMK <= " & Common.FormatSumForSQL(FrmFiltrSPR_VAL_OPR.pSUMK_PO.Trim)
        End If

        ' Номер ПС

        flag_First_Value = False
        For n = 0 To FrmFiltrSPR_VAL_OPR.pChkLstBoxPS.Items.Count - 1
            If FrmFiltrSPR_VAL_OPR.pChkLstBoxPS.GetItemChecked(n) = True Then
                ' N_PS items are used untrimmed, unlike the code lists above.
                If CheckExistValueSPR_VAL_OPR(FrmFiltrSPR_VAL_OPR.pChkLstBoxPS.Items(n).ToString, "N_PS", "Номер ПС") = True Then
                    If flag_First_Value = False Then
                        If strWHERE.Trim.Length > 0 Then
                            strWHERE = strWHERE & " and "
                        End If
                        strWHERE = strWHERE & " ( N_PS = '" & FrmFiltrSPR_VAL_OPR.pChkLstBoxPS.Items(n).ToString & "'"
                        flag_First_Value = True
                    Else
                        strWHERE = strWHERE & "  or   N_PS = '" & FrmFiltrSPR_VAL_OPR.pChkLstBoxPS.Items(n).ToString & "'"
                    End If
                Else
                    FrmFiltrSPR_VAL_OPR.pChkLstBoxPS.SetItemChecked(n, False)
                End If
            End If
        Next
        If flag_First_Value Then
            strWHERE = strWHERE & ")"
        End If

        ' An empty string removes any earlier RowFilter from the view.
        DV.RowFilter = strWHERE

    End Sub

    ''' <summary>
    ''' Returns True when some row of DS_SPR_Grid has a non-null strNameColumn equal to strValue
    ''' after trimming. Otherwise it asks whether to drop the condition: OK returns False so the
    ''' condition is dropped, and Cancel, the default button, returns True so it stays even though
    ''' nothing matches. When DS_SPR_Grid holds no tables, it returns False without asking.
    ''' </summary>
    Public Shared Function CheckExistValueSPR_VAL_OPR(ByVal strValue As String, ByVal strNameColumn As String, ByVal strNameColumnRus As String) As Boolean

        Dim answer As Integer
        Dim n As Integer
        Dim strSPR As String = "В выбранной справке"

        CheckExistValueSPR_VAL_OPR = False
        If Not (IsNothing(DS_SPR_Grid) Or DS_SPR_Grid.Tables.Count <= 0) Then
            For n = 0 To DS_SPR_Grid.Tables(0).Rows.Count - 1
                If Not (IsDBNull(DS_SPR_Grid.Tables(0).Rows(n).Item(strNameColumn))) Then
                    If DS_SPR_Grid.Tables(0).Rows(n).Item(strNameColumn).ToString.Trim = strValue.Trim Then
                        CheckExistValueSPR_VAL_OPR = True
                        Exit For
                    End If
                End If
            Next

            If CheckExistValueSPR_VAL_OPR = False Then
                ' A combo index of 0 or -1 means all of the participant's certificates were
                ' searched, so the message names the participant instead of the selected
                ' certificate.
                If FCombobox.SelectedIndex <= 0 Then
                    strSPR = "У текущего Участника ВЭД"
                End If
                answer = MsgBox("В расширенном фильтре по валютным операциям задано условие отбора информации:" & Chr(13) & Chr(10) & _
                                                        strNameColumnRus & " равен " & Chr(34) & strValue & Chr(34) & Chr(13) & Chr(10) & _
                                                        Chr(13) & Chr(10) & strSPR & " нет валютных операций, удовлетворяющих данному" & Chr(13) & Chr(10) & _
                                                        "условию отбора информации." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & _
                                                        "Исключить данное условие отбора информации из расширенного фильтра ?", _
                    MsgBoxStyle.OKCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Проверка допустимости указанных условий отбора информации")
                If answer = MsgBoxResult.Ok Then
                    CheckExistValueSPR_VAL_OPR = False
                Else
                    CheckExistValueSPR_VAL_OPR = True
                End If

            End If
        End If
    End Function

    Private Sub MnuFiltrCurPS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltrCurPS.Click
        SetFiltr_CurPS()
    End Sub

    Private Sub MnuFiltrBezPS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltrBezPS.Click
        SetFiltr_BezPS()
    End Sub

    Private Sub MnuFiltrWarn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltrWarn.Click
        SetFiltr_Warn()
    End Sub

    Private Sub MnuFiltrViol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltrViol.Click
        SetFiltr_Viol()
    End Sub

    Public Shared Sub SetFiltr_Warn()

        intFiltr = 5

        FGrid.CaptionVisible = True

        strNameFiltr = " фильтр -> Валютные операции с истекающим контрольным сроком"

        FGrid.CaptionText = strNameFiltr & strNameFiltrTail

        Call Load_Grid(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_VO_ID)

    End Sub

    Public Shared Sub SetFiltr_Viol()

        intFiltr = 6

        FGrid.CaptionVisible = True

        strNameFiltr = " фильтр -> Валютные операции с нарушением контрольного срока представления в Банк"

        FGrid.CaptionText = strNameFiltr & strNameFiltrTail

        Call Load_Grid(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_VO_ID)

    End Sub

#End Region

#Region " Картотека (проекты) "


    Private Sub MnuFiltrUnload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltrUnload.Click
        SetFiltr_Unload()
    End Sub

    Public Shared Sub SetFiltr_Unload()

        intFiltr = 7

        FGrid.CaptionVisible = True

        strNameFiltr = " фильтр -> Валютные операции, переданные в Банк (проекты)"

        FGrid.CaptionText = strNameFiltr & strNameFiltrTail

        Call Load_Grid(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_VO_ID)

    End Sub

#End Region

    ''' <summary>
    ''' A release on a column header saves the current VO_ID and the clicked column and sets
    ''' FlagForPaint. The repaint after sorting can then return to that row and column.
    ''' </summary>
    Private Sub GridSPR_VAL_OPR_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridSPR_VAL_OPR.MouseUp
        Dim myHit As DataGrid.HitTestInfo = FGrid.HitTest(e.X, e.Y)

        If myHit.Type = DataGrid.HitTestType.ColumnHeader Then
            FlagForPaint = True
            FrmSPR_VAL_OPRD.VO_ID_Saved = VELVATIX.REFRESH.GetCurSPR_VAL_OPR_VO_ID
            CurrentColumn = myHit.Column
        End If
    End Sub

End Class
End Namespace
