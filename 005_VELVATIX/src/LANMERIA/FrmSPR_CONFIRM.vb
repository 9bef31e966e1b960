' Shows the confirming-document rows of the current deal passport in a DataGrid, with a toolbar
' combobox listing the certificates returned for the current resident and passport. Load_Cmb fills
' the combo from a stored procedure; picking an entry runs Load_Grid, which queries again, applies
' the row filter chosen by intFiltr, rewrites TYPE codes as labels and returns to the remembered
' record. Shared fields hold the single instance's grid, combos and status panel so that shared
' methods called from other forms can reach them, and Load binds them before anything else runs.
' intStateFrm gates both loaders: they refresh only in states 0 and 1. Closing hides the form
' instead of disposing it, and Activated brings it back to a loadable state and reloads it.
Imports System.Data.SqlClient

Namespace LANMERIA
Public Class FrmSPR_CONFIRM
    ''' <summary>
    ''' Shared handles to the controls. FrmSPR_CONFIRM_Load assigns them, so any shared method that
    ''' touches them before the form has loaded finds Nothing.
    ''' </summary>
    Public Shared FGrid As System.Windows.Forms.DataGrid
    ''' <summary>
    ''' Table style for the grid. Load_Grid builds it only while it is Nothing, and the grid-setting
    ''' handlers rebuild it through SetTSForGrids. FTSColumnsCount travels with it into
    ''' GetColNumberByName and PositionInGrid4.
    ''' </summary>
    Public Shared FTS As DataGridTableStyle
    Public Shared FTSColumnsCount As Integer
    Public Shared FStatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' Display combo; FCombobox_ID holds the matching IDs at the same indexes. Both are filled
    ''' together in Load_Cmb, and cmbSPR_CONFIRM_SelectedIndexChanged copies the index across, so
    ''' the two lists must keep the same order.
    ''' </summary>
    Public Shared FCombobox As System.Windows.Forms.ComboBox
    Public Shared FCombobox_ID As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Load_Grid reads this on every reload. Each SetFiltr_* method sets it before calling
    ''' Load_Grid, which is why a menu choice takes effect at once.
    ''' </summary>
    Public Shared intFiltr As Integer = 0 'фильтр для грида: 0 - все, 1 - По текущему ПС и НЕ предоставленные в банк, 2 - расширенный фильтр, 3 - По текущему ПС и с распределением на Платежи,
    '4 - По текущему ПС и с истекающим контр сроком предоставления, 5 - По текущему ПС и с нарушением срока предоставления в Банк, 6 - По текущему ПС и переданные в Банк (проекты)
    Public Shared blnEnhFiltrOn As Boolean = False
    ''' <summary>
    ''' Load_Cmb and Load_Grid do nothing unless the state is 0 or 1. Calls from other forms while
    ''' this one is hidden (3, 4) or not yet created (-1) are therefore ignored.
    ''' </summary>
    Public Shared intStateFrm As Integer = -1  'Статус формы: -1 - Форма не создана, 0 - Форма загружена,
    '1 - форма свернута - FrmSPR_CONFIRM_Resize, 2 - форма была свернута и затем ее величина восстановлена - FrmSPR_CONFIRM_Resize,
    '3 - форма скрыта при закрытии из загруженного состояния, 4 - форма скрыта при закрытии из свернутого состояния - FrmSPR_CONFIRM_Closing
    Public Shared intFGridRowCount As Integer = 0
    ''' <summary>
    ''' Source of the combo entries; Load_Cmb clears and refills it on each call.
    ''' </summary>
    Public Shared DS_SPR As New DataSet
    ''' <summary>
    ''' Each Load_Grid call replaces this with its unfiltered result, so CheckExistValueSPR_CONFIRM
    ''' searches every fetched row, whatever the active filter hides.
    ''' </summary>
    Public Shared DS_SPR_Grid As New DataSet
    ''' <summary>
    ''' The grid caption is strNameFiltr followed by strNameFiltrTail. The tail is cleared in
    ''' Load_Cmb and set again by the combo selection handler.
    ''' </summary>
    Public Shared strNameFiltr As String = ""
    Public Shared strNameFiltrTail As String = " (по выбранной Справке)"
    ''' <summary>
    ''' Flipped by MnuColorOnOff_Click, which then rebuilds the table style. The popup handler uses
    ''' it to choose the menu item's label.
    ''' </summary>
    Public Shared Priz_Color As Boolean = True
    ''' <summary>
    ''' MouseUp sets these on a column-header click, and the next Paint uses them once to return to
    ''' the same record and column.
    ''' </summary>
    Private FlagForPaint As Boolean = False
    Private CurrentColumn As Integer


#Region " Методы работы с Формой "

    '
    '   Обработка события закрытия формы
    '

    Private Sub FrmSPR_CONFIRM_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' State 0 becomes 3; any other state, such as 1 (minimized), becomes 4. Activated later
        ' maps 3 back to 0 and 4 back to 1.
        If intStateFrm = 0 Then intStateFrm = 3 Else intStateFrm = 4 'Запоминаем статус формы до выхода
        RedirectMDIForm("FrmSPR_CONFIRM") 'перевод на главную страницу формы FrmSPR_CONFIRM
        ' Cancelling the close keeps this instance, and the shared control handles that point into
        ' it, alive for later reuse. Hide only makes the form look closed.
        e.Cancel = True 'отменяем закрытие формы
        Me.Hide() 'пристраиваем форму накуда подальше - типа закрыли
        DefEnabledToolBarGeneral()
        ' If the files form is showing data for a different form than the one now active, it is
        ' reloaded for that form.
        If (FrmFiles.strMDIFormForFiles.Trim.ToUpper <> strLastMDIForm.Trim.ToUpper) Then FrmFiles.Load_Grid(0, strLastMDIForm)
    End Sub

    '
    '   Обработка события загрузки формы
    '

    Private Sub FrmSPR_CONFIRM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The state must be 0 before Load_Cmb runs, because Load_Cmb does nothing in any other
        ' state. The shared handles below are also used by Load_Cmb, so they are bound before the
        ' call.
        intStateFrm = 0
        FGrid = GridSPR_CONFIRM
        FCombobox = cmbSPR_CONFIRM
        FCombobox_ID = cmbSPR_CONFIRM_ID
        FStatusBarPanel1 = StatusBarPanel1
        ' An ID of 0 is passed to PositionInCmb as the requested entry.
        Load_Cmb(0)
    End Sub

    '
    '   Обработка событий активизации формы
    '
    Private Sub FrmSPR_CONFIRM_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' The form's Tag is used as its name in strLastMDIForm. Closing and the files-form check
        ' compare against that name.
        strLastMDIForm = Me.Tag()
        ' A form reopened after being hidden gets its state back (3 to 0, 4 to 1) and reloads its
        ' combo, so the data is fresh. An ordinary activation only refreshes the toolbar.
        If intStateFrm = 3 Then 'Форма вернулась из скрытого состояния
            intStateFrm = 0
            Load_Cmb(0)
        ElseIf intStateFrm = 4 Then
            intStateFrm = 1
            Load_Cmb(0)
        Else 'если не ставили метку о закрытии формы, то ...
            DefEnabledToolBarGeneral()
        End If
        If (FrmFiles.strMDIFormForFiles.Trim.ToUpper <> strLastMDIForm.Trim.ToUpper) Then FrmFiles.Load_Grid(0, strLastMDIForm)
    End Sub


#End Region

#Region " Методы работы с заполнением данными справочника "
    '
    '   Изменение текущей записи в Гриде приводить к обновлению информации в заголовке текущей позиции Грида
    '

    Private Sub GridSPR_CONFIRM_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridSPR_CONFIRM.CurrentCellChanged
        ' Select highlights the whole row. CurrentRowIndex is -1 when the grid has no current row,
        ' so the guard skips that case.
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex) 'выделяем активную строку
        ' Status text is the 1-based position over the visible count. For example, the third row
        ' of 12 visible rows shows "3 / 12", and an empty grid shows "0 / 0".
        FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CType(FGrid.CurrentRowIndex + 1, String).ToString & " / " & intFGridRowCount.ToString)
        ' When the files form is attached to this form, it reloads so that it follows the newly
        ' selected record.
        If FrmFiles.strMDIFormForFiles.Trim.ToUpper = "FrmSPR_CONFIRM".Trim.ToUpper Then FrmFiles.Load_Grid(0, FrmFiles.strMDIFormForFiles)
    End Sub

    '
    '   Запуск формы просмотра карточки выбранной записи Грида
    '

    Private Sub GridSPR_CONFIRM_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridSPR_CONFIRM.DoubleClick
        ' The edit card opens only when at least one row is visible.
        If intFGridRowCount > 0 Then FrmMain.ButtonEditClick()
    End Sub

    '
    '   Обновление ширины панели статус бара и статуса формы
    '

    Private Sub FrmSPR_CONFIRM_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' In a single-line If, every statement after the colon belongs to the Then part.
        ' DefEnabledToolBarGeneral therefore runs only when the condition holds.
        StatusBarPanel1.Width = Me.Width()
        ' Minimizing sets state 1, which still lets the loaders run.
        If Me.WindowState = FormWindowState.Minimized Then intStateFrm = 1 : DefEnabledToolBarGeneral()
        ' Restoring or maximizing from state 1 returns the form to state 0. Other transitions
        ' leave the state unchanged.
        If (Me.WindowState = FormWindowState.Normal And intStateFrm = 1) Or (Me.WindowState = FormWindowState.Maximized And intStateFrm = 1) Then intStateFrm = 0 : DefEnabledToolBarGeneral()
    End Sub

#End Region

#Region " Методы построения контекстного меню "

    '
    '   Запуск добавления записи из контекстного меню 
    '

    Private Sub MnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAdd.Click
        FrmMain.ButtonAddClick()
    End Sub

    '
    '   Запуск редактирования записи из контекстного меню
    '

    Private Sub MnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuEdit.Click
        FrmMain.ButtonEditClick()
    End Sub

    '
    '   Запуск удаления записи из контекстного меню
    '

    Private Sub MnuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDel.Click
        FrmMain.ButtonDeleteClick()
    End Sub

    '
    '   Запуск локального поиска записи из контекстного меню
    '

    Private Sub MnuFindL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFindL.Click
        FrmMain.ButtonFindClick()
    End Sub

    '
    '   Определение доступности пунктов контекстного меню по кнопкам ToolBar
    '

    Private Sub CntMnuSpr_Confirm_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CntMnuSpr_Confirm.Popup
        ' The menu items copy the main toolbar's enabled flags, so the context menu and the
        ' toolbar offer the same actions.
        MnuAdd.Enabled = FrmMain.FToolBarAdd.Enabled()
        MnuEdit.Enabled = FrmMain.FToolBarEdit.Enabled()
        MnuDel.Enabled = FrmMain.FToolBarDelete.Enabled()
        MnuFindL.Enabled = FrmMain.FToolBarFind.Enabled
        MnuFindG.Enabled = True
        ' The distribution item starts disabled on every popup and is enabled only if rows exist
        ' and the current row passes the check below.
        MnuRSPR_CONFIRM_Oplata.Enabled = False
        ' AndAlso stops the row read when the grid is empty (CurrentRowIndex -1). KODD and
        ' DIRECTION are located by column name through GetColNumberByName, so a changed column
        ' order in the style does not matter.
        If intFGridRowCount > 0 AndAlso CheckSPR_CONFIRMForRaspredToOplata(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KODD")).ToString.Trim, FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "DIRECTION")).ToString.Trim) Then MnuRSPR_CONFIRM_Oplata.Enabled = True
        MnuFiltr.Enabled = FrmMain.FToolBarFiltr.Enabled
        MnuColor.Enabled = True
        ' The label names the action the next click performs: "Включить" while colouring is off,
        ' "Отключить" while it is on.
        If Priz_Color = False Then MnuColorOnOff.Text = "Включить" Else MnuColorOnOff.Text = "Отключить"
    End Sub

#End Region

#Region " Методы заполнения данными формы "
    '
    '   Процедура обновляет состав справочника Справок по подтверждающим документам ,
    '   постоянно находящемуся в Combobox в строке ToolBar
    '

    Shared Sub Load_Cmb(ByVal pID As Integer)
        Dim i As Integer
        Dim SelectCmd As String
        Dim TempAdapter As SqlDataAdapter
        ' Loads only while the form is loaded (0) or minimized (1).
        If intStateFrm = 0 Or intStateFrm = 1 Then
            FCombobox.Items.Clear()
            FCombobox_ID.Items.Clear()
            FCombobox_ID.Text = ""

            FGrid.CaptionText = strNameFiltr
            ' Clearing the tail puts the caption back to the bare filter name until a specific
            ' certificate is selected again.
            strNameFiltrTail = ""
            Try
                ' The connection is opened here and closed in Finally on every path. Load_Grid
                ' does not open it and relies on SqlDataAdapter.Fill to open a closed connection
                ' itself.
                gConString.Open()
                SelectCmd = "EXECUTE U_SPR_CONFIRM_SELECT @RESIDENT_ID = " & GetCurRESIDENT_ID().ToString & _
                            " , @PS_ID = " & GetCurPS_ID_From_Cmb().ToString
                TempAdapter = New SqlDataAdapter(SelectCmd, gConString)
                ' Clearing first stops the refill from adding duplicate rows on top of those from
                ' an earlier call.
                DS_SPR.Clear()
                TempAdapter.Fill(DS_SPR, "U_SPR_CONFIRM")
                ' The "all certificates" entry is added only when at least one certificate exists,
                ' with ID "0". With two certificates, the display combo holds the all-entry plus
                ' two certificates at indexes 0 to 2, and the ID combo holds "0" and the two
                ' SPR_IDs.
                If DS_SPR.Tables(0).Rows.Count > 0 Then
                    FCombobox.Items.Add("<все справки по текущему Паспорту сделки>")
                    FCombobox_ID.Items.Add("0")
                End If
                For i = 0 To DS_SPR.Tables(0).Rows.Count - 1
                    ' The entry text is the SPR_ID and the D_PRED date in dd.MM.yyyy. CDate raises
                    ' an error on a null D_PRED, and the Catch below reports it.
                    FCombobox.Items.Add("Справка № " & DS_SPR.Tables(0).Rows(i).Item("SPR_ID").ToString.Trim & _
                                                       "  от " & Format(CDate(DS_SPR.Tables(0).Rows(i).Item("D_PRED")), "dd.MM.yyyy"))
                    FCombobox_ID.Items.Add(DS_SPR.Tables(0).Rows(i).Item("SPR_ID"))
                Next
                ' PositionInCmb chooses the entry from the form state and pID. Any selection
                ' change it causes runs cmbSPR_CONFIRM_SelectedIndexChanged, which reloads the
                ' grid.
                PositionInCmb("FrmSPR_CONFIRM", intStateFrm, FCombobox, FCombobox_ID, pID)
                ' With no certificates there is no entry to select, so no selection event fires.
                ' The grid is loaded directly with zero keys instead.
                If DS_SPR.Tables(0).Rows.Count = 0 Then Load_Grid(0, 0, 0) 'не нашли записей в справочнике
            Catch ex As Exception
                MsgError("Ошибка чтения информации из таблицы U_SPR_CONFIRM." & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    '
    '   Процедура обновляет состав информации в Грид
    '

    Shared Sub Load_Grid(ByVal pID As Integer, ByVal pID2 As Integer, ByVal pID3 As Integer)
        Dim i As Integer
        Dim TempAdapter As SqlDataAdapter
        Dim SelectCmd As String
        ' Each call uses a new DataSet, which then becomes DS_SPR_Grid.
        Dim OneDS_SPR As New DataSet
        Dim DV As New DataView
        Dim NewRow As DataRow
        Dim strTERM As String
        If intStateFrm = 0 Or intStateFrm = 1 Then
            Try
                ' The certificate ID comes from the combo, so the query follows the combo
                ' selection. Resident and passport IDs are passed as quoted literals here, unlike
                ' in Load_Cmb.
                SelectCmd = "EXECUTE U_SPR_CONFIRM_SELECT_BY_ID  @RESIDENT_ID = '" & GetCurRESIDENT_ID().ToString & "', @PS_ID = '" & GetCurPS_ID_From_Cmb().ToString & _
                            "', @SPR_ID      = " & GetCurSPR_CONFIRM_ID_From_Cmb().ToString
                TempAdapter = New SqlDataAdapter(SelectCmd, gConString)
                TempAdapter.Fill(OneDS_SPR, "U_SPR_CONFIRM")
                ' The unfiltered result is kept so the extended filter can check whether a value
                ' occurs anywhere in it.
                DS_SPR_Grid = OneDS_SPR
                ' The grid is bound to this DefaultView, so the RowFilter set below decides which
                ' rows appear. An intFiltr value outside 0–6 leaves the filter empty, which shows
                ' every row.
                DV = OneDS_SPR.Tables(0).DefaultView
                Select Case intFiltr
                    Case 0 'все Документы
                        DV.RowFilter = ""
                    Case 1 'все Документы НЕ предоставленные в банк
                        ' Convert plus IsNull with a sentinel string matches exactly the rows
                        ' whose D_PRED_BANK is null.
                        DV.RowFilter = "Isnull(Convert(D_PRED_BANK, 'System.String'),'Null Column') = 'Null Column'"
                    Case 2 'расширенный фильтр
                        DefDVFromFilterSPR_CONFIRM(DV)
                    Case 3 'все Документы Распределенные на платежи
                        DV.RowFilter = "SUMK_RASP > 0"
                    Case 4 'все Документы с истекающим контрольным сроком предоставления
                        ' Matches rows not yet given to the bank whose DAYS_BEFORE_DATE_CHECK lies
                        ' between 0 and intWarnDays inclusive and whose DAYS_AFTER_DATE_CHECK is
                        ' null. With intWarnDays 5, a row with 3 days left is shown, while rows
                        ' with 6 or -1 are not.
                        DV.RowFilter = "Isnull(Convert(D_PRED_BANK, 'System.String'),'Null Column') = 'Null Column' AND DAYS_BEFORE_DATE_CHECK >= 0 AND DAYS_BEFORE_DATE_CHECK <= " & FrmReportViewer.intWarnDays.ToString.Trim & " AND DAYS_AFTER_DATE_CHECK is null"
                    Case 5 'все Документы по текущему ПС, предоставленные в Банк позднее контрольного срока предоставления
                        DV.RowFilter = "DAYS_AFTER_DATE_CHECK > 0"
                    Case 6 'все Документы по текущему ПС, находящиеся в проекте
                        DV.RowFilter = "D_PRED_BANK is null and D_UNLOAD is not null"
                End Select
                ' The old style is removed before binding and re-added afterwards.
                FGrid.TableStyles.Clear()
                FGrid.DataSource = DV
                ' Runs over every fetched row, including rows the filter hides, and rewrites TYPE
                ' values in the table itself. Only the exact values "1" to "4" change, so "2"
                ' becomes "2 - Импорт", while DBNull and other values stay as they are. TYPE must
                ' accept text; otherwise the assignment fails and the Catch reports it.
                For i = 0 To OneDS_SPR.Tables(0).Rows.Count - 1
                    NewRow = OneDS_SPR.Tables(0).Rows(i)
                    If Not IsDBNull(NewRow("TYPE")) Then
                        strTERM = NewRow("TYPE").ToString
                        If strTERM = "1" Then
                            NewRow("TYPE") = "1 - Экспорт"
                        ElseIf strTERM = "2" Then
                            NewRow("TYPE") = "2 - Импорт"
                        ElseIf strTERM = "3" Then
                            NewRow("TYPE") = "3 - Услуги резидента"
                        ElseIf strTERM = "4" Then
                            NewRow("TYPE") = "4 - Услуги нерезидента"
                        End If
                    End If
                Next
                ' The style is built only once. Later reloads reuse FTS until a menu handler
                ' rebuilds it.
                If FTS Is Nothing Then SetTSForGrids("FrmSPR_CONFIRM", "U_SPR_CONFIRM", FTS, FTSColumnsCount, gGridFrmSPR_CONFIRM, gGridFrmSPR_CONFIRM_Flag_User)
                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(FTS)
                intFGridRowCount = DV.Count 'количество найденных записей
                FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CType(FGrid.CurrentRowIndex + 1, String).ToString & " / " & intFGridRowCount.ToString)
                If FrmFiles.strMDIFormForFiles.Trim.ToUpper = "FrmSPR_CONFIRM".Trim.ToUpper Then FrmFiles.Load_Grid(0, FrmFiles.strMDIFormForFiles)
            Catch ex As Exception
                MsgError("Ошибка чтения информации из таблицы U_SPR_CONFIRM." & vbCrLf & ex.Message.ToString, "Справки о валютных операциях")
                ' Finally still closes the connection after Exit Sub, but the repositioning,
                ' toolbar and warning steps below are skipped when loading fails.
                Exit Sub
            Finally
                gConString.Close()
            End Try
            ' Finds the row whose NPP, SPR_ID, PS_ID and RESIDENT_ID match the given keys. It runs
            ' after the filter, so a record the filter now hides cannot be found.
            PositionInGrid4("FrmSPR_CONFIRM", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "NPP", pID2, "SPR_ID", pID, "PS_ID", pID3, "RESIDENT_ID", GetCurRESIDENT_ID)
            DefEnabledToolBarGeneral()
            ' Toolbar state and warnings are refreshed last, once the grid holds the new rows.
            FrmMain.CheckWarning()
        End If
    End Sub

    '
    '   Перерисовка грида: выделение активной строки и восстановление позиции в гриде после щелчка по заголовку столбца
    '

    Private Sub GridSPR_CONFIRM_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridSPR_CONFIRM.Paint
        ' Runs on every repaint, so the current row stays highlighted after any redraw.
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex) 'выделяем активную строку
        ' After a header click re-sorts the grid, this restores the record saved by MouseUp and
        ' the clicked column. Resetting the flag makes this happen once per click rather than on
        ' every repaint.
        If FlagForPaint Then
            PositionInGrid4("FrmSPR_CONFIRM", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "NPP", FrmSPR_CONFIRMD.NPP_Saved, "SPR_ID", FrmSPR_CONFIRMD.SPR_ID_Saved, "PS_ID", FrmSPR_CONFIRMD.PS_ID_Saved, "RESIDENT_ID", GetCurRESIDENT_ID)
            FGrid.CurrentCell = New DataGridCell(FGrid.CurrentRowIndex, CurrentColumn)
            FlagForPaint = False
        End If
    End Sub

#End Region

#Region " Методы настройки формы "
    '
    '   Изменение пользовательских настроек грида из контекстного меню
    '

    Private Sub MnuTunGrid_User_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click
        ' Acts only when switching from default to user settings, so clicking the already checked
        ' item does nothing.
        If Not MnuTunGrid_User.Checked Then
            MnuTunGrid_User.Checked = True
            MnuTunGrid_Default.Checked = False
            gGridFrmSPR_CONFIRM_Flag_User = True
            SetTSForGrids("FrmSPR_CONFIRM", "U_SPR_CONFIRM", FTS, FTSColumnsCount, gGridFrmSPR_CONFIRM, gGridFrmSPR_CONFIRM_Flag_User)
        End If
    End Sub

    '
    '   Изменение на настройки грида по умолчанию из контекстного меню
    '

    Private Sub MnuTunGrid_Default_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click
        ' The user's current column widths are saved before the default layout replaces them, so
        ' they are not lost.
        If gGridFrmSPR_CONFIRM_Flag_User Then
            SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmSPR_CONFIRM)
        End If
        MnuTunGrid_Default.Checked = True
        MnuTunGrid_User.Checked = False
        gGridFrmSPR_CONFIRM_Flag_User = False
        SetTSForGrids("FrmSPR_CONFIRM", "U_SPR_CONFIRM", FTS, FTSColumnsCount, gGridFrmSPR_CONFIRM, gGridFrmSPR_CONFIRM_Flag_User)
    End Sub

    '
    '   Настройки диалога фиксации новых пользовательских настроек грида
    '

    Private Sub MnuTunGrid_Mod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click
        ' Widths are saved first so the tuning dialog works with the layout on screen.
        If gGridFrmSPR_CONFIRM_Flag_User Then
            SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmSPR_CONFIRM)
        End If
        Dim frmDlgTSTuning As New FrmTSGridsTuning
        frmDlgTSTuning.ShowDialog()
        frmDlgTSTuning.Dispose()
        ' The modal dialog may change the global user/default flag, so the menu checks are synced
        ' from it afterwards.
        MnuTunGrid_User.Checked = gGridFrmSPR_CONFIRM_Flag_User
        MnuTunGrid_Default.Checked = Not gGridFrmSPR_CONFIRM_Flag_User
    End Sub

    ''' <summary>
    ''' Runs on user picks and on programmatic changes made by PositionInCmb.
    ''' </summary>
    Private Sub cmbSPR_CONFIRM_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSPR_CONFIRM.SelectedIndexChanged
        ' This relies on both combos having been filled in the same order in Load_Cmb.
        FCombobox_ID.SelectedIndex = FCombobox.SelectedIndex
        ' Index 0 is the "all certificates" entry and -1 means nothing is selected; both leave the
        ' caption without the tail.
        If FCombobox.SelectedIndex > 0 Then
            strNameFiltrTail = " (по выбранной Справке)"
        Else
            strNameFiltrTail = ""
        End If
        FGrid.CaptionText = strNameFiltr & strNameFiltrTail
        ' Reloads with the current row's keys so the cursor can return to the same record.
        Load_Grid(GetCurSPR_CONFIRM_ID, GetCurSPR_CONFIRM_NPP, GetCurSPR_CONFIRM_PS_ID)
    End Sub

