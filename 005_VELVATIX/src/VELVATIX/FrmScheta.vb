' Shows a resident's accounts in a grid and routes the add, edit, delete and find actions to the
' main form's toolbar handlers. The shared `Load_Grid` fills the grid from the stored procedure
' `U_SCHET_SELECT`, filtered by the current resident ID. It builds the table style once, restores
' the row position and refreshes the toolbar. The shared `intStateFrm` value ties the form's
' events together. Closing only hides the form, so reactivating it reloads the data. Clicking a
' column header flags the next paint to reselect the saved account row after the grid re-sorts.
Namespace VELVATIX
Public Class FrmScheta

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    '****************************** объявления *******************************

    Public Shared intStateFrm As Integer = -1
    ''' <summary>
    ''' Row count from the last successful load; the status text and the double-click and popup
    ''' checks read it.
    ''' </summary>
    Public Shared intFGridRowCount As Integer = 0
    ''' <summary>
    ''' Replaced by the form's own panel in Load, so shared code writing to it updates the visible
    ''' status bar.
    ''' </summary>
    Public Shared FStatusBarPanel1 As New StatusBarPanel

    ''' <summary>
    ''' Set in Load; the shared `Load_Grid` and every handler here go through this reference, so the
    ''' form must be loaded first.
    ''' </summary>
    Public Shared FGrid As DataGrid
    ''' <summary>
    ''' Stays Nothing until the first `Load_Grid` builds it through `SetTSForGrids`; later loads
    ''' reuse it, and the width menu handlers rebuild it.
    ''' </summary>
    Public Shared FTS As DataGridTableStyle
    Public Shared FTSColumnsCount As Integer

    ''' <summary>
    ''' Set by a column-header mouse-up and consumed by the next paint, so the row is repositioned
    ''' only once per header click.
    ''' </summary>
    Private FlagForPaint As Boolean = False
    '*************************** конец объявлений ****************************

    Private Sub FrmScheta_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing is cancelled and the form is only hidden, so this instance and its shared fields
        ' survive; 3 or 4 records whether it was shown or minimized, and Activated uses that to
        ' reload.
        If intStateFrm = 0 Then intStateFrm = 3 Else intStateFrm = 4
        e.Cancel = True
        Me.Hide()
        Call DefEnabledToolBarGeneral()
    End Sub

    Private Sub FrmScheta_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intStateFrm = 0
        FGrid = Me.GridScheta
        FStatusBarPanel1 = StatusBarPanel1
        ' pID 0 passes no specific account to `PositionInGrid2` for the initial positioning.
        Call Load_Grid(pID:=0)
    End Sub

    Private Sub FrmScheta_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Records this form as the last active MDI child; MouseDown compares against it.
        strLastMDIForm = Me.Tag
        ' A form brought back after Close reloads in the state it had before hiding, for example 4
        ' goes to 1 and reloads as minimized.
        If intStateFrm = 3 Then
            intStateFrm = 0
            Call Load_Grid(pID:=0)
        ElseIf intStateFrm = 4 Then
            intStateFrm = 1
            Call Load_Grid(pID:=0)
        Else
            Call DefEnabledToolBarGeneral()
        End If
    End Sub

    Private Sub GridScheta_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridScheta.CurrentCellChanged
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
        ' Shows a one-based position, for example `CurrentRowIndex` 2 with 10 rows gives "3 / 10".
        ' `IIf` evaluates both branches, so the position text is built even for an empty grid.
        FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CStr(FGrid.CurrentRowIndex + 1).ToString & " / " & intFGridRowCount.ToString)
    End Sub

    Private Sub GridScheta_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridScheta.DoubleClick
        ' Editing is only offered when the last load returned rows.
        If intFGridRowCount > 0 Then
            FrmMain.ButtonEditClick()
        End If
    End Sub

    Private Sub FrmScheta_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        StatusBarPanel1.Width = Me.Width
        If Me.WindowState = FormWindowState.Minimized Then
            intStateFrm = 1
            Call DefEnabledToolBarGeneral()
        End If
        ' VB's `And` binds tighter than `Or`, so this reads as (Normal and state 1) or (Maximized
        ' and state 1), meaning the form is restored from a minimized state.
        If Me.WindowState = FormWindowState.Normal And intStateFrm = 1 Or Me.WindowState = FormWindowState.Maximized And intStateFrm = 1 Then
            intStateFrm = 0
            Call DefEnabledToolBarGeneral()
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

    Private Sub CntMnuSchet_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CntMnuSchet.Popup

        ' Context menu items mirror the main toolbar's enabled state, so the menu never allows an
        ' action the toolbar currently blocks.
        MnuAdd.Enabled = FrmMain.FToolBarAdd.Enabled
        MnuEdit.Enabled = FrmMain.FToolBarEdit.Enabled
        MnuDel.Enabled = FrmMain.FToolBarDelete.Enabled
        MnuFindL.Enabled = FrmMain.FToolBarFind.Enabled

        '**************************************************************
        '* НАЧАЛО : Обеспечение работы копирования в Buffer печатаемой в ячейке строки
        '**************************************************************
        'доступность пункта меню "Копировать ячейку" в контекстном меню в зависимости
        'от наличия данных в ячейке
        '********************
        MnuCopy.Enabled = (False)
        ' Copy is offered only for a selected cell whose value is not DBNull.
        If (FGrid.CurrentRowIndex >= 0 AndAlso CheckSelectedCellBeforeRunFrmFindInCol()) Then
            If (IsDBNull(FGrid.Item(FGrid.CurrentCell.RowNumber, FGrid.CurrentCell.ColumnNumber)) = (False)) Then
                MnuCopy.Enabled = (True)
            End If
        End If
        'доступность пункта меню "Вставить" в контекстном меню в зависимости
        'от наличия текстовых данных в буфере обмена
        '********************
        MnuPaste.Enabled = (False)
        If (FGrid.CurrentRowIndex >= 0 AndAlso CheckSelectedCellBeforeRunFrmFindInCol()) Then
            Dim Im_Object As IDataObject = Clipboard.GetDataObject()
            If (Im_Object Is Nothing) Then Im_Object = New DataObject ' Mono gives Nothing for an empty clipboard
            If (Im_Object.GetDataPresent(DataFormats.Text) = (True)) Then
                Dim Im_ValueCell As Object
                Dim Im_ExceptionInformation As Exception
                ' Probes the cell by writing the clipboard text and then restoring the old value.
                ' If either write throws, the exception is swallowed and Paste stays disabled, so
                ' only cells that accept the text enable it.
                Try
                    'сохранение данных в ячейке
                    Im_ValueCell = FGrid.Item(FGrid.CurrentCell.RowNumber, FGrid.CurrentCell.ColumnNumber)
                    'запись текстовых данных из буфера обмена в ячейку,
                    'тем самым проверяем, а можно ли в данную ячейку вставлять
                    FGrid.Item(FGrid.CurrentCell.RowNumber, FGrid.CurrentCell.ColumnNumber) = CStr(Im_Object.GetData(DataFormats.Text))
                    'восстановление значения в ячейке
                    FGrid.Item(FGrid.CurrentCell.RowNumber, FGrid.CurrentCell.ColumnNumber) = Im_ValueCell
                    'возможна вставка
                    MnuPaste.Enabled = (True)
                Catch Im_ExceptionInformation
                End Try
            End If
        End If
        '**************************************************************
        '* КОНЕЦ : Обеспечение работы копирования в Buffer печатаемой в ячейке строки
        '**************************************************************

    End Sub

    Private Sub GridScheta_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridScheta.Paint
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
        If FlagForPaint Then
            ' Re-finds the account saved at mouse-up by `SCHET_ID` within the current resident, so
            ' the same record stays selected after the header click re-sorts the rows.
            PositionInGrid2("FrmScheta", intStateFrm, FGrid, intFGridRowCount, FTS, _
            FTSColumnsCount, "SCHET_ID", FrmSchetaD.ID_Saved, "RESIDENT_ID", GetCurRESIDENT_ID())
            ' Reselects the row `PositionInGrid2` chose, in the column whose header was clicked.
            FGrid.CurrentCell = New DataGridCell(FGrid.CurrentRowIndex, CurrentColumn)
            FlagForPaint = False
        End If
    End Sub

    Private Sub MnuTunGrid_User_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click
        ' Does nothing if user widths are already active, so repeated clicks don't rebuild the
        ' style.
        If Not MnuTunGrid_User.Checked Then
            MnuTunGrid_User.Checked = True
            MnuTunGrid_Default.Checked = False

            gGridFrmScheta_Flag_User = True

            SetTSForGrids("FrmScheta", "U_SCHET", FTS, FTSColumnsCount, gGridFrmScheta, gGridFrmScheta_Flag_User)

        End If
    End Sub

    Private Sub MnuTunGrid_Default_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click
        ' Stores the user's current column widths before switching to defaults, so they can be
        ' restored when user mode is chosen again.
        If gGridFrmScheta_Flag_User Then SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmScheta)

        MnuTunGrid_Default.Checked = True
        MnuTunGrid_User.Checked = False

        gGridFrmScheta_Flag_User = False

        SetTSForGrids("FrmScheta", "U_SCHET", FTS, FTSColumnsCount, gGridFrmScheta, gGridFrmScheta_Flag_User)
    End Sub

    Private Sub MnuTunGrid_Mod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click
        ' Widths are saved before the tuning dialog opens so it works from the current layout.
        ' Afterwards both menu checks are reset from the flag's value at that point.
        If gGridFrmScheta_Flag_User Then SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmScheta)
        Dim FrmTSGridsTuning1 As New FrmTSGridsTuning
        FrmTSGridsTuning1.ShowDialog()
        FrmTSGridsTuning1.Dispose()

        MnuTunGrid_User.Checked = gGridFrmScheta_Flag_User
        MnuTunGrid_Default.Checked = Not gGridFrmScheta_Flag_User
    End Sub

    Public Shared Sub Load_Grid(ByVal pID As Integer)
        Dim Schet_adp As SqlClient.SqlDataAdapter
        Dim Schet_ds As New DataSet

        ' States 3 and 4 mean the form is hidden, so no query runs until Activated resets the
        ' state.
        If intStateFrm = 0 Or intStateFrm = 1 Then
            Try
                Dim Schet_cmd As New SqlClient.SqlCommand( _
                "EXECUTE U_SCHET_SELECT @RESIDENT_ID = @RESIDENT_ID", gConString)
                Schet_cmd.Parameters.AddWithValue("@RESIDENT_ID", GetCurRESIDENT_ID())
                Schet_adp = New SqlClient.SqlDataAdapter(Schet_cmd)

                ' Fills a fresh DataSet on every call; the previous one is simply replaced as the
                ' data source below.
                Schet_adp.Fill(Schet_ds, "U_SCHET")

                ' The style is taken out before binding, and FTS is built only on the first load and
                ' reused afterwards. Clearing again before adding keeps exactly one table style on
                ' the grid.
                ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
                FGrid.TableStyles.Remove(FTS)
                FGrid.DataSource = Schet_ds
                FGrid.DataMember = "U_SCHET"

                If FTS Is Nothing Then
                    SetTSForGrids("FrmScheta", "U_SCHET", FTS, FTSColumnsCount, gGridFrmScheta, gGridFrmScheta_Flag_User)
                End If

                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(FTS)

                ' The count comes from the first table, which is the one filled as `U_SCHET`.
                intFGridRowCount = Schet_ds.Tables(0).Rows.Count
                FStatusBarPanel1.Text = IIf _
                (intFGridRowCount = 0, "0 / 0", CStr(FGrid.CurrentRowIndex + 1).ToString _
                & " / " & intFGridRowCount.ToString)
            Catch ex As Exception
                ' On failure the error is shown and positioning and the toolbar refresh are
                ' skipped; the Finally block still closes the connection.
                MsgError("Ошибка при выполнении хранимой процедуры U_SCHET_SELECT: " & Chr(13) & Chr(10) & ex.Message.ToString, "Счета Участника ВЭД")
                Exit Sub
            Finally
                gConString.Close()
            End Try

            ' Positioning runs after the connection is closed and uses the shared state, so
            ' minimized and shown loads can position differently.
            PositionInGrid2("FrmScheta", intStateFrm, FGrid, intFGridRowCount, FTS, _
             FTSColumnsCount, "SCHET_ID", pID, "RESIDENT_ID", GetCurRESIDENT_ID())

            DefEnabledToolBarGeneral()
        End If
    End Sub

    ''' <summary>
    ''' Column index captured at header mouse-up and applied in the next paint.
    ''' </summary>
    Private CurrentColumn As Integer
    Private Sub GridScheta_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridScheta.MouseUp
        Dim FHitTestInfo As DataGrid.HitTestInfo = FGrid.HitTest(e.X, e.Y)
        ' Only header clicks are tracked: the current account ID is saved now, before the grid
        ' re-sorts, and the paint that follows restores it.
        If FHitTestInfo.Type = DataGrid.HitTestType.ColumnHeader Then
            FlagForPaint = True
            FrmSchetaD.ID_Saved = GetCurSCHET_ID()
            CurrentColumn = FHitTestInfo.Column
        End If
    End Sub

    '*************************
    Private Sub GridScheta_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridScheta.MouseDown
        ' Compares tags without regard to case or surrounding spaces. If another MDI form was
        ' active last, the click only activates this form and no context menu is attached.
        If strLastMDIForm.Trim.ToUpper = UCase(Trim(Me.Tag)) Then
            If e.Button = MouseButtons.Right Then
                ' The context menu is attached to the grid only on a right click, just before it
                ' would open.
                FGrid.ContextMenu = Me.CntMnuSchet
            End If
        Else : Me.Activate()
        End If
    End Sub

    Private Sub MnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCopy.Click
        If (FGrid.CurrentRowIndex >= 0) Then
            '**************************************************************
            '* НАЧАЛО : Обеспечение работы копирования в Buffer печатаемой в ячейке строки
            '**************************************************************
            If (CheckSelectedCellBeforeRunFrmFindInCol()) Then
                'проверка, что значение ячейки не NULL
                'сохранение текста печатаемой ячейки в буфере обмена
                If (IsDBNull(FGrid.Item(FGrid.CurrentCell.RowNumber, FGrid.CurrentCell.ColumnNumber)) = (False)) Then
                    Clipboard.SetDataObject(FGrid.Item(FGrid.CurrentCell.RowNumber, FGrid.CurrentCell.ColumnNumber).ToString)
                End If
            Else
                MsgBox("Ячейка для копирования не выбрана.", MsgBoxStyle.Information, "Копирование ячейки")
            End If
            '**************************************************************
            '* КОНЕЦ : Обеспечение работы копирования в Buffer печатаемой в ячейке строки
            '**************************************************************
        End If
    End Sub

    Private Sub MnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPaste.Click
        If (FGrid.CurrentRowIndex >= 0) Then
            '**************************************************************
            '* НАЧАЛО : Обеспечение работы Вставки из Buffer печатаемой в ячейке строки
            '**************************************************************
            If (CheckSelectedCellBeforeRunFrmFindInCol()) Then
                'проверка, что объект является Text и вставка CTRL+V
                Dim Im_Object As IDataObject = Clipboard.GetDataObject()
                If (Im_Object.GetDataPresent(DataFormats.Text) = (True)) Then
                    Dim Im_ExceptionInformation As Exception
                    Try
                        'вставка данных в ячейку
                        FGrid.Item(FGrid.CurrentCell.RowNumber, FGrid.CurrentCell.ColumnNumber) = CStr(Im_Object.GetData(DataFormats.Text))
                    Catch Im_ExceptionInformation
                    End Try
                End If
            Else
                MsgBox("Ячейка для вставки не выбрана.", MsgBoxStyle.Information, "Вставка в ячейку")
            End If
            '**************************************************************
            '* КОНЕЦ : Обеспечение работы Вставки из Buffer печатаемой в ячейке строки
            '**************************************************************
        End If
    End Sub

End Class
End Namespace
