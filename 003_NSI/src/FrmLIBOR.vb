' Shows a read-only list of codes and descriptions from the stored procedure U_LIBOR_SELECT in a
' DataGrid, and keeps the main form's status bar and toolbar in step with it. Load stores the grid
' in the shared FGrid, then calls the shared FillGridLIBOR, which binds the result and builds a
' table style. The row count goes to the shared LIBORCount. Activated, cell changes and loading
' all write "current row / count" to the status bar. Closing only hides the form, so the grid and
' its data stay alive.
Imports System.Data.SqlClient
Partial Public Class FrmLIBOR
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'Этот вызов является обязательным для конструктора форм Windows Form.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' FillGridLIBOR reads this shared reference, so Load must have run before any call to it.
    ''' </summary>
    Public Shared FGrid As DataGrid
#Region "Events form"
    Private Sub FrmLIBOR_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        FrmMain.FStatusBarPanel.Text = ""
        ' Cancelling and hiding keeps this instance, and so FGrid, valid for later reopening and
        ' refilling.
        e.Cancel = True
        Me.Hide()
    End Sub

    Private Sub FrmLIBOR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FGrid = Me.GridLIBOR
        FillGridLIBOR()
    End Sub

    Public Shared Sub FillGridLIBOR()
        Dim i As Integer
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        Dim ts As DataGridTableStyle
        Dim TextCol As Object
        Dim sColumnName As String
        Try
            da = New SqlDataAdapter("EXECUTE U_LIBOR_SELECT ", gConString)
            da.Fill(ds, "LIBOR")
            FGrid.TableStyles.Clear()
            FGrid.DataSource = ds
            FGrid.DataMember = "LIBOR"
            LIBORCount = ds.Tables(0).Rows.Count()

            If strLastMDIForm.ToString.Trim.ToUpper = "FrmLIBOR".ToUpper Then
                ' Written only while this form is the one recorded as last active. With 12 rows
                ' and the cursor on row index 4 it shows "5 / 12"; with no rows it shows "0 / 0".
                FrmMain.FStatusBarPanel.Text = IIf(LIBORCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & LIBORCount.ToString
            End If

            ts = New DataGridTableStyle
            ts.AllowSorting = True
            ts.ReadOnly = True
            ts.ColumnHeadersVisible = True
            ' Must equal the DataMember and table name "LIBOR", or the grid will not apply this
            ' style.
            ts.MappingName = "LIBOR"
            ts.RowHeadersVisible = True
            ts.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
            ts.AlternatingBackColor = Color.LightGray
            ts.BackColor = Color.WhiteSmoke
            ts.PreferredRowHeight = 19
            ' Only the KOD and NAMEL columns get a column style; any other column returned is
            ' skipped.
            For i = 0 To ds.Tables(0).Columns.Count() - 1
                TextCol = New DataGridTextBoxColumn
                TextCol.ReadOnly = True
                TextCol.NullText = ""
                TextCol.Alignment = HorizontalAlignment.Left
                sColumnName = Trim(ds.Tables(0).Columns(i).ColumnName)
                If sColumnName = "KOD" Then
                    TextCol.HeaderText = "Код"
                    TextCol.MappingName = "KOD"
                    TextCol.width = 70
                    TextCol.Alignment = HorizontalAlignment.Center
                    ts.GridColumnStyles.Add(TextCol)
                ElseIf sColumnName = "NAMEL" Then
                    TextCol.HeaderText = "Описание"
                    TextCol.MappingName = "NAMEL"
                    TextCol.width = 300
                    ts.GridColumnStyles.Add(TextCol)
                End If
            Next
            FGrid.TableStyles.Clear()
            FGrid.TableStyles.Add(ts)


        Catch exp As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_LIBOR_SELECT: " & Chr(13) & Chr(10) & exp.Message.ToString, "Справочник кодов ЛИБОР")
        Finally
            ' Runs whether the fill succeeds or fails.
            gConString.Close()
        End Try
    End Sub

    Private Sub FrmLIBOR_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' The Tag recorded here is what FillGridLIBOR and the cell-change handler compare against
        ' "FrmLIBOR".
        strLastMDIForm = Me.Tag

        FrmMain.FStatusBarPanel.Text = IIf(LIBORCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & LIBORCount.ToString

        ' The list is read-only, so only Find stays enabled on the main toolbar.
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarLoadKurs.Enabled = False
        FrmMain.FToolBarFind.Enabled = True

    End Sub
    Private Sub GridLIBOR_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridLIBOR.CurrentCellChanged
        ' Re-selects the whole current row so the highlight follows the cursor; Paint repeats this
        ' after each redraw.
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        If strLastMDIForm.ToString.Trim.ToUpper = "FrmLIBOR".ToUpper Then
            FrmMain.FStatusBarPanel.Text = IIf(LIBORCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & LIBORCount.ToString
        End If
    End Sub
#End Region

    Private Sub FrmLIBOR_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        ' Disables the same buttons Activated handled, Find included, but leaves FToolBarLoadKurs
        ' as it was.
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarFind.Enabled = False
    End Sub

    Private Sub GridLIBOR_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridLIBOR.Paint
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
    End Sub
End Class
