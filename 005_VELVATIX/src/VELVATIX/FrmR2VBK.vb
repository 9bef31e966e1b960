Imports System.Data
Imports System.Data.SqlClient

Namespace VELVATIX
''' <summary>
''' Lists section II (payments) of the VBK for the resident and deal saved on FrmKREDITD, as
''' FrmR3VBK lists section III. Select writes the chosen payment's date, contract currency, amount
''' and operation code into FrmKREDITD's shared fields. Cancel closes without touching them.
''' </summary>
Public Class FrmR2VBK

    ''' <summary>
    ''' One table style is reused on every fill. tsColumnsCount holds how many columns it has, and
    ''' GetColNumberByName needs that count to turn a column name into a grid column number.
    ''' </summary>
    Dim ts As New DataGridTableStyle
    Dim tsColumnsCount As Integer = 0

    Private Sub BtnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' Each call adds a column at the end and bumps the count, so the order of the AddCol calls in
    ''' FillGridR2VBK fixes each column's position.
    ''' </summary>
    Private Sub AddCol(ByVal pName As String, ByVal pHeader As String, ByVal pWidth As Integer, ByVal pAlign As HorizontalAlignment, Optional ByVal pFormat As String = "")
        Dim col As New DataGridTextBoxColumn
        col.ReadOnly = True
        col.NullText = ""
        col.MappingName = pName
        col.HeaderText = pHeader
        col.Width = pWidth
        col.Alignment = pAlign
        col.Format = pFormat
        ts.GridColumnStyles.Add(col)
        tsColumnsCount += 1
    End Sub

    Private Sub FillGridR2VBK()
        Dim ds As New DataSet

        ' Select starts disabled and is turned on only when rows come back, so it stays off after
        ' an empty result or a failed query.
        BtnSelect.Enabled = False
        Try
            Dim cmd As New SqlCommand("EXECUTE U_OPLATA_VBK_SELECT @RESIDENT_ID = @RESIDENT_ID, @PS_ID = @PS_ID", gConString)
            cmd.Parameters.AddWithValue("@RESIDENT_ID", FrmKREDITD.RESIDENT_ID_Saved)
            cmd.Parameters.AddWithValue("@PS_ID", FrmKREDITD.PS_ID_Saved)
            Dim adl As New SqlDataAdapter(cmd)
            adl.Fill(ds, "R2VBK")
            ' The old styles are cleared and ts is rebuilt from zero columns, so filling again
            ' does not duplicate columns or leave the count out of step.
            GridR2VBK.TableStyles.Clear()
            GridR2VBK.DataSource = ds
            GridR2VBK.DataMember = "R2VBK"
            tsColumnsCount = 0
            ts.GridColumnStyles.Clear()
            ts.AllowSorting = True
            ts.ReadOnly = True
            ts.MappingName = "R2VBK"
            ts.RowHeadersVisible = True
            ts.HeaderFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
            ts.AlternatingBackColor = Color.LightGray
            ts.BackColor = Color.WhiteSmoke
            ts.PreferredRowHeight = 19
            AddCol("NPP_VBK", "№ п/п", 45, HorizontalAlignment.Center)
            AddCol("D_REFER", "Дата" & vbCrLf & "платежа", 70, HorizontalAlignment.Center, "dd.MM.yyyy")
            AddCol("DIRECTION", "Признак" & vbCrLf & "платежа", 60, HorizontalAlignment.Center)
            AddCol("KODOP", "Код вида" & vbCrLf & "валютной" & vbCrLf & "операции", 65, HorizontalAlignment.Center)
            AddCol("VALP", "Код" & vbCrLf & "валюты" & vbCrLf & "платежа", 60, HorizontalAlignment.Center)
            AddCol("SUMP", "Сумма" & vbCrLf & "в валюте" & vbCrLf & "платежа", 90, HorizontalAlignment.Right)
            AddCol("VALK", "Код" & vbCrLf & "валюты" & vbCrLf & "цены контракта", 90, HorizontalAlignment.Center)
            AddCol("SUMK", "Сумма" & vbCrLf & "в валюте" & vbCrLf & "цены контракта", 90, HorizontalAlignment.Right)
            GridR2VBK.TableStyles.Add(ts)
            ' Tables(0) is the "R2VBK" table just filled. Row 0 becomes current and selected, so
            ' Select has a valid row straight away.
            If ds.Tables(0).Rows.Count > 0 Then
                BtnSelect.Enabled = True
                GridR2VBK.CurrentRowIndex = 0
                GridR2VBK.Select(0)
            End If
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_VBK_SELECT: " + vbCrLf + ex.Message.ToString(), Me.Text)
        Finally
            ' Finally closes the shared gConString whether or not the query failed.
            gConString.Close()
        End Try
    End Sub

    Private Sub FrmR2VBK_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillGridR2VBK()
    End Sub

    Private Function CellText(ByVal pName As String) As String
        ' Looks up the column by its name in the current row. DBNull becomes an empty string, and
        ' any other value is converted to a string and trimmed.
        Dim v As Object = GridR2VBK(GridR2VBK.CurrentRowIndex, TSGrids.GetColNumberByName(ts, tsColumnsCount, pName))
        If IsDBNull(v) Then Return ""
        Return Trim(CType(v, String))
    End Function

    Private Sub BtnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelect.Click
        ' D_REFER is read here rather than through CellText so that the date is formatted as
        ' dd.MM.yyyy, for example 05.03.2021. A null date gives an empty string.
        Dim v As Object = GridR2VBK(GridR2VBK.CurrentRowIndex, TSGrids.GetColNumberByName(ts, tsColumnsCount, "D_REFER"))
        If IsDBNull(v) Then
            FrmKREDITD.strKREDIT_D_BEG = ""
        Else
            FrmKREDITD.strKREDIT_D_BEG = Format(CType(v, Date), "dd.MM.yyyy")
        End If
        FrmKREDITD.strKREDIT_VALK = CellText("VALK")
        FrmKREDITD.strKREDIT_SUMK = CellText("SUMK")
        FrmKREDITD.strKREDIT_KODOP = CellText("KODOP")
        ' The form closes only after all four shared fields are written, so FrmKREDITD gets a
        ' complete set of values.
        Close()
    End Sub

    Private Sub GridR2VBK_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridR2VBK.Paint
        ' CurrentRowIndex is -1 when the grid has no current row. Otherwise every repaint selects
        ' the current row again, so the highlight stays on it.
        If GridR2VBK.CurrentRowIndex >= 0 Then
            GridR2VBK.Select(GridR2VBK.CurrentRowIndex)
        End If
    End Sub

End Class
End Namespace
