' Shows the banks of a foreign partner chosen in a combo box, filling a grid from stored
' procedures over the shared connection gConString. On load or re-activation, Load_Cmb fills the
' partner combo and selects a partner. Picking a partner then triggers Load_Grid and moves the
' partner grid on FrmIn_Partner to the same partner. Shared fields expose this form's controls and
' its state, so the shared loaders and other forms can reach them without an instance. The loaders
' query the database only while intStateFrm is 0 or 1.
Imports System.Data.SqlClient
Namespace VELVATIX
Public Class FrmIn_Part_Banks

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Set by a click on a column header (a sort), so that the next Paint moves back to the saved
    ''' row once.
    ''' </summary>
    Dim FlagForPaint As Boolean = False
    ''' <summary>
    ''' Column of the clicked header, restored after the row is found again.
    ''' </summary>
    Dim CurrentColumn As Integer
    '
    Public Shared FGrid As DataGrid
    Public Shared FStatusBarPanel1 As New StatusBarPanel
    Public Shared FCmbIN_PART As ComboBox
    Public Shared FCmbIN_PART_ID As ComboBox
    Public Shared FTS As DataGridTableStyle
    Public Shared FTSColumnsCount As Integer
    '
    Public Shared intStateFrm As Integer = -1 '0 - loading, 1 - change, 2 - close, 3 - не активна - это MDI Child, 4 - не активна - это Neither
    ''' <summary>
    ''' Row count of the last grid load; with 0 the status shows "0 / 0" and a double-click does
    ''' nothing.
    ''' </summary>
    Public Shared intFGridRowCount As Integer = 0

    '
    Private Sub FrmIn_Part_Banks_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' State 0 becomes 3 and any other state becomes 4; Activated maps them back to 0 and 1 and
        ' reloads. Cancelling and hiding keeps the instance and the controls held in the shared
        ' fields alive.
        If intStateFrm = 0 Then
            intStateFrm = 3
        Else
            intStateFrm = 4
        End If
        e.Cancel = True
        Me.Hide()
        VELVATIX.REFRESH.DefEnabledToolBarGeneral()
    End Sub
    '
    Private Sub FrmIn_Part_Banks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must be 0 before Load_Cmb, because the loaders skip all work in other states.
        intStateFrm = 0
        '
        FCmbIN_PART = cmbListInPartner
        FCmbIN_PART_ID = cmbListPARTNER_ID
        FGrid = GridIn_Part_Banks
        FStatusBarPanel1 = StatusBarPanel1
        Load_Cmb(ID_ForPosition())
    End Sub
    Private Sub FrmIn_Part_Banks_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Records this form as the last active one; MouseDown compares against this value.
        strLastMDIForm = Me.Tag
        ' Returning from a hidden state restores the prior state and reloads data; a plain
        ' re-activation only refreshes the toolbar.
        If intStateFrm = 3 Then
            intStateFrm = 0
            Load_Cmb(ID_ForPosition())
        ElseIf intStateFrm = 4 Then
            intStateFrm = 1
            Load_Cmb(ID_ForPosition())
        Else
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If
    End Sub
    '
    Private Function ID_ForPosition() As Integer
        ' A result of 0 means no current partner, so the default partner for the entry chosen in
        ' the PS combo is used instead.
        ID_ForPosition = GetCurPARTNER_ID()
        If ID_ForPosition = 0 Then
            ID_ForPosition = DefPARTNER_ID_For_PS(VELVATIX.REFRESH.GetCurPS_ID_From_Cmb())
        End If
    End Function
    Private Sub GridIn_Part_Banks_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridIn_Part_Banks.CurrentCellChanged
        ' Selects the whole current row so the highlight follows the cursor.
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
        ' Row numbers are 1-based for display; for example, row index 2 of 5 rows shows "3 / 5".
        FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CStr(FGrid.CurrentRowIndex + 1).ToString & " / " & intFGridRowCount.ToString)
    End Sub

    Private Sub GridIn_Part_Banks_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridIn_Part_Banks.DoubleClick
        ' Edit is only offered when the grid has rows.
        If intFGridRowCount > 0 Then
            FrmMain.ButtonEditClick()
        End If
    End Sub
    'Resize
    Private Sub FrmIn_Part_Banks_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        StatusBarPanel1.Width = Me.Width
        ' Minimizing marks the form as state 1. Any later resize while Normal or Maximized in
        ' state 1 returns it to 0, and the toolbar is refreshed both times.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
            intStateFrm = 1
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If
        If (Me.WindowState = System.Windows.Forms.FormWindowState.Normal And intStateFrm = 1) Or (Me.WindowState = System.Windows.Forms.FormWindowState.Maximized And intStateFrm = 1) Then
            intStateFrm = 0
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If
    End Sub
    '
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
    'END Processing Context Menu Item

    Private Sub CntMnuIn_Part_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CntMnuIn_Part.Popup
        ' Each context menu item is enabled exactly when the matching main toolbar button is.
        MnuAdd.Enabled = FrmMain.FToolBarAdd.Enabled
        MnuEdit.Enabled = FrmMain.FToolBarEdit.Enabled
        MnuDel.Enabled = FrmMain.FToolBarDelete.Enabled
        MnuFindL.Enabled = FrmMain.FToolBarFind.Enabled
    End Sub
    Private Sub cmbListInPartner_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbListInPartner.SelectedIndexChanged
        ' Both combos are filled in the same row order, so the same index in each refers to one
        ' partner.
        FCmbIN_PART_ID.SelectedIndex = FCmbIN_PART.SelectedIndex
        ' Reloads the grid and tries to stay on the bank row that was current.
        Load_Grid(GetCurIN_PART_BANK_ID())
        ' Keeps the partner list form positioned on the partner chosen here.
        VELVATIX.REFRESH.PositionInGrid("FrmIn_Partner", FrmIn_Partner.intStateFrm, FrmIn_Partner.FGrid, FrmIn_Partner.intFGridRowCount, FrmIn_Partner.FTS, FrmIn_Partner.FTSColumnsCount, "PARTNER_ID", GetCurPARTNER_ID_From_Cmb())
    End Sub
    Private Sub GridIn_Part_Banks_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridIn_Part_Banks.Paint
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
        ' After a header sort, finds the bank and partner IDs saved in MouseUp again, then
        ' restores the column. The flag is cleared so this runs once per sort.
        If FlagForPaint Then
            VELVATIX.REFRESH.PositionInGrid2("FrmIn_Part_Banks", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "IN_PART_BANK_ID", FrmIn_Part_BanksD.ID_Saved, "PARTNER_ID", FrmIn_Part_BanksD.PARTNER_ID_Saved)
            FGrid.CurrentCell = New DataGridCell(FGrid.CurrentRowIndex, CurrentColumn)
            FlagForPaint = False
        End If
    End Sub
    'Настройка формы
    Private Sub MnuTunGrid_User_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click
        ' Switching to the user layout happens only if it is not already active.
        If Not MnuTunGrid_User.Checked Then
            MnuTunGrid_User.Checked = True
            MnuTunGrid_Default.Checked = False
            gGridFrmIn_Part_Banks_Flag_User = True
            SetTSForGrids("FrmIn_Part_Banks", "U_IN_PART_BANKS", FTS, FTSColumnsCount, gGridFrmIn_Part_Banks, gGridFrmIn_Part_Banks_Flag_User)
        End If
    End Sub

    Private Sub MnuTunGrid_Default_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click
        ' Leaving the user layout first saves the current column widths so they are kept.
        If gGridFrmIn_Part_Banks_Flag_User Then
            SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmIn_Part_Banks)
        End If
        MnuTunGrid_Default.Checked = True
        MnuTunGrid_User.Checked = False
        gGridFrmIn_Part_Banks_Flag_User = False
        SetTSForGrids("FrmIn_Part_Banks", "U_IN_PART_BANKS", FTS, FTSColumnsCount, gGridFrmIn_Part_Banks, gGridFrmIn_Part_Banks_Flag_User)
    End Sub

    Private Sub MnuTunGrid_Mod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click
        If gGridFrmIn_Part_Banks_Flag_User Then
            SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmIn_Part_Banks)
        End If
        Dim FrmTSGridsTuning As New FrmTSGridsTuning
        FrmTSGridsTuning.ShowDialog()
        FrmTSGridsTuning.Dispose()
        ' The tuning dialog may change the layout flag, so the menu checks are synced to it
        ' afterwards.
        MnuTunGrid_User.Checked = gGridFrmIn_Part_Banks_Flag_User
        MnuTunGrid_Default.Checked = Not gGridFrmIn_Part_Banks_Flag_User
    End Sub
    '
    Shared Sub Load_Grid(ByVal pID As Integer)
        ' The partner comes from the combo, not from pID; pID is only the bank row to position on
        ' after the load.
        Dim MyDaGrid As SqlDataAdapter
        Dim MyDs As New DataSet
        If intStateFrm = 0 Or intStateFrm = 1 Then
            Try
                MyDaGrid = New SqlDataAdapter("EXECUTE U_IN_PART_BANKS_SELECT @PARTNER_ID = " & VELVATIX.REFRESH.GetCurPARTNER_ID_From_Cmb.ToString, gConString) 'в глобале
                ' Allows the procedure up to 300 seconds.
                MyDaGrid.SelectCommand.CommandTimeout = 300
                MyDaGrid.Fill(MyDs, "U_IN_PART_BANKS")
                ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
                FGrid.TableStyles.Remove(FTS)
                FGrid.DataSource = MyDs
                FGrid.DataMember = "U_IN_PART_BANKS"

                ' The table style is built on the first load and reused afterwards.
                If FTS Is Nothing Then
                    SetTSForGrids("FrmIn_Part_Banks", "U_IN_PART_BANKS", FTS, FTSColumnsCount, gGridFrmIn_Part_Banks, gGridFrmIn_Part_Banks_Flag_User)
                End If
                ' Clearing before adding leaves this style as the only one on the grid.
                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(FTS)
                intFGridRowCount = MyDs.Tables(0).Rows.Count
                FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CStr(FGrid.CurrentRowIndex + 1).ToString & " / " & intFGridRowCount.ToString)
            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_IN_PART_BANKS_SELECT: " & vbCrLf & ex.Message.ToString, "Банки Иностранных контрагентов")
                ' On error, positioning and the toolbar refresh are skipped, but Finally still
                ' closes the connection.
                Exit Sub
            Finally
                gConString.Close()
            End Try
            VELVATIX.REFRESH.PositionInGrid2("FrmIn_Part_Banks", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "IN_PART_BANK_ID", pID, "PARTNER_ID", VELVATIX.REFRESH.GetCurPARTNER_ID_From_Cmb())
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If
    End Sub
    ''' <summary>
    ''' Refills the partner names and IDs from U_IN_PART_SELECT, then PositionInCmb selects the
    ''' partner matching pID.
    ''' </summary>
    Shared Sub Load_Cmb(ByVal pID As Integer)
        Dim MyDaCmb As SqlDataAdapter
        Dim MyDsCmb As New DataSet
        Dim RowCC As Integer
        If intStateFrm = 0 Or intStateFrm = 1 Then
            ' Both combos are cleared together so their indexes stay aligned after the refill.
            FCmbIN_PART.Items.Clear()
            FCmbIN_PART_ID.Items.Clear()
            FCmbIN_PART_ID.Text = ""

            Try
                gConString.Open()
                MyDaCmb = New SqlDataAdapter("EXECUTE U_IN_PART_SELECT ", gConString)
                MyDsCmb.Clear()
                MyDaCmb.Fill(MyDsCmb, "U_IN_PARTNER")
                For RowCC = 0 To MyDsCmb.Tables(0).Rows.Count - 1
                    FCmbIN_PART.Items.Add(MyDsCmb.Tables(0).Rows(RowCC)("NAMEP"))
                    FCmbIN_PART_ID.Items.Add(MyDsCmb.Tables(0).Rows(RowCC)("PARTNER_ID"))
                Next
                PositionInCmb("FrmIn_Part_Banks", intStateFrm, FCmbIN_PART, FCmbIN_PART_ID, pID)
                ' With no partners there is no selection to change, so the grid is loaded here
                ' directly.
                If FCmbIN_PART.Items.Count = 0 Then
                    Load_Grid(0)
                End If
            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_IN_PART_SELECT: " & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
                Exit Sub
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    Private Sub GridIn_Part_Banks_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridIn_Part_Banks.MouseUp
        ' A click on a column header saves the current partner, bank row and column, which Paint
        ' uses after the grid re-sorts.
        Dim FHTC As DataGrid.HitTestInfo = FGrid.HitTest(e.X, e.Y)
        If FHTC.Type = DataGrid.HitTestType.ColumnHeader Then
            FlagForPaint = True
            FrmIn_Part_BanksD.PARTNER_ID_Saved = VELVATIX.REFRESH.GetCurPARTNER_ID_From_Cmb()
            FrmIn_Part_BanksD.ID_Saved = VELVATIX.REFRESH.GetCurIN_PART_BANK_ID()
            CurrentColumn = FHTC.Column
        End If

    End Sub

    Private Sub GridIn_Part_Banks_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridIn_Part_Banks.MouseDown
        ' The comparison ignores case and spaces. When this form is already the last active one, a
        ' right-click attaches the context menu; otherwise the click first activates the form.
        If UCase(strLastMDIForm.Trim) = UCase(Me.Tag.ToString.Trim) Then
            If e.Button = System.Windows.Forms.MouseButtons.Right Then
                FGrid.ContextMenu = CntMnuIn_Part
            End If
        Else
            Activate()
        End If
    End Sub

End Class
End Namespace
