' Shows a read-only reference list of codes and their descriptions, loaded by the stored procedure
' U_POGASHEN_SELECT into this form's DataGrid. The data is loaded through the shared grid
' reference FGrid, so Load must set FGrid before FillGridPOGASHEN runs. It shares state with the
' main form: the row count POGASHENCount, the name of the last active MDI form in strLastMDIForm,
' the status bar and the toolbar buttons. Closing only hides the form, so the loaded grid is kept
' for the next time it is shown.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class FrmPOGASHEN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared reference to GridPOGASHEN that lets the shared FillGridPOGASHEN reach the grid; it is
    ''' Nothing until Load runs, so filling earlier fails inside the Try and only shows the error
    ''' box.
    ''' </summary>
    Public Shared FGrid As DataGrid

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Cancelling the close and hiding the form keeps this instance and its data alive; the cleared
    ''' status bar stops a stale "row / total" text from showing.
    ''' </summary>
    Private Sub FrmPOGASHEN_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        FrmMain.FStatusBarPanel.Text = ""
        e.Cancel = True
        Me.Hide()
    End Sub

    Private Sub FrmPOGASHEN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FGrid = GridPOGASHEN
        'объявляем источник
        FillGridPOGASHEN()
    End Sub
    ''' <summary>
    ''' Fills a DataSet table named "POGASHEN", binds the grid to it, stores the row count, then
    ''' adds a table style with column styles for KOD and NAMEPOG only, so only those two columns
    ''' are shown.
    ''' </summary>
    Shared Sub FillGridPOGASHEN()
        Dim cnt As Integer
        Dim objDataSet As New DataSet
        Try

            Dim objDataAdapter As New SqlClient.SqlDataAdapter("EXECUTE U_POGASHEN_SELECT ", gConString)

            objDataAdapter.Fill(objDataSet, "POGASHEN")

            FGrid.TableStyles.Clear()
            FGrid.DataSource = objDataSet
            FGrid.DataMember = "POGASHEN"

            ' Example: with 5 rows and the first row current, the text is "1 / 5"; with no rows,
            ' IIf yields "0 / 0".
            POGASHENCount = objDataSet.Tables(0).Rows.Count
            ' The status bar is only written when this form was the last active one, so a refresh
            ' does not overwrite another form's counter.
            If strLastMDIForm.ToString.Trim.ToUpper = "FrmPOGASHEN".ToUpper Then
                FrmMain.FStatusBarPanel.Text = IIf(POGASHENCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & POGASHENCount.ToString
            End If

            Dim TabStyleFactOG As New DataGridTableStyle
            Dim varTextColumn
            Dim colName As String

            With TabStyleFactOG
                .AllowSorting = True
                .ReadOnly = True
                .ColumnHeadersVisible = True
                ' Must equal the table name used in Fill and DataMember, or the grid ignores this
                ' style.
                .MappingName = "POGASHEN"
                .RowHeadersVisible = True
                .HeaderFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
                .AlternatingBackColor = Color.LightGray
                .BackColor = Color.WhiteSmoke
                .PreferredRowHeight = 19
            End With

            For cnt = 0 To objDataSet.Tables(0).Columns.Count - 1
                varTextColumn = New DataGridTextBoxColumn
                With varTextColumn
                    .ReadOnly = True
                    .NullText = ""
                    .Alignment = HorizontalAlignment.Left
                End With
                colName = Trim(objDataSet.Tables(0).Columns.Item(cnt).ColumnName)
                ' Columns with any other name get no column style and are therefore not displayed.
                Select Case colName
                    Case "KOD"
                        With varTextColumn
                            .HeaderText = "Код срока" & vbCrLf & "погашения"
                            .MappingName = "KOD"
                            .width = 100
                            .Alignment = HorizontalAlignment.Center
                        End With
                        TabStyleFactOG.GridColumnStyles.Add(varTextColumn)
                    Case "NAMEPOG"
                        With varTextColumn
                            .HeaderText = "Описание"
                            .MappingName = "NAMEPOG"
                            .width = 400
                        End With
                        TabStyleFactOG.GridColumnStyles.Add(varTextColumn)
                End Select

            Next cnt

            FGrid.TableStyles.Clear()
            FGrid.TableStyles.Add(TabStyleFactOG)
        Catch Err As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_POGASHEN_SELECT: " & vbCrLf & Err.Message.ToString, "Справочник кодов срока погашения суммы")
        Finally
            ' The shared connection is closed whether the fill succeeded or failed.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Me.Tag is compared with "FrmPOGASHEN" elsewhere in this form, so the status-bar updates only
    ''' work if the Tag holds that text.
    ''' </summary>
    Private Sub FrmPOGASHEN_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        strLastMDIForm = Me.Tag
        FrmMain.FStatusBarPanel.Text = IIf(POGASHENCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & POGASHENCount.ToString

        ' The list is read-only, so only Find stays enabled.
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarLoadKurs.Enabled = False
        FrmMain.FToolBarFind.Enabled = True

    End Sub

    Private Sub GridPOGASHEN_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridPOGASHEN.CurrentCellChanged
        ' Selecting the whole current row keeps it highlighted as the cursor moves; Paint repeats
        ' this so the highlight survives repaints.
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        If strLastMDIForm.ToString.Trim.ToUpper = "FrmPOGASHEN".ToUpper Then
            FrmMain.FStatusBarPanel.Text = IIf(POGASHENCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & POGASHENCount.ToString
        End If

    End Sub

    ''' <summary>
    ''' Switching to another form leaves no toolbar action of this form enabled.
    ''' </summary>
    Private Sub FrmPOGASHEN_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate

        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarFind.Enabled = False

    End Sub

    Private Sub GridPOGASHEN_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridPOGASHEN.Paint
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)

    End Sub
End Class
