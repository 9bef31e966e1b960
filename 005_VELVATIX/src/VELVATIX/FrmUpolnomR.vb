' Shows, in an MDI child grid, the rows that the stored procedure U_UPOLNOMR_SELECT returns for
' the current resident, and hands add, edit, delete and find to the main form. Shared fields hold
' the grid, its table style, the row count and the status panel, so the Shared Load_Grid can
' refill the grid once Load has set them. The number in intStateFrm tracks shown, minimized and
' hidden. Closing only hides the form, and the next activation reloads it. A column-header click
' is remembered, so the next paint can return the selection to the same record and column.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataGrid

Namespace VELVATIX
Public Class FrmUpolnomR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form state: -1 until Load runs, 0 shown, 1 minimized or hidden while not shown, 3 hidden
    ''' from shown, 4 hidden otherwise. Load_Grid queries only in states 0 and 1.
    ''' </summary>
    Public Shared intStateFrm As Integer = -1
    ''' <summary>
    ''' Row count from the last successful load. Zero makes the status panel show "0 / 0" and makes
    ''' double-click do nothing.
    ''' </summary>
    Public Shared intFGridRowCount As Integer = 0
    'для грида
    Public Shared FGrid As DataGrid
    Public Shared FTS As DataGridTableStyle
    Public Shared FTSColumnsCount As Integer
    Public Shared FStatusBarPanel1 As New StatusBarPanel
    ''' <summary>
    ''' Set by a column-header click and cleared by the next grid paint.
    ''' </summary>
    Private FlagForPaint As Boolean = False
    ''' <summary>
    ''' Column of the clicked header, made the current cell's column again after repositioning.
    ''' </summary>
    Private CurrentColumn As Integer

    Private Sub FrmUpolnom_Closing(ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Closing is cancelled and the form is hidden, so the Shared grid references stay valid.
        ' State 3 or 4 records whether it was shown, so Activated can restore 0 or 1 and reload.
        If intStateFrm = 0 Then intStateFrm = 3 Else intStateFrm = 4
        e.Cancel = True
        Me.Hide()
        VELVATIX.REFRESH.DefEnabledToolBarGeneral()

    End Sub

    Private Sub FrmUpolnomR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        intStateFrm = 0
        ' Must come before Load_Grid, which works only through the Shared fields.
        FGrid = GridUpolnomR
        FStatusBarPanel1 = StatusBarPanel1
        Load_Grid(0)

    End Sub

    Private Sub FrmUpolnomR_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' Marks this form as the last activated one; MouseDown compares against this value.
        strLastMDIForm = Me.Tag.ToString.Trim
        If intStateFrm = 3 Then
            intStateFrm = 0
            Load_Grid(0)
        ElseIf intStateFrm = 4 Then
            intStateFrm = 1
            Load_Grid(0)
        Else
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If

    End Sub

    Private Sub GridUpolnomR_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridUpolnomR.CurrentCellChanged

        ' Selecting keeps the whole current row highlighted. For example, row index 2 of 10 rows
        ' gives "3 / 10".
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        FStatusBarPanel1.Text = CStr(IIf(intFGridRowCount = 0, "0 / 0", _
                                (CStr(FGrid.CurrentRowIndex + 1)).ToString & " / " & intFGridRowCount.ToString))

    End Sub

    Private Sub GridUpolnomR_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridUpolnomR.DoubleClick

        If intFGridRowCount > 0 Then FrmMain.ButtonEditClick()

    End Sub

    Private Sub FrmUpolnomR_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        StatusBarPanel1.Width = Me.Width
        ' Minimizing sets state 1. Restoring or maximizing from state 1 below returns to 0, and
        ' the toolbar is refreshed in both cases.
        If Me.WindowState = FormWindowState.Minimized Then
            intStateFrm = 1
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If

        If (Me.WindowState = FormWindowState.Normal And intStateFrm = 1) Or _
            (Me.WindowState = FormWindowState.Maximized And intStateFrm = 1) Then
            intStateFrm = 0
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If

    End Sub

    Private Sub MnuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDel.Click

        FrmMain.ButtonDeleteClick()

    End Sub

    Private Sub MnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAdd.Click

        FrmMain.ButtonAddClick()

    End Sub

    Private Sub MnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuEdit.Click

        FrmMain.ButtonEditClick()

    End Sub

    Private Sub MnuFindL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFindL.Click

        FrmMain.ButtonFindClick()

    End Sub

    Private Sub CnttMnuUpolnor_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CnttMnuUpolnor.Popup

        ' The menu items mirror the enabled state of the main toolbar buttons at the moment the
        ' menu pops up.
        MnuAdd.Enabled = FrmMain.FToolBarAdd.Enabled
        MnuEdit.Enabled = FrmMain.FToolBarEdit.Enabled
        MnuDel.Enabled = FrmMain.FToolBarDelete.Enabled
        MnuFindL.Enabled = FrmMain.FToolBarFind.Enabled

    End Sub

    Private Sub GridUpolnomR_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridUpolnomR.Paint

        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        ' After a header click, PositionInGrid2 gets the ID saved on MouseUp so it can find that
        ' record again. The clicked column is then made current, and the flag is cleared so later
        ' paints skip this step.
        If FlagForPaint Then
            VELVATIX.REFRESH.PositionInGrid2("FrmUpolnomR", intStateFrm, FGrid, intFGridRowCount, FTS, _
                            FTSColumnsCount, "UPOLNOMR_ID", FrmUpolnomRD.ID_Saved, _
                            "RESIDENT_ID", GetCurRESIDENT_ID)
            FGrid.CurrentCell = New DataGridCell(FGrid.CurrentRowIndex, CurrentColumn)
            FlagForPaint = False
        End If

    End Sub

#Region " Настройка формы "

    Private Sub MnuTunGrid_User_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click

        ' Acts only when switching; clicking the already checked item does nothing.
        If MnuTunGrid_User.Checked = False Then
            MnuTunGrid_User.Checked = True
            MnuTunGrid_Default.Checked = False
            gGridFrmUpolnomR_Flag_User = True
            SetTSForGrids("FrmUpolnomR", "U_UPOLNOMR", FTS, FTSColumnsCount, gGridFrmUpolnomR, gGridFrmUpolnomR_Flag_User)
        End If

    End Sub

    Private Sub MnuTunGrid_Default_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click

        ' User column widths are saved before leaving the user layout, so they are not lost.
        If gGridFrmUpolnomR_Flag_User Then SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmUpolnomR)
        MnuTunGrid_Default.Checked = True
        MnuTunGrid_User.Checked = False
        gGridFrmUpolnomR_Flag_User = False
        SetTSForGrids("FrmUpolnomR", "U_UPOLNOMR", FTS, FTSColumnsCount, gGridFrmUpolnomR, gGridFrmUpolnomR_Flag_User)

    End Sub

    Private Sub MnuTunGrid_Mod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click

        If gGridFrmUpolnomR_Flag_User Then SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmUpolnomR)
        Dim FrmTSGridsTuning As New FrmTSGridsTuning
        FrmTSGridsTuning.ShowDialog()
        FrmTSGridsTuning.Dispose()
        ' The dialog may change gGridFrmUpolnomR_Flag_User, so the checks are synced from it
        ' afterwards.
        MnuTunGrid_User.Checked = gGridFrmUpolnomR_Flag_User
        MnuTunGrid_Default.Checked = Not gGridFrmUpolnomR_Flag_User

    End Sub

