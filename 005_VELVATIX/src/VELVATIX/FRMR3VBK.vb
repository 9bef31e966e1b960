' Shows the rows returned by the stored procedure U_CRP_VBK_CONFIRM in a read-only grid and lets
' the user pick one to send back to FrmKREDITD. The procedure's two parameters come from
' FrmKREDITD's saved IDs. Loading the form calls FillGridR3VBK, which fills the grid and builds a
' table style that shows only the recognised columns. BtnSelect_Click reads D_PRED, VALK and SUMK
' from the current row into FrmKREDITD's string fields and closes the form. The field ts and its
' column count are shared by both methods, so a selection depends on a fill having built the style
' first.
Imports System.Data
Imports System.Data.SqlClient

Namespace VELVATIX 
Public Class FrmR3VBK

    ''' <summary>
    ''' Column styles for the grid. Each fill rebuilds it, and BtnSelect_Click reuses it to find
    ''' columns by name.
    ''' </summary>
    Dim ts As New DataGridTableStyle
    ''' <summary>
    ''' Counts the column styles actually added, which means only the named columns in the Select
    ''' Case. If the procedure returns twelve columns and nine of them match, this is 9.
    ''' </summary>
    Dim tsColumnsCount As Integer = 0

    Private Sub BtnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' Runs the procedure into a DataSet table named R3VBK and binds it to the grid. It then adds
    ''' one styled column per recognised column name and selects the first row when any rows exist.
    ''' </summary>
    Private Sub FillGridR3VBK()

        Dim adl As SqlDataAdapter
        Dim ds As New DataSet

        ' The button starts disabled, so it stays off if the query fails or returns no rows.
        BtnSelect.Enabled = False

        Try
            ' The values come from shared fields on FrmKREDITD, so that form must set them before
            ' this one loads.
            Dim cmd As New SqlCommand("EXECUTE U_CRP_VBK_CONFIRM @RESIDENT_ID = @RESIDENT_ID, @PS_ID = @PS_ID", gConString)
            cmd.Parameters.AddWithValue("@RESIDENT_ID", FrmKREDITD.RESIDENT_ID_Saved)
            cmd.Parameters.AddWithValue("@PS_ID", FrmKREDITD.PS_ID_Saved)
            adl = New SqlDataAdapter(cmd)
            ' The table name R3VBK must match both DataMember and ts.MappingName, or the grid will
            ' not apply the custom style.
            adl.Fill(ds, "R3VBK")
            GridR3VBK.TableStyles.Clear() '--- CLEARING ---
            GridR3VBK.DataSource = ds '--- adding rows to dataGrid
            GridR3VBK.DataMember = "R3VBK"
            ' ts is a form-level field, so its old columns and count are cleared first. Otherwise
            ' a repeated fill would append duplicates.
            tsColumnsCount = 0
            ts.GridColumnStyles.Clear()
            ts.AllowSorting = True
            ts.ReadOnly = True
            ts.ColumnHeadersVisible = True
            ts.MappingName = "R3VBK"
            ts.RowHeadersVisible = True
            ts.HeaderFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
            ts.AlternatingBackColor = Color.LightGray
            ts.BackColor = Color.WhiteSmoke
            ts.PreferredRowHeight = 19
            Dim dgTextCol As Object
            Dim kod_val As String
            Dim i As Integer = 0
            ' Columns whose names match no case get no style, so the grid does not show them.
            For i = 0 To ds.Tables(0).Columns.Count - 1
                dgTextCol = New DataGridTextBoxColumn
                dgTextCol.ReadOnly = True
                dgTextCol.NullText = ""
                dgTextCol.Alignment = HorizontalAlignment.Left
                ' Trimming lets names padded with spaces still match the cases below.
                kod_val = Trim(ds.Tables(0).Columns(i).ColumnName)
                Select Case kod_val
                    Case "D_PRED"
                        dgTextCol.HeaderText = "Дата" & vbCrLf & "справки"
                        dgTextCol.MappingName = "D_PRED"
                        dgTextCol.width = 70
                        ' This format applies to date values, so the day and month each show as
                        ' two digits, separated by dots.
                        dgTextCol.format = "dd.MM.yyyy"
                        dgTextCol.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(dgTextCol)
                        tsColumnsCount += 1
                    Case "D_DOC"
                        dgTextCol.HeaderText = "Дата" & vbCrLf & "документа"
                        dgTextCol.MappingName = "D_DOC"
                        dgTextCol.width = 70
                        dgTextCol.format = "dd.MM.yyyy"
                        dgTextCol.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(dgTextCol)
                        tsColumnsCount += 1
                    Case "KODD"
                        dgTextCol.HeaderText = "Код" & vbCrLf & "вида" & vbCrLf & "документа"
                        dgTextCol.MappingName = "KODD"
                        dgTextCol.width = 65
                        dgTextCol.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(dgTextCol)
                        tsColumnsCount += 1
                    Case "N_GTD"
                        dgTextCol.HeaderText = "Номер" & vbCrLf & _
                        "таможенной" & vbCrLf & _
                        "декларации"
                        dgTextCol.MappingName = "N_GTD"
                        dgTextCol.width = 160
                        dgTextCol.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(dgTextCol)
                        tsColumnsCount += 1
                    Case "VALP"
                        dgTextCol.HeaderText = "Код" & vbCrLf & _
                        "валюты" & vbCrLf & _
                        "документа"
                        dgTextCol.MappingName = "VALP"
                        dgTextCol.width = 70
                        dgTextCol.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(dgTextCol)
                        tsColumnsCount += 1
                    Case "SUMP"
                        dgTextCol.HeaderText = "Сумма " & vbCrLf & _
                        "в валюте " & vbCrLf & _
                        "документа "
                        dgTextCol.MappingName = "SUMP"
                        dgTextCol.width = 90
                        dgTextCol.Alignment = HorizontalAlignment.Right
                        ts.GridColumnStyles.Add(dgTextCol)
                        tsColumnsCount += 1
                    Case "VALK"
                        dgTextCol.HeaderText = "Код" & vbCrLf & _
                        "валюты" & vbCrLf & _
                        "цены контракта"
                        dgTextCol.MappingName = "VALK"
                        dgTextCol.width = 100
                        dgTextCol.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(dgTextCol)
                        tsColumnsCount += 1
                    Case "SUMK"
                        dgTextCol.HeaderText = "Сумма" & vbCrLf & _
                        "в валюте" & vbCrLf & _
                        "цены контракта"
                        dgTextCol.MappingName = "SUMK"
                        dgTextCol.width = 90
                        dgTextCol.Alignment = HorizontalAlignment.Right
                        ts.GridColumnStyles.Add(dgTextCol)
                        tsColumnsCount += 1
                    Case "KOR"
                        dgTextCol.HeaderText = "Признак" & vbCrLf & _
                        "корректировки" & vbCrLf & _
                        "записи"
                        dgTextCol.MappingName = "KOR"
                        dgTextCol.width = 100
                        dgTextCol.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(dgTextCol)
                        tsColumnsCount += 1
                End Select
            Next
            GridR3VBK.TableStyles.Clear()
            GridR3VBK.TableStyles.Add(ts)
            ' Selecting row 0 gives BtnSelect_Click a valid CurrentRowIndex as soon as the button
            ' is enabled.
            If ds.Tables(0).Rows.Count > 0 Then
                BtnSelect.Enabled = True
                GridR3VBK.CurrentRowIndex = 0
                GridR3VBK.Select(0)
            Else
                BtnSelect.Enabled = False
            End If
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_CRP_VBK_CONFIRM: " + vbCrLf + ex.Message.ToString(), Me.Text)
        Finally
            ' Runs whether or not the fill succeeded, so the shared connection is left closed
            ' after every attempt.
            gConString.Close()
        End Try

    End Sub

    Private Sub FrmR3VBK_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillGridR3VBK()
    End Sub

    Private Sub BtnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelect.Click

        ' The column index is looked up by name through the style, so the order of columns from
        ' the procedure does not matter. A DBNull becomes an empty string, and any other value is
        ' formatted as a date with the same pattern the grid shows.
        If IsDBNull(GridR3VBK(GridR3VBK.CurrentRowIndex, TSGrids.GetColNumberByName(ts, tsColumnsCount, "D_PRED"))) Then
            FrmKREDITD.strKREDIT_D_BEG = ""
        Else
            FrmKREDITD.strKREDIT_D_BEG = Format(CType(GridR3VBK(GridR3VBK.CurrentRowIndex, TSGrids.GetColNumberByName(ts, tsColumnsCount, "D_PRED")), Date), "dd.MM.yyyy")
        End If

        If IsDBNull(GridR3VBK(GridR3VBK.CurrentRowIndex, TSGrids.GetColNumberByName(ts, tsColumnsCount, "VALK"))) Then
            FrmKREDITD.strKREDIT_VALK = ""
        Else
            ' Trimming removes surrounding spaces from the code before it is handed to FrmKREDITD.
            FrmKREDITD.strKREDIT_VALK = Trim(CType(GridR3VBK(GridR3VBK.CurrentRowIndex, TSGrids.GetColNumberByName(ts, tsColumnsCount, "VALK")), String))
        End If

        ' Same pattern as the other columns: a null sum becomes an empty string, otherwise the
        ' value is converted to text and trimmed.
        If IsDBNull(GridR3VBK(GridR3VBK.CurrentRowIndex, TSGrids.GetColNumberByName(ts, tsColumnsCount, "SUMK"))) Then
            FrmKREDITD.strKREDIT_SUMK = ""
        Else
            FrmKREDITD.strKREDIT_SUMK = Trim(CType(GridR3VBK(GridR3VBK.CurrentRowIndex, TSGrids.GetColNumberByName(ts, tsColumnsCount, "SUMK")), String))
        End If

        ' Closing hands control back, and FrmKREDITD then reads the strKREDIT_ fields set above.
        Close()

    End Sub

    ''' <summary>
    ''' Each repaint re-selects the current row so its highlight is not lost. The check skips this
    ''' when CurrentRowIndex is negative, as it is with no rows.
    ''' </summary>
    Private Sub GridR3VBK_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridR3VBK.Paint
        If GridR3VBK.CurrentRowIndex >= 0 Then
            GridR3VBK.Select(GridR3VBK.CurrentRowIndex)
        End If
    End Sub

End Class
End Namespace
