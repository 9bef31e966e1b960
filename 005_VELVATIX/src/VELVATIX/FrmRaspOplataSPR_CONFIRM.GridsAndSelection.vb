' Fills the hand-distribution grid of not-yet-distributed records from the stored procedure
' U_SPR_CONFIRM_SELECT_NOTRASPRED and proposes an amount to distribute: the smaller of the current
' row's SUM_OST and the payment remainder in TxtRasp_SUMK_Ostatok. Event handlers keep each of the
' four grids' "current / total" labels up to date, re-highlight the current row on every repaint,
' and set or toggle the MARK flag in the two auto grids. They also enable hand distribution only
' when the row's VALK matches TxtVALK. The handlers find columns by name through the table styles
' and their column counts (tsHandNR, tsAutoR and others), so the Load routine must have built and
' attached a style before they can read cells. Row totals come from the shared GridsRaspRowCount
' and GridsNotRaspRowCount, each used by one auto grid and one hand grid.
Imports System.Data.SqlClient

Namespace VELVATIX

Partial Public Class FrmRaspOplataSPR_CONFIRM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebinds GridHandNotRasp to a fresh result, builds its table style on first use, positions
    ''' the grid through PosInGrid2 and proposes TxtSumRasp. pRESIDENT_ID and pPD_ID are used only
    ''' for positioning; the query itself takes the saved RESIDENT_ID_Saved, OPL_ID_Saved and
    ''' intTYPE_Oplata fields. The count label is written as current row + 1 over
    ''' GridsNotRaspRowCount, or "0 / n" when that count is zero.
    ''' </summary>
    Private Sub Load_Grid_HandNotRaspr(ByVal pRESIDENT_ID As Integer, ByVal pPD_ID As Integer)

        ' Any exception from the adapter, the binding, the style or the CDbl conversions below
        ' lands in the one Catch, which reports it under the stored procedure's name.
        Try
            ' The three values are integers turned into text and joined into the EXECUTE
            ' statement, so each call runs the procedure with the form's current saved identifiers
            ' and payment type.
            Dim conU_SPR_CONFIRM_SELECT_NOTRASPRED As New System.Data.SqlClient.SqlDataAdapter( _
                            "EXECUTE U_SPR_CONFIRM_SELECT_NOTRASPRED " & _
                                " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                ", @OPL_ID      = " & OPL_ID_Saved.ToString & _
                                ", @FLAG_SELECT = " & intTYPE_Oplata.ToString _
                                , gConString)

            ' Fill adds to whatever the table already holds, so it is cleared first to keep only
            ' this result.
            ' Mono's DataGrid, left bound while its DataSet is emptied and filled, meets the fill's new position before its
            ' new rows and fails inside, and from then on keeps its current row: it is unbound for the refill.
            GridHandNotRasp.DataSource = Nothing
            DS_HandNotRasp.Clear()
            conU_SPR_CONFIRM_SELECT_NOTRASPRED.Fill(DS_HandNotRasp, "U_SPR_CONFIRM")
            ' Mono's DataGrid, set to the DataSet alone, drops the columns of the grid's table style: it is bound straight to the table.
            GridHandNotRasp.SetDataBinding(DS_HandNotRasp, "U_SPR_CONFIRM")
            ' Names the same table as the SetDataBinding call above, so the grid keeps showing
            ' U_SPR_CONFIRM.
            GridHandNotRasp.DataMember = "U_SPR_CONFIRM"
            '------- set Count -------
            LbCountHandNotRasp.Text = _
                            IIf(GridsNotRaspRowCount = 0, "0", (GridHandNotRasp.CurrentCell.RowNumber + 1).ToString) _
                            & " / " & GridsNotRaspRowCount.ToString

            ' The style is built only once, from the columns of the first result. Later loads
            ' reuse it unchanged, and tsHandNRColumnsCount keeps its first value.
            If tsHandNR Is Nothing Then
                tsHandNR = New DataGridTableStyle
                tsHandNR.AllowSorting = True
                tsHandNR.ReadOnly = True
                tsHandNR.ColumnHeadersVisible = False
                tsHandNR.MappingName = "U_SPR_CONFIRM"
                tsHandNR.RowHeadersVisible = True
                tsHandNR.HeaderFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
                tsHandNR.AlternatingBackColor = System.Drawing.Color.LightGray
                tsHandNR.BackColor = System.Drawing.Color.WhiteSmoke
                tsHandNR.PreferredRowHeight = 16

                Dim i As Integer = 0
                Dim dtc As DataGridTextBoxColumn

                ' Counts only the column styles actually added. GetColNumberByName and PosInGrid2
                ' take it as the number of styled columns to search.
                tsHandNRColumnsCount = 0
                ' Column styles are added in the result set's column order, not in the order of
                ' the Case list. An index from GetColNumberByName therefore follows that order.
                For i = 0 To DS_HandNotRasp.Tables(0).Columns.Count - 1

                    dtc = New DataGridTextBoxColumn
                    dtc.ReadOnly = True
                    dtc.NullText = ""
                    dtc.Alignment = HorizontalAlignment.Left
                    ' A result column whose trimmed name matches no Case gets no style and is not
                    ' shown. Its DataGridTextBoxColumn object is created and then dropped.
                    Select Case Trim(DS_HandNotRasp.Tables(0).Columns(i).ColumnName)
                        ' Key columns get a width of 0, so they stay hidden but remain in the
                        ' style. Name lookups and PosInGrid2 (which searches RESIDENT_ID and
                        ' PD_ID) can still find them.
                        Case "RESIDENT_ID"
                            dtc.HeaderText = "RESIDENT_ID"
                            dtc.MappingName = "RESIDENT_ID"
                            dtc.Width = 0
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "PD_ID"
                            dtc.HeaderText = "PD_ID"
                            dtc.MappingName = "PD_ID"
                            dtc.Width = 0
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "PS_ID"
                            dtc.HeaderText = "PS_ID"
                            dtc.MappingName = "PS_ID"
                            dtc.Width = 0
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "PD_DOG_ID"
                            dtc.HeaderText = "PD_DOG_ID"
                            dtc.MappingName = "PD_DOG_ID"
                            dtc.Width = 0
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "N_PS"
                            dtc.HeaderText = "Номер" & vbCrLf & "ПС"
                            dtc.MappingName = "N_PS"
                            ' Headers carry vbCrLf to split their text over two lines; the widths
                            ' are in pixels.
                            dtc.Width = 135
                            dtc.Alignment = HorizontalAlignment.Right
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "PRIZ_DR_PS"
                            dtc.HeaderText = "Др." & vbCrLf & "ПС"
                            dtc.MappingName = "PRIZ_DR_PS"
                            dtc.Width = 35
                            dtc.Alignment = HorizontalAlignment.Center
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "N_GTD"
                            dtc.HeaderText = "Номер" & vbCrLf & "таможенной декларации"
                            dtc.MappingName = "N_GTD"
                            dtc.Width = 170
                            dtc.Alignment = HorizontalAlignment.Left
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "KODD"
                            dtc.HeaderText = "Код вида" & vbCrLf & "документа"
                            dtc.MappingName = "KODD"
                            dtc.Width = 65
                            dtc.Alignment = HorizontalAlignment.Center
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1


                        Case "DIRECTION"
                            dtc.HeaderText = "Детализация" & vbCrLf & "кода вида документа"
                            dtc.MappingName = "DIRECTION"
                            dtc.Width = 90
                            dtc.Alignment = HorizontalAlignment.Center
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1


                        Case "D_DOC"
                            dtc.HeaderText = "Дата" & vbCrLf & " документа"
                            dtc.MappingName = "D_DOC"
                            dtc.Width = 65
                            dtc.Alignment = HorizontalAlignment.Center
                            ' Date columns are shown with day.month.year formatting; the time part
                            ' is dropped except in D_RASPR_THIS_OPLATA.
                            dtc.Format = "dd.MM.yyyy"
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "VALK"
                            dtc.HeaderText = "Валюта цены" & vbCrLf & "контракта (ВЦК)"
                            dtc.MappingName = "VALK"
                            dtc.Width = 95
                            dtc.Alignment = HorizontalAlignment.Center
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "SUMK"
                            dtc.HeaderText = "Сумма ПД" & vbCrLf & "в ВЦК"
                            dtc.MappingName = "SUMK"
                            dtc.Width = 90
                            dtc.Alignment = HorizontalAlignment.Right
                            ' "N2" shows amounts with two decimals and group separators, so the
                            ' cell text differs from the stored value only in display.
                            dtc.Format = "N2"
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "SUM_RASPR"
                            dtc.HeaderText = "Распределённая" & vbCrLf & " сумма в ВЦК"
                            dtc.MappingName = "SUM_RASPR"
                            dtc.Width = 110
                            dtc.Alignment = HorizontalAlignment.Right
                            dtc.Format = "N2"
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "SUM_RASPR_THIS_OPLATA"
                            dtc.HeaderText = "Распределённая сумма" & vbCrLf & " на данный платёж в ВЦК"
                            dtc.MappingName = "SUM_RASPR_THIS_OPLATA"
                            dtc.Width = 150
                            dtc.Alignment = HorizontalAlignment.Right
                            dtc.Format = "N2"
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "D_RASPR_THIS_OPLATA"
                            dtc.HeaderText = "Дата распределения" & vbCrLf & " на данный платёж"
                            dtc.MappingName = "D_RASPR_THIS_OPLATA"
                            dtc.Width = 120
                            dtc.Alignment = HorizontalAlignment.Center
                            ' Hours and minutes are kept here because the distribution moment
                            ' matters, not only its day.
                            dtc.Format = "dd.MM.yyyy HH:mm"
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "SUM_OST"
                            dtc.HeaderText = "Остаток в ВЦК"
                            dtc.MappingName = "SUM_OST"
                            dtc.Width = 100
                            dtc.Alignment = HorizontalAlignment.Right
                            dtc.Format = "N2"
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "SPR_ID"
                            dtc.HeaderText = "Номер" & vbCrLf & " Справки о ПД"
                            dtc.MappingName = "SPR_ID"
                            dtc.Width = 85
                            dtc.Alignment = HorizontalAlignment.Center
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "NPP"
                            dtc.HeaderText = "Номер строки" & vbCrLf & " в Справке о ПД"
                            dtc.MappingName = "NPP"
                            dtc.Width = 95
                            dtc.Alignment = HorizontalAlignment.Center
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "D_PRED"
                            dtc.HeaderText = "Дата " & vbCrLf & "Справки"
                            dtc.MappingName = "D_PRED"
                            dtc.Width = 70
                            dtc.Alignment = HorizontalAlignment.Center
                            dtc.Format = "dd.MM.yyyy"
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "D_PRED_BANK"
                            dtc.HeaderText = "Дата представления " & vbCrLf & "Справки в Банк"
                            dtc.MappingName = "D_PRED_BANK"
                            dtc.Width = 120
                            dtc.Alignment = HorizontalAlignment.Center
                            dtc.Format = "dd.MM.yyyy"
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "PRIM"
                            dtc.HeaderText = "Примечание"
                            dtc.MappingName = "PRIM"
                            dtc.Width = 290
                            dtc.Alignment = HorizontalAlignment.Left
                            dtc.Format = ""
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "PRIM_VBK"
                            dtc.HeaderText = "Примечание (для ВБК и СПД)"
                            dtc.MappingName = "PRIM_VBK"
                            dtc.Width = 290
                            dtc.Alignment = HorizontalAlignment.Left
                            dtc.Format = ""
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "OT_PRIM"
                            dtc.HeaderText = "Примечание (ОТ)"
                            dtc.MappingName = "OT_PRIM"
                            dtc.Width = 290
                            dtc.Alignment = HorizontalAlignment.Left
                            dtc.Format = ""
                            tsHandNR.GridColumnStyles.Add(dtc)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                    End Select

                Next i

            End If

            ' The style has to be attached before PosInGrid2 and GetColNumberByName look up
            ' columns through it.
            ' Mono's DataGrid refuses a style added twice: it is added on the first load only.
            If Not GridHandNotRasp.TableStyles.Contains(tsHandNR) Then GridHandNotRasp.TableStyles.Add(tsHandNR)
            ' PosInGrid2 receives the grid, its row count, its style and styled-column count, and
            ' two key name/value pairs taken from the caller's parameters. The SUM_OST lookup
            ' below reads from whatever row is current after this call.
            PosInGrid2(GridHandNotRasp, GridsNotRaspRowCount, tsHandNR, tsHandNRColumnsCount, "RESIDENT_ID", pRESIDENT_ID, "PD_ID", pPD_ID)

            ' set Ostatok
            TxtSumRasp.Text = ""

            ' With an empty result the proposal stays blank. Otherwise it is the smaller of the
            ' two amounts: SUM_OST 500 with a remainder of 300 gives "300", and SUM_OST 200 gives
            ' the cell's own text. A non-numeric remainder text makes CDbl throw, and the Catch
            ' reports it.
            If DS_HandNotRasp.Tables(0).Rows.Count > 0 Then
                If CDbl(GridHandNotRasp.Item(GridHandNotRasp.CurrentRowIndex, GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "SUM_OST"))) <= CDbl(TxtRasp_SUMK_Ostatok.Text.Trim) Then
                    TxtSumRasp.Text = GridHandNotRasp.Item(GridHandNotRasp.CurrentRowIndex, GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "SUM_OST")).ToString
                Else
                    TxtSumRasp.Text = TxtRasp_SUMK_Ostatok.Text.Trim
                End If
            End If

        Catch ex As Exception
            ' The message is shown with the form's caption as its title; the grid is left as far
            ' as the method had got.
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_SELECT_NOTRASPRED: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            ' Runs on success and on failure alike, so the shared connection ends up closed
            ' whichever path was taken.
            gConString.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Enter (vbCr) is marked handled so the form does no default processing for it; every other
    ''' key passes on.
    ''' </summary>
    Private Sub FrmRaspOplataSPR_CONFIRM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If CStr(e.KeyChar) = vbCr Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Only disables controls and never re-enables them. It must run after any code that turns
    ''' these buttons on, as the hand-not-distributed handler does, or an AUDIT user would be left
    ''' with working buttons.
    ''' </summary>
    Private Sub SetEnblBtnsForAudit()
        If gUserRole = "AUDIT" Then
            btnAutoCancel.Enabled = False
            btnAutoRasp.Enabled = False
            btnHandCancel.Enabled = False
            btnHandRasp.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' On every repaint the current row is selected again, so the highlight persists after
    ''' refreshes. CurrentRowIndex is -1 when there is no current row, and then nothing is selected.
    ''' </summary>
    Private Sub GridAutoNotRasp_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridAutoNotRasp.Paint
        If GridAutoNotRasp.CurrentRowIndex >= 0 Then
            GridAutoNotRasp.Select(GridAutoNotRasp.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Same re-highlighting for GridAutoRasp: select the current row on each paint when one exists.
    ''' </summary>
    Private Sub GridAutoRasp_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridAutoRasp.Paint
        If GridAutoRasp.CurrentRowIndex >= 0 Then
            GridAutoRasp.Select(GridAutoRasp.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Same re-highlighting for GridHandNotRasp, keeping the row whose SUM_OST feeds TxtSumRasp
    ''' visibly selected.
    ''' </summary>
    Private Sub GridHandNotRasp_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridHandNotRasp.Paint
        If GridHandNotRasp.CurrentRowIndex >= 0 Then
            GridHandNotRasp.Select(GridHandNotRasp.CurrentRowIndex)
        End If
    End Sub


    ''' <summary>
    ''' Same re-highlighting for GridHandRasp, whose current row supplies TxtSumCancelRasp.
    ''' </summary>
    Private Sub GridHandRasp_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridHandRasp.Paint
        If GridHandRasp.CurrentRowIndex >= 0 Then
            GridHandRasp.Select(GridHandRasp.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Shares GridsRaspRowCount with GridHandRasp, so both distributed grids report the same total.
    ''' For example, the third row of 10 shows "3 / 10".
    ''' </summary>
    Private Sub GridAutoRasp_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridAutoRasp.CurrentCellChanged
        '------- set Count -------
        LbCountAutoRasp.Text = _
                        IIf(GridsRaspRowCount = 0, "0", (GridAutoRasp.CurrentCell.RowNumber + 1).ToString) _
                        & " / " & GridsRaspRowCount.ToString

    End Sub

    ''' <summary>
    ''' Uses GridsNotRaspRowCount, the same total that GridHandNotRasp reports.
    ''' </summary>
    Private Sub GridAutoNotRasp_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridAutoNotRasp.CurrentCellChanged
        LbCountAutoNotRasp.Text = _
                        IIf(GridsNotRaspRowCount = 0, "0", (GridAutoNotRasp.CurrentCell.RowNumber + 1).ToString) _
                        & " / " & GridsNotRaspRowCount.ToString

    End Sub

    ''' <summary>
    ''' Besides the counter, proposes the current row's SUM_RASPR_THIS_OPLATA as the amount to
    ''' cancel, reading the column through tsHandR.
    ''' </summary>
    Private Sub GridHandRasp_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridHandRasp.CurrentCellChanged
        LbCountHandRasp.Text = _
                        IIf(GridsRaspRowCount = 0, "0", (GridHandRasp.CurrentCell.RowNumber + 1).ToString) _
                        & " / " & GridsRaspRowCount.ToString

        ' The column index comes from the style, so tsHandR must already be attached and counted
        ' before this handler can run.
        TxtSumCancelRasp.Text = GridHandRasp.Item(GridHandRasp.CurrentRowIndex, GetColNumberByName(tsHandR, tsHandRColumnsCount, "SUM_RASPR_THIS_OPLATA")).ToString

    End Sub

    ''' <summary>
    ''' Updates the counter, then proposes the amount to distribute and sets whether hand
    ''' distribution is enabled for the newly current row.
    ''' </summary>
    Private Sub GridHandNotRasp_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridHandNotRasp.CurrentCellChanged

        LbCountHandNotRasp.Text = _
                        IIf(GridsNotRaspRowCount = 0, "0", (GridHandNotRasp.CurrentCell.RowNumber + 1).ToString) _
                        & " / " & GridsNotRaspRowCount.ToString

        ' Stops after the counter when there is no current row or when the remainder is not a
        ' number, so the CDbl calls below never see bad text.
        If GridHandNotRasp.CurrentRowIndex < 0 OrElse Not IsNumeric(TxtRasp_SUMK_Ostatok.Text.Trim) Then Exit Sub

        ' set Ostatok
        If CDbl(GridHandNotRasp.Item(GridHandNotRasp.CurrentRowIndex, GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "SUM_OST"))) <= CDbl(TxtRasp_SUMK_Ostatok.Text.Trim) Then
            TxtSumRasp.Text = GridHandNotRasp.Item(GridHandNotRasp.CurrentRowIndex, GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "SUM_OST")).ToString
        Else
            TxtSumRasp.Text = TxtRasp_SUMK_Ostatok.Text.Trim
        End If

        ' A row whose VALK differs from the payment's TxtVALK cannot be distributed by hand, so
        ' the button and amount box are turned off.
        If GridHandNotRasp.Item(GridHandNotRasp.CurrentRowIndex, GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "VALK")).ToString.Trim() <> TxtVALK.Text.Trim() Then
            btnHandRasp.Enabled = False : TxtSumRasp.Enabled = False
        ElseIf (CDbl(TxtRasp_SUMK_Ostatok.Text.Trim) > 0) Then
            btnHandRasp.Enabled = Not blnRaspNotAllowed : TxtSumRasp.Enabled = Not blnRaspNotAllowed
            ' Called last, so an AUDIT role wins over the enabling just done.
            Call SetEnblBtnsForAudit()
        End If

    End Sub

    ''' <summary>
    ''' Toggles MARK on the row under the mouse. The click position is converted to grid
    ''' coordinates, and HitTest returns row -1 for clicks outside any row, which are ignored.
    ''' </summary>
    Private Sub GridAutoRasp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridAutoRasp.Click
        Dim Pos As Integer = GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "MARK")
        Dim hti As DataGrid.HitTestInfo
        Dim pt As Point = GridAutoRasp.PointToClient(Control.MousePosition)    ' pt = позиция мыши
        hti = GridAutoRasp.HitTest(pt)
        If hti.Row >= 0 Then
            ' Flips the stored flag for the hit row, not for the current row; CBool turns the cell
            ' value into a Boolean before it is negated.
            GridAutoRasp.Item(hti.Row, Pos) = Not CBool(GridAutoRasp.Item(hti.Row, Pos))
        End If

    End Sub

    ''' <summary>
    ''' The same MARK toggle as GridAutoRasp_Click, applied to the not-distributed auto grid through
    ''' tsAutoNR.
    ''' </summary>
    Private Sub GridAutoNotRasp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridAutoNotRasp.Click
        Dim Pos As Integer = GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "MARK")

        Dim hti As DataGrid.HitTestInfo
        Dim pt As Point = GridAutoNotRasp.PointToClient(Control.MousePosition)    ' pt = позиция мыши
        hti = GridAutoNotRasp.HitTest(pt)
        If hti.Row >= 0 Then
            GridAutoNotRasp.Item(hti.Row, Pos) = Not CBool(GridAutoNotRasp.Item(hti.Row, Pos))
        End If

    End Sub

    ''' <summary>
    ''' Marks every row of GridAutoRasp, counting to GridsRaspRowCount, and then restores the row
    ''' that was current before the loop.
    ''' </summary>
    Private Sub btnSelectRasp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectRasp.Click
        Dim Pos As Integer = GridAutoRasp.CurrentRowIndex
        Dim pos2 As Integer
        For pos2 = 0 To GridsRaspRowCount - 1
            ' mark the row
            GridAutoRasp.Item(pos2, GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "MARK")) = True
        Next
        ' Putting back the saved index leaves the user on the row they were on before every MARK
        ' cell was written.
        GridAutoRasp.CurrentRowIndex = Pos

    End Sub

    ''' <summary>
    ''' The reverse of the select-all button: clears MARK on every row from 0 to GridsRaspRowCount -
    ''' 1, then restores the current row.
    ''' </summary>
    Private Sub btnUnSelectRasp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnSelectRasp.Click
        Dim Pos As Integer = GridAutoRasp.CurrentRowIndex
        Dim pos2 As Integer
        For pos2 = 0 To GridsRaspRowCount - 1
            ' unmark the row
            GridAutoRasp.Item(pos2, GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "MARK")) = False
        Next
        ' Restores the position saved at the start, as the select-all handler does.
        GridAutoRasp.CurrentRowIndex = Pos

    End Sub

End Class

End Namespace
