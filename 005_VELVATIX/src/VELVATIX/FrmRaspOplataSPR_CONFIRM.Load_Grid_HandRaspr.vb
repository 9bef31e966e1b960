' Loads the manual distribution rows for the saved resident and payment into GridHandRasp from the
' stored procedure U_SPR_CONFIRM_SELECT_RASPRED, and shows them through one read-only table style
' that is built on the first load and reused on every reload. Data goes from the adapter into the
' "U_SPR_CONFIRM" table of DS_HandRasp. The grid is rebound and the style attached, then
' PosInGrid2 is called with the resident and PD ids passed in. The style's column count,
' tsHandRColumnsCount, lets PosInGrid2 and GetColNumberByName work with columns by name. The
' selected row's sum for this payment ends up in TxtSumCancelRasp, and errors go to MsgError.
Namespace VELVATIX
Partial Public Class FrmRaspOplataSPR_CONFIRM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pRESIDENT_ID and pPD_ID are used only when the cursor is placed after the load. The query
    ''' itself reads RESIDENT_ID_Saved and OPL_ID_Saved, so those fields must hold the wanted
    ''' resident and payment before this is called.
    ''' </summary>
    Private Sub Load_Grid_HandRaspr(ByVal pRESIDENT_ID As Integer, ByVal pPD_ID As Integer)
        Try
            ' The command text joins the two saved integers into the call; an Integer's ToString
            ' gives only digits and an optional minus sign. For example, 15 and 42 give
            ' "@RESIDENT_ID = 15, @OPL_ID = 42". The adapter runs it on the gConString connection.
            Dim DA_HandRaspr As New SqlClient.SqlDataAdapter( _
                                "EXECUTE U_SPR_CONFIRM_SELECT_RASPRED  @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", " & _
                                      "@OPL_ID      = " & OPL_ID_Saved.ToString, gConString)
            ' Old rows are cleared first so that Fill does not add the new result to the rows of
            ' the previous load.
            ' Mono's DataGrid, left bound while its DataSet is emptied and filled, meets the fill's new position before its
            ' new rows and fails inside, and from then on keeps its current row: it is unbound for the refill.
            GridHandRasp.DataSource = Nothing
            DS_HandRasp.Clear()
            ' The result goes into the table named "U_SPR_CONFIRM". Later steps read it as
            ' Tables(0), so they rely on this being the first table of DS_HandRasp.
            DA_HandRaspr.Fill(DS_HandRasp, "U_SPR_CONFIRM")
            ' Mono's DataGrid, set to the DataSet alone, drops the columns of the grid's table style: it is bound straight to the table.
            GridHandRasp.SetDataBinding(DS_HandRasp, "U_SPR_CONFIRM")
            GridHandRasp.DataMember = "U_SPR_CONFIRM"
            ' The label shows "current row / row count", both counted from 1. With
            ' GridsRaspRowCount = 12 and the cursor on row index 3 it reads "4 / 12", and with a
            ' count of 0 it reads "0 / 0". IIf evaluates both branches, so CurrentCell is read
            ' even when the count is 0.
            LbCountHandRasp.Text = IIf(GridsRaspRowCount = 0, "0", (GridHandRasp.CurrentCell.RowNumber + 1).ToString) _
                 & " / " & GridsRaspRowCount.ToString
            ' The style is built only while tsHandR is Nothing, so its columns follow the result
            ' set of the first load. Later loads reuse it unchanged, and a column that appears
            ' only in a later result gets no style.
            If tsHandR Is Nothing Then
                tsHandR = New DataGridTableStyle
                tsHandR.AllowSorting = True
                tsHandR.ReadOnly = True
                tsHandR.ColumnHeadersVisible = False
                tsHandR.MappingName = "U_SPR_CONFIRM"
                tsHandR.RowHeadersVisible = True
                tsHandR.HeaderFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
                tsHandR.AlternatingBackColor = Color.LightGray
                tsHandR.BackColor = Color.WhiteSmoke
                tsHandR.PreferredRowHeight = 16
                ' The counter starts at zero and each recognised column adds one, so it always
                ' equals the number of column styles added to tsHandR.
                tsHandRColumnsCount = 0
                Dim C As Integer
                Dim COL_NAME As String
                ' Columns are visited in result-set order, so the styles keep that order. A column
                ' whose trimmed name matches no branch gets no column style, and a DataGrid
                ' showing a table style leaves such a column out of view.
                For C = 0 To DS_HandRasp.Tables(0).Columns.Count - 1
                    Dim A_TextBoxColumn As New DataGridTextBoxColumn
                    A_TextBoxColumn.ReadOnly = True
                    A_TextBoxColumn.NullText = ""
                    A_TextBoxColumn.Alignment = HorizontalAlignment.Left
                    COL_NAME = Trim(DS_HandRasp.Tables(0).Columns(C).ColumnName)
                    ' The three id columns get width 0, which hides them. They stay in the style
                    ' so that code can still find them by name, and PosInGrid2 is given
                    ' RESIDENT_ID and PD_ID.
                    If COL_NAME = "RESIDENT_ID" Then
                        A_TextBoxColumn.HeaderText = "RESIDENT_ID"
                        A_TextBoxColumn.MappingName = "RESIDENT_ID"
                        A_TextBoxColumn.Width = 0
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "PD_ID" Then
                        A_TextBoxColumn.HeaderText = "PD_ID"
                        A_TextBoxColumn.MappingName = "PD_ID"
                        A_TextBoxColumn.Width = 0
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "PS_ID" Then
                        A_TextBoxColumn.HeaderText = "PS_ID"
                        A_TextBoxColumn.MappingName = "PS_ID"
                        A_TextBoxColumn.Width = 0
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "N_PS" Then   'Номер ПС
                        A_TextBoxColumn.HeaderText = "Номер" & ControlChars.NewLine & "ПС"
                        A_TextBoxColumn.MappingName = "N_PS"
                        A_TextBoxColumn.Width = 135
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Right
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "PRIZ_DR_PS" Then  'Приз.друг.лица ПС (Д/Л)
                        A_TextBoxColumn.HeaderText = "Др." & ControlChars.NewLine & "ПС"
                        A_TextBoxColumn.MappingName = "PRIZ_DR_PS"
                        A_TextBoxColumn.Width = 35
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "N_GTD" Then    'Номер ГТД
                        A_TextBoxColumn.HeaderText = "Номер" & ControlChars.NewLine & "таможенной декларации"
                        A_TextBoxColumn.MappingName = "N_GTD"
                        A_TextBoxColumn.Width = 170
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Left
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "KODD" Then
                        A_TextBoxColumn.HeaderText = "Код вида" & ControlChars.NewLine & "документа"
                        A_TextBoxColumn.MappingName = "KODD"
                        A_TextBoxColumn.Width = 65
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "DIRECTION" Then
                        A_TextBoxColumn.HeaderText = "Детализация" & ControlChars.NewLine & "кода вида документа"
                        A_TextBoxColumn.MappingName = "DIRECTION"
                        A_TextBoxColumn.Width = 90
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "D_DOC" Then
                        A_TextBoxColumn.HeaderText = "Дата" & ControlChars.NewLine & " документа"
                        A_TextBoxColumn.MappingName = "D_DOC"
                        A_TextBoxColumn.Width = 65
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Center
                        ' "dd.MM.yyyy" shows a date value as day, month and four-digit year, with
                        ' no time part.
                        A_TextBoxColumn.Format = "dd.MM.yyyy"
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "VALK" Then
                        A_TextBoxColumn.HeaderText = "Валюта цены" & ControlChars.NewLine & "контракта (ВЦК)"
                        A_TextBoxColumn.MappingName = "VALK"
                        A_TextBoxColumn.Width = 95
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "SUMK" Then
                        A_TextBoxColumn.HeaderText = "Сумма ПД" & ControlChars.NewLine & "в ВЦК"
                        A_TextBoxColumn.MappingName = "SUMK"
                        A_TextBoxColumn.Width = 90
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Right
                        ' "N2" shows two decimals with the current culture's group and decimal
                        ' separators. For example, 1234.5 shows as 1,234.50 or 1 234,50 depending
                        ' on the culture.
                        A_TextBoxColumn.Format = "N2"
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "SUM_RASPR" Then
                        A_TextBoxColumn.HeaderText = "Распределённая" & ControlChars.NewLine & " сумма в ВЦК"
                        A_TextBoxColumn.MappingName = "SUM_RASPR"
                        A_TextBoxColumn.Width = 110
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Right
                        A_TextBoxColumn.Format = "N2"
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "SUM_RASPR_THIS_OPLATA" Then
                        A_TextBoxColumn.HeaderText = "Распределённая сумма" & ControlChars.NewLine & " на данный платёж в ВЦК"
                        A_TextBoxColumn.MappingName = "SUM_RASPR_THIS_OPLATA"
                        A_TextBoxColumn.Width = 150
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Right
                        A_TextBoxColumn.Format = "N2"
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "D_RASPR_THIS_OPLATA" Then
                        A_TextBoxColumn.HeaderText = "Дата распределения" & ControlChars.NewLine & " на данный платёж"
                        A_TextBoxColumn.MappingName = "D_RASPR_THIS_OPLATA"
                        A_TextBoxColumn.Width = 120
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Center
                        ' This column keeps the time to the minute in 24-hour form, unlike the
                        ' other date columns, which show the date only.
                        A_TextBoxColumn.Format = "dd.MM.yyyy HH:mm"
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "SUM_OST" Then  'остаток в ВЦК
                        A_TextBoxColumn.HeaderText = "Остаток в ВЦК"
                        A_TextBoxColumn.MappingName = "SUM_OST"
                        A_TextBoxColumn.Width = 100
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Right
                        A_TextBoxColumn.Format = "N2"
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "SPR_ID" Then
                        A_TextBoxColumn.HeaderText = "Номер" & ControlChars.NewLine & " Справки о ПД"
                        A_TextBoxColumn.MappingName = "SPR_ID"
                        A_TextBoxColumn.Width = 85
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "NPP" Then
                        A_TextBoxColumn.HeaderText = "Номер строки" & ControlChars.NewLine & " в Справке о ПД"
                        A_TextBoxColumn.MappingName = "NPP"
                        A_TextBoxColumn.Width = 95
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "D_PRED" Then
                        A_TextBoxColumn.HeaderText = "Дата " & ControlChars.NewLine & "Справки"
                        A_TextBoxColumn.MappingName = "D_PRED"
                        A_TextBoxColumn.Width = 70
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Center
                        A_TextBoxColumn.Format = "dd.MM.yyyy"
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "D_PRED_BANK" Then
                        A_TextBoxColumn.HeaderText = "Дата представления " & ControlChars.NewLine & "Справки в Банк"
                        A_TextBoxColumn.MappingName = "D_PRED_BANK"
                        A_TextBoxColumn.Width = 120
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Center
                        A_TextBoxColumn.Format = "dd.MM.yyyy"
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "PRIM" Then
                        A_TextBoxColumn.HeaderText = "Примечание"
                        A_TextBoxColumn.MappingName = "PRIM"
                        A_TextBoxColumn.Width = 290
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Left
                        ' An empty format shows the value's plain text.
                        A_TextBoxColumn.Format = ""
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "PRIM_VBK" Then
                        A_TextBoxColumn.HeaderText = "Примечание (для ВБК и СПД)"
                        A_TextBoxColumn.MappingName = "PRIM_VBK"
                        A_TextBoxColumn.Width = 290
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Left
                        A_TextBoxColumn.Format = ""
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    ElseIf COL_NAME = "OT_PRIM" Then
                        A_TextBoxColumn.HeaderText = "Примечание (ОТ)"
                        A_TextBoxColumn.MappingName = "OT_PRIM"
                        A_TextBoxColumn.Width = 290
                        A_TextBoxColumn.Alignment = HorizontalAlignment.Left
                        A_TextBoxColumn.Format = ""
                        tsHandR.GridColumnStyles.Add(A_TextBoxColumn)
                        tsHandRColumnsCount += 1
                    End If
                Next
            End If
            ' The style is attached after the data is bound, so the grid maps it to the
            ' "U_SPR_CONFIRM" member set just above.
            ' Mono's DataGrid refuses a style added twice: it is added on the first load only.
            If Not GridHandRasp.TableStyles.Contains(tsHandR) Then GridHandRasp.TableStyles.Add(tsHandR)
            ' PosInGrid2 receives the grid, the row count, the style with its column count, and
            ' the column names RESIDENT_ID and PD_ID paired with the two parameters. It runs after
            ' the style is attached, so the hidden id columns are present in the style by then.
            PosInGrid2(GridHandRasp, GridsRaspRowCount, tsHandR, tsHandRColumnsCount, _
                       "RESIDENT_ID", pRESIDENT_ID, "PD_ID", pPD_ID)
            ' The box is cleared first so that an empty result leaves it blank instead of keeping
            ' the value from the previous load.
            TxtSumCancelRasp.Text = ""
            If DS_HandRasp.Tables(0).Rows.Count > 0 Then
                ' The cell is read at the current row and at the column index that
                ' GetColNumberByName finds in the style for SUM_RASPR_THIS_OPLATA. A DBNull cell
                ' gives "" through ToString. Because of the Rows.Count check, the grid is read
                ' only when the result has rows.
                TxtSumCancelRasp.Text = GridHandRasp.Item(GridHandRasp.CurrentRowIndex, _
                      GetColNumberByName(tsHandR, tsHandRColumnsCount, "SUM_RASPR_THIS_OPLATA")).ToString
            End If
        Catch ex As Exception
            ' Any exception from the query, the binding or the styling ends up here with its full
            ' text. Steps after the failing one are skipped; for example, a failure before the sum
            ' is read leaves TxtSumCancelRasp empty.
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_SELECT_RASPRED: " & ControlChars.NewLine & ex.ToString, Me.Text)
        Finally
            ' The connection is closed whether the load succeeded or failed. Fill opens and closes
            ' a connection it finds closed on its own, so this mainly matters when the connection
            ' was already open on entry.
            gConString.Close()
        End Try
    End Sub

End Class
End Namespace