#End Region

#Region " Построение отчетов "

    '
    '   Процедура запуска просмотра отчёта по выбранной Справке
    '

    Public Shared Sub ViewSPR()
        Dim SPR_CONFIRM_ID As Integer
        Dim FrmReport As FrmReportViewer
        If GetCurSPR_CONFIRM_ID() = 0 And GetCurSPR_CONFIRM_ID_From_Cmb() = 0 Then
            ' 48 is the exclamation-icon message box with only an OK button.
            MsgBox("Выберите справку для просмотра", 48, "Просмотр Справки о подтверждающих документах")
            Exit Sub
        End If
        If GetCurSPR_CONFIRM_ID_From_Cmb() > 0 Then SPR_CONFIRM_ID = GetCurSPR_CONFIRM_ID_From_Cmb() Else SPR_CONFIRM_ID = GetCurSPR_CONFIRM_ID()
        FrmReport = New FrmReportViewer
        FrmReport.Text = "Справка о подтверждающих документах"
        ' The viewer is shown before Print_SPR_CONFIRM is called with mode 0.
        FrmReport.Show()
        FrmReportViewer.Print_SPR_CONFIRM(0, SPR_CONFIRM_ID, GetCurPS_ID_From_Cmb(), GetCurRESIDENT_ID())
    End Sub

    '
    '   Процедура запуска печати отчёта по выбранной Справке
    '

    Public Shared Sub PrintSPR()
        Dim SPR_CONFIRM_ID As Integer
        If GetCurSPR_CONFIRM_ID() = 0 And GetCurSPR_CONFIRM_ID_From_Cmb() = 0 Then
            MsgBox("Выберите справку для печати", 48, "Печать Справки о подтверждающих документах")
            Exit Sub
        End If
        If GetCurSPR_CONFIRM_ID_From_Cmb() > 0 Then SPR_CONFIRM_ID = GetCurSPR_CONFIRM_ID_From_Cmb() Else SPR_CONFIRM_ID = GetCurSPR_CONFIRM_ID()
        FrmReportViewer.Print_SPR_CONFIRM(1, SPR_CONFIRM_ID, GetCurPS_ID_From_Cmb(), GetCurRESIDENT_ID())
    End Sub

