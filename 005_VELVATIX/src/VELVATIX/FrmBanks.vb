' Shows the list of banks in a DataGrid filled from the stored procedure U_BANKS_SELECT, with the
' context menu and toolbar actions handed to FrmMain. The grid, its table style, the row count and
' the status panel are kept in shared fields so that the shared Load_Grid and other modules can
' reach them. intStateFrm follows the form's life: 0 when shown, 1 when minimized, and 3 or 4 when
' hidden by closing from the shown or the other state. Activated turns 3 back into 0 and 4 into 1
' before reloading, and Load_Grid fills only in states 0 and 1. A click on a column header sets a
' flag so that the next Paint puts the cursor back on the same bank and column.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Class FrmBanks
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()

        'Добавьте все инициализирующие действия после вызова InitializeComponent()

    End Sub

    '
    Public Shared intStateFrm As Integer = -1
    '
    Public Shared FGrid As DataGrid         ' глобальный датагрид формы
    ''' <summary>
    ''' Table style of the grid, Nothing until the first Load_Grid builds it through SetTSForGrids;
    ''' FTSColumnsCount travels with it into every TSGrids and PositionInGrid call.
    ''' </summary>
    Public Shared FTS As DataGridTableStyle
    Public Shared FTSColumnsCount As Integer
    ''' <summary>
    ''' Row count of the last successful load; at 0 the status panel shows "0 / 0" and a
    ''' double-click opens no editor.
    ''' </summary>
    Public Shared intFGridRowCount As Integer = 0

    ''' <summary>
    ''' Starts as a detached panel and is replaced in Load by the designer's panel, so text written
    ''' by the shared Load_Grid appears on the form.
    ''' </summary>
    Public Shared FStatusBarPanel1 As New StatusBarPanel

    '===========================================================================================

