' Loads the form's auto-distribution grid from the stored procedure U_SPR_CONFIRM_SELECT_RASPRED
' and lays it out with a column style built from the result's columns. The query is keyed by the
' form fields RESIDENT_ID_Saved and OPL_ID_Saved, and the rows land in the U_SPR_CONFIRM table of
' DS_AutoRasp. The grid is then rebound, a row counter label is set, and PosInGrid2 is called to
' position the grid. The style tsAutoR and its column count tsAutoRColumnsCount are form fields
' built on the first successful load and reused after that. Any failure is shown in an error box,
' and the shared connection gConString is closed on every exit.
Imports System.Data.OleDb
Namespace VELVATIX
Partial Public Class FrmRaspOplataSPR_CONFIRM
    Inherits System.Windows.Forms.Form


#Region " Грид Зачисления из реестра (авто) "

    ''' <summary>
    ''' pRESIDENT_ID and pPD_ID do not choose which rows are fetched. The query takes
    ''' RESIDENT_ID_Saved and OPL_ID_Saved, so those fields must be set before the call. The two
    ''' parameters only go to PosInGrid2 as the key values to look for among the loaded rows.
    ''' </summary>
    Private Sub Load_Grid_AutoRaspr(ByVal pRESIDENT_ID As Integer, ByVal pPD_ID As Integer)
        ' The outer Try exists only for its Finally, which closes gConString whether the load
        ' succeeds, fails and is reported, or throws out of the Finally's own scope.
        Try
            Dim da_auto As SqlClient.SqlDataAdapter
            Dim i As Integer
            Dim ts_Bool As System.Windows.Forms.DataGridBoolColumn
            Dim ts_Text As System.Windows.Forms.DataGridTextBoxColumn
            Dim Col_Name As String

            ' Everything from building the adapter to positioning the grid is inside this Try, so
            ' an error at any step, including in PosInGrid2, ends in the single message box below
            ' instead of propagating to the caller.
            Try

                ' Both key values are turned into text and concatenated into the EXECUTE
                ' statement. gConString serves as the adapter's connection, so the procedure runs
                ' on the connection that the Finally closes.
                da_auto = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_CONFIRM_SELECT_RASPRED  @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", @OPL_ID       = " & OPL_ID_Saved.ToString, gConString)
                ' Clear empties the rows of every table in DS_AutoRasp but keeps the schema.
                ' Without it, Fill would append to the rows of an earlier load.
                ' Mono's DataGrid, left bound while its DataSet is emptied and filled, meets the fill's new position before its
                ' new rows and fails inside, and from then on keeps its current row: it is unbound for the refill.
                GridAutoRasp.DataSource = Nothing
                DS_AutoRasp.Clear()

                ' If the connection is closed, Fill opens it for the call and closes it again
                ' afterwards. The Finally's Close covers the case where it was already open.
                da_auto.Fill(DS_AutoRasp, "U_SPR_CONFIRM")
                ' Tables(0) is taken to be the table Fill just loaded, so this count is right only
                ' while U_SPR_CONFIRM is the first table in DS_AutoRasp. The value is kept in a
                ' field and passed to PosInGrid2 below.
                GridsRaspRowCount = DS_AutoRasp.Tables(0).Rows.Count
                ' Mono's DataGrid, set to the DataSet alone, drops the columns of the grid's table style: it is bound straight to the table.
                GridAutoRasp.SetDataBinding(DS_AutoRasp, "U_SPR_CONFIRM")
                GridAutoRasp.DataMember = "U_SPR_CONFIRM"

                ' The label reads "current / total", for example "1 / 12" with the cursor on the
                ' first of 12 rows, and "0 / 0" for an empty result. IIf evaluates both branches,
                ' so CurrentCell.RowNumber is read even when the count is zero. The text is
                ' computed before PosInGrid2 runs.
                LbCountAutoRasp.Text = IIf(GridsRaspRowCount <= 0, "0", (GridAutoRasp.CurrentCell.RowNumber + 1).ToString) & " / " & GridsRaspRowCount.ToString

                ' The style is built only when the field is still Nothing, so its column set comes
                ' from the columns of the first load. Later loads reuse it unchanged, even if the
                ' procedure then returns other columns.
                If tsAutoR Is Nothing Then
                    tsAutoR = New System.Windows.Forms.DataGridTableStyle
                    tsAutoR.AllowSorting = True
                    tsAutoR.ReadOnly = True
                    tsAutoR.ColumnHeadersVisible = False
                    tsAutoR.MappingName = "U_SPR_CONFIRM"
                    tsAutoR.RowHeadersVisible = True
                    tsAutoR.HeaderFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
                    tsAutoR.AlternatingBackColor = Color.LightGray
                    tsAutoR.BackColor = Color.WhiteSmoke
                    tsAutoR.PreferredRowHeight = 16
                    ' The count is reset only when a new style is built. After the loop it equals
                    ' the number of column styles added, which PosInGrid2 receives together with
                    ' the style.
                    tsAutoRColumnsCount = 0
                    ' Columns are styled in the order the procedure returns them, not in the order
                    ' of the Select Case branches. A column whose trimmed name matches no Case
                    ' gets no style, so the grid, once showing this table style, leaves it out.
                    For i = 0 To DS_AutoRasp.Tables(0).Columns.Count - 1
                        ' Each pass creates both a text column and a bool column, and at most one
                        ' of them is added. The one not chosen is simply dropped.
                        ts_Text = New System.Windows.Forms.DataGridTextBoxColumn
                        ts_Bool = New System.Windows.Forms.DataGridBoolColumn
                        ts_Text.ReadOnly = True
                        ts_Text.NullText = ""
                        ts_Text.Alignment = HorizontalAlignment.Left
                        ts_Bool.ReadOnly = True
                        ts_Bool.NullText = ""
                        ts_Bool.Alignment = HorizontalAlignment.Center
                        ' With AllowNull off, the check box has only checked and unchecked states
                        ' and never the third, indeterminate one.
                        ts_Bool.AllowNull = False
                        ' Trim lets a name returned with leading or trailing spaces still match
                        ' its Case label, while the MappingName set in each branch is the
                        ' untrimmed-free form used for binding.
                        Col_Name = Trim(DS_AutoRasp.Tables(0).Columns(i).ColumnName)
                        Select Case Col_Name
                            ' RESIDENT_ID, PD_ID and PS_ID get width 0. They stay part of the
                            ' style's columns but take no visible space, and the first two are the
                            ' key columns named in the PosInGrid2 call.
                            Case "RESIDENT_ID"
                                ts_Text.HeaderText = "RESIDENT_ID"
                                ts_Text.MappingName = "RESIDENT_ID"
                                ts_Text.Width = 0
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1
                            Case "PD_ID"
                                ts_Text.HeaderText = "PD_ID"
                                ts_Text.MappingName = "PD_ID"
                                ts_Text.Width = 0
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1
                            Case "PS_ID"
                                ts_Text.HeaderText = "PS_ID"
                                ts_Text.MappingName = "PS_ID"
                                ts_Text.Width = 0
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1
                            ' MARK is the only column shown as a check box, 18 pixels wide with an
                            ' empty header. Like every column here it is read-only, because both
                            ' the style and the column are set ReadOnly.
                            Case "MARK"
                                ts_Bool.HeaderText = ""
                                ts_Bool.MappingName = "MARK"
                                ts_Bool.Width = 18
                                tsAutoR.GridColumnStyles.Add(ts_Bool)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "N_PS"
                                ' Chr(13) & Chr(10) inserts a line break, splitting the header
                                ' over two lines. The other headers that have the same pair use it
                                ' the same way.
                                ts_Text.HeaderText = "Номер" & Chr(13) & Chr(10) & "ПС"
                                ts_Text.MappingName = "N_PS"
                                ts_Text.Width = 135
                                ts_Text.Alignment = HorizontalAlignment.Right
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "PRIZ_DR_PS"
                                ts_Text.HeaderText = "Др." & Chr(13) & Chr(10) & "ПС"
                                ts_Text.MappingName = "PRIZ_DR_PS"
                                ts_Text.Width = 35
                                ts_Text.Alignment = HorizontalAlignment.Center
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "N_GTD"
                                ts_Text.HeaderText = "Номер" & Chr(13) & Chr(10) & "таможенной декларации"
                                ts_Text.MappingName = "N_GTD"
                                ts_Text.Width = 170
                                ts_Text.Alignment = HorizontalAlignment.Left
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "KODD"
                                ts_Text.HeaderText = "Код вида" & Chr(13) & Chr(10) & "документа"
                                ts_Text.MappingName = "KODD"
                                ts_Text.Width = 65
                                ts_Text.Alignment = HorizontalAlignment.Center
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "DIRECTION"
                                ts_Text.HeaderText = "Детализация" & Chr(13) & Chr(10) & "кода вида документа"
                                ts_Text.MappingName = "DIRECTION"
                                ts_Text.Width = 90
                                ts_Text.Alignment = HorizontalAlignment.Center
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "D_DOC"
                                ts_Text.HeaderText = "Дата" & Chr(13) & Chr(10) & "документа"
                                ts_Text.MappingName = "D_DOC"
                                ts_Text.Width = 65
                                ts_Text.Alignment = HorizontalAlignment.Center
                                ' Format strings are applied through the column's formatting of
                                ' the bound value. "dd.MM.yyyy" shows the date part only, while
                                ' D_RASPR_THIS_OPLATA below also adds hours and minutes.
                                ts_Text.Format = "dd.MM.yyyy"
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "VALK"
                                ts_Text.HeaderText = "Валюта цены" & Chr(13) & Chr(10) & "контракта (ВЦК)"
                                ts_Text.MappingName = "VALK"
                                ts_Text.Width = 95
                                ts_Text.Alignment = HorizontalAlignment.Center
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "SUMK"
                                ts_Text.HeaderText = "Сумма ПД" & Chr(13) & Chr(10) & "в ВЦК"
                                ts_Text.MappingName = "SUMK"
                                ts_Text.Width = 90
                                ts_Text.Alignment = HorizontalAlignment.Right
                                ' "N2" shows two decimals with group separators that follow the
                                ' current culture. For example, 1234.5 becomes "1,234.50" under a
                                ' culture using comma grouping and a period decimal point.
                                ts_Text.Format = "N2"
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "SUM_RASPR"
                                ts_Text.HeaderText = "Распределённая" & Chr(13) & Chr(10) & "сумма в ВЦК"
                                ts_Text.MappingName = "SUM_RASPR"
                                ts_Text.Width = 110
                                ts_Text.Alignment = HorizontalAlignment.Right
                                ts_Text.Format = "N2"
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "SUM_RASPR_THIS_OPLATA"
                                ts_Text.HeaderText = "Распределённая сумма" & Chr(13) & Chr(10) & "на данный платёж в ВЦК"
                                ts_Text.MappingName = "SUM_RASPR_THIS_OPLATA"
                                ts_Text.Width = 150
                                ts_Text.Alignment = HorizontalAlignment.Right
                                ts_Text.Format = "N2"
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "D_RASPR_THIS_OPLATA"
                                ts_Text.HeaderText = "Дата распределения" & Chr(13) & Chr(10) & "на данный платёж"
                                ts_Text.MappingName = "D_RASPR_THIS_OPLATA"
                                ts_Text.Width = 120
                                ts_Text.Alignment = HorizontalAlignment.Center
                                ts_Text.Format = "dd.MM.yyyy HH:mm"
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "SUM_OST"
                                ts_Text.HeaderText = "Остаток в ВЦК"
                                ts_Text.MappingName = "SUM_OST"
                                ts_Text.Width = 100
                                ts_Text.Alignment = HorizontalAlignment.Right
                                ts_Text.Format = "N2"
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "SPR_ID"
                                ts_Text.HeaderText = "Номер" & Chr(13) & Chr(10) & " Справки о ПД"
                                ts_Text.MappingName = "SPR_ID"
                                ts_Text.Width = 85
                                ts_Text.Alignment = HorizontalAlignment.Center
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "NPP"
                                ts_Text.HeaderText = "Номер строки" & Chr(13) & Chr(10) & " в Справке о ПД"
                                ts_Text.MappingName = "NPP"
                                ts_Text.Width = 95
                                ts_Text.Alignment = HorizontalAlignment.Center
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "D_PRED"
                                ts_Text.HeaderText = "Дата " & Chr(13) & Chr(10) & "Справки"
                                ts_Text.MappingName = "D_PRED"
                                ts_Text.Width = 70
                                ts_Text.Alignment = HorizontalAlignment.Center
                                ts_Text.Format = "dd.MM.yyyy"
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "D_PRED_BANK"
                                ts_Text.HeaderText = "Дата представления " & Chr(13) & Chr(10) & "Справки в Банк"
                                ts_Text.MappingName = "D_PRED_BANK"
                                ts_Text.Width = 120
                                ts_Text.Alignment = HorizontalAlignment.Center
                                ts_Text.Format = "dd.MM.yyyy"
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "PRIM"
                                ts_Text.HeaderText = "Примечание"
                                ts_Text.MappingName = "PRIM"
                                ts_Text.Width = 290
                                ts_Text.Alignment = HorizontalAlignment.Left
                                ' An empty Format leaves the note text as the value's default
                                ' string.
                                ts_Text.Format = ""
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "PRIM_VBK"
                                ts_Text.HeaderText = "Примечание (для ВБК и СПД)"
                                ts_Text.MappingName = "PRIM_VBK"
                                ts_Text.Width = 290
                                ts_Text.Alignment = HorizontalAlignment.Left
                                ts_Text.Format = ""
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                            Case "OT_PRIM"
                                ts_Text.HeaderText = "Примечание (ОТ)"
                                ts_Text.MappingName = "OT_PRIM"
                                ts_Text.Width = 290
                                ts_Text.Alignment = HorizontalAlignment.Left
                                ts_Text.Format = ""
                                tsAutoR.GridColumnStyles.Add(ts_Text)
                                tsAutoRColumnsCount = tsAutoRColumnsCount + 1

                        End Select
                    Next
                End If
                ' Runs on every load, not only when the style was just built.
                ' Mono's DataGrid refuses a style added twice: it is added on the first load only.
                If Not GridAutoRasp.TableStyles.Contains(tsAutoR) Then GridAutoRasp.TableStyles.Add(tsAutoR)
                ' PosInGrid2 gets the grid, the row count, the style and its column count, plus
                ' two column-name/value pairs built from the parameters. It is called after the
                ' style is attached, so it works with the grid in its final layout.
                PosInGrid2(GridAutoRasp, GridsRaspRowCount, tsAutoR, tsAutoRColumnsCount, "RESIDENT_ID", pRESIDENT_ID, "PD_ID", pPD_ID)
            Catch ex As Exception
                ' The message names the procedure and appends the exception's own text on a new
                ' line. The form's caption is passed as the box title, and the method then returns
                ' normally.
                MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_SELECT_RASPRED: " & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
            End Try
        Finally
            ' This line runs after both success and the handled error. An exception thrown by
            ' Close itself is not caught here and reaches the caller.
            gConString.Close()
        End Try
    End Sub

#End Region


End Class
End Namespace
