' Shows credit records in a grid, loaded through the stored procedure U_KREDIT_SELECT for the
' current resident and PS id, and forwards add, edit, delete and find to FrmMain. The shared state
' code intStateFrm decides whether Load_Grid does any work: Closing hides the form and sets 3 or
' 4, Activated turns those back into 0 or 1 and reloads, and Resize switches between 0 and 1.
' Because the grid, table style and status panel are held in shared fields, the shared Load_Grid
' works only after Load has stored them. A column-header click sets a flag so that the next Paint
' puts the selection back on the row that was current before sorting.
Imports VELVATIX.GLOBAL
Imports VELVATIX.Common
Imports VELVATIX.REFRESH

Imports System.Data.SqlClient

Namespace VELVATIX
Public Class FrmKREDIT

    ''' <summary>
    ''' Starts at -1 before the first Load. 0 means shown normally and 1 means minimized, and
    ''' Load_Grid queries the database only in these two states. 3 and 4 mean hidden, coming from 0
    ''' or from another state.
    ''' </summary>
    Public Shared intStateFrm As Integer = -1
    Public Shared intFGridRowCount As Integer = 0
    ''' <summary>
    ''' Set from GridKREDIT in Load, so shared callers of Load_Grid reach the live grid of this
    ''' form.
    ''' </summary>
    Public Shared FGrid As System.Windows.Forms.DataGrid
    Public Shared FTS As DataGridTableStyle
    Public Shared FTSColumnsCount As Integer
    Public Shared FStatusBarPanel1 As New System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' Raised by a column-header mouse-up and cleared by the next Paint, so repositioning runs once
    ''' per header click.
    ''' </summary>
    Private FlagForPaint As Boolean = False
    Private CurrentColumn As Integer

    Private Sub FrmKREDIT_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If intStateFrm = 0 Then
            intStateFrm = 3
        Else
            intStateFrm = 4
        End If
        ' The close is cancelled and the form is hidden, so the instance and the shared references
        ' to its controls stay valid for a later Activated.
        e.Cancel = True
        Me.Hide()
        DefEnabledToolBarGeneral()
    End Sub

    Private Sub FrmKREDIT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intStateFrm = 0
        FGrid = GridKREDIT
        FStatusBarPanel1 = StatusBarPanel1
        Load_Grid()
    End Sub

    Private Sub FrmKREDIT_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        strLastMDIForm = Me.Tag
        If intStateFrm = 3 Then
            intStateFrm = 0
            Load_Grid()
        ElseIf intStateFrm = 4 Then
            intStateFrm = 1
            Load_Grid()
        Else
            DefEnabledToolBarGeneral()
        End If
    End Sub

    Private Sub GridKREDIT_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridKREDIT.CurrentCellChanged
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        ' With the current row at index 2 of 10 rows, the panel shows "3 / 10". With no rows it
        ' shows "0 / 0".
        FStatusBarPanel1.Text = CType(IIf(intFGridRowCount = 0, "0 / 0", (FGrid.CurrentRowIndex + 1).ToString + " / " + intFGridRowCount.ToString), String)
    End Sub

    Private Sub GridKREDIT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridKREDIT.DoubleClick
        If intFGridRowCount > 0 Then FrmMain.ButtonEditClick()
    End Sub

    Private Sub FrmKREDIT_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        StatusBarPanel1.Width = Me.Width
        ' WindowState 1 is Minimized. Moving to state 1 does not stop Load_Grid from loading.
        If Me.WindowState = 1 Then
            intStateFrm = 1
            DefEnabledToolBarGeneral()
        End If
        ' WindowState 0 is Normal and 2 is Maximized, so this branch runs only when the form is
        ' restored from a minimized state.
        If (Me.WindowState = 0 And intStateFrm = 1) Or (Me.WindowState = 2 And intStateFrm = 1) Then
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

    Private Sub MnuFindl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFindl.Click
        FrmMain.ButtonFindClick()
    End Sub

    Private Sub CnttMnuKredit_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CnttMnuKredit.Popup
        ' The menu items copy the main toolbar's enabled state at the moment the menu opens, so
        ' the menu allows only what the toolbar allows.
        MnuAdd.Enabled = FrmMain.FToolBarAdd.Enabled
        MnuEdit.Enabled = FrmMain.FToolBarEdit.Enabled
        MnuDel.Enabled = FrmMain.FToolBarDelete.Enabled
        MnuFindl.Enabled = FrmMain.FToolBarFind.Enabled
    End Sub

    Private Sub GridKREDIT_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridKREDIT.Paint
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        If FlagForPaint = True Then
            ' The header click has just re-sorted the grid. This finds the row again by the KR_ID
            ' and PS_ID saved on mouse-up and then puts the cursor back on the clicked column.
            PositionInGrid3("FrmKREDIT", intStateFrm, FGrid, intFGridRowCount, FTS, _
                            FTSColumnsCount, "KR_ID", FrmKREDITD.ID_Saved, _
                            "PS_ID", FrmKREDITD.PS_ID_Saved, "RESIDENT_ID", GetCurRESIDENT_ID())
            FGrid.CurrentCell = New DataGridCell(FGrid.CurrentRowIndex, CurrentColumn)
            FlagForPaint = False
        End If
    End Sub

    Private Sub MnuTunGrid_User_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click
        If Not (MnuTunGrid_User.Checked) Then
            MnuTunGrid_User.Checked = True
            MnuTunGrid_Default.Checked = False
            gGridFrmKREDIT_Flag_User = True
            SetTSForGrids("FrmKREDIT", "U_KREDIT", FTS, FTSColumnsCount, gGridFrmKREDIT, gGridFrmKREDIT_Flag_User) 'Настраиваем таблицу для вывода
        End If
    End Sub

    Private Sub MnuTunGrid_Default_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click
        ' User column widths are saved before the default layout replaces them, so they are not
        ' lost.
        If (gGridFrmKREDIT_Flag_User) Then
            SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmKREDIT)
        End If
        MnuTunGrid_Default.Checked = True
        MnuTunGrid_User.Checked = False
        gGridFrmKREDIT_Flag_User = False
        SetTSForGrids("FrmKREDIT", "U_KREDIT", FTS, FTSColumnsCount, gGridFrmKREDIT, gGridFrmKREDIT_Flag_User) 'Настраиваем таблицу для вывода
    End Sub

    Private Sub MnuTunGrid_Mod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click
        If (gGridFrmKREDIT_Flag_User) Then
            SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmKREDIT)
        End If
        ' The tuning dialog may change gGridFrmKREDIT_Flag_User, so the check marks are reset from
        ' it after the dialog closes.
        Dim frm As New FrmTSGridsTuning
        frm.ShowDialog()
        frm.Dispose()
        MnuTunGrid_User.Checked = gGridFrmKREDIT_Flag_User
        MnuTunGrid_Default.Checked = Not (gGridFrmKREDIT_Flag_User)
    End Sub

    ''' <summary>
    ''' pID and pID2 are the KR_ID and PS_ID to select after loading. With the default of 0,
    ''' PositionInGrid3 receives 0 for both.
    ''' </summary>
    Public Shared Sub Load_Grid(Optional ByVal pID As Integer = 0, Optional ByVal pID2 As Integer = 0)
        Dim sda As SqlDataAdapter
        Dim dts As New DataSet
        If intStateFrm = 0 Or intStateFrm = 1 Then 'грузим данные только если форма, не скрыта
            Try
                'заполняем dataset
                sda = New SqlDataAdapter("EXECUTE U_KREDIT_SELECT " & _
                                         " @RESIDENT_ID = " & GetCurRESIDENT_ID().ToString & _
                                         ", @PS_ID       = " & GetCurPS_ID_From_Cmb().ToString, gConString)
                sda.Fill(dts, "U_KREDIT")
                'настроиваем вид таблицы
                ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
                FGrid.TableStyles.Remove(FTS)
                FGrid.DataSource = dts
                FGrid.DataMember = "U_KREDIT"
                ' The table style is built only on the first load. Later loads reuse the existing
                ' FTS and its columns.
                If (FTS Is Nothing) Then
                    SetTSForGrids("FrmKREDIT", "U_KREDIT", FTS, FTSColumnsCount, gGridFrmKREDIT, gGridFrmKREDIT_Flag_User) 'Настраиваем таблицу для вывода
                End If
                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(FTS)
                ' Taken from the first table. The status bar and the double-click guard rely on
                ' this count.
                intFGridRowCount = dts.Tables(0).Rows.Count
                FStatusBarPanel1.Text = CType(IIf(intFGridRowCount = 0, "0 / 0", (FGrid.CurrentRowIndex + 1).ToString + " / " + intFGridRowCount.ToString), String)
            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_KREDIT_SELECT: " & vbNewLine & ex.Message.ToString, "Предоставленный кредит в виде предварительной оплаты или отсрочки платежа")
                ' On failure the positioning and toolbar update below are skipped, but Finally
                ' still closes the connection.
                Exit Sub
            Finally
                gConString.Close()
            End Try
            PositionInGrid3("FrmKREDIT", intStateFrm, FGrid, intFGridRowCount, FTS, _
                            FTSColumnsCount, "KR_ID", pID, "PS_ID", pID2, "RESIDENT_ID", GetCurRESIDENT_ID())
            DefEnabledToolBarGeneral()
        End If
    End Sub

    Private Sub GridKREDIT_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridKREDIT.MouseUp
        Dim hti As DataGrid.HitTestInfo
        hti = FGrid.HitTest(e.X, e.Y)
        If hti.Type = DataGrid.HitTestType.ColumnHeader Then
            FlagForPaint = True
            ' The ids of the current row are captured before the sort changes the row order, for
            ' use by the next Paint.
            FrmKREDITD.PS_ID_Saved = GetCurKREDIT_PS_ID()
            FrmKREDITD.ID_Saved = GetCurKREDIT_ID()
            CurrentColumn = hti.Column
        End If
    End Sub

    Private Sub GridKREDIT_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridKREDIT.MouseDown
        ' Compares the form's Tag with the last activated MDI form. If this form is not the active
        ' one, the click only activates it, and the context menu is attached on a right click only
        ' when the form is already active.
        If UCase(strLastMDIForm.Trim) = UCase(Me.Tag.ToString.Trim) Then
            If e.Button = MouseButtons.Right Then
                FGrid.ContextMenu = CnttMnuKredit
            End If
        Else
            Activate()
        End If
    End Sub

End Class
End Namespace