#End Region

#Region " Методы включения цветовой поддержки "
    '
    '   Процедура выводит информацию по пунктам условных обозначений при разукрашивании различными цветами строк Грида
    '

    Private Sub MnuColorShowLeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuColorShowLeg.Click
        Dim DLGLegenda As New FrmLegenda_SPR_PD
        DLGLegenda.ShowDialog()
    End Sub

    '
    '   Процедура включения/отключения цветовой поддержки
    '

    Private Sub MnuColorOnOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuColorOnOff.Click
        ' The flag is flipped first, user widths are saved, and then the style is rebuilt.
        Priz_Color = Not Priz_Color
        If gGridFrmSPR_CONFIRM_Flag_User Then
            SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmSPR_CONFIRM)
        End If
        SetTSForGrids("FrmSPR_CONFIRM", "U_SPR_CONFIRM", FTS, FTSColumnsCount, gGridFrmSPR_CONFIRM, gGridFrmSPR_CONFIRM_Flag_User)
    End Sub

#End Region

#Region " Методы работы с вызовом отчета в MenuItem "
    '   Выводим на просмотр выбранную Справку из контекстного меню
    Private Sub MnuView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuView.Click
        ViewSPR()
    End Sub

    '   Печатаем выбранную Справку из контекстного меню 
    Private Sub MnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrint.Click
        PrintSPR()
    End Sub