#End Region

    ''' <summary>
    ''' pID is the UPOLNOMR_ID to select after loading, passed to PositionInGrid2. In any state
    ''' other than 0 or 1 the call does nothing.
    ''' </summary>
    Public Shared Sub Load_Grid(ByVal pID As Integer)

        Dim ds As New DataSet
        Dim da As SqlDataAdapter

        If intStateFrm = 0 Or intStateFrm = 1 Then
            Try
                da = New SqlDataAdapter("EXECUTE U_UPOLNOMR_SELECT @RESIDENT_ID = @RESIDENT_ID", gConString)
                da.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", GetCurRESIDENT_ID)
                ' Timeout is in seconds.
                da.SelectCommand.CommandTimeout = 300
                da.Fill(ds, "U_UPOLNOMR")
                ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
                FGrid.TableStyles.Remove(FTS)
                FGrid.DataSource = ds
                FGrid.DataMember = "U_UPOLNOMR"
                If FTS Is Nothing Then
                    SetTSForGrids("FrmUpolnomR", "U_UPOLNOMR", FTS, FTSColumnsCount, gGridFrmUpolnomR, gGridFrmUpolnomR_Flag_User)
                    FGrid.TableStyles.Clear()
                    FGrid.TableStyles.Add(FTS)
                End If
                ' The style is re-added on every load, so the new data source keeps the same
                ' column layout.
                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(FTS)
                intFGridRowCount = ds.Tables(0).Rows.Count

                FStatusBarPanel1.Text = CStr(IIf(intFGridRowCount = 0, "0 / 0", _
                                     (CStr(FGrid.CurrentRowIndex + 1)).ToString & " / " & intFGridRowCount.ToString))

            Catch ex As Exception

                MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_SELECT: " _
                        & Chr(13) & Chr(10) & ex.Message.ToString, "Уполномоченные лица Участника ВЭД")
                ' On error the grid is not repositioned and the toolbar is not refreshed; the
                ' Finally block still runs.
                Exit Sub

            Finally
                gConString.Close()
            End Try

            VELVATIX.REFRESH.PositionInGrid2("FrmUpolnomR", intStateFrm, FGrid, intFGridRowCount, FTS, _
                            FTSColumnsCount, "UPOLNOMR_ID", pID, _
                            "RESIDENT_ID", GetCurRESIDENT_ID)
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If

    End Sub

    Private Sub GridUpolnomR_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridUpolnomR.MouseUp

        ' Only header hits arm the repositioning. Clicks on cells leave the flag as it is.
        Dim ht As HitTestInfo = FGrid.HitTest(e.X, e.Y)
        If ht.Type = HitTestType.ColumnHeader Then
            FlagForPaint = True
            ' ID of the current row when the header is released, kept for the paint handler.
            FrmUpolnomRD.ID_Saved = VELVATIX.REFRESH.GetCurUPOLNOMR_ID
            CurrentColumn = ht.Column
        End If

    End Sub

    Private Sub GridUpolnomR_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridUpolnomR.MouseDown

        ' If this is not the last active form, a mouse press only activates it. A right click
        ' attaches the context menu only when this form is already the last active one. Case and
        ' surrounding spaces are ignored in the comparison.
        If UCase(strLastMDIForm.Trim) = UCase(Trim(CStr(Me.Tag))) Then
            If e.Button = MouseButtons.Right Then FGrid.ContextMenu = CnttMnuUpolnor
        Else
            Me.Activate()
        End If

    End Sub

End Class
End Namespace
