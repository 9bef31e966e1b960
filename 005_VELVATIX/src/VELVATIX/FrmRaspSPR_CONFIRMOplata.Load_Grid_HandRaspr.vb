' Reloads a read-only grid of distribution rows from the stored procedure U_OPLATA_SELECT_RASPRED
' and shows the current row's distributed sum in a text box. Data goes from the procedure into the
' DS_HandRasp table "U_OPLATA", then to GridHandRasp through the table style tsHandR. The style
' and its column count tsHandRColumnsCount are form fields that are built on the first call and
' reused on every later call. Positioning and column lookups find columns by name in that style,
' so they need the style and its count to be complete before they run.
Imports System.IO.File
Imports VELVATIX.TSGrids
Imports System.Security.Cryptography
Imports VELVATIX.Common.GridHand

Namespace VELVATIX
Partial Public Class FrmRaspSPR_CONFIRMOplata
    Inherits System.Windows.Forms.Form

#Region " Procedure Load_Grid_HandRaspr(pRESIDENT_ID) "

    ''' <summary>
    ''' Refreshes the grid and selects a row. The query takes its ids from the form fields
    ''' RESIDENT_ID_Saved and PD_ID_Saved. The two parameters are used only afterwards, as the
    ''' values handed to PosInGrid2 for the RESIDENT_ID and OPL_ID columns.
    ''' </summary>
    Private Sub Load_Grid_HandRaspr(ByVal pRESIDENT_ID As Integer, ByVal pOPL_ID As Integer)

        Try

            ' The command text is built by joining the saved ids into an EXECUTE statement.
            ' gConString is passed as the connection, so Fill opens it only if it is closed and
            ' the Finally block closes it again.
            Dim cmd_HandRaspr As New SqlClient.SqlDataAdapter( _
                                "EXECUTE " & _
                                "U_OPLATA_SELECT_RASPRED " & _
                                " @RESIDENT_ID    = " & RESIDENT_ID_Saved.ToString() & "," & _
                                " @PD_ID          = " & PD_ID_Saved.ToString() _
                                , gConString)

            ' Fill adds rows to an existing table, so old rows are removed first to keep a reload
            ' from stacking results. The table schema is kept.
            ' Mono's DataGrid, left bound while its DataSet is emptied and filled, meets the fill's new position before its
            ' new rows and fails inside, and from then on keeps its current row: it is unbound for the refill.
            GridHandRasp.DataSource = Nothing
            DS_HandRasp.Clear()
            ' The result lands in the table "U_OPLATA". The rest of the method reads the same data
            ' as Tables(0), so that table must stay the first one in DS_HandRasp.
            cmd_HandRaspr.Fill(DS_HandRasp, "U_OPLATA")
            ' Mono's DataGrid, set to the DataSet alone, drops the columns of the grid's table style: it is bound straight to the table.
            GridHandRasp.SetDataBinding(DS_HandRasp, "U_OPLATA")
            GridHandRasp.DataMember = "U_OPLATA"

            ' The label reads "current / total". For example, with GridsRaspRowCount = 10 and the
            ' third row current it reads "3 / 10". A count of 0 gives "0 / 0" without touching
            ' CurrentCell. The row number is taken before PosInGrid2 moves the selection below.
            LbCountHandRasp.Text = IIf(GridsRaspRowCount = 0, "0", (GridHandRasp.CurrentCell.RowNumber + 1).ToString) & " / " & GridsRaspRowCount.ToString

            ' The style is built only once. Later reloads reuse it, so the column set and order
            ' come from the first result's schema. A column the procedure adds later stays
            ' unstyled until the form is recreated.
            If tsHandR Is Nothing Then

                tsHandR = New DataGridTableStyle
                tsHandR.AllowSorting = True
                tsHandR.ReadOnly = True
                tsHandR.ColumnHeadersVisible = False
                tsHandR.MappingName = "U_OPLATA"
                tsHandR.RowHeadersVisible = True
                tsHandR.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
                tsHandR.AlternatingBackColor = Color.LightGray
                tsHandR.BackColor = Color.WhiteSmoke
                tsHandR.PreferredRowHeight = 16

                ' The counter must equal the number of column styles added. PosInGrid2 and
                ' GetColNumberByName receive it together with tsHandR to search the style's
                ' columns.
                tsHandRColumnsCount = 0
                Dim X As Integer = 0

                Dim LColName As String

                ' Columns are visited in the order the procedure returns them, so the grid shows
                ' them in that order, not in the order of the branches. A name that matches no
                ' branch gets no column style. A DataGrid that has column styles shows only those
                ' columns, so such a name stays hidden. Names are trimmed before comparison.
                For X = 0 To DS_HandRasp.Tables(0).Columns.Count - 1

                    Dim LTextCol As New DataGridTextBoxColumn
                    LTextCol.ReadOnly = True
                    LTextCol.NullText = ""
                    LTextCol.Alignment = HorizontalAlignment.Left
                    LColName = Trim(DS_HandRasp.Tables(0).Columns(X).ColumnName)
                    ' The three id columns are styled with width 0. They are invisible, but they
                    ' still exist in the style, so name lookups such as the RESIDENT_ID and OPL_ID
                    ' search in PosInGrid2 can find them.
                    If LColName = "RESIDENT_ID" Then
                        LTextCol.HeaderText = "RESIDENT_ID"
                        LTextCol.MappingName = "RESIDENT_ID"
                        LTextCol.Width = 0
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "PS_ID" Then
                        LTextCol.HeaderText = "PS_ID"
                        LTextCol.MappingName = "PS_ID"
                        LTextCol.Width = 0
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "OPL_ID" Then
                        LTextCol.HeaderText = "OPL_ID"
                        LTextCol.MappingName = "OPL_ID"
                        LTextCol.Width = 0
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "N_PS" Then
                        ' Each header text holds a CR LF pair to split it over two lines. The
                        ' style itself sets ColumnHeadersVisible to False, so the texts matter
                        ' only if that setting changes.
                        LTextCol.HeaderText = "Номер" & Chr(13) & Chr(10) & "ПС"
                        LTextCol.MappingName = "N_PS"
                        LTextCol.Width = 135
                        LTextCol.Alignment = HorizontalAlignment.Right
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "PRIZ_DR_PS" Then
                        LTextCol.HeaderText = "Др." & Chr(13) & Chr(10) & "ПС"
                        LTextCol.MappingName = "PRIZ_DR_PS"
                        LTextCol.Width = 35
                        LTextCol.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "NPP" Then
                        LTextCol.HeaderText = "№" & Chr(13) & Chr(10) & "п/п"
                        LTextCol.MappingName = "NPP"
                        LTextCol.Width = 50
                        LTextCol.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "DIRECTION" Then
                        LTextCol.HeaderText = "Признак" & Chr(13) & Chr(10) & "платежа"
                        LTextCol.MappingName = "DIRECTION"
                        LTextCol.Width = 90
                        LTextCol.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "KODOP" Then
                        LTextCol.HeaderText = "Код валютной" & Chr(13) & Chr(10) & "операции"
                        LTextCol.MappingName = "KODOP"
                        LTextCol.Width = 65
                        LTextCol.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "TYPE" Then
                        LTextCol.HeaderText = "Детализация кода" & Chr(13) & Chr(10) & "валютной операции"
                        LTextCol.MappingName = "TYPE"
                        LTextCol.Width = 90
                        LTextCol.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "D_REFER" Then
                        LTextCol.HeaderText = "Дата" & Chr(13) & Chr(10) & "платежа"
                        LTextCol.MappingName = "D_REFER"
                        LTextCol.Width = 65
                        LTextCol.Alignment = HorizontalAlignment.Center
                        ' The date is shown as day.month.year without time, while D_RASPR_THIS_PD
                        ' below also carries hours and minutes.
                        LTextCol.Format = "dd.MM.yyyy"
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "VALK" Then
                        LTextCol.HeaderText = "Валюта цены" & Chr(13) & Chr(10) & "контракта (ВЦК)"
                        LTextCol.MappingName = "VALK"
                        LTextCol.Width = 95
                        LTextCol.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "SUMK" Then
                        LTextCol.HeaderText = "Сумма Платежа" & Chr(13) & Chr(10) & "в ВЦК"
                        LTextCol.MappingName = "SUMK"
                        LTextCol.Width = 90
                        LTextCol.Alignment = HorizontalAlignment.Right
                        ' "N2" shows the sum with group separators and two decimals in the current
                        ' culture. For example, 1234.5 appears as 1,234.50 under an English
                        ' culture or 1 234,50 under a Russian one.
                        LTextCol.Format = "N2"
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "SUM_RASPR_ALL" Then
                        LTextCol.HeaderText = "Распределённая" & Chr(13) & Chr(10) & "сумма в ВЦК"
                        LTextCol.MappingName = "SUM_RASPR_ALL"
                        LTextCol.Width = 110
                        LTextCol.Alignment = HorizontalAlignment.Right
                        LTextCol.Format = "N2"
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "SUM_RASPR_THIS_PD" Then
                        LTextCol.HeaderText = "Распределённая сумма" & Chr(13) & Chr(10) & "на данный ПД в ВЦК"
                        LTextCol.MappingName = "SUM_RASPR_THIS_PD"
                        LTextCol.Width = 150
                        LTextCol.Alignment = HorizontalAlignment.Right
                        LTextCol.Format = "N2"
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "D_RASPR_THIS_PD" Then
                        LTextCol.HeaderText = "Дата распределения" & Chr(13) & Chr(10) & "на данный ПД"
                        LTextCol.MappingName = "D_RASPR_THIS_PD"
                        LTextCol.Width = 120
                        LTextCol.Format = "dd.MM.yyyy HH:mm"
                        LTextCol.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "SUM_OST" Then
                        LTextCol.HeaderText = "Остаток в ВЦК"
                        LTextCol.MappingName = "SUM_OST"
                        LTextCol.Width = 100
                        LTextCol.Alignment = HorizontalAlignment.Right
                        LTextCol.Format = "N2"
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "VALP" Then
                        LTextCol.HeaderText = "Код валюты" & Chr(13) & Chr(10) & "платежа"
                        LTextCol.MappingName = "VALP"
                        LTextCol.Width = 85
                        LTextCol.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "SUMP" Then
                        LTextCol.HeaderText = "Сумма" & Chr(13) & Chr(10) & "в валюте платежа"
                        LTextCol.MappingName = "SUMP"
                        LTextCol.Width = 100
                        LTextCol.Alignment = HorizontalAlignment.Right
                        LTextCol.Format = "N2"
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "PRIM" Then
                        LTextCol.HeaderText = "Примечание" & Chr(13) & Chr(10) & "(для ВБК)"
                        LTextCol.MappingName = "PRIM"
                        LTextCol.Width = 290
                        LTextCol.Alignment = HorizontalAlignment.Left
                        ' An empty format shows the value's plain text.
                        LTextCol.Format = ""
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1

                    ElseIf LColName = "PRIM_BANK" Then
                        LTextCol.HeaderText = "Примечание" & Chr(13) & Chr(10) & "(для нужд Участника ВЭД)"
                        LTextCol.MappingName = "PRIM_BANK"
                        LTextCol.Width = 290
                        LTextCol.Alignment = HorizontalAlignment.Left
                        LTextCol.Format = ""
                        tsHandR.GridColumnStyles.Add(LTextCol)
                        tsHandRColumnsCount += 1
                    End If

                Next

            End If

            ' Mono's DataGrid refuses a style added twice: it is added on the first load only.
            If Not GridHandRasp.TableStyles.Contains(tsHandR) Then GridHandRasp.TableStyles.Add(tsHandR)
            ' The style and its counter are passed along with the key column names and values.
            ' This works only because the id columns were added to the style above, even though
            ' they are hidden.
            PosInGrid2(GridHandRasp, GridsRaspRowCount, tsHandR, tsHandRColumnsCount, "RESIDENT_ID", pRESIDENT_ID, "OPL_ID", pOPL_ID)
            ' The box is cleared first so that an empty result leaves it blank instead of showing
            ' the previous row's sum.
            TxtSumCancelRasp.Text = ""

            ' Reading a cell needs at least one row, because CurrentRowIndex has no valid row in
            ' an empty grid. The cell is read after PosInGrid2, so it belongs to the row just
            ' selected.
            If DS_HandRasp.Tables(0).Rows.Count > 0 Then
                ' GetColNumberByName returns a position within tsHandR's column styles, not a
                ' DataTable index. That position addresses the grid's displayed columns, which
                ' here are the styled ones in result order.
                TxtSumCancelRasp.Text = GridHandRasp.Item(GridHandRasp.CurrentRowIndex, GetColNumberByName(tsHandR, tsHandRColumnsCount, "SUM_RASPR_THIS_PD")).ToString
            End If

        Catch ex As Exception

            ' Any failure, from SQL execution through binding and styling, ends here with the full
            ' exception text under the form's caption. If the failure comes after the grid was
            ' unbound and before it was rebound, the grid is left without a data source.
            MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SELECT_RASPRED: " & vbCrLf & ex.ToString(), Me.Text)

        Finally

            ' Closing in Finally leaves the shared connection closed after every call, whether it
            ' succeeded or failed, and even if it was already open on entry, since Fill would then
            ' have left it open.
            gConString.Close()

        End Try
    End Sub
#End Region

End Class
End Namespace