#Region " Обработка событий формы "

    ''' <summary>
    ''' Closing is cancelled and the form only hidden; 0 becomes 3 and any other state becomes 4, so
    ''' a later activation knows whether the form was shown or minimized.
    ''' </summary>
    Private Sub FrmBanks_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If intStateFrm = 0 Then intStateFrm = 3 Else intStateFrm = 4
        e.Cancel = True
        Me.Hide()
        VELVATIX.REFRESH.DefEnabledToolBarGeneral()
    End Sub

    ''' <summary>
    ''' The shared fields must be set before Load_Grid, which reads them; the id from
    ''' VK.DefBANK_ID_For_PS is handed on to PositionInGrid to place the cursor.
    ''' </summary>
    Private Sub FrmBanks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intStateFrm = 0
        FGrid = GridResidents
        FStatusBarPanel1 = StatusBarPanel1
        '
        Load_Grid(VK.DefBANK_ID_For_PS(VELVATIX.REFRESH.GetCurPS_ID_From_Cmb))
    End Sub

    ''' <summary>
    ''' The Tag stored here is what MouseDown compares with; the state is moved back to 0 or 1
    ''' before reloading because Load_Grid does nothing in states 3 and 4.
    ''' </summary>
    Private Sub FrmBanks_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        strLastMDIForm = CStr(Me.Tag)
        If intStateFrm = 3 Then
            intStateFrm = 0
            Load_Grid(VK.DefBANK_ID_For_PS(VELVATIX.REFRESH.GetCurPS_ID_From_Cmb))
        ElseIf intStateFrm = 4 Then
            intStateFrm = 1
            Load_Grid(VK.DefBANK_ID_For_PS(VELVATIX.REFRESH.GetCurPS_ID_From_Cmb))
        Else
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If
    End Sub

    ''' <summary>
    ''' The whole current row is selected, and the status shows its 1-based position, e.g. row index
    ''' 2 of 10 rows gives "3 / 10".
    ''' </summary>
    Private Sub GridResidents_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridResidents.CurrentCellChanged
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
        FStatusBarPanel1.Text = CStr(IIf(intFGridRowCount = 0, "0 / 0", CStr(FGrid.CurrentRowIndex + 1).ToString + " / " + intFGridRowCount.ToString))
    End Sub

    Private Sub GridResidents_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridResidents.DoubleClick
        If intFGridRowCount > 0 Then FrmMain.ButtonEditClick()
    End Sub

    ''' <summary>
    ''' The status panel follows the form's width; minimizing sets state 1, and restoring to normal
    ''' or maximized from state 1 sets it back to 0, refreshing the toolbar each time.
    ''' </summary>
    Private Sub FrmBanks_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        StatusBarPanel1.Width = Me.Width
        If Me.WindowState = FormWindowState.Minimized Then
            intStateFrm = 1
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If
        ' And binds tighter than Or, so this reads as (Normal and state 1) or (Maximized and state
        ' 1).
        If Me.WindowState = FormWindowState.Normal And intStateFrm = 1 Or Me.WindowState = FormWindowState.Maximized And intStateFrm = 1 Then
            intStateFrm = 0
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If
    End Sub

    ''' <summary>
    ''' The menu commands run the same FrmMain handlers as the toolbar buttons.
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
    ''' Each command mirrors its toolbar button; Copy is offered only for a selected cell that holds
    ''' a value other than DBNull.
    ''' </summary>
    Private Sub CntMnuResident_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CntMnuResident.Popup
        MnuAdd.Enabled = FrmMain.FToolBarAdd.Enabled
        MnuEdit.Enabled = FrmMain.FToolBarEdit.Enabled
        MnuDel.Enabled = FrmMain.FToolBarDelete.Enabled
        MnuFindL.Enabled = FrmMain.FToolBarFind.Enabled
        '---------------------------------------------------------------------
        MnuCopy.Enabled = False
        If FGrid.CurrentRowIndex >= 0 Then
            If TSGrids.CheckSelectedCellBeforeRunFrmFindInCol = True Then
                If Not IsDBNull(FGrid.Item(FGrid.CurrentCell.RowNumber, FGrid.CurrentCell.ColumnNumber)) Then
                    MnuCopy.Enabled = True
                End If
            End If
        End If
        '---------------------------------------------------------------------
        MnuPaste.Enabled = False
        If FGrid.CurrentRowIndex >= 0 Then
            If TSGrids.CheckSelectedCellBeforeRunFrmFindInCol = True Then
                ' Paste is tested by really writing the clipboard text into the cell and then
                ' putting the old value back; if either write throws, the catch leaves Paste
                ' disabled.
                Dim Cdo As IDataObject = Clipboard.GetDataObject()
                If Cdo Is Nothing Then Cdo = New DataObject ' Mono gives Nothing for an empty clipboard
                'проверка буфера обмена на наличие текста
                If Cdo.GetDataPresent(DataFormats.Text) Then
                    Try
                        Dim ValCurCell As Object
                        ValCurCell = FGrid.Item(FGrid.CurrentCell.RowNumber, FGrid.CurrentCell.ColumnNumber)
                        FGrid.Item(FGrid.CurrentCell.RowNumber, FGrid.CurrentCell.ColumnNumber) = CStr(Cdo.GetData(DataFormats.Text))
                        FGrid.Item(FGrid.CurrentCell.RowNumber, FGrid.CurrentCell.ColumnNumber) = ValCurCell
                        MnuPaste.Enabled = True
                    Catch Exc As Exception
                        Exit Try
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The full row is reselected on each repaint; after a header click the flag makes this run
    ''' once to find the saved BANK_ID again and restore the clicked column.
    ''' </summary>
    Private Sub GridResidents_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridResidents.Paint
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
        If FlagForPaint = True Then
            VELVATIX.REFRESH.PositionInGrid("FrmBanks", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "BANK_ID", FrmBankD.ID_Saved)
            FGrid.CurrentCell = New DataGridCell(FGrid.CurrentRowIndex, CurrentColumn)
            FlagForPaint = False
        End If
    End Sub

    ''' <summary>
    ''' Set by MouseUp on a column header and cleared by the next Paint; CurrentColumn holds that
    ''' header's column.
    ''' </summary>
    Private FlagForPaint As Boolean = False
    Private CurrentColumn As Integer

#End Region

    '===========================================================================================

#Region " Настройка отображения формы Банки "

    ''' <summary>
    ''' Only acts when the user layout is not already chosen; the flag is set before SetTSForGrids
    ''' so the style is built from the user layout.
    ''' </summary>
    Private Sub MnuTunGrid_User_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click
        If Not MnuTunGrid_User.Checked Then
            MnuTunGrid_User.Checked = True
            MnuTunGrid_Default.Checked = False
            TSGrids.gGridFrmBanks_Flag_User = True
            TSGrids.SetTSForGrids("FrmBanks", "U_BANKS", FTS, FTSColumnsCount, TSGrids.gGridFrmBanks, TSGrids.gGridFrmBanks_Flag_User)  ' !!!
        End If
    End Sub

    ''' <summary>
    ''' The current user column widths are saved before the switch, so choosing the user layout
    ''' again brings them back.
    ''' </summary>
    Private Sub MnuTunGrid_Default_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click
        If TSGrids.gGridFrmBanks_Flag_User Then
            TSGrids.SaveUsersWidthColForGrid(FTS, FTSColumnsCount, TSGrids.gGridFrmBanks)
        End If
        MnuTunGrid_Default.Checked = True
        MnuTunGrid_User.Checked = False
        TSGrids.gGridFrmBanks_Flag_User = False
        TSGrids.SetTSForGrids("FrmBanks", "U_BANKS", FTS, FTSColumnsCount, TSGrids.gGridFrmBanks, TSGrids.gGridFrmBanks_Flag_User)    ' !!!
    End Sub

    ''' <summary>
    ''' User widths are saved first so the tuning dialog works from them; afterwards both checks are
    ''' synced from the flag, which the dialog may have changed.
    ''' </summary>
    Private Sub MnuTunGrid_Mod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click
        If TSGrids.gGridFrmBanks_Flag_User Then
            TSGrids.SaveUsersWidthColForGrid(FTS, FTSColumnsCount, TSGrids.gGridFrmBanks)
        End If
        '
        Dim FrmTSGridsTuning1 As New FrmTSGridsTuning
        FrmTSGridsTuning1.ShowDialog()
        FrmTSGridsTuning1.Dispose()
        MnuTunGrid_User.Checked = TSGrids.gGridFrmBanks_Flag_User
        MnuTunGrid_Default.Checked = Not TSGrids.gGridFrmBanks_Flag_User
    End Sub

#End Region

    '===========================================================================================

#Region " Обработка данных таблицы "

    ''' <summary>
    ''' In state 0 or 1 this refills the grid from U_BANKS_SELECT, rebinds it, reapplies the style,
    ''' counts the rows, then positions the cursor on pID by BANK_ID and refreshes the toolbar.
    ''' </summary>
    Public Shared Sub Load_Grid(ByVal pID As Integer)
        Dim da As SqlDataAdapter
        Dim ds As New DataSet()
        If intStateFrm = 0 Or intStateFrm = 1 Then
            Try
                da = New SqlDataAdapter("EXECUTE U_BANKS_SELECT", gConString)
                da.Fill(ds, "U_BANKS")
                ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
                FGrid.TableStyles.Remove(FTS)
                FGrid.DataSource = ds
                FGrid.DataMember = "U_BANKS"
                ' On the first load FTS is still Nothing, so the style and its column count are
                ' built here from the U_BANKS layout.
                If FTS Is Nothing Then
                    TSGrids.SetTSForGrids("FrmBanks", "U_BANKS", FTS, FTSColumnsCount, TSGrids.gGridFrmBanks, TSGrids.gGridFrmBanks_Flag_User)
                End If
                ' Clearing before adding leaves exactly one table style on the grid.
                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(FTS)
                intFGridRowCount = ds.Tables(0).Rows.Count
                FStatusBarPanel1.Text = CStr(IIf(intFGridRowCount = 0, "0 / 0", CStr(FGrid.CurrentRowIndex + 1).ToString + " / " + intFGridRowCount.ToString))
            Catch e As Exception
                ' Exit Sub skips positioning and the toolbar refresh; the Finally block still
                ' runs.
                MsgError("Ошибка при выполнении хранимой процедуры U_BANKS_SELECT: " + vbCrLf + e.Message.ToString, "Уполномоченные Банки")
                Exit Sub
            Finally
                gConString.Close()
            End Try
            '
            VELVATIX.REFRESH.PositionInGrid("FrmBanks", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "BANK_ID", pID)
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If
    End Sub

#End Region

    '===========================================================================================

#Region " Операции с буфером обмена "

    ''' <summary>
    ''' A header click sorts the grid, so the current BANK_ID and the clicked column are saved here
    ''' for the following Paint.
    ''' </summary>
    Private Sub GridResidents_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridResidents.MouseUp
        Dim oHti As DataGrid.HitTestInfo
        oHti = FGrid.HitTest(e.X, e.Y)
        If oHti.Type = DataGrid.HitTestType.ColumnHeader Then
            FlagForPaint = True
            FrmBankD.ID_Saved = VELVATIX.REFRESH.GetCurBANK_ID()
            CurrentColumn = oHti.Column
        End If
    End Sub

    ''' <summary>
    ''' A press on a form that is not the last activated one only activates it; on the active form a
    ''' right click attaches the context menu.
    ''' </summary>
    Private Sub GridResidents_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridResidents.MouseDown
        If (UCase(strLastMDIForm.Trim()) = UCase(Trim(CStr(Me.Tag)))) = True Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                FGrid.ContextMenu = CntMnuResident
            End If
        Else
            Me.Activate()
        End If
    End Sub

    ''' <summary>
    ''' DBNull cells are not copied; without a valid selected cell a message is shown instead.
    ''' </summary>
    Private Sub MnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCopy.Click
        If FGrid.CurrentRowIndex >= 0 Then
            If TSGrids.CheckSelectedCellBeforeRunFrmFindInCol = True Then
                If Not IsDBNull(FGrid.Item(FGrid.CurrentCell.RowNumber, FGrid.CurrentCell.ColumnNumber)) Then
                    Clipboard.SetDataObject(FGrid.Item(FGrid.CurrentCell.RowNumber, FGrid.CurrentCell.ColumnNumber))
                End If
            Else
                MsgBox("Ячейка для копирования не выбрана.", vbInformation, "Копирование ячейки")
            End If
        End If
    End Sub

    ''' <summary>
    ''' A write the cell rejects is caught and ignored, so the cell keeps its old value.
    ''' </summary>
    Private Sub MnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPaste.Click
        If FGrid.CurrentRowIndex >= 0 Then
            If TSGrids.CheckSelectedCellBeforeRunFrmFindInCol = True Then
                Dim Cdo As IDataObject = Clipboard.GetDataObject()
                'проверка буфера обмена на наличие текста
                If Cdo.GetDataPresent(DataFormats.Text) Then
                    Try
                        FGrid.Item(FGrid.CurrentCell.RowNumber, FGrid.CurrentCell.ColumnNumber) = CStr(Cdo.GetData(DataFormats.Text))
                    Catch Exc As Exception
                        Exit Try
                    End Try
                End If
            Else
                MsgBox("Ячейка для вставки не выбрана.", vbInformation, "Вставка в ячейку")
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
