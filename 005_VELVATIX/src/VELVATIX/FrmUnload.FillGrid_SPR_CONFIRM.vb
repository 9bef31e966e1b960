' Shows the confirming-documents certificates held in the U_SPR_CONFIRM table of the form's XML
' dataset in the GridDoc grid, giving known columns readable captions, widths, alignments and
' formats. It works through form-level state: it binds the table to GridDoc and rebuilds the
' shared table style ts, tracking the styled columns in tsColumnsCount. It then reports the row
' count through GridDocCount and LbCount and enables BtnPreviewDoc. The steps run in order: reset
' the outputs, bind the data, build and attach the style, then publish the count. Any failure is
' shown to the user, and gConString is closed on both the success and the failure paths.
Namespace VELVATIX
Partial Public Class FrmUnload
    Inherits System.Windows.Forms.Form

#Region " Код формы "

    ''' <summary>
    ''' The dataset must already hold a table named U_SPR_CONFIRM; if it does not, the column loop
    ''' throws on a Nothing table and the Catch block shows the error instead.
    ''' </summary>
    Private Sub FillGrid_SPR_CONFIRM()
        Try

            GridDoc.CaptionVisible = True
            GridDoc.CaptionText = "Справки о подтверждающих документах"

            ' The counter, the row count and the preview button are reset before any binding, so a
            ' failure later leaves them empty and disabled rather than stale from a previous fill.
            LbCount.Text = ""
            GridDocCount = 0
            BtnPreviewDoc.Enabled = False

            ' The grid is unbound and its styles are dropped before the new table is bound, so no
            ' previous style is applied to the new binding.
            GridDoc.DataSource = Nothing
            GridDoc.TableStyles.Clear()
            GridDoc.DataSource = DSXml.Tables("U_SPR_CONFIRM")

            Dim i As Integer
            Dim tsColumn As DataGridTextBoxColumn
            Dim tsBoolColumn As DataGridBoolColumn

            ' ts is reused across fills, so its column styles are cleared first; otherwise each
            ' call would append a second copy of every column.
            tsColumnsCount = 0
            ts.GridColumnStyles.Clear()

            'настраиваем grid
            ts.AllowSorting = False
            ts.ReadOnly = True
            ts.ColumnHeadersVisible = True
            ' The DataGrid applies a table style only when its MappingName equals the bound
            ' table's name, so this string must match the table name used in the DataSource.
            ts.MappingName = "U_SPR_CONFIRM"
            ts.RowHeadersVisible = True
            ts.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
            ts.AlternatingBackColor = Color.LightGray
            ts.BackColor = Color.WhiteSmoke
            ts.PreferredRowHeight = 19

            'Счет таблиц начинается с 0
            For i = 0 To DSXml.Tables("U_SPR_CONFIRM").Columns.Count - 1
                tsColumn = New DataGridTextBoxColumn
                tsBoolColumn = New DataGridBoolColumn
                tsColumn.ReadOnly = True
                tsColumn.NullText = ""
                tsColumn.Alignment = HorizontalAlignment.Left

                tsBoolColumn.ReadOnly = True
                tsBoolColumn.NullText = ""
                tsBoolColumn.Alignment = HorizontalAlignment.Center
                tsBoolColumn.AllowNull = False
                ' The match uses the trimmed column name. A column not listed here gets no column
                ' style, and because the style then holds only the listed columns, that column is
                ' not displayed.
                Select Case DSXml.Tables("U_SPR_CONFIRM").Columns(i).ColumnName.Trim
                    Case "PS_ID"
                        tsColumn.HeaderText = "PS_ID"
                        tsColumn.MappingName = "PS_ID"
                        ' A width of zero keeps PS_ID in the style, so the column is bound but not
                        ' visible. It still counts toward tsColumnsCount.
                        tsColumn.Width = 0
                        ts.GridColumnStyles.Add(tsColumn)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "SPR_ID"
                        ' vbNewLine splits each caption over several header lines so that the
                        ' narrow columns stay readable.
                        tsColumn.HeaderText = "№ " & vbNewLine & "справки"
                        tsColumn.MappingName = "SPR_ID"
                        tsColumn.Width = 50
                        tsColumn.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(tsColumn)
                        tsColumnsCount = tsColumnsCount + 1

                    Case "D_PRED"
                        tsColumn.HeaderText = "Дата " & vbNewLine & "справки"
                        tsColumn.MappingName = "D_PRED"
                        tsColumn.Width = 70
                        tsColumn.Alignment = HorizontalAlignment.Center
                        ' The date columns use day.month.year formatting, which applies when the
                        ' cell value is a DateTime; string values are shown unchanged.
                        tsColumn.Format = "dd.MM.yyyy"
                        ts.GridColumnStyles.Add(tsColumn)
                        tsColumnsCount = tsColumnsCount + 1

                    Case "NPP"
                        tsColumn.HeaderText = "№ " & vbNewLine & "строки" & vbNewLine & "в справке"
                        tsColumn.MappingName = "NPP"
                        tsColumn.Width = 50
                        tsColumn.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(tsColumn)
                        tsColumnsCount = tsColumnsCount + 1

                    Case "KODD"
                        tsColumn.HeaderText = "Код вида" & vbNewLine & "документа"
                        tsColumn.MappingName = "KODD"
                        tsColumn.Width = 50
                        tsColumn.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(tsColumn)
                        tsColumnsCount = tsColumnsCount + 1

                    Case "DIRECTION"
                        tsColumn.HeaderText = "Детализация" & vbNewLine & "кода вида" & vbNewLine & "документа"
                        tsColumn.MappingName = "DIRECTION"
                        tsColumn.Width = 80
                        tsColumn.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(tsColumn)
                        tsColumnsCount = tsColumnsCount + 1

                    Case "D_DOC"
                        tsColumn.HeaderText = "Дата" & vbNewLine & "документа"
                        tsColumn.MappingName = "D_DOC"
                        tsColumn.Width = 70
                        tsColumn.Alignment = HorizontalAlignment.Center
                        tsColumn.Format = "dd.MM.yyyy"
                        ts.GridColumnStyles.Add(tsColumn)
                        tsColumnsCount = tsColumnsCount + 1

                    Case "N_GTD"
                        tsColumn.HeaderText = "Номер" & vbNewLine & "подтверждающего" & vbNewLine & "документа"
                        tsColumn.MappingName = "N_GTD"
                        tsColumn.Width = 170
                        ts.GridColumnStyles.Add(tsColumn)
                        tsColumnsCount = tsColumnsCount + 1

                    Case "VALP"
                        tsColumn.HeaderText = "Валюта" & vbNewLine & "документа"
                        tsColumn.MappingName = "VALP"
                        tsColumn.Width = 80
                        tsColumn.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(tsColumn)
                        tsColumnsCount = tsColumnsCount + 1

                    Case "SUMP"
                        tsColumn.HeaderText = "Сумма" & vbNewLine & "документа"
                        tsColumn.MappingName = "SUMP"
                        ' N2 shows amounts with two decimals and the culture's group separator;
                        ' for example, 1234.5 is shown as 1,234.50 under an English culture.
                        tsColumn.Format = "N2"
                        tsColumn.Width = 80
                        tsColumn.Alignment = HorizontalAlignment.Right
                        ts.GridColumnStyles.Add(tsColumn)
                        tsColumnsCount = tsColumnsCount + 1

                    Case "VALK"
                        tsColumn.HeaderText = "Код" & vbNewLine & "валюты цены" & vbNewLine & "контракта"
                        tsColumn.MappingName = "VALK"
                        tsColumn.Width = 80
                        tsColumn.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(tsColumn)
                        tsColumnsCount = tsColumnsCount + 1

                    Case "SUMK"
                        tsColumn.HeaderText = "Сумма" & vbNewLine & "в валюте " & vbNewLine & "цены контракта"
                        tsColumn.MappingName = "SUMK"
                        tsColumn.Format = "N2"
                        tsColumn.Width = 80
                        tsColumn.Alignment = HorizontalAlignment.Right
                        ts.GridColumnStyles.Add(tsColumn)
                        tsColumnsCount = tsColumnsCount + 1

                    Case "D_PRED_BANK"
                        tsColumn.HeaderText = "Дата" & vbNewLine & "представления " & vbNewLine & "справки в Банк"
                        tsColumn.MappingName = "D_PRED_BANK"
                        tsColumn.Width = 70
                        tsColumn.Alignment = HorizontalAlignment.Center
                        tsColumn.Format = "dd.MM.yyyy"
                        ts.GridColumnStyles.Add(tsColumn)
                        tsColumnsCount = tsColumnsCount + 1

                    Case "PS__N_PS"
                        tsColumn.HeaderText = "Номер" & vbNewLine & "Паспорта" & vbNewLine & "сделки"
                        tsColumn.MappingName = "PS__N_PS"
                        tsColumn.Width = 140
                        tsColumn.Alignment = HorizontalAlignment.Right
                        ts.GridColumnStyles.Add(tsColumn)
                        tsColumnsCount = tsColumnsCount + 1

                    Case "KOR"
                        tsColumn.HeaderText = "Признак" & vbNewLine & "корректировки"
                        tsColumn.MappingName = "KOR"
                        tsColumn.Width = 80
                        tsColumn.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(tsColumn)
                        tsColumnsCount = tsColumnsCount + 1

                End Select

            Next
            ' The styles collection is cleared again just before ts is added, so the collection
            ' holds only this style. The collection rejects a second style with the same
            ' MappingName.
            GridDoc.TableStyles.Clear()
            GridDoc.TableStyles.Add(ts)

            ' The row count is taken from the data table rather than from the grid, so it counts
            ' every row in the table.
            GridDocCount = DSXml.Tables("U_SPR_CONFIRM").Rows.Count()


            ' The label reads as "current / total". CurrentRowIndex is zero-based, hence the +1:
            ' with 3 rows and the first one selected, it shows "1 / 3". An empty table shows "0 /
            ' 0".
            LbCount.Text = IIf(GridDocCount = 0, "0", (GridDoc.CurrentRowIndex + 1).ToString) & " / " & GridDocCount.ToString

            ' Preview is enabled only when there is at least one row to preview.
            If GridDocCount > 0 Then
                BtnPreviewDoc.Enabled = True
            End If

        Catch ex As Exception
            ' The error box shows the exception's message under a fixed prefix and uses the form's
            ' title as its caption.
            Common.MsgError("Ошибка при просмотре Справок о ПД." & vbNewLine & ex.Message.ToString, Me.Text)
        Finally
            ' The Finally block closes the shared connection whether the fill succeeded or failed,
            ' even though this method never opens it.
            gConString.Close()
        End Try
    End Sub

#End Region


End Class
End Namespace
