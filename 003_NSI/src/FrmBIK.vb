' Shows the bank BIK directory as a read-only grid that is filled from the stored procedure
' U_BIK_SELECT and styled with four fixed columns. The shared FGrid field lets the shared
' FillGridBIK reload the grid without a form instance, but FGrid is set only in Load, so Load must
' run before any other call. While the form is active it writes "current row / total" to the main
' form's status panel and enables only the DBF-load and find toolbar buttons. Closing just hides
' the form.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class FrmBIK

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Holds GridBIK once Load runs; until then FillGridBIK throws inside its Try and only shows
    ''' the error message.
    ''' </summary>
    Public Shared FGrid As DataGrid

    Private Sub FrmBIK_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        FrmMain.FStatusBarPanel.Text = ""
        ' Cancelling the close keeps this instance, and the grid that FGrid points to, alive so
        ' the form can be shown again.
        e.Cancel = True
        Me.Hide() 'MDI - форма свернется

    End Sub

    Private Sub FrmBIK_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        FGrid = GridBIK

        FillGridBIK()

    End Sub

    Public Shared Sub FillGridBIK()

        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        Dim ts As DataGridTableStyle
        Dim i As Integer
        Dim header_text As String

        Try
            da = New SqlDataAdapter("EXECUTE U_BIK_SELECT ", Common.gConString)
            da.Fill(ds, "BIK")

            FGrid.TableStyles.Clear()
            FGrid.DataSource = ds
            FGrid.DataMember = "BIK"
            ' Cached so Activated and CurrentCellChanged can build the status text without
            ' querying again.
            [GLOBAL].BIKCount = ds.Tables(0).Rows.Count

            If [GLOBAL].strLastMDIForm.ToString.Trim.ToUpper = "FrmBIK".ToUpper Then
                ' Updated only when this form was the last active MDI child. With 250 rows and the
                ' first row current, this shows "1 / 250"; with no rows it shows "0 / 0".
                FrmMain.FStatusBarPanel.Text = IIf([GLOBAL].BIKCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)).ToString & " / " & [GLOBAL].BIKCount.ToString

            End If
            ts = New DataGridTableStyle
            With ts
                .AllowSorting = True
                .ReadOnly = True
                .ColumnHeadersVisible = True
                ' Must equal the DataMember and table name "BIK", or the grid ignores this style.
                .MappingName = "BIK"
                .RowHeadersVisible = True

                .HeaderFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
                .AlternatingBackColor = Color.LightGray
                .BackColor = Color.WhiteSmoke
                .PreferredRowHeight = 19

                ' Cause the table style to generate columns to match the table in the data source.       
                For i = 0 To ds.Tables(0).Columns.Count - 1
                    ' Declared As Object, so members such as width are resolved late-bound, which
                    ' Option Strict Off allows.
                    Dim column As Object = New DataGridTextBoxColumn()
                    column.ReadOnly = True
                    column.NullText = ""
                    column.Alignment = HorizontalAlignment.Left
                    header_text = Trim(ds.Tables(0).Columns(i).ColumnName)
                    ' Only these four columns get a style, so any other column the procedure
                    ' returns is not displayed.
                    Select Case header_text
                        Case "KOD"
                            column.HeaderText = "БИК"
                            column.MappingName = "KOD"
                            column.width = 70
                            .GridColumnStyles.Add(column)
                        Case "REGNB"
                            ' vbCrLf splits this header over two lines.
                            column.HeaderText = "Регистрационный" & vbCrLf & "номер Банка"
                            column.MappingName = "REGNB"
                            column.width = 120
                            .GridColumnStyles.Add(column)
                        Case "NAMEB"
                            column.HeaderText = "Полное наименование Банка"
                            column.MappingName = "NAMEB"
                            column.width = 400
                            .GridColumnStyles.Add(column)
                        Case "NAMEB_S"
                            column.HeaderText = "Сокращенное наименование Банка"
                            column.MappingName = "NAMEB_S"
                            column.width = 400
                            .GridColumnStyles.Add(column)
                    End Select

                Next
            End With

            ' Cleared again right before adding, so only one style maps to "BIK".
            FGrid.TableStyles.Clear()
            FGrid.TableStyles.Add(ts)

        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_BIK_SELECT: " & Chr(13) & Chr(10) & ex.Message.ToString, "Справочник БИК")

        Finally

            ' Runs whether or not the fill succeeded.
            Common.gConString.Close()
        End Try
    End Sub

    Private Sub FrmBIK_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        ' FillGridBIK and CurrentCellChanged compare this Tag with "FRMBIK" in any letter case, so
        ' Tag must hold the form's name.
        [GLOBAL].strLastMDIForm = CStr(Me.Tag)
        FrmMain.FStatusBarPanel.Text = IIf([GLOBAL].BIKCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & [GLOBAL].BIKCount.ToString

        ' Deactivate turns these buttons off again.
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarLoadKurs.Enabled = False
        FrmMain.FToolBarLoadNSIFromDBF.Enabled = True
        FrmMain.FToolBarFind.Enabled = True


    End Sub

    Private Sub GridBIK_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridBIK.CurrentCellChanged

        ' CurrentRowIndex is -1 when the grid has no current row, so Select is skipped.
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
        If [GLOBAL].strLastMDIForm.ToString.Trim.ToUpper = "FrmBIK".ToUpper Then

            FrmMain.FStatusBarPanel.Text = IIf([GLOBAL].BIKCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & [GLOBAL].BIKCount.ToString

        End If

    End Sub

    ''' <summary>
    ''' Disables the buttons that Activated enabled, but leaves the rate-load button unchanged.
    ''' </summary>
    Private Sub FrmBIK_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarFind.Enabled = False
        FrmMain.FToolBarLoadNSIFromDBF.Enabled = False

    End Sub

    Private Sub GridBIK_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridBIK.Paint
        ' Selects the current row again on every repaint, so the full-row highlight stays after
        ' the grid redraws.
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
    End Sub
End Class
