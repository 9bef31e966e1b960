' Shows, per currency code, the totals of credited and debited amounts taken from the rows already
' loaded in the FrmOplata grid, plus the absolute difference between them. The form keeps its
' grid, table style and status panel in Shared fields so that the Shared Load_Grid can rebuild the
' table from anywhere. The intStateFrm value works as a small state machine: 0 means visible, 1
' means minimized, and 3 or 4 mean hidden by Closing. Load_Grid runs only in states 0 or 1 while
' FrmOplata's own state is 0. Activated reloads the grid after a hide, and the grid-tuning menu
' switches between the user column layout and the default one.
Option Strict On
Option Explicit On 

Imports System

Namespace VELVATIX
Public Class FrmOplataItogi
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region " Variables Definitions "
    ''' <summary>
    ''' Shared so the Shared Load_Grid can reach the controls; they stay Nothing until the Load
    ''' event assigns them.
    ''' </summary>
    Public Shared FGrid As DataGrid
    Public Shared FTS As DataGridTableStyle
    Public Shared FTSColumnsCount As Integer
    Public Shared FStatusBarPanel1 As StatusBarPanel
    ''' <summary>
    ''' Starts at -1 so Load_Grid's state guard skips any call made before Load has assigned FGrid
    ''' and FStatusBarPanel1.
    ''' </summary>
    Public Shared intStateFrm As Integer = -1
    ''' <summary>
    ''' Row count of the grid's current data, used for the "current / total" status text.
    ''' </summary>
    Public Shared intFGridRowCount As Integer = 0
#End Region

    Private Sub FrmOplataItogi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting state 0 first is what lets Load_Grid pass its guard.
        intStateFrm = 0
        FGrid = GridOplataItogi
        FStatusBarPanel1 = StatusBarPanel1

        ' The source form's grid is reloaded for the current payment ID, since the totals here are
        ' computed from its rows.
        Call FrmOplata.Load_Grid(GetCurOPL_ID)
    End Sub

    Private Sub FrmOplataItogi_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Records this form's Tag as the last active MDI child.
        strLastMDIForm = CStr(Me.Tag)

        ' State 3 means hidden from the normal state, so the grid is rebuilt and the form returns
        ' to 0. State 4 means hidden from the minimized state, so it returns to 1. In any other
        ' state only the toolbar is refreshed.
        If intStateFrm = 3 Then
            intStateFrm = 0
            Call Load_Grid()
        ElseIf intStateFrm = 4 Then
            intStateFrm = 1
            Call Load_Grid()
        Else
            Call DefEnabledToolBarGeneral()
        End If
    End Sub

    Private Sub FrmOplataItogi_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing never disposes the form: it is cancelled and hidden, and the state records
        ' whether it was normal (3) or not (4), so Activated can restore it.
        If intStateFrm = 0 Then intStateFrm = 3 Else intStateFrm = 4
        e.Cancel = True
        Me.Hide()

        Call DefEnabledToolBarGeneral()
    End Sub

    Private Sub FrmOplataItogi_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' The single status panel is stretched to the full form width.
        StatusBarPanel1.Width = Width
        ' Minimizing puts the form in state 1, which Load_Grid still accepts.
        If WindowState = FormWindowState.Minimized Then
            intStateFrm = 1
            Call DefEnabledToolBarGeneral()
        End If
        ' VB's And binds tighter than Or, so this reads as (Normal And state 1) Or (Maximized And
        ' state 1): it restores state 0 only when leaving the minimized state.
        If WindowState = FormWindowState.Normal And intStateFrm = 1 Or WindowState = FormWindowState.Maximized And intStateFrm = 1 Then
            intStateFrm = 0
            Call DefEnabledToolBarGeneral()
        End If

    End Sub

    Private Sub GridOplataItogi_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridOplataItogi.Paint
        ' Re-selecting the current row on every paint keeps the whole row highlighted rather than
        ' a single cell.
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
    End Sub

    Private Sub GridOplataItogi_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridOplataItogi.CurrentCellChanged
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        ' IIf evaluates both branches, which is harmless here because both only format numbers.
        ' For example, with row index 2 and 5 rows the text is "3 / 5".
        FStatusBarPanel1.Text = CType(IIf(intFGridRowCount = 0, CStr("0 / 0"), CStr(FGrid.CurrentRowIndex + 1).ToString & " / " & intFGridRowCount.ToString), String)

    End Sub

    Private Sub MnuTunGrid_User_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click
        ' Switches to the user layout only if it is not already active, then rebuilds the table
        ' style with the user flag set.
        If Not MnuTunGrid_User.Checked Then
            MnuTunGrid_User.Checked = True
            MnuTunGrid_Default.Checked = False
            gGridFrmOplataItogi_Flag_User = True
            Call SetTSForGrids("FrmOplataItogi", "ITOGI_OPLATA", FTS, FTSColumnsCount, gGridFrmOplataItogi, gGridFrmOplataItogi_Flag_User)
        End If
    End Sub

    Private Sub MnuTunGrid_Default_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click
        ' When leaving the user layout, the current column widths are saved first so the user's
        ' layout is not lost.
        If gGridFrmOplataItogi_Flag_User = True Then
            Call SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmOplataItogi)
        End If
        MnuTunGrid_Default.Checked = True
        MnuTunGrid_User.Checked = False
        gGridFrmOplataItogi_Flag_User = False
        Call SetTSForGrids("FrmOplataItogi", "ITOGI_OPLATA", FTS, FTSColumnsCount, gGridFrmOplataItogi, gGridFrmOplataItogi_Flag_User)
    End Sub

    Private Sub MnuTunGrid_Mod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click
        ' Saves the user widths before the tuning dialog opens, so the dialog works from the
        ' latest layout.
        If gGridFrmOplataItogi_Flag_User = True Then
            Call SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmOplataItogi)
        End If
        Dim myFrmTSGridsTuning As New FrmTSGridsTuning
        myFrmTSGridsTuning.ShowDialog() ' Показываем форму в модальном режиме
        myFrmTSGridsTuning.Dispose()

        ' The checkmarks are re-derived from the flag after the dialog closes, so they match
        ' whatever layout is now active.
        MnuTunGrid_User.Checked = gGridFrmOplataItogi_Flag_User
        MnuTunGrid_Default.Checked = Not gGridFrmOplataItogi_Flag_User
    End Sub

    ''' <summary>
    ''' Rebuilds the totals table on every call. It collects the distinct currency codes from the
    ''' VALP and VALK columns of FrmOplata's grid, sums amounts by direction, computes the
    ''' differences, then binds the result and its table style to FGrid.
    ''' </summary>
    Public Shared Sub Load_Grid()
        If (intStateFrm = 0 Or intStateFrm = 1) And FrmOplata.intStateFrm = 0 Then

            intFGridRowCount = 0

            Dim Col As DataColumn
            Dim DRow As DataRow
            Dim DSet As DataSet
            Dim DTable As DataTable

            '---------------------Грузим Грид.----------------------------
            DTable = New DataTable("ITOGI_OPLATA")

            Col = New DataColumn
            Col.DataType = System.Type.GetType("System.String")
            Col.ColumnName = "KodVal"
            Col.ReadOnly = True
            ' KodVal is unique, so adding a code twice would throw. The search loops below exist
            ' to prevent that.
            Col.Unique = True
            DTable.Columns.Add(Col)

            Col = New DataColumn
            Col.DataType = System.Type.GetType("System.Decimal")
            Col.ColumnName = "ZachisVP"
            Col.AutoIncrement = False
            Col.Caption = "ZachisVP"
            Col.ReadOnly = False
            Col.Unique = False
            DTable.Columns.Add(Col)

            Col = New DataColumn
            Col.DataType = System.Type.GetType("System.Decimal")
            Col.ColumnName = "SpisVP"
            Col.AutoIncrement = False
            Col.Caption = "SpisVP"
            Col.ReadOnly = False
            Col.Unique = False
            DTable.Columns.Add(Col)

            Col = New DataColumn
            Col.DataType = System.Type.GetType("System.Decimal")
            Col.ColumnName = "RaznVP"
            Col.AutoIncrement = False
            Col.Caption = "RaznVP"
            Col.ReadOnly = False
            Col.Unique = False
            DTable.Columns.Add(Col)

            Col = New DataColumn
            Col.DataType = System.Type.GetType("System.Decimal")
            Col.ColumnName = "ZachisVK"
            Col.AutoIncrement = False
            Col.Caption = "ZachisVK"
            Col.ReadOnly = False
            Col.Unique = False
            DTable.Columns.Add(Col)

            Col = New DataColumn
            Col.DataType = System.Type.GetType("System.Decimal")
            Col.ColumnName = "SpisVK"
            Col.AutoIncrement = False
            Col.Caption = "SpisVK"
            Col.ReadOnly = False
            Col.Unique = False
            DTable.Columns.Add(Col)

            Col = New DataColumn
            Col.DataType = System.Type.GetType("System.Decimal")
            Col.ColumnName = "RaznVK"
            Col.AutoIncrement = False
            Col.Caption = "RaznVK"
            Col.ReadOnly = False
            Col.Unique = False
            DTable.Columns.Add(Col)

            DSet = New DataSet()
            DSet.Tables.Add(DTable)

            Dim I As Integer, J As Integer
            Dim strTmp As String
            Dim Zach_Tmp As Decimal
            Dim Spis_Tmp As Decimal
            Dim bolFind As Boolean
            ' First pass: one table row is added for each distinct code seen in VALP or VALK. Its
            ' four sums start at 0, and the two differences are filled in later.
            For I = 0 To FrmOplata.intFGridRowCount - 1
                strTmp = CStr(FrmOplata.FGrid.Item(I, GetColNumberByName(FrmOplata.FTS, FrmOplata.FTSColumnsCount, "VALP")))
                ' Seeds the table with the first VALP code. The search just below then finds it,
                ' so it is not added twice.
                If DTable.Rows.Count = 0 Then
                    DRow = DTable.NewRow
                    DRow.Item("KodVal") = strTmp
                    DRow.Item("ZachisVP") = 0
                    DRow.Item("SpisVP") = 0
                    DRow.Item("ZachisVK") = 0
                    DRow.Item("SpisVK") = 0
                    DTable.Rows.Add(DRow)
                End If
                bolFind = False
                For J = 0 To DTable.Rows.Count - 1
                    ' Only the stored code is trimmed. A source value with surrounding spaces
                    ' would not match and would then hit the unique constraint.
                    If DTable.Rows(J).Item("KodVal").ToString.Trim = strTmp Then
                        bolFind = True
                        ' Setting J to the last index ends the For loop after this iteration.
                        J = DTable.Rows.Count - 1
                    End If
                Next
                If bolFind = False Then
                    DRow = DTable.NewRow
                    DRow.Item("KodVal") = strTmp
                    DRow.Item("ZachisVP") = 0
                    DRow.Item("SpisVP") = 0
                    DRow.Item("ZachisVK") = 0
                    DRow.Item("SpisVK") = 0
                    DTable.Rows.Add(DRow)
                End If

                strTmp = CStr(FrmOplata.FGrid.Item(I, GetColNumberByName(FrmOplata.FTS, FrmOplata.FTSColumnsCount, "VALK")))
                bolFind = False
                For J = 0 To DTable.Rows.Count - 1
                    If DTable.Rows(J).Item("KodVal").ToString.Trim = strTmp Then
                        bolFind = True
                        J = DTable.Rows.Count - 1
                    End If
                Next
                If bolFind = False Then
                    DRow = DTable.NewRow
                    DRow.Item("KodVal") = strTmp
                    DRow.Item("ZachisVP") = 0
                    DRow.Item("SpisVP") = 0
                    DRow.Item("ZachisVK") = 0
                    DRow.Item("SpisVK") = 0
                    DTable.Rows.Add(DRow)
                End If
            Next

            ' Second pass: for each currency, scans every source row. A VALP match adds SUMP to
            ' ZachisVP when DIRECTION is "1" and to SpisVP otherwise. A VALK match adds SUMK to
            ' ZachisVK or SpisVK in the same way.
            For I = 0 To DTable.Rows.Count - 1
                strTmp = DTable.Rows(I).Item("KodVal").ToString.Trim
                For J = 0 To FrmOplata.intFGridRowCount - 1
                    If CStr(FrmOplata.FGrid.Item(J, GetColNumberByName(FrmOplata.FTS, FrmOplata.FTSColumnsCount, "VALP"))) = strTmp Then
                        If CStr(FrmOplata.FGrid.Item(J, GetColNumberByName(FrmOplata.FTS, FrmOplata.FTSColumnsCount, "DIRECTION"))) = "1" Then
                            Zach_Tmp = CDec(FrmOplata.FGrid.Item(J, GetColNumberByName(FrmOplata.FTS, FrmOplata.FTSColumnsCount, "SUMP")))
                            DTable.Rows(I).Item("ZachisVP") = CDec(DTable.Rows(I).Item("ZachisVP")) + CDec(FrmOplata.FGrid.Item(J, GetColNumberByName(FrmOplata.FTS, FrmOplata.FTSColumnsCount, "SUMP")))
                        Else
                            DTable.Rows(I).Item("SpisVP") = CDec(DTable.Rows(I).Item("SpisVP")) + CDec(FrmOplata.FGrid.Item(J, GetColNumberByName(FrmOplata.FTS, FrmOplata.FTSColumnsCount, "SUMP")))
                        End If
                    End If
                    If CStr(FrmOplata.FGrid.Item(J, GetColNumberByName(FrmOplata.FTS, FrmOplata.FTSColumnsCount, "VALK"))) = strTmp Then
                        If CStr(FrmOplata.FGrid.Item(J, GetColNumberByName(FrmOplata.FTS, FrmOplata.FTSColumnsCount, "DIRECTION"))) = "1" Then
                            DTable.Rows(I).Item("ZachisVK") = CDec(DTable.Rows(I).Item("ZachisVK")) + CDec(FrmOplata.FGrid.Item(J, GetColNumberByName(FrmOplata.FTS, FrmOplata.FTSColumnsCount, "SUMK")))
                        Else
                            DTable.Rows(I).Item("SpisVK") = CDec(DTable.Rows(I).Item("SpisVK")) + CDec(FrmOplata.FGrid.Item(J, GetColNumberByName(FrmOplata.FTS, FrmOplata.FTSColumnsCount, "SUMK")))
                        End If
                    End If
                Next
            Next

            ' Differences are unsigned. For example, ZachisVP 150 and SpisVP 200 give RaznVP 50,
            ' the same as 200 and 150 would.
            For I = 0 To DTable.Rows.Count - 1
                DTable.Rows(I).Item("RaznVP") = Math.Abs(CDec(DTable.Rows(I).Item("ZachisVP")) - CDec(DTable.Rows(I).Item("SpisVP")))
                DTable.Rows(I).Item("RaznVK") = Math.Abs(CDec(DTable.Rows(I).Item("ZachisVK")) - CDec(DTable.Rows(I).Item("SpisVK")))
            Next


            ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
            FGrid.TableStyles.Remove(FTS)
            ' The grid is read-only: no new-row line, which Mono's DataGrid cannot place in an empty list.
            DSet.Tables(0).DefaultView.AllowNew = False
            FGrid.DataSource = DSet.Tables(0).DefaultView
            ' The table style is built only the first time. Later reloads reuse the same FTS
            ' object, which the menu handlers also rebuild.
            If FTS Is Nothing Then
                Call SetTSForGrids("FrmOplataItogi", "ITOGI_OPLATA", FTS, FTSColumnsCount, gGridFrmOplataItogi, gGridFrmOplataItogi_Flag_User)
            End If
            ' Clear then Add leaves FTS as the grid's only table style.
            FGrid.TableStyles.Clear()

            FGrid.TableStyles.Add(FTS)

            ' The count is set only after binding, so the status text reflects the new data.
            intFGridRowCount = DSet.Tables(0).Rows.Count
            FStatusBarPanel1.Text = CType(IIf(intFGridRowCount = 0, CStr("0 / 0"), CStr(FGrid.CurrentRowIndex + 1).ToString & " / " & intFGridRowCount.ToString), String)

        End If
    End Sub

End Class
End Namespace
