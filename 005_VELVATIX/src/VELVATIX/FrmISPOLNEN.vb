' Shows a grid of records that the stored procedure U_ISPOLNEN_SELECT returns for the current
' resident and the PS value chosen in a combo, with a status text giving the current row and the
' row count. Load stores the designer grid and status panel in shared fields, and the shared
' Load_Grid uses them for the SQL fill, the table style and positioning, so Load must run before
' any Load_Grid call. The shared intStateFrm holds the window state: Closing, Resize and Activated
' change it, and Load_Grid does nothing unless it is 0 or 1. A click on a column header stores the
' current record's keys, and the next Paint uses them to find that record again after the sort.
' Add, edit, delete and find are passed on to FrmMain.
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine

Namespace VELVATIX
Partial Public Class FrmISPOLNEN

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Window state: -1 before Load, 0 shown, 1 minimized, 3 hidden from the shown state, 4 hidden
    ''' from any other state; Activated turns 3 back into 0 and 4 back into 1.
    ''' </summary>
    Public Shared intStateFrm As Integer = -1
    ''' <summary>
    ''' Shared so that the shared Load_Grid can reach the grid, its style and the status panel
    ''' without a form instance; Load assigns the grid and the panel.
    ''' </summary>
    Public Shared FGrid As DataGrid
    Public Shared FTS As DataGridTableStyle
    Public Shared FTSColumnsCount As Integer
    Public Shared intFGridRowCount As Integer = 0
    Public Shared FStatusBarPanel1 As StatusBarPanel = New StatusBarPanel

    ''' <summary>
    ''' Set by a click on a column header so that the next Paint runs the repositioning once and
    ''' then clears it.
    ''' </summary>
    Private FlagForPaint As Boolean = False
    Private CurrentColumn As Integer

    Private Sub FrmISPOLNEN_Closing(ByVal sender As Object, _
                                    ByVal e As System.ComponentModel.CancelEventArgs) _
                                    Handles MyBase.Closing
        ' Closing only hides the form: e.Cancel keeps the instance and its shared state alive, and
        ' the state records whether it was shown (3) or minimized or otherwise (4) so Activated
        ' can restore it.
        If (intStateFrm = 0) Then intStateFrm = 3 Else intStateFrm = 4
        e.Cancel = True
        Me.Hide()
        Call VELVATIX.REFRESH.DefEnabledToolBarGeneral()
    End Sub
    Private Sub FrmISPOLNEN_Load(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles MyBase.Load
        intStateFrm = 0
        FGrid = GridISPOLNEN
        FStatusBarPanel1 = StatusBarPanel1
        Call Load_Grid(0, 0)
    End Sub
    Private Sub FrmISPOLNEN_Activated(ByVal sender As Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles MyBase.Activated
        ' Records this form's Tag as the last active MDI form, which MouseDown compares against.
        strLastMDIForm = Me.Tag
        ' A form that was hidden is reloaded when it comes back, because the data may have changed
        ' while it was away.
        If (intStateFrm = 3) Then
            intStateFrm = 0
            Call Load_Grid(0, 0)
        ElseIf (intStateFrm = 4) Then
            intStateFrm = 1
            Call Load_Grid(0, 0)
        Else
            Call VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If
    End Sub
    Private Sub GridISPOLNEN_CurrentCellChanged(ByVal sender As Object, _
                                           ByVal e As System.EventArgs) _
                                           Handles GridISPOLNEN.CurrentCellChanged
        ' Keeps the whole current row highlighted; a negative index means no row is current.
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        ' For example, with CurrentRowIndex 2 and 10 rows the text is "3 / 10"; an empty grid
        ' shows "0 / 0".
        FStatusBarPanel1.Text = VB.IIf(intFGridRowCount = 0, "0 / 0", _
                                                             CStr(FGrid.CurrentRowIndex + 1) & " / " _
                                                             & intFGridRowCount.ToString)
    End Sub
    Private Sub GridISPOLNEN_DoubleClick(ByVal sender As Object, _
                                         ByVal e As System.EventArgs) _
                                         Handles GridISPOLNEN.DoubleClick
        ' Editing is offered only when the grid has rows.
        If (intFGridRowCount > 0) Then FrmMain.ButtonEditClick()
    End Sub
    Private Sub FrmISPOLNEN_Resize(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) _
                                   Handles MyBase.Resize
        StatusBarPanel1.Width = Me.Width
        If Me.WindowState = FormWindowState.Minimized Then
            intStateFrm = 1
            Call VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If
        ' And binds tighter than Or, so this reads (Normal and minimized) or (Maximized and
        ' minimized): restoring a minimized window sets it back to shown.
        If Me.WindowState = FormWindowState.Normal And intStateFrm = 1 Or _
           Me.WindowState = FormWindowState.Maximized And intStateFrm = 1 Then
            intStateFrm = 0
            Call VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If
    End Sub
    Private Sub MnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAdd.Click
        Call FrmMain.ButtonAddClick()
    End Sub
    Private Sub MnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuEdit.Click
        Call FrmMain.ButtonEditClick()
    End Sub
    Private Sub MnuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDel.Click
        Call FrmMain.ButtonDeleteClick()
    End Sub
    Private Sub MnuFindL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFindL.Click
        Call FrmMain.ButtonFindClick()
    End Sub
    Private Sub CntMnuIspolnen_Popup(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles CntMnuIspolnen.Popup
        ' The context menu items follow the main toolbar, so both offer the same actions.
        MnuAdd.Enabled = FrmMain.FToolBarAdd.Enabled
        MnuEdit.Enabled = FrmMain.FToolBarEdit.Enabled
        MnuDel.Enabled = FrmMain.FToolBarDelete.Enabled
        MnuFindL.Enabled = FrmMain.FToolBarFind.Enabled
    End Sub
    Private Sub GridISPOLNEN_Paint(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.PaintEventArgs) _
                                   Handles GridISPOLNEN.Paint
        ' Sorting by a header reorders the rows, so on the first paint after such a click the
        ' record saved in MouseUp is found again by its IS_ID, PS_ID and resident.
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        If (FlagForPaint = True) Then
            Call VELVATIX.REFRESH.PositionInGrid3("FrmISPOLNEN", _
                                          intStateFrm, _
                                          FGrid, _
                                          intFGridRowCount, _
                                          FTS, _
                                          FTSColumnsCount, _
                                          "IS_ID", _
                                          FrmISPOLNEND.ID_Saved, _
                                          "PS_ID", _
                                          FrmISPOLNEND.PS_ID_Saved, _
                                          "RESIDENT_ID", _
                                          VELVATIX.REFRESH.GetCurRESIDENT_ID)
            ' Puts the current cell back on the clicked column in the row that the repositioning
            ' chose.
            FGrid.CurrentCell = New DataGridCell(FGrid.CurrentRowIndex, Me.CurrentColumn)
            FlagForPaint = False
        End If
    End Sub
    Private Sub MnuTunGrid_User_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click
        ' A second click on an item that is already checked changes nothing.
        If MnuTunGrid_User.Checked = False Then
            MnuTunGrid_User.Checked = True
            MnuTunGrid_Default.Checked = False
            gGridFrmISPOLNEN_Flag_User = True
            Call TSGrids.SetTSForGrids("FrmISPOLNEN", _
                                       "U_ISPOLNEN", _
                                       FTS, _
                                       FTSColumnsCount, _
                                       gGridFrmISPOLNEN, _
                                       gGridFrmISPOLNEN_Flag_User)
        End If
    End Sub
    Private Sub MnuTunGrid_Default_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click
        ' The user's column widths are saved before leaving user mode, so switching back can bring
        ' them back.
        If gGridFrmISPOLNEN_Flag_User = True Then
            Call TSGrids.SaveUsersWidthColForGrid(FTS, _
                                                  FTSColumnsCount, _
                                                  gGridFrmISPOLNEN)
        End If
        MnuTunGrid_Default.Checked = True
        MnuTunGrid_User.Checked = False
        gGridFrmISPOLNEN_Flag_User = False
        Call TSGrids.SetTSForGrids("FrmISPOLNEN", _
                                   "U_ISPOLNEN", _
                                   FTS, _
                                   FTSColumnsCount, _
                                   gGridFrmISPOLNEN, _
                                   gGridFrmISPOLNEN_Flag_User)
    End Sub
    Private Sub MnuTunGrid_Mod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click
        If gGridFrmISPOLNEN_Flag_User = True Then
            Call TSGrids.SaveUsersWidthColForGrid(FTS, _
                                                  FTSColumnsCount, _
                                                  gGridFrmISPOLNEN)
        End If
        ' The tuning dialog is modal; after it closes the check marks are set from the flag again,
        ' so they match whatever value the flag holds then.
        Dim pFrmTSGridsTuning As New FrmTSGridsTuning
        pFrmTSGridsTuning.ShowDialog()
        pFrmTSGridsTuning.Dispose()
        MnuTunGrid_User.Checked = gGridFrmISPOLNEN_Flag_User
        MnuTunGrid_Default.Checked = Not gGridFrmISPOLNEN_Flag_User
    End Sub

    ''' <summary>
    ''' pID and pID2 are the IS_ID and PS_ID to select after loading; 0, 0 as passed by Load and
    ''' Activated asks for no particular record.
    ''' </summary>
    Public Shared Sub Load_Grid(ByVal pID As Integer, ByVal pID2 As Integer)
        Dim SDA_GRID As SqlDataAdapter
        Dim DS_GRID As New DataSet
        ' Does nothing while the form is hidden (3 or 4) or before Load (-1).
        If intStateFrm = 0 Or intStateFrm = 1 Then
            Try
                SDA_GRID = New SqlDataAdapter("EXECUTE U_ISPOLNEN_SELECT " & _
                                              " @RESIDENT_ID = @RESIDENT_ID" & _
                                              ", @PS_ID       = @PS_ID", _
                                              gConString)
                ' Both filters come from the current UI selection, so a change of resident or PS
                ' only shows after another call.
                SDA_GRID.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", VELVATIX.REFRESH.GetCurRESIDENT_ID)
                SDA_GRID.SelectCommand.Parameters.AddWithValue("@PS_ID", VELVATIX.REFRESH.GetCurPS_ID_From_Cmb)
                SDA_GRID.Fill(DS_GRID, "U_ISPOLNEN")
                ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
                FGrid.TableStyles.Remove(FTS)
                FGrid.DataSource = DS_GRID
                FGrid.DataMember = "U_ISPOLNEN"
                ' The table style is built once, on the first load, and the same object is used
                ' again on later loads.
                If FTS Is Nothing Then
                    Call TSGrids.SetTSForGrids("FrmISPOLNEN", _
                                               "U_ISPOLNEN", _
                                               FTS, _
                                               FTSColumnsCount, _
                                               gGridFrmISPOLNEN, _
                                               gGridFrmISPOLNEN_Flag_User)
                End If
                ' Clearing all styles after binding leaves FTS as the only style for the new data.
                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(FTS)
                ' The cached count drives the status text, the double-click check and positioning.
                intFGridRowCount = DS_GRID.Tables(0).Rows.Count
                ' The grid was just rebound, so this usually shows the first row, as in "1 / 25".
                FStatusBarPanel1.Text = VB.IIf(intFGridRowCount = 0, "0 / 0", _
                                                                     CStr(FGrid.CurrentRowIndex + 1) & " / " _
                                                                     & intFGridRowCount.ToString)
            Catch ex As Exception
                Call Common.MsgError("Ошибка при выполнении хранимой процедуры U_ISPOLNEN_SELECT: " & _
                                vbNewLine & ex.Message.ToString, _
                                "Сведения об исполнении обязательств иным способом")
                ' After an error the repositioning and toolbar update below are skipped, though
                ' Finally still runs.
                Exit Sub
            Finally
                ' Runs on success and on failure, closing the shared connection each time.
                gConString.Close()
            End Try
            ' Runs only after a successful fill, to select the requested record.
            Call VELVATIX.REFRESH.PositionInGrid3("FrmISPOLNEN", intStateFrm, FGrid, intFGridRowCount, _
                                         FTS, FTSColumnsCount, "IS_ID", pID, "PS_ID", pID2, _
                                         "RESIDENT_ID", VELVATIX.REFRESH.GetCurRESIDENT_ID())
            Call VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If
    End Sub
    Private Sub GridISPOLNEN_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridISPOLNEN.MouseUp
        ' Only a header click is acted on; clicks on cells change nothing here.
        Dim FHitTestInfo As DataGrid.HitTestInfo = FGrid.HitTest(e.X, e.Y)
        If (FHitTestInfo.Type = DataGrid.HitTestType.ColumnHeader) Then
            FlagForPaint = True
            ' The keys of the current row are saved before the grid sorts, for the Paint handler
            ' to use.
            FrmISPOLNEND.PS_ID_Saved = VELVATIX.REFRESH.GetCurISPOLNEN_PS_ID()
            FrmISPOLNEND.ID_Saved = VELVATIX.REFRESH.GetCurISPOLNEN_ID()
            Me.CurrentColumn = FHitTestInfo.Column
        End If
    End Sub
    Private Sub GridISPOLNEN_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridISPOLNEN.MouseDown
        ' If another MDI form was active last, the first click only activates this form; the
        ' context menu is attached only on a right click once this form is active.
        If (UCase(strLastMDIForm.Trim) = UCase(Me.Tag.ToString.Trim)) Then
            If e.Button = Windows.Forms.MouseButtons.Right Then FGrid.ContextMenu = CntMnuIspolnen
        Else
            Activate()
        End If
    End Sub
End Class
End Namespace