#End Region

#Region " Методы работы с фильтром "
    '
    '   Процедура фильтрации содержимого грида по выводу всех ПД по текущему ПС из контекстного меню
    '

    Private Sub MnuFiltrAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrAll.Click
        SetFiltr_All()
    End Sub

    ''' <summary>
    ''' The "all" filter hides the caption and clears the filter name, then reloads with the current
    ''' row's keys.
    ''' </summary>
    Public Shared Sub SetFiltr_All()
        intFiltr = 0
        FGrid.CaptionVisible = False
        FGrid.CaptionText = ""
        strNameFiltr = ""
        Load_Grid(GetCurSPR_CONFIRM_ID, GetCurSPR_CONFIRM_NPP, GetCurSPR_CONFIRM_PS_ID)
    End Sub

    '
    '   Процедура фильтрации содержимого грида по выводу ПД из Справок, не представленных в Банк, из контекстного меню
    '

    Private Sub MnuFiltrNotBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrNotBank.Click
        SetFiltr_NotBank()
    End Sub

    ''' <summary>
    ''' Every simple filter setter follows the same pattern: set intFiltr, show the caption with the
    ''' current tail, then reload so the new RowFilter applies.
    ''' </summary>
    Public Shared Sub SetFiltr_NotBank()
        intFiltr = 1
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД по текущему ПС из Справок, не представленных в Банк"
        FGrid.CaptionText = strNameFiltr & strNameFiltrTail
        Load_Grid(GetCurSPR_CONFIRM_ID, GetCurSPR_CONFIRM_NPP, GetCurSPR_CONFIRM_PS_ID)
    End Sub

    '
    '   Процедура фильтрации содержимого грида по выводу ПД в расширенном фильтре
    '

    Private Sub MnuFiltrEnh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrEnh.Click
        SetFiltr_Enh()
    End Sub

    ''' <summary>
    ''' Only the caption changes here, and only if blnEnhFiltrOn is True once the modal dialog
    ''' returns. This method neither sets intFiltr nor reloads the grid.
    ''' </summary>
    Public Shared Sub SetFiltr_Enh()
        Dim DLGEnhFiltr As FrmFiltrSPR_CONFIRM
        blnEnhFiltrOn = False
        DLGEnhFiltr = New FrmFiltrSPR_CONFIRM
        DLGEnhFiltr.ShowDialog()
        If blnEnhFiltrOn Then
            FGrid.CaptionVisible = True
            strNameFiltr = " фильтр -> Расширенный фильтр по ПД по текущему ПС"
            FGrid.CaptionText = strNameFiltr & strNameFiltrTail
        End If
    End Sub

    '
    '   Запуск фильтрации содержимого грида по заданным условиям отбора информации указанным в расширенном фильтре 
    '

    Public Shared Sub DefDVFromFilterSPR_CONFIRM(ByRef DV As DataView)
        Dim I As Integer
        Dim blnFlag As Boolean = False 'показала наличие/отсутствие применения фильтрации по основным условиям
        Dim strI As String = ""
        Dim strWhere As String = ""
        ' A bank condition is added only for a positive ID, so 0 means no bank condition.
        If FrmFiltrSPR_CONFIRM.pBANK_ID > 0 Then strWhere = strWhere & " BANK_ID = '" & CStr(FrmFiltrSPR_CONFIRM.pBANK_ID) & "'"
        If FrmFiltrSPR_CONFIRM.pDPRED_C.Trim.Length > 0 Then
            If strWhere.Trim.Length > 0 Then strWhere = strWhere & " AND "
            ' The formatted date is appended as is, so it must already be a valid literal for a
            ' DataView filter.
            strWhere = strWhere & " D_PRED >= " & FormatDateForSQL(FrmFiltrSPR_CONFIRM.pDPRED_C.Trim)
        End If
        If FrmFiltrSPR_CONFIRM.pDPRED_PO.Trim.Length > 0 Then
            If strWhere.Trim.Length > 0 Then strWhere = strWhere & " AND "
            strWhere = strWhere & " D_PRED <= " & FormatDateForSQL(FrmFiltrSPR_CONFIRM.pDPRED_PO.Trim)
        End If
        If FrmFiltrSPR_CONFIRM.pDPRED_BANK_C.Trim.Length > 0 Then
            If strWhere.Trim.Length > 0 Then strWhere = strWhere & " AND "
            strWhere = strWhere & " D_PRED_BANK >= " & FormatDateForSQL(FrmFiltrSPR_CONFIRM.pDPRED_BANK_C.Trim)
        End If
        If FrmFiltrSPR_CONFIRM.pDPRED_BANK_PO.Trim.Length > 0 Then
            If strWhere.Trim.Length > 0 Then strWhere = strWhere & " AND "
            strWhere = strWhere & " D_PRED_BANK <= " & FormatDateForSQL(FrmFiltrSPR_CONFIRM.pDPRED_BANK_PO.Trim)
        End If
        If FrmFiltrSPR_CONFIRM.pDDOC_C.Trim.Length > 0 Then
            If strWhere.Trim.Length > 0 Then strWhere = strWhere & " AND "
            strWhere = strWhere & " D_DOC >= " & FormatDateForSQL(FrmFiltrSPR_CONFIRM.pDDOC_C.Trim)
        End If
        If FrmFiltrSPR_CONFIRM.pDDOC_PO.Trim.Length > 0 Then
            If strWhere.Trim.Length > 0 Then strWhere = strWhere & " AND "
            strWhere = strWhere & " D_DOC <= " & FormatDateForSQL(FrmFiltrSPR_CONFIRM.pDDOC_PO.Trim)
        End If
        blnFlag = False
        ' blnFlag records whether the "(" of this group has been written, so the first accepted
        ' value opens the group and later ones add "OR".
        For I = 0 To FrmFiltrSPR_CONFIRM.pChkLstBoxKODD.Items.Count - 1
            If FrmFiltrSPR_CONFIRM.pChkLstBoxKODD.GetItemChecked(I) Then
                ' A checked value missing from the fetched data goes to the user. If they choose
                ' to drop it, it is unchecked in the dialog's list so it stays out of later runs
                ' as well.
                If CheckExistValueSPR_CONFIRM(FrmFiltrSPR_CONFIRM.pChkLstBoxKODD.Items(I).ToString.Trim, "KODD", "Код вида документа") Then
                    If blnFlag = False Then
                        If strWhere.Trim.Length > 0 Then strWhere = strWhere & " AND "
                        strWhere = strWhere & " ( KODD = '" & FrmFiltrSPR_CONFIRM.pChkLstBoxKODD.Items(I).ToString.Trim & "'"
                        blnFlag = True
                    Else
                        strWhere = strWhere & " OR KODD = '" & FrmFiltrSPR_CONFIRM.pChkLstBoxKODD.Items(I).ToString.Trim & "'"
                    End If
                Else
                    FrmFiltrSPR_CONFIRM.pChkLstBoxKODD.SetItemChecked(I, False)
                End If
            End If
        Next I
        ' The group is closed only if one was opened. If every checked value was dropped, no
        ' parentheses are written at all.
        If blnFlag = True Then strWhere = strWhere & ")"
        blnFlag = False
        For I = 0 To FrmFiltrSPR_CONFIRM.pChkLstBoxVALP.Items.Count - 1
            If FrmFiltrSPR_CONFIRM.pChkLstBoxVALP.GetItemChecked(I) Then
                ' The first three characters of the item text are used as the currency code. An
                ' item shorter than three characters makes Substring fail.
                strI = FrmFiltrSPR_CONFIRM.pChkLstBoxVALP.Items(I).ToString.Trim.Substring(0, 3)
                If CheckExistValueSPR_CONFIRM(strI, "VALP", "Код валюты документа") Then
                    If blnFlag = False Then
                        If strWhere.Trim.Length > 0 Then strWhere = strWhere & " AND "
                        strWhere = strWhere & " ( VALP = '" & strI & "'"
                        blnFlag = True
                    Else
                        strWhere = strWhere & " OR VALP = '" & strI & "'"
                    End If
                Else
                    FrmFiltrSPR_CONFIRM.pChkLstBoxVALP.SetItemChecked(I, False)
                End If
            End If
        Next I
        If blnFlag = True Then strWhere = strWhere & ")"

        blnFlag = False
        ' Same grouping as the document-currency block, applied to the contract-currency column.
        For I = 0 To FrmFiltrSPR_CONFIRM.pChkLstBoxVALK.Items.Count - 1
            If FrmFiltrSPR_CONFIRM.pChkLstBoxVALK.GetItemChecked(I) Then
                strI = FrmFiltrSPR_CONFIRM.pChkLstBoxVALK.Items(I).ToString.Trim.Substring(0, 3)
                If CheckExistValueSPR_CONFIRM(strI, "VALK", "Код валюты цены контракта") Then
                    If blnFlag = False Then
                        If strWhere.Trim.Length > 0 Then strWhere = strWhere & " AND "
                        strWhere = strWhere & " ( VALK = '" & strI & "'"
                        blnFlag = True
                    Else
                        strWhere = strWhere & " OR VALK = '" & strI & "'"
                    End If
                Else
                    FrmFiltrSPR_CONFIRM.pChkLstBoxVALK.SetItemChecked(I, False)
                End If
            End If
        Next I
        If blnFlag = True Then strWhere = strWhere & ")"

        ' Sum bounds go through FormatSumForSQL and are appended without quotes. Lowercase "and"
        ' works the same, since filter keywords ignore case.
        If FrmFiltrSPR_CONFIRM.pSUMP_C.Trim.Length > 0 Then
            If strWhere.Trim.Length > 0 Then strWhere = strWhere & " and "
            strWhere = strWhere & " SUMP >= " & FormatSumForSQL(FrmFiltrSPR_CONFIRM.pSUMP_C.Trim)
        End If
        If FrmFiltrSPR_CONFIRM.pSUMP_PO.Trim.Length > 0 Then
            If strWhere.Trim.Length > 0 Then strWhere = strWhere & " and "
            strWhere = strWhere & " SUMP <= " & FormatSumForSQL(FrmFiltrSPR_CONFIRM.pSUMP_PO.Trim)
        End If
        If FrmFiltrSPR_CONFIRM.pSUMK_C.Trim.Length > 0 Then
            If strWhere.Trim.Length > 0 Then strWhere = strWhere & " and "
            strWhere = strWhere & " SUMK >= " & FormatSumForSQL(FrmFiltrSPR_CONFIRM.pSUMK_C.Trim)
        End If
        If FrmFiltrSPR_CONFIRM.pSUMK_PO.Trim.Length > 0 Then
            If strWhere.Trim.Length > 0 Then strWhere = strWhere & " and "
            strWhere = strWhere & " SUMK <= " & FormatSumForSQL(FrmFiltrSPR_CONFIRM.pSUMK_PO.Trim)
        End If
        ' Setting RowFilter reapplies the view at once; an empty string removes the filtering.
        DV.RowFilter = strWhere
    End Sub

    '
    '   Функция проверки наличия в выводимой информации записей удовлетворяющих 
    '   проверяемому условию указанному в расширенном фильтре по
    '   выбранной справке
    '

    Public Shared Function CheckExistValueSPR_CONFIRM(ByVal strValue As String, ByVal strNameColumn As String, ByVal strNameColumnRus As String) As Boolean
        Dim intButtonSelect As Integer
        Dim i As Integer
        Dim strLabel As String = "По текущему ПС и выбранной справке"
        CheckExistValueSPR_CONFIRM = False
        ' With no table loaded, it returns False without asking.
        If IsNothing(DS_SPR_Grid) Or DS_SPR_Grid.Tables.Count <= 0 Then Exit Function
        For i = 0 To DS_SPR_Grid.Tables(0).Rows.Count - 1
            If Not IsDBNull(DS_SPR_Grid.Tables(0).Rows.Item(i).Item(strNameColumn)) Then
                If DS_SPR_Grid.Tables(0).Rows.Item(i).Item(strNameColumn).ToString.Trim = strValue.Trim Then
                    CheckExistValueSPR_CONFIRM = True
                    Exit For
                End If
            End If
        Next i
        If Not CheckExistValueSPR_CONFIRM Then
            ' The message mentions the selected certificate only when a specific one is chosen
            ' (index above 0).
            If FCombobox.SelectedIndex <= 0 Then strLabel = "По текущему ПС"
            ' 289 is OK/Cancel with a question icon and Cancel as the default button. OK gives
            ' False, which drops the condition, and Cancel gives True, which keeps it even though
            ' no row matches.
            intButtonSelect = MsgBox("В расширенном фильтре по ПД задано условие отбора информации:" & vbCrLf & strNameColumnRus & " равен " & Chr(34) & strValue & Chr(34) & vbCrLf & vbCrLf & strLabel & " нет ПД, удовлетворяющих данному" & vbCrLf & "условию отбора информации." & vbCrLf & vbCrLf & "Исключить данное условие отбора информации из расширенного фильтра ?", 289, "Проверка допустимости указанных условий отбора информации")
            If intButtonSelect = vbOK Then
                CheckExistValueSPR_CONFIRM = False
            Else
                CheckExistValueSPR_CONFIRM = True
            End If
        End If
    End Function
