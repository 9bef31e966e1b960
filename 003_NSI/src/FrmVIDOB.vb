' Loads the stored-procedure result U_VIDOB_SELECT into a read-only grid and keeps the main form's
' status bar and toolbar in step with it. Load puts the form's grid into the shared FGrid and then
' calls the shared FillGridVIDOB. Because FillGridVIDOB is Shared, it can be called again to
' reload, but only after Load has set FGrid. The row count is kept in VIDOBCount, which the
' Activated and CurrentCellChanged handlers use to show a "current / total" counter, but only
' while strLastMDIForm names this form.
Imports System.Data.SqlClient

Public Class FrmVIDOB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared so the shared FillGridVIDOB can reach the grid without an instance; it is Nothing
    ''' until Load has run.
    ''' </summary>
    Public Shared FGrid As System.Windows.Forms.DataGrid

#Region " Код, автоматически создаваемый конструктором форм Windows "

    Public Sub New()
        MyBase.New()

        'Этот вызов является обязательным для конструктора форм Windows.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Cancels the close and hides the form instead, so the instance, its grid and FGrid stay valid
    ''' when the form is shown again; the counter text is blanked.
    ''' </summary>
    Private Sub FrmVIDOB_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        FrmMain.FStatusBarPanel.Text = ""
        e.Cancel = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Because Closing only hides the form, showing it again does not raise Load, so a fresh reload
    ''' needs a direct call to FillGridVIDOB.
    ''' </summary>
    Private Sub FrmVIDOB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FGrid = GridVIDOB
        FillGridVIDOB()
    End Sub

    ''' <summary>
    ''' Fills a new DataSet, binds the grid to its "VIDOB" table, stores the row count and then
    ''' rebuilds the column style. Any exception is reported through MsgError, and the grid keeps
    ''' whatever state it had reached.
    ''' </summary>
    Public Shared Sub FillGridVIDOB()
        Dim FDataAdapter As SqlDataAdapter
        Dim FDataSet As New DataSet
        Try
            Try
                FDataAdapter = New SqlDataAdapter("EXECUTE U_VIDOB_SELECT ", gConString)
                FDataAdapter.Fill(FDataSet, "VIDOB")

                FGrid.TableStyles.Clear()
                FGrid.DataSource = FDataSet
                FGrid.DataMember = "VIDOB"
                ' Kept in the shared count so other handlers can rebuild the counter without the
                ' DataSet.
                VIDOBCount = FDataSet.Tables(0).Rows.Count
                ' The Tag-based name is compared case-insensitively. With 10 rows and the cursor
                ' on index 3, the counter reads "4 / 10"; with no rows, it reads "0 / 0".
                If strLastMDIForm.ToString.Trim.ToUpper = "FrmVIDOB".ToUpper Then
                    FrmMain.FStatusBarPanel.Text = CStr(IIf(VIDOBCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) + " / " + VIDOBCount.ToString)
                End If
                '//////////////////////////////////////////
                Dim I As Integer
                Dim Col As Object
                Dim STableName As String
                Dim FTableStyle As DataGridTableStyle
                FTableStyle = New DataGridTableStyle
                FTableStyle.AllowSorting = True
                FTableStyle.ReadOnly = True
                FTableStyle.ColumnHeadersVisible = True
                ' Must equal the table name given to Fill and DataMember, or the grid ignores this
                ' style.
                FTableStyle.MappingName = "VIDOB"
                FTableStyle.RowHeadersVisible = True
                FTableStyle.HeaderFont = New Font("Microsoft Sans Serif", 8.25!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(204, Byte))
                FTableStyle.AlternatingBackColor = Color.LightGray
                FTableStyle.BackColor = Color.WhiteSmoke
                FTableStyle.PreferredRowHeight = 19
                ' Only KOD and NAMEO get column styles. Any other column the procedure returns is
                ' not added, so the grid does not show it.
                For I = 0 To FDataSet.Tables(0).Columns.Count - 1
                    '--------------------------------------------------
                    Col = New DataGridTextBoxColumn
                    Col.ReadOnly = True
                    Col.NullText = ""
                    Col.Alignment = HorizontalAlignment.Left
                    STableName = Trim(FDataSet.Tables(0).Columns(I).ColumnName)
                    If STableName = "KOD" Then
                        ' The CR/LF pair splits the header into two lines.
                        Col.HeaderText = "Код" & Chr(13) & Chr(10) & "вида обеспечения"
                        Col.MappingName = "KOD"
                        Col.width = 120
                        Col.Alignment = HorizontalAlignment.Center
                        FTableStyle.GridColumnStyles.Add(Col)
                    ElseIf STableName = "NAMEO" Then
                        Col.HeaderText = "Наименование вида обеспечения"
                        Col.MappingName = "NAMEO"
                        Col.width = 900
                        FTableStyle.GridColumnStyles.Add(Col)
                    End If
                Next
                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(FTableStyle)
            Catch e As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_VIDOB_SELECT: " & Chr(13) & Chr(10) & e.Message.ToString, "Справочник видов обеспечения")
            End Try
        Finally
            ' Runs whether the fill succeeded or failed, so the shared connection is closed each
            ' time.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Records this form's Tag as the last active form, which turns on counter updates in the other
    ''' methods. It then leaves only Find enabled, since the list is read-only.
    ''' </summary>
    Private Sub FrmVIDOB_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        strLastMDIForm = CType(Me.Tag, String)
        FrmMain.FStatusBarPanel.Text = CStr(IIf(VIDOBCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) + " / " + VIDOBCount.ToString)
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarLoadKurs.Enabled = False
        FrmMain.FToolBarFind.Enabled = True
    End Sub

    ''' <summary>
    ''' Selecting the current row highlights the whole row, so cell moves look like row moves.
    ''' </summary>
    Private Sub GridVIDOB_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridVIDOB.CurrentCellChanged
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
        If strLastMDIForm.ToString.Trim.ToUpper = "FrmVIDOB".ToUpper Then
            FrmMain.FStatusBarPanel.Text = CStr(IIf(VIDOBCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) + " / " + VIDOBCount.ToString)
        End If
    End Sub

    Private Sub FrmVIDOB_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarFind.Enabled = False
    End Sub

    ''' <summary>
    ''' Reapplies the row selection on every repaint so the current row stays highlighted.
    ''' </summary>
    Private Sub GridVIDOB_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridVIDOB.Paint
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
    End Sub

End Class
