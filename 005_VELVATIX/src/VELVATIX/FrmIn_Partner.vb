' Shows the foreign-partner list in a DataGrid filled by the U_IN_PART_SELECT stored procedure,
' and keeps the grid, its table style, the row count and the status panel in shared fields so that
' the shared Load_Grid can work without a form instance. Closing only hides the form and records
' the earlier window state in intStateFrm (3 or 4); Activated maps that back to 0 or 1 and
' reloads. A mouse click stores the partner ID and column, and the next Paint puts the cursor back
' there. Moving between rows keeps the bank form's combo and the contract grid in step with the
' selected partner.
Namespace VELVATIX
Partial Public Class FrmIn_Partner

    Public Shared intStateFrm As Integer = -1 'Состояние формы 0-нормальное,1-минимизирована
    Public Shared intFGridRowCount As Integer = 0

    ''' <summary>
    ''' FGrid and FStatusBarPanel1 point at this form's controls only once Load has run, and
    ''' Load_Grid depends on that.
    ''' </summary>
    Public Shared FGrid As System.Windows.Forms.DataGrid
    ''' <summary>
    ''' Built once by TSGrids.SetTSForGrids during the first Load_Grid call, then reused after every
    ''' later fill.
    ''' </summary>
    Public Shared FTS As System.Windows.Forms.DataGridTableStyle
    Public Shared FTSColumnsCount As Integer
    Public Shared FStatusBarPanel1 As New StatusBarPanel

    ''' <summary>
    ''' Carries a cell click from MouseUp to the next Paint, where the grid is repositioned on the
    ''' saved ID and this column.
    ''' </summary>
    Dim FlagForPaint As Boolean = False
    Dim CurrentColumn As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " ОБРАБОТКА НАЖАТИЙ КНОПОК НА ПАНЕЛИ УПРАВЛЕНИЯ"

    ''' <summary>
    ''' The close is cancelled, so the form survives hidden: 3 means it was normal, 4 means it was
    ''' in any other state. Load_Grid refuses both values, so a hidden form is not reloaded until
    ''' Activated clears the state.
    ''' </summary>
    Private Sub FrmIn_Partner_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If intStateFrm = 0 Then
            intStateFrm = 3
        Else
            intStateFrm = 4
        End If
        e.Cancel = True
        Me.Hide()
        VELVATIX.REFRESH.DefEnabledToolBarGeneral()
    End Sub

    Private Sub FrmIn_Partner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intStateFrm = 0
        FGrid = Me.GridIn_Partner
        FStatusBarPanel1 = Me.StatusBarPanel1
        Load_Grid(ID_ForPosition())
    End Sub

    ''' <summary>
    ''' Storing Tag here is what MouseDown later compares against to decide whether this form is
    ''' already the active one.
    ''' </summary>
    Private Sub FrmIn_Partner_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        strLastMDIForm = Me.Tag
        If intStateFrm = 3 Then
            intStateFrm = 0
            Load_Grid(ID_ForPosition())
        ElseIf intStateFrm = 4 Then
            intStateFrm = 1
            Load_Grid(ID_ForPosition())
        Else
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If
    End Sub

    ''' <summary>
    ''' If the partner combo yields 0, for example when nothing is chosen, the default partner of
    ''' the current PS is used instead.
    ''' </summary>
    Private Function ID_ForPosition() As Integer
        Dim ID As Integer
        ID = VELVATIX.REFRESH.GetCurPARTNER_ID_From_Cmb
        If ID = 0 Then ID = DefPARTNER_ID_For_PS(VELVATIX.REFRESH.GetCurPS_ID_From_Cmb)
        Return ID
    End Function

#End Region

#Region " ОБРАБОТКА ГРИДА"

    Private Sub GridIn_Partner_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridIn_Partner.CurrentCellChanged
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        ' With CurrentRowIndex 2 and 10 rows, the text is "3 / 10"; an empty grid shows "0 / 0".
        FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CType(FGrid.CurrentRowIndex + 1, String).ToString + " / " + intFGridRowCount.ToString)
        ' Each row change moves the bank form's partner combo to the partner now selected here.
        VELVATIX.REFRESH.PositionInCmb("FrmIn_Part_Banks", FrmIn_Part_Banks.intStateFrm, FrmIn_Part_Banks.FCmbIN_PART, FrmIn_Part_Banks.FCmbIN_PART_ID, _
        VELVATIX.REFRESH.GetCurPARTNER_ID)

        ' The contract grid is reloaded only while its filter is 4.
        If FrmDOGOVOR.intFiltr = 4 Then
            FrmDOGOVOR.Load_Grid(VELVATIX.REFRESH.GetCurDOGOVOR_ID, VELVATIX.REFRESH.GetCurDOGOVOR_NPP)
        End If
    End Sub

    Private Sub GridIn_Partner_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridIn_Partner.DoubleClick
        ' With no rows there is no record to edit, so the double-click is ignored.
        If intFGridRowCount > 0 Then FrmMain.ButtonEditClick()
    End Sub

    Private Sub FrmIn_Partner_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.StatusBarPanel1.Width = Me.Width
        If WindowState = FormWindowState.Minimized Then
            intStateFrm = 1
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If
        ' Only a restore from the minimized state (1) returns to 0; the hidden states 3 and 4 are
        ' left for Activated.
        If (WindowState = FormWindowState.Normal And intStateFrm = 1) Or (WindowState = FormWindowState.Maximized And intStateFrm = 1) Then
            intStateFrm = 0
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If
    End Sub

#End Region

#Region " ОБРАБОТКА МЕНЮ "

    Private Sub MnuAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuAdd.Click
        FrmMain.ButtonAddClick()
    End Sub

    Private Sub MnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuEdit.Click
        FrmMain.ButtonEditClick()
    End Sub

    Private Sub MnuDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuDel.Click
        FrmMain.ButtonDeleteClick()
    End Sub

    Private Sub MnuFindL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFindL.Click
        FrmMain.ButtonFindClick()
    End Sub

    Private Sub CntMnuIn_Part_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CntMnuIn_Part.Popup
        ' The context menu entries copy the enabled state of the main toolbar buttons at the
        ' moment the menu opens.
        MnuAdd.Enabled = FrmMain.FToolBarAdd.Enabled
        MnuEdit.Enabled = FrmMain.FToolBarEdit.Enabled
        MnuDel.Enabled = FrmMain.FToolBarDelete.Enabled
        MnuFindL.Enabled = FrmMain.FToolBarFind.Enabled
    End Sub

    Private Sub GridIn_Partner_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridIn_Partner.Paint
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        ' The reposition runs once per click, because the flag is cleared here after it is used.
        If FlagForPaint Then
            VELVATIX.REFRESH.PositionInGrid("FrmIn_Partner", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "PARTNER_ID", FrmIn_PartnerD.ID_Saved)
            FGrid.CurrentCell = New DataGridCell(FGrid.CurrentRowIndex, CurrentColumn)
            FlagForPaint = False
        End If
    End Sub

#End Region

#Region "Работа с шаблонами представления данных на Grid(ах)"

    Private Sub MnuTunGrid_User_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click
        If MnuTunGrid_User.Checked = False Then
            MnuTunGrid_User.Checked = True
            MnuTunGrid_Default.Checked = False
            gGridFrmIn_Partner_Flag_User = True
            Call TSGrids.SetTSForGrids("FrmIn_Partner", "U_IN_PART", FTS, FTSColumnsCount, TSGrids.gGridFrmIn_Partner, gGridFrmIn_Partner_Flag_User)
        End If
    End Sub

    Private Sub MnuTunGrid_Default_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click
        ' User column widths are saved before leaving user mode, so switching to the default
        ' template does not lose them.
        If gGridFrmIn_Partner_Flag_User = True Then
            Call TSGrids.SaveUsersWidthColForGrid(FTS, FTSColumnsCount, TSGrids.gGridFrmIn_Partner)
        End If
        MnuTunGrid_Default.Checked = True
        MnuTunGrid_User.Checked = False
        gGridFrmIn_Partner_Flag_User = False
        Call TSGrids.SetTSForGrids("FrmIn_Partner", "U_IN_PART", FTS, FTSColumnsCount, TSGrids.gGridFrmIn_Partner, gGridFrmIn_Partner_Flag_User)
    End Sub

    Private Sub MnuTunGrid_Mod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click
        If gGridFrmIn_Partner_Flag_User = True Then
            Call TSGrids.SaveUsersWidthColForGrid(FTS, FTSColumnsCount, TSGrids.gGridFrmIn_Partner)
        End If
        Dim TSGridsTuning As New FrmTSGridsTuning
        TSGridsTuning.ShowDialog()
        TSGridsTuning.Dispose()
        ' The check marks are read back from the flag after the dialog closes, so they match
        ' whatever mode is current then.
        MnuTunGrid_User.Checked = gGridFrmIn_Partner_Flag_User
        MnuTunGrid_Default.Checked = Not gGridFrmIn_Partner_Flag_User
    End Sub

#End Region

#Region " ЗАГРУЗКА ДАННЫХ В ГРИД"

    Public Shared Sub Load_Grid(ByVal pID As Integer)
        Dim ds As New DataSet, da As SqlClient.SqlDataAdapter
        ' Only states 0 and 1 reload; -1 (before Load), 3 and 4 (hidden) do nothing.
        If intStateFrm = 0 Or intStateFrm = 1 Then
            Try
                da = New SqlClient.SqlDataAdapter("EXECUTE U_IN_PART_SELECT", gConString)
                ' Timeout in seconds for the stored procedure call.
                da.SelectCommand.CommandTimeout = 300
                da.Fill(ds, "U_IN_PART")
                ' The style is taken out before rebinding. The table style is built only once, then
                ' re-added after every fill.
                ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
                FGrid.TableStyles.Remove(FTS)
                FGrid.DataSource = ds
                FGrid.DataMember = "U_IN_PART"
                If FTS Is Nothing Then
                    Call TSGrids.SetTSForGrids("FrmIn_Partner", "U_IN_PART", FTS, FTSColumnsCount, TSGrids.gGridFrmIn_Partner, TSGrids.gGridFrmIn_Partner_Flag_User)

                End If
                ' Clearing before the add leaves FTS as the only style on the grid.
                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(FTS)
                intFGridRowCount = ds.Tables(0).Rows.Count
                FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CType(FGrid.CurrentRowIndex + 1, String).ToString + " / " + intFGridRowCount.ToString)
            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры " + "U_IN_PART_SELECT" + ": " + Chr(13) + Chr(10) + ex.Message.ToString, "Иностранные контрагенты")
                ' Exit Sub skips positioning and toolbar refresh, but the Finally block still
                ' closes the connection.
                Exit Sub
            Finally
                gConString.Close()
            End Try
            ' Runs after the connection is closed: it looks for pID in the PARTNER_ID column to
            ' set the current row.
            VELVATIX.REFRESH.PositionInGrid("FrmIn_Partner", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "PARTNER_ID", pID)
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If
    End Sub

#End Region

    Private Sub GridIn_Partner_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridIn_Partner.MouseUp
        Dim hti As DataGrid.HitTestInfo = FGrid.HitTest(e.X, e.Y)
        If hti.Type = DataGrid.HitTestType.Cell Then
            FlagForPaint = True
            FrmIn_PartnerD.ID_Saved = VELVATIX.REFRESH.GetCurPARTNER_ID
            CurrentColumn = hti.Column
        End If
    End Sub

    Private Sub GridIn_Partner_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridIn_Partner.MouseDown
        ' The comparison is trimmed and case-insensitive. A right click attaches the context menu
        ' only when this form is already the last active MDI form; otherwise the click just
        ' activates it.
        If UCase(strLastMDIForm.Trim) = UCase(Me.Tag.ToString.Trim) Then
            If e.Button = Windows.Forms.MouseButtons.Right Then FGrid.ContextMenu = CntMnuIn_Part
        Else
            Me.Activate()
        End If
    End Sub

End Class
End Namespace
