' Shows a journal of unloads filtered by resident, bank and a date range, fetched through the
' U_JOURNAL_UNLOAD_SELECT stored procedure into a DataGrid. Load fills both combos and the
' datasets behind them, which DefParam later maps back to IDs, and then FillGrid runs the query;
' filter, clear, delete and repeat also refresh by calling FillGrid. The grid's table style lives
' in shared fields: it is built on the first fill, reused after that, re-tuned through the context
' menu and saved when the form closes. Delete and repeat read the key columns of the current row,
' call U_JOURNAL_UNLOAD_DELETE or U_JOURNAL_UNLOAD_UPDATE, and branch on the RC value in the first
' returned row. FillGrid, Del and Repeat each close gConString in a Finally block.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.IO

Namespace VELVATIX
Public Class FrmUnload_Jour

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Load points this at GridUnload_Jour, and every grid operation in the form goes through it.
    ''' </summary>
    Public Shared FGrid As DataGrid
    ''' <summary>
    ''' FillGrid gets this style from TSGrids.SetTSForGrids only while it is Nothing and reuses it
    ''' on later fills, so column settings survive each refresh.
    ''' </summary>
    Public Shared tsGrid As DataGridTableStyle    ' описатель стиля таблицы
    ''' <summary>
    ''' Passed together with tsGrid to every TSGrids call, including the lookups that turn a column
    ''' name into a column index.
    ''' </summary>
    Public Shared tsGridColumnsCount As Integer = 0
    ''' <summary>
    ''' Row count of the last fill. It drives the "current / total" label and whether the row
    ''' buttons are enabled.
    ''' </summary>
    Public Shared intGridRowCount As Integer = 0

    Public Shared Grid_Priz_Color As Boolean = True
    ''' <summary>
    ''' Rows line up with combo items shifted by one, because item 0 is the "&lt; все &gt;"
    ''' placeholder. DefParam depends on that offset.
    ''' </summary>
    Private DS_Residents As New DataSet
    Private DS_Banks As New DataSet

    ''' <summary>
    ''' DefParam fills these as SQL text. The IDs hold a value or the literal NULL, and the dates
    ''' hold the typed text or "" for no bound.
    ''' </summary>
    Private sRESIDENT_ID As String = ""
    Private sBANK_ID As String = ""
    Private sD_UNLOAD_C As String = ""
    Private sD_UNLOAD_PO As String = ""

    ''' <summary>
    ''' If either list fails to load, the method leaves early and the grid is never filled.
    ''' </summary>
    Private Sub FrmUnload_Jour_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ret As Integer

        FGrid = GridUnload_Jour

        cmbResidents.Items.Clear()
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()

        ret = VK.Read_Residents(cmbResidents, DS_Residents)
        ' If the read fails, the method returns before the banks are loaded and the grid is filled.
        If ret <> 0 Then
            cmbResidents.Items.Clear()
            btnFindResident.Enabled = False
            Exit Sub
        Else
            ' Index 0 is the placeholder, so DefParam starts with no resident filter (NULL).
            cmbResidents.SelectedIndex = 0
        End If

        cmbBanks.Items.Clear()
        cmbBanks.Items.Add("< все >")
        ' Same pattern as for residents. On failure the bank combo is left empty and no fill
        ' happens.
        ret = VK.Read_Banks_DS(cmbBanks, DS_Banks)
        If ret <> 0 Then
            cmbBanks.Items.Clear()
            Exit Sub
        Else
            cmbBanks.SelectedIndex = 0
        End If

        ' начальная конфигурация грида
        tsGrid = Nothing

        ' tsGrid was just reset to Nothing, so this first fill builds the table style from
        ' scratch.
        Call FillGrid(0, 0, "")
    End Sub


    ''' <summary>
    ''' The three parameters are the key of a row to return to after reloading. Every caller passes
    ''' 0, 0, "" except Repeat, which passes the row it changed.
    ''' </summary>
    Private Sub FillGrid(ByVal pRESIDENT_ID As Integer, ByVal pBANK_ID As Integer, ByVal pFILE_UNLOAD As String)
        Dim cmd As SqlClient.SqlDataAdapter
        Dim DS As DataSet = New DataSet

        ' Must run first, so the query uses the values currently shown in the filter controls.
        Call DefParam()

        Try
            ' *** грузим во временную таблицу
            cmd = New SqlClient.SqlDataAdapter("EXECUTE U_JOURNAL_UNLOAD_SELECT " + _
                                                " @USER_ID            = @USER_ID" & _
                                                ",  @RESIDENT_ID        =  " & sRESIDENT_ID & _
                                                ",  @BANK_ID            =  " & sBANK_ID & _
                                                ",  @D_UNLOAD_BEG       =  " & IIf(sD_UNLOAD_C.Trim.Length > 0, _
                                                                                        Common.FormatDateForSQL(sD_UNLOAD_C), "NULL") & _
                                                ",  @D_UNLOAD_END       =  " & IIf(sD_UNLOAD_PO.Trim.Length > 0, _
                                                                                        Common.FormatDateForSQL(sD_UNLOAD_PO), "NULL") _
                                                    , gConString)
            ' Only USER_ID goes in as a real parameter. The other values are spliced into the
            ' text. Example: no resident, a bank row with BANK_ID 5 and no dates give
            ' "@RESIDENT_ID = NULL, @BANK_ID = 5, @D_UNLOAD_BEG = NULL, @D_UNLOAD_END = NULL".
            cmd.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName.Trim())
            ' The table name must match the DataMember below and the table name given to
            ' SetTSForGrids, or the style will not map onto the data.
            cmd.Fill(DS, "U_JOURNAL_UNLOAD")

            ' удаляем стиль грида
            ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
            FGrid.TableStyles.Remove(tsGrid)
            ' *** подключаем таблицу к гриду
            FGrid.DataSource = DS
            FGrid.DataMember = "U_JOURNAL_UNLOAD"

            '*** если стиль грида не активизурован, то делаем его по обучающей таблице
            If tsGrid Is Nothing Then
                ' Runs only on the first fill after Load. Later fills put the same style object
                ' back.
                Call TSGrids.SetTSForGrids("FrmUnload_Jour", "U_JOURNAL_UNLOAD", tsGrid, tsGridColumnsCount, TSGrids.gGridFrmUnload_Jour, TSGrids.gGridFrmUnload_Jour_Flag_User)
            End If

            ' *** устанавливаем стиль свойство
            FGrid.TableStyles.Clear()
            ' Clearing and then adding leaves exactly one style attached to the grid.
            FGrid.TableStyles.Add(tsGrid)

            ' The DataSet is new on each call, so Tables(0) is the table just filled.
            intGridRowCount = DS.Tables(0).Rows.Count()

            ' Example: current index 2 with 10 rows shows "3 / 10". With no rows it shows "0 / 0"
            ' whatever the index is.
            LbCount.Text = IIf(intGridRowCount = 0, "0 / 0", (FGrid.CurrentRowIndex + 1).ToString() + " / " + intGridRowCount.ToString())

            ' With no rows (Mono's grid keeps CurrentRowIndex 0 then) or no current row the select and
            ' reposition step is skipped.
            If intGridRowCount > 0 AndAlso FGrid.CurrentRowIndex >= 0 Then
                ' PositionInGrid3_str receives the key column names along with the values FillGrid
                ' was given.
                FGrid.Select(FGrid.CurrentRowIndex)
                '-- сбросить выделеные в гриде colorGraySmall (gray) записи
                Call VELVATIX.REFRESH.PositionInGrid3_str("FrmUnload_Jour", 0, FGrid, intGridRowCount, tsGrid, tsGridColumnsCount, _
                            "RESIDENT_ID", pRESIDENT_ID, "BANK_ID", pBANK_ID, "FILE_UNLOAD", pFILE_UNLOAD)
            End If

            ' The context menu copies these states in its Popup handler, so the menu items follow
            ' the buttons.
            If intGridRowCount = 0 Then
                Me.btnRepeat.Enabled = False
                Me.btnProtocol.Enabled = False
                Me.btnDelete.Enabled = False
            Else
                Me.btnRepeat.Enabled = True
                Me.btnProtocol.Enabled = True
                Me.btnDelete.Enabled = True
            End If

        Catch exc As Exception
            ' Query and grid errors are shown to the user and not rethrown, so the caller goes on
            ' as if the fill had finished.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_JOURNAL_UNLOAD_SELECT: " & Chr(13) + Chr(10) & exc.Message.ToString(), Me.Text)
        Finally
            ' Runs on success and on failure, so the shared connection is closed after every fill.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Turns the filter controls into the string fields. Example: selecting item 3 in cmbResidents
    ''' reads row 2 of DS_Residents, and its RESIDENT_ID becomes sRESIDENT_ID.
    ''' </summary>
    Sub DefParam()
        sRESIDENT_ID = "NULL"
        If cmbResidents.SelectedIndex > 0 Then
            ' The minus one skips the placeholder item. SelectedIndex 0 or -1 keeps NULL.
            sRESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID").ToString().Trim()
        End If

        sBANK_ID = "NULL"
        If cmbBanks.SelectedIndex > 0 Then
            sBANK_ID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1).Item("BANK_ID").ToString().Trim()
        End If

        sD_UNLOAD_C = ""
        ' Dates are kept as trimmed text. An empty field means no bound, and FillGrid then sends
        ' NULL.
        If tbD_UNLOAD_C.Text.Trim.Length > 0 Then
            sD_UNLOAD_C = tbD_UNLOAD_C.Text.Trim
        End If

        sD_UNLOAD_PO = ""
        If tbD_UNLOAD_PO.Text.Trim.Length > 0 Then
            sD_UNLOAD_PO = tbD_UNLOAD_PO.Text.Trim
        End If

    End Sub

    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        VELVATIX.REFRESH.FindInCmb(cmbResidents, True)
    End Sub

    Private Sub BtnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFilter.Click
        ' Check blocks an inverted date range. Otherwise the grid reloads with no row to return
        ' to.
        If Me.Check() Then
            Call FillGrid(0, 0, "")
        End If
    End Sub


    ''' <summary>
    ''' Compares the dates only when both fields are filled, so a range with one open end always
    ''' passes. On failure it beeps, warns, focuses the start field and returns False.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False

        ' проверяем тип дат
        If (tbD_UNLOAD_C.Text.Trim.Length > 0 And tbD_UNLOAD_PO.Text.Trim.Length > 0) Then
            ' The comparison is made on what Common.FormatDateForEqual returns, not on the raw
            ' text.
            If Common.FormatDateForEqual(tbD_UNLOAD_C.Text) > Common.FormatDateForEqual(tbD_UNLOAD_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                tbD_UNLOAD_C.Focus()
                Exit Function
            End If
        End If

        Check = True
    End Function

    ''' <summary>
    ''' The Items.Count guards matter because a failed load leaves a combo empty, and setting
    ''' SelectedIndex 0 on an empty combo would throw.
    ''' </summary>
    Private Sub BtnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClear.Click

        If cmbResidents.Items.Count > 0 Then
            cmbResidents.SelectedIndex = 0
        End If
        If cmbBanks.Items.Count > 0 Then
            cmbBanks.SelectedIndex = 0
        End If
        tbD_UNLOAD_C.Text = ""
        tbD_UNLOAD_PO.Text = ""

        Call FillGrid(0, 0, "")
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' Marks Enter as handled at form level. The KeyDown handlers below use Enter to move focus
    ''' instead.
    ''' </summary>
    Private Sub FrmUnload_Jour_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus in a loop: residents, then banks, then start date, then end date, then
    ''' back to residents.
    ''' </summary>
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            cmbBanks.Focus()
        End If
    End Sub

    Private Sub cmbResidents_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbResidents.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub tbD_UNLOAD_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_UNLOAD_C.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            tbD_UNLOAD_PO.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The date fields are checked on every change and reformatted when focus leaves, so Check and
    ''' DefParam get the formatted text.
    ''' </summary>
    Private Sub tbD_UNLOAD_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_UNLOAD_C.LostFocus
        Common.FormatInputDate(tbD_UNLOAD_C)
    End Sub

    Private Sub tbD_UNLOAD_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_UNLOAD_C.TextChanged
        Common.FiltrInputDate(tbD_UNLOAD_C)
    End Sub

    Private Sub tbD_UNLOAD_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_UNLOAD_PO.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    Private Sub tbD_UNLOAD_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_UNLOAD_PO.LostFocus
        Common.FormatInputDate(tbD_UNLOAD_PO)
    End Sub

    Private Sub tbD_UNLOAD_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_UNLOAD_PO.TextChanged
        Common.FiltrInputDate(tbD_UNLOAD_PO)
    End Sub

    ''' <summary>
    ''' Keeps the whole current row highlighted and the "n / total" label up to date as the cursor
    ''' moves.
    ''' </summary>
    Private Sub GridUnload_Jour_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridUnload_Jour.CurrentCellChanged
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
        LbCount.Text = IIf(intGridRowCount = 0, "0 / 0", (FGrid.CurrentRowIndex + 1).ToString() + " / " + intGridRowCount.ToString())
    End Sub

    ''' <summary>
    ''' Selects the current row again on each repaint, so the highlight survives redraws.
    ''' </summary>
    Private Sub GridUnload_Jour_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridUnload_Jour.Paint
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
    End Sub

    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            tbD_UNLOAD_C.Focus()
        End If
    End Sub

    Private Sub btnFindBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindBank.Click
        VELVATIX.REFRESH.FindInCmb(cmbBanks, True)
    End Sub

    ''' <summary>
    ''' Acts only when user settings are not already active. It sets the flag first, so
    ''' SetTSForGrids rebuilds the style from the user layout.
    ''' </summary>
    Private Sub MnuTunGrid_User_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click
        If Not MnuTunGrid_User.Checked Then
            MnuTunGrid_User.Checked = True
            MnuTunGrid_Default.Checked = False
            gGridFrmUnload_Jour_Flag_User = True
            Call TSGrids.SetTSForGrids("FrmUnload_Jour", "U_JOURNAL_UNLOAD", tsGrid, tsGridColumnsCount, TSGrids.gGridFrmUnload_Jour, TSGrids.gGridFrmUnload_Jour_Flag_User)
        End If
    End Sub

    ' перенастройка на умолчание
    Private Sub MnuTunGrid_Default_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click
        ' While user settings are active, their current column widths are saved before switching,
        ' so they are not lost.
        If gGridFrmUnload_Jour_Flag_User Then
            Call TSGrids.SaveUsersWidthColForGrid(tsGrid, tsGridColumnsCount, TSGrids.gGridFrmUnload_Jour)
        End If
        MnuTunGrid_Default.Checked = True
        MnuTunGrid_User.Checked = False
        gGridFrmUnload_Jour_Flag_User = False
        Call TSGrids.SetTSForGrids("FrmUnload_Jour", "U_JOURNAL_UNLOAD", tsGrid, tsGridColumnsCount, TSGrids.gGridFrmUnload_Jour, TSGrids.gGridFrmUnload_Jour_Flag_User)
    End Sub

    ' перенастройка столбцов (порядок, ширина и невидимость)
    Private Sub MnuTunGrid_Mod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click
        ' Saves the current widths before the tuning dialog opens, so the dialog starts from the
        ' layout on screen.
        If gGridFrmUnload_Jour_Flag_User Then
            Call TSGrids.SaveUsersWidthColForGrid(tsGrid, tsGridColumnsCount, _
                                TSGrids.gGridFrmUnload_Jour)
        End If

        Dim frmTuning As New FrmTSGridsTuning
        ' The form name in Tag tells the tuning dialog which grid's settings to edit.
        frmTuning.Tag = "FrmUnload_Jour"
        frmTuning.ShowDialog()
        frmTuning.Dispose()

        ' The menu checks are read back from the flag after the dialog closes.
        MnuTunGrid_User.Checked = gGridFrmUnload_Jour_Flag_User
        MnuTunGrid_Default.Checked = Not gGridFrmUnload_Jour_Flag_User
    End Sub

    'Запоминаем настройки + сетки при закрытии формы
    Private Sub FrmUnload_Jour_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Saves the tuning only if a style was ever built; tsGrid stays Nothing when Load exits
        ' early. Any exception is swallowed, so the form still closes.
        Try
            ' *** Ставим курсор в режим ожидания.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Me.Refresh()

            If Not tsGrid Is Nothing Then
                TSGrids.SaveTuningForOneGridBeforeExit("FrmUnload_Jour", tsGrid, tsGridColumnsCount, _
                    TSGrids.gGridFrmUnload_Jour_Flag_User)
            End If

        Catch exc As Exception
        Finally
            ' *** Восстанавливаем курсор.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Me.Refresh()
        End Try
    End Sub

    ''' <summary>
    ''' Row actions mirror the buttons that FillGrid sets. Grid tuning stays disabled until a style
    ''' exists.
    ''' </summary>
    Private Sub CntMnuJOURNAL_UNLOAD_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CntMnuJOURNAL_UNLOAD.Popup
        MnuRepeat.Enabled = btnRepeat.Enabled
        MnuProtocol.Enabled = btnProtocol.Enabled
        MnuDelete.Enabled = btnDelete.Enabled
        MnuTunGrid.Enabled = True
        If tsGrid Is Nothing Then
            MnuTunGrid.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Sets the two check marks from the flag each time the submenu opens, so they cannot drift.
    ''' </summary>
    Private Sub MnuTunGrid_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid.Popup
        MnuTunGrid_User.Checked = gGridFrmUnload_Jour_Flag_User
        MnuTunGrid_Default.Checked = Not gGridFrmUnload_Jour_Flag_User
    End Sub

    Private Sub btnProtocol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProtocol.Click
        OpenProtokol()
    End Sub

    ''' <summary>
    ''' Builds the path from PROTOCOL_PATH, a backslash and PROTOCOL_FILE_NAME in the current row;
    ''' "dir" and "prot.txt" give "dir\prot.txt". If either cell is DBNull, sPath stays empty,
    ''' File.Exists fails and the not-found message shows an empty path.
    ''' </summary>
    Private Sub OpenProtokol()
        If FGrid.CurrentRowIndex < 0 Then
            Exit Sub
        End If

        Dim sPath As String = ""

        If Not IsDBNull(FGrid(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(tsGrid, tsGridColumnsCount, "PROTOCOL_PATH"))) And _
            Not IsDBNull(FGrid(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(tsGrid, tsGridColumnsCount, "PROTOCOL_FILE_NAME"))) Then
            sPath = FGrid(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(tsGrid, tsGridColumnsCount, "PROTOCOL_PATH")) & _
                    "\" & _
                    FGrid(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(tsGrid, tsGridColumnsCount, "PROTOCOL_FILE_NAME"))
        End If

        If Not System.IO.File.Exists(sPath.Trim) Then
            Common.MsgError("Не найден файл протокола: " & Chr(13) + Chr(10) + sPath.Trim().ToString(), "Сообщение об ошибке")
        Else
            Try
                ' Opens the file in Notepad without taking focus from this form. Launch errors are
                ' reported, not rethrown.
                Dim returnValue As Integer = Shell("notepad.exe " & sPath, AppWinStyle.NormalNoFocus)
            Catch exc As System.Exception
                Common.MsgError("Ошибка при открытии файла: " & sPath & Chr(13) + Chr(10) & exc.Message.ToString(), "Сообщение об ошибке")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Double-click, the button and the menu item all run the same OpenProtokol.
    ''' </summary>
    Private Sub GridUnload_Jour_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridUnload_Jour.DoubleClick
        OpenProtokol()
    End Sub

    Private Sub MnuProtocol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuProtocol.Click
        OpenProtokol()
    End Sub

    ''' <summary>
    ''' Asks for confirmation with Cancel as the default button, then reads the row key by column
    ''' name. The IDs are spliced into the text and FILE_UNLOAD goes as a parameter. RC 0 reloads
    ''' the grid with no row to return to, 10 reports a deletion error and any other value is shown
    ''' as unexpected.
    ''' </summary>
    Private Sub Del()
        If FGrid.CurrentRowIndex < 0 Then
            Exit Sub
        End If

        Dim cmd As SqlClient.SqlDataAdapter
        Dim DS As DataSet = New DataSet
        Dim ret, btn, RESIDENT_ID, BANK_ID As Integer
        Dim FILE_UNLOAD As String
        Dim pCaption As String = "Удаление текущей записи из Журнала передачи информации в Банк"

        FILE_UNLOAD = ""
        btn = MsgBox("Вы действительно хотите удалить текущую запись из Журнала передачи информации в Банк ?", _
                    MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, pCaption)
        If btn <> MsgBoxResult.Ok Then
            Exit Sub
        End If

        ' Option Strict Off lets these grid cells convert to Integer and String implicitly. A
        ' DBNull cell would throw here, outside the Try.
        RESIDENT_ID = FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(tsGrid, tsGridColumnsCount, "RESIDENT_ID"))
        BANK_ID = FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(tsGrid, tsGridColumnsCount, "BANK_ID"))
        FILE_UNLOAD = FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(tsGrid, tsGridColumnsCount, "FILE_UNLOAD"))

        Try
            cmd = New SqlClient.SqlDataAdapter("EXECUTE U_JOURNAL_UNLOAD_DELETE " + _
                                                    " @RESIDENT_ID     = " & RESIDENT_ID.ToString() & _
                                                    ", @BANK_ID         = " & BANK_ID.ToString() & _
                                                    ", @FILE_UNLOAD     = @FILE_UNLOAD , @RC              = 0" _
                                                , gConString)
            cmd.SelectCommand.Parameters.AddWithValue("@FILE_UNLOAD", FILE_UNLOAD)
            ' Fill is used to run the procedure so that its result set, which carries RC, can be
            ' read.
            cmd.Fill(DS)

            ' The procedure must return at least one row with an RC column. Otherwise the lookup
            ' throws and the Catch below reports it.
            ret = DS.Tables(0).Rows(0).Item("RC")

            Select Case ret
                Case 10
                    Common.MsgError("Ошибка при удалении записи из Журнала передачи в Банк.", pCaption)

                Case 0
                    ' Reloads before the message box, so the grid already lacks the deleted row
                    ' while the message is shown.
                    Call FillGrid(0, 0, "")

                    MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, pCaption)

                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_JOURNAL_UNLOAD_DELETE: " & ret.ToString(), "Сообщение для программиста")
            End Select

        Catch exc As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_JOURNAL_UNLOAD_DELETE: " & Chr(13) + Chr(10) & exc.Message.ToString(), pCaption)
        Finally
            gConString.Close()
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Call Del()
    End Sub

    Private Sub MnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDelete.Click
        Call Del()
    End Sub

    ''' <summary>
    ''' Same shape as Del, but it calls U_JOURNAL_UNLOAD_UPDATE after a longer confirmation that
    ''' lists the document changes. RC 10 means no documents were found, 15 means the journal update
    ''' failed, 20 to 23 mean one document kind failed, and 0 means success.
    ''' </summary>
    Private Sub Repeat()
        If FGrid.CurrentRowIndex < 0 Then
            Exit Sub
        End If

        Dim cmd As SqlClient.SqlDataAdapter
        Dim DS As DataSet = New DataSet
        Dim ret, btn, RESIDENT_ID, BANK_ID As Integer
        Dim FILE_UNLOAD As String
        Dim sMsg As String = ""
        sMsg += "При подготовке информации для повторной передачи в Банк" & Chr(13) + Chr(10)
        sMsg += "в документах, вошедших в текущий XML-файл, будут произведены следующие изменения:" & Chr(13) + Chr(10) & Chr(13) + Chr(10)
        sMsg += "В Паспортах сделок:" & Chr(13) + Chr(10)
        sMsg += "            - очищена Дата передачи в Банк;" & Chr(13) + Chr(10)
        sMsg += "            - заполнен Признак проекта Паспорта сделки." & Chr(13) + Chr(10) & Chr(13) + Chr(10)
        sMsg += "В Справках о ПД, в Справках о ВО и в Справках о ПВРФ:" & Chr(13) + Chr(10)
        sMsg += "            - очищена Дата передачи в Банк;" & Chr(13) + Chr(10)
        sMsg += "            - очищена Дата представления справки в Банк;" & Chr(13) + Chr(10)
        sMsg += "            - заполнен признак Справка готова для передачи в Банк." & Chr(13) + Chr(10) & Chr(13) + Chr(10)
        sMsg += "Вы действительно хотите выполнить подготовку информации для повторной передачи в Банк ?"
        Dim pCaption As String = "Подготовка информации для повторной передачи в Банк"

        FILE_UNLOAD = ""
        btn = MsgBox(sMsg, MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, pCaption)
        If btn <> MsgBoxResult.Ok Then
            Exit Sub
        End If

        RESIDENT_ID = FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(tsGrid, tsGridColumnsCount, "RESIDENT_ID"))
        BANK_ID = FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(tsGrid, tsGridColumnsCount, "BANK_ID"))
        FILE_UNLOAD = FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(tsGrid, tsGridColumnsCount, "FILE_UNLOAD"))

        Try
            cmd = New SqlClient.SqlDataAdapter("EXECUTE U_JOURNAL_UNLOAD_UPDATE " + _
                                                    " @RESIDENT_ID     = " & RESIDENT_ID.ToString() & _
                                                    ", @BANK_ID         = " & BANK_ID.ToString() & _
                                                    ", @FILE_UNLOAD     = @FILE_UNLOAD , @RC              = 0" _
                                                , gConString)
            cmd.SelectCommand.Parameters.AddWithValue("@FILE_UNLOAD", FILE_UNLOAD)
            cmd.Fill(DS)

            ret = DS.Tables(0).Rows(0).Item("RC")

            Select Case ret
                Case 10
                    Common.MsgError("Не найдено документов для подготовки к повторной передачи в Банк." & Chr(13) + Chr(10) & _
                                    "Возможно документы, вошедшие в текущий XML-файл, передавались позднее в другом XML-файле.", pCaption)

                Case 15
                    Common.MsgError("Ошибка при обновлении записи Журнала передачи в Банк.", pCaption)

                Case 20
                    Common.MsgError("Ошибка при подготовке информации ПС для повторной передачи в Банк.", pCaption)

                Case 21
                    Common.MsgError("Ошибка при подготовке информации Справок о ПД для повторной передачи в Банк.", pCaption)

                Case 22
                    Common.MsgError("Ошибка при подготовке информации Справок о ВО для повторной передачи в Банк.", pCaption)

                Case 23
                    Common.MsgError("Ошибка при подготовке информации Справок о ПВРФ для повторной передачи в Банк.", pCaption)

                Case 0
                    ' Passes the row's own key, so FillGrid can bring the grid back to the record
                    ' just prepared.
                    Call FillGrid(RESIDENT_ID, BANK_ID, FILE_UNLOAD)

                    MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, pCaption)

                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_JOURNAL_UNLOAD_UPDATE: " & ret.ToString(), "Сообщение для программиста")
            End Select

        Catch exc As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_JOURNAL_UNLOAD_UPDATE: " & Chr(13) + Chr(10) & exc.Message.ToString(), pCaption)
        Finally
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' The button and the menu item share Repeat. The menu item's Enabled state follows this button
    ''' through the Popup handler.
    ''' </summary>
    Private Sub btnRepeat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepeat.Click
        Call Repeat()
    End Sub

    Private Sub MnuRepeat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRepeat.Click
        Call Repeat()
    End Sub

End Class
End Namespace