#End Region

#Region " Поиск глобальный "
    '
    '   Процедура запуска функции глобального поиска
    '

    Public Shared Sub FindG()
        ' Opens the global search as a modal dialog.
        Dim FrmFind As FrmFindConfirm
        FrmFind = New FrmFindConfirm
        FrmFind.ShowDialog()
    End Sub

    '
    '   Процедура запуска функции глобального поиска из контекстного меню
    '

    Private Sub MnuFindG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFindG.Click
        FindG()
    End Sub

#End Region

    Private Sub MnuFiltrRaspredOplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrRaspredOplata.Click
        SetFiltr_RaspredOplata()
    End Sub

    ''' <summary>
    ''' Filter 3 keeps rows with SUMK_RASP above 0.
    ''' </summary>
    Public Shared Sub SetFiltr_RaspredOplata()
        intFiltr = 3
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД по текущему ПС с распределением на Платежи"
        FGrid.CaptionText = strNameFiltr & strNameFiltrTail
        Load_Grid(GetCurSPR_CONFIRM_ID, GetCurSPR_CONFIRM_NPP, GetCurSPR_CONFIRM_PS_ID)
    End Sub

    Private Sub MnuRSPR_CONFIRM_Oplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRSPR_CONFIRM_Oplata.Click
        RunRaspredSPR_CONFIRMToOplata()
    End Sub

    ''' <summary>
    ''' The current row's resident, passport, certificate and NPP keys are written to the dialog
    ''' class's shared fields before the modal dialog opens, so it starts on the same record.
    ''' </summary>
    Public Shared Sub RunRaspredSPR_CONFIRMToOplata()
        Dim FrmSPR_CONFIRMOplata As FrmRaspSPR_CONFIRMOplata
        FrmSPR_CONFIRMOplata = New FrmRaspSPR_CONFIRMOplata()
        FrmRaspSPR_CONFIRMOplata.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
        FrmRaspSPR_CONFIRMOplata.PS_ID_Saved = GetCurSPR_CONFIRM_PS_ID()
        FrmRaspSPR_CONFIRMOplata.SPR_ID_Saved = GetCurSPR_CONFIRM_ID()
        FrmRaspSPR_CONFIRMOplata.NPP_Saved = GetCurSPR_CONFIRM_NPP()
        FrmSPR_CONFIRMOplata.ShowDialog()
    End Sub

    Private Sub MnuFiltrWarn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrWarn.Click
        SetFiltr_Warn()
    End Sub

    Private Sub MnuFiltrViol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrViol.Click
        SetFiltr_Viol()
    End Sub

    ''' <summary>
    ''' Filter 4: documents not yet given to the bank whose control deadline falls within the
    ''' warning window.
    ''' </summary>
    Public Shared Sub SetFiltr_Warn()
        intFiltr = 4
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД по текущему ПС с истекающим контрольным сроком"
        FGrid.CaptionText = strNameFiltr & strNameFiltrTail
        Load_Grid(GetCurSPR_CONFIRM_ID, GetCurSPR_CONFIRM_NPP, GetCurSPR_CONFIRM_PS_ID)
    End Sub

    ''' <summary>
    ''' Filter 5: rows with DAYS_AFTER_DATE_CHECK above 0.
    ''' </summary>
    Public Shared Sub SetFiltr_Viol()
        intFiltr = 5
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД по текущему ПС с нарушением Положения ЦБ России № 258-П пункт 2.4 "
        FGrid.CaptionText = strNameFiltr & strNameFiltrTail
        Load_Grid(GetCurSPR_CONFIRM_ID, GetCurSPR_CONFIRM_NPP, GetCurSPR_CONFIRM_PS_ID)
    End Sub

    Private Sub MnuFiltrUnload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrUnload.Click
        SetFiltr_Unload()
    End Sub

    ''' <summary>
    ''' Filter 6: rows with no bank date but with D_UNLOAD set.
    ''' </summary>
    Public Shared Sub SetFiltr_Unload()
        intFiltr = 6
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД по текущему ПС, переданные в Банк (проекты)"
        FGrid.CaptionText = strNameFiltr & strNameFiltrTail
        Load_Grid(GetCurSPR_CONFIRM_ID, GetCurSPR_CONFIRM_NPP, GetCurSPR_CONFIRM_PS_ID)
    End Sub

    ''' <summary>
    ''' Only a click on a column header saves state. The current row's keys go into
    ''' FrmSPR_CONFIRMD's shared fields and the column into CurrentColumn, so that the next Paint
    ''' can return to the same record after the grid reorders.
    ''' </summary>
    Private Sub GridSPR_CONFIRM_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridSPR_CONFIRM.MouseUp
        Dim HTI As System.Windows.Forms.DataGrid.HitTestInfo = FGrid.HitTest(e.X, e.Y)

        If HTI.Type = DataGrid.HitTestType.ColumnHeader Then

            FlagForPaint = True

            FrmSPR_CONFIRMD.PS_ID_Saved = GetCurSPR_CONFIRM_PS_ID()
            FrmSPR_CONFIRMD.SPR_ID_Saved = GetCurSPR_CONFIRM_ID()
            FrmSPR_CONFIRMD.NPP_Saved = GetCurSPR_CONFIRM_NPP()

            CurrentColumn = HTI.Column

        End If
    End Sub
End Class
End Namespace
