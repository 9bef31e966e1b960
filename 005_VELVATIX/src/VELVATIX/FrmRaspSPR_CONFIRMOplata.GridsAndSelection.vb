' Loads the manual grid of payments not yet distributed and keeps the four distribution grids,
' their row counters and the action buttons in step with the user's cursor and marks.
' Load_Grid_HandNotRaspr refills DS_HandNotRasp from U_OPLATA_SELECT_NOTRASPRED, builds that
' grid's table style on the first load, positions the cursor and proposes an amount.
' GridHandNotRasp_CurrentCellChanged repeats that proposal on every move and decides whether
' manual distribution is allowed. GridsNotRaspRowCount and GridsRaspRowCount are each shared by an
' automatic grid and a manual grid of the same kind. These counts feed the "current / total"
' labels and the mark-all loops. Cells are always found by column name through a table style and
' its column counter, so the handlers depend on those styles and counters.
Imports System.Data.SqlClient


Namespace VELVATIX
Partial Public Class FrmRaspSPR_CONFIRMOplata
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The procedure's arguments come from the form fields RESIDENT_ID_Saved, PD_ID_Saved and
    ''' intTYPE_PD. pRESIDENT_ID and pOPL_ID only choose the row the cursor lands on after the
    ''' refill. Any exception is reported through MsgError, and the grid is left as far as the load
    ''' got.
    ''' </summary>
    Private Sub Load_Grid_HandNotRaspr(ByVal pRESIDENT_ID As Integer, ByVal pOPL_ID As Integer)

        Try
            Dim daSelDoc As SqlDataAdapter
            Dim iCol As Integer
            Dim dgCol As DataGridTextBoxColumn

            'выполняем процедуру
            daSelDoc = New SqlDataAdapter("EXECUTE U_OPLATA_SELECT_NOTRASPRED  @RESIDENT_ID = @RESIDENT_ID" & _
                                         ", @PD_ID       = @PD_ID" _
                                         & ", @FLAG_SELECT = @FLAG_SELECT", gConString)
            daSelDoc.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            daSelDoc.SelectCommand.Parameters.AddWithValue("@PD_ID", PD_ID_Saved)
            ' @FLAG_SELECT carries intTYPE_PD, so the same procedure returns a different selection
            ' depending on that field.
            daSelDoc.SelectCommand.Parameters.AddWithValue("@FLAG_SELECT", intTYPE_PD)

            ' Предварительно очистить таблицу в DS
            ' Mono's DataGrid, left bound while its DataSet is emptied and filled, meets the fill's new position before its
            ' new rows and fails inside, and from then on keeps its current row: it is unbound for the refill.
            Me.GridHandNotRasp.DataSource = Nothing
            ' DataSet.Clear drops the rows of every table but keeps their schema, so the fill
            ' below adds to an empty U_OPLATA table instead of doubling it.
            DS_HandNotRasp.Clear()

            'заполняем набор данных
            daSelDoc.Fill(DS_HandNotRasp, "U_OPLATA")

            ' Настроить состав колонок грида
            ' Mono's DataGrid, set to the DataSet alone, drops the columns of the grid's table style: it is bound straight to the table.
            Me.GridHandNotRasp.SetDataBinding(DS_HandNotRasp, "U_OPLATA")
            Me.GridHandNotRasp.DataMember = "U_OPLATA"

            ' Shows the 1-based current row against the shared count, for example "3 / 10" when
            ' the cursor is on the third of ten rows. IIf evaluates both branches, so CurrentCell
            ' is read even when the count is zero.
            Me.LbCountHandNotRasp.Text = IIf(GridsNotRaspRowCount = 0, "0", (GridHandNotRasp.CurrentCell.RowNumber + 1).ToString) & " / " & GridsNotRaspRowCount.ToString


            ' The style is built only while tsHandNR is Nothing, from the columns of that first
            ' fill. Later loads reuse it, so a column that first appears in a later result gets no
            ' style.
            If tsHandNR Is Nothing Then
                tsHandNR = New DataGridTableStyle
                ' MappingName has to equal the table name used in Fill and SetDataBinding, or the
                ' grid does not apply this style.
                tsHandNR.AllowSorting = True
                tsHandNR.ReadOnly = True
                tsHandNR.ColumnHeadersVisible = False
                tsHandNR.MappingName = "U_OPLATA"
                tsHandNR.RowHeadersVisible = True
                tsHandNR.HeaderFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
                tsHandNR.AlternatingBackColor = Color.LightGray
                tsHandNR.BackColor = Color.WhiteSmoke
                tsHandNR.PreferredRowHeight = 16

                ' The counter grows only when a style is added below, and it is what
                ' GetColNumberByName receives for name lookups. It therefore has to move in step
                ' with every Add.
                tsHandNRColumnsCount = 0
                ' Result columns not named in this Select Case get no column style, so they are
                ' not shown while this table style is in use.
                For iCol = 0 To DS_HandNotRasp.Tables(0).Columns.Count - 1
                    dgCol = New DataGridTextBoxColumn
                    dgCol.ReadOnly = True
                    dgCol.NullText = ""
                    dgCol.Alignment = HorizontalAlignment.Left
                    ' Trim lets a name with leading or trailing spaces still match its case.
                    Select Case Trim(DS_HandNotRasp.Tables(0).Columns(iCol).ColumnName)
                        ' The four key columns get width 0. They stay in the style, hidden from
                        ' view, so PosInGrid2 and the by-name lookups can still read RESIDENT_ID,
                        ' OPL_ID and the other keys.
                        Case "RESIDENT_ID"
                            dgCol.HeaderText = "RESIDENT_ID"
                            dgCol.MappingName = "RESIDENT_ID"
                            dgCol.Width = 0
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1
                        Case "PS_ID"
                            dgCol.HeaderText = "PS_ID"
                            dgCol.MappingName = "PS_ID"
                            dgCol.Width = 0
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1
                        Case "OPL_DOG_ID"
                            dgCol.HeaderText = "OPL_DOG_ID"
                            dgCol.MappingName = "OPL_DOG_ID"
                            dgCol.Width = 0
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1
                        Case "OPL_ID"
                            dgCol.HeaderText = "OPL_ID"
                            dgCol.MappingName = "OPL_ID"
                            dgCol.Width = 0
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1
                        ' Header texts break into two lines with CR+LF; ColumnHeadersVisible is
                        ' False above, so they are kept in the style rather than shown.
                        Case "N_PS"
                            dgCol.HeaderText = "Номер" & Chr(13) & Chr(10) & "ПС"
                            dgCol.MappingName = "N_PS"
                            dgCol.Width = 135
                            dgCol.Alignment = HorizontalAlignment.Right
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1
                        Case "PRIZ_DR_PS"
                            dgCol.HeaderText = "Др." & Chr(13) & Chr(10) & "ПС"
                            dgCol.MappingName = "PRIZ_DR_PS"
                            dgCol.Width = 35
                            dgCol.Alignment = HorizontalAlignment.Center
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1
                        Case "NPP"
                            dgCol.HeaderText = "№" & Chr(13) & Chr(10) & "п/п"
                            dgCol.MappingName = "NPP"
                            dgCol.Width = 50
                            dgCol.Alignment = HorizontalAlignment.Center
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "DIRECTION"
                            dgCol.HeaderText = "Признак" & Chr(13) & Chr(10) & "платежа"
                            dgCol.MappingName = "DIRECTION"
                            dgCol.Width = 90
                            dgCol.Alignment = HorizontalAlignment.Center
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "KODOP"
                            dgCol.HeaderText = "Код валютной" & Chr(13) & Chr(10) & "операции"
                            dgCol.MappingName = "KODOP"
                            dgCol.Width = 65
                            dgCol.Alignment = HorizontalAlignment.Center
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1
                        Case "TYPE"
                            dgCol.HeaderText = "Детализация кода" & Chr(13) & Chr(10) & "валютной операции"
                            dgCol.MappingName = "TYPE"
                            dgCol.Width = 90
                            dgCol.Alignment = HorizontalAlignment.Center
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1
                        Case "D_REFER"
                            dgCol.HeaderText = "Дата" & Chr(13) & Chr(10) & "платежа"
                            dgCol.MappingName = "D_REFER"
                            dgCol.Width = 65
                            dgCol.Alignment = HorizontalAlignment.Center
                            ' The dd.MM.yyyy pattern shows only day, month and four-digit year,
                            ' dropping any time part that the value carries.
                            dgCol.Format = "dd.MM.yyyy"
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "VALK"
                            dgCol.HeaderText = "Валюта цены" & Chr(13) & Chr(10) & "контракта (ВЦК)"
                            dgCol.MappingName = "VALK"
                            dgCol.Width = 95
                            dgCol.Alignment = HorizontalAlignment.Center
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1
                        Case "SUMK"
                            dgCol.HeaderText = "Сумма Платежа" & Chr(13) & Chr(10) & "в ВЦК"
                            dgCol.MappingName = "SUMK"
                            dgCol.Width = 90
                            dgCol.Alignment = HorizontalAlignment.Right
                            ' N2 displays a sum with two decimals and the current culture's group
                            ' separators.
                            dgCol.Format = "N2"
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "SUM_RASPR_ALL"
                            dgCol.HeaderText = "Распределённая" & Chr(13) & Chr(10) & "сумма в ВЦК"
                            dgCol.MappingName = "SUM_RASPR_ALL"
                            dgCol.Width = 110
                            dgCol.Alignment = HorizontalAlignment.Right
                            dgCol.Format = "N2"
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "SUM_RASPR_THIS_PD"
                            dgCol.HeaderText = "Распределённая сумма" & Chr(13) & Chr(10) & "на данный ПД в ВЦК"
                            dgCol.MappingName = "SUM_RASPR_THIS_PD"
                            dgCol.Width = 150
                            dgCol.Alignment = HorizontalAlignment.Right
                            dgCol.Format = "N2"
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "D_RASPR_THIS_PD"
                            dgCol.HeaderText = "Дата распределения" & Chr(13) & Chr(10) & "на данный ПД"
                            dgCol.MappingName = "D_RASPR_THIS_PD"
                            dgCol.Width = 120
                            dgCol.Alignment = HorizontalAlignment.Center
                            ' This date keeps hours and minutes, since several distributions of
                            ' one payment can fall on the same day.
                            dgCol.Format = "dd.MM.yyyy HH:mm"
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "SUM_OST"
                            dgCol.HeaderText = "Остаток в ВЦК"
                            dgCol.MappingName = "SUM_OST"
                            dgCol.Width = 100
                            dgCol.Alignment = HorizontalAlignment.Right
                            dgCol.Format = "N2"
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "VALP"
                            dgCol.HeaderText = "Код валюты" & Chr(13) & Chr(10) & "платежа"
                            dgCol.MappingName = "VALP"
                            dgCol.Width = 85
                            dgCol.Alignment = HorizontalAlignment.Center
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1
                        Case "SUMP"
                            dgCol.HeaderText = "Сумма" & Chr(13) & Chr(10) & "в валюте платежа"
                            dgCol.MappingName = "SUMP"
                            dgCol.Width = 100
                            dgCol.Alignment = HorizontalAlignment.Right
                            dgCol.Format = "N2"
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "PRIM"
                            dgCol.HeaderText = "Примечание" & Chr(13) & Chr(10) & "(для ВБК)"
                            dgCol.MappingName = "PRIM"
                            dgCol.Width = 290
                            dgCol.Alignment = HorizontalAlignment.Left
                            dgCol.Format = ""
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                        Case "PRIM_BANK"
                            dgCol.HeaderText = "Примечание" & Chr(13) & Chr(10) & "(для нужд Участника ВЭД)"
                            dgCol.MappingName = "PRIM_BANK"
                            dgCol.Width = 290
                            dgCol.Alignment = HorizontalAlignment.Left
                            dgCol.Format = ""
                            tsHandNR.GridColumnStyles.Add(dgCol)
                            tsHandNRColumnsCount = tsHandNRColumnsCount + 1

                    End Select
                Next
            End If
            ' Runs on every load, including when the style was already built earlier.
            ' Mono's DataGrid refuses a style added twice: it is added on the first load only.
            If Not Me.GridHandNotRasp.TableStyles.Contains(tsHandNR) Then Me.GridHandNotRasp.TableStyles.Add(tsHandNR)

            '------------------------------ Позиционируем курсор на записи не удаленной --------
            PosInGrid2(GridHandNotRasp, GridsNotRaspRowCount, tsHandNR, tsHandNRColumnsCount, "RESIDENT_ID", pRESIDENT_ID, "OPL_ID", pOPL_ID)

            ' Cleared first so that an empty result leaves no amount from an earlier load.
            Me.TxtSumRasp.Text = ""
            If DS_HandNotRasp.Tables(0).Rows.Count > 0 Then
                ' Proposes the smaller of the row's SUM_OST and the remainder in
                ' TxtRasp_SUMK_Ostatok. With SUM_OST 1500 and a remainder of 1000 the box gets
                ' "1000"; with SUM_OST 800 it gets the row's value, and a tie also takes the row's
                ' value. There is no IsNumeric check here, so remainder text that is not numeric
                ' raises an exception, which ends in the MsgError call.
                If CType(GridHandNotRasp.Item(GridHandNotRasp.CurrentRowIndex, GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "SUM_OST")), Double) <= CDbl(TxtRasp_SUMK_Ostatok.Text.Trim) Then
                    Me.TxtSumRasp.Text = GridHandNotRasp.Item(GridHandNotRasp.CurrentRowIndex, GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "SUM_OST")).ToString
                Else
                    Me.TxtSumRasp.Text = TxtRasp_SUMK_Ostatok.Text.Trim
                End If
            End If

        Catch ex As Exception
            Call MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SELECT_NOTRASPRED: " & vbNewLine & ex.Message.ToString, Me.Text)
        Finally
            ' Closes the connection handed to the adapter on every exit path, including after an
            ' error.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Marking the Return character handled stops it from being processed further as a typed
    ''' character once the form receives it.
    ''' </summary>
    Private Sub FrmRaspSPR_CONFIRMOplata_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' There is no Handles clause, so this runs only where it is attached to a control's KeyDown.
    ''' Enter is consumed and focus moves forward to the next tab stop, going into nested containers
    ''' and wrapping from the last control to the first.
    ''' </summary>
    Private Sub cmbTYPE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Callers run it after enabling buttons, so the AUDIT role ends with these four buttons
    ''' disabled. For any other role it changes nothing and never turns a button on.
    ''' </summary>
    Private Sub SetEnblBtnsForAudit()
        'Для AUDIT btns are not enabled
        If gUserRole = "AUDIT" Then
            Me.btnAutoCancel.Enabled = False
            Me.btnAutoRasp.Enabled = False
            Me.btnHandCancel.Enabled = False
            Me.btnHandRasp.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each repaint selects the current row again, so it stays highlighted as a whole row.
    ''' CurrentRowIndex is -1 when there is no current row, which the guard skips.
    ''' </summary>
    Private Sub GridAutoNotRasp_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridAutoNotRasp.Paint
        If Me.GridAutoNotRasp.CurrentRowIndex >= 0 Then Me.GridAutoNotRasp.Select(Me.GridAutoNotRasp.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Same whole-row highlighting rule as the other three Paint handlers.
    ''' </summary>
    Private Sub GridAutoRasp_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridAutoRasp.Paint
        If Me.GridAutoRasp.CurrentRowIndex >= 0 Then
            Me.GridAutoRasp.Select(Me.GridAutoRasp.CurrentRowIndex)
        End If
    End Sub

    Private Sub GridHandNotRasp_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridHandNotRasp.Paint
        If Me.GridHandNotRasp.CurrentRowIndex >= 0 Then Me.GridHandNotRasp.Select(Me.GridHandNotRasp.CurrentRowIndex)
    End Sub

    Private Sub GridHandRasp_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridHandRasp.Paint
        If Me.GridHandRasp.CurrentRowIndex >= 0 Then Me.GridHandRasp.Select(Me.GridHandRasp.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' GridsRaspRowCount also feeds GridHandRasp's counter, so both distributed grids report the
    ''' same total.
    ''' </summary>
    Private Sub GridAutoRasp_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridAutoRasp.CurrentCellChanged
        Me.LbCountAutoRasp.Text = IIf(GridsRaspRowCount = 0, "0", (GridAutoRasp.CurrentCell.RowNumber + 1).ToString) & " / " & GridsRaspRowCount.ToString
    End Sub

    ''' <summary>
    ''' GridsNotRaspRowCount is shared with GridHandNotRasp, so both not-distributed grids report
    ''' the same total.
    ''' </summary>
    Private Sub GridAutoNotRasp_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridAutoNotRasp.CurrentCellChanged
        Me.LbCountAutoNotRasp.Text = IIf(GridsNotRaspRowCount = 0, "0", (GridAutoNotRasp.CurrentCell.RowNumber + 1).ToString) & " / " & GridsNotRaspRowCount.ToString
    End Sub

    ''' <summary>
    ''' Besides the counter, the cancel box takes the full SUM_RASPR_THIS_PD of the new row. A
    ''' cancel therefore defaults to everything already distributed from that payment.
    ''' </summary>
    Private Sub GridHandRasp_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridHandRasp.CurrentCellChanged

        Me.LbCountHandRasp.Text = IIf(GridsRaspRowCount = 0, "0", (GridHandRasp.CurrentCell.RowNumber + 1).ToString) & " / " & GridsRaspRowCount.ToString
        Me.TxtSumCancelRasp.Text = GridHandRasp.Item(GridHandRasp.CurrentRowIndex, GetColNumberByName(tsHandR, tsHandRColumnsCount, "SUM_RASPR_THIS_PD")).ToString
    End Sub

    ''' <summary>
    ''' Runs on every cursor move in the manual not-distributed grid, setting both the proposed
    ''' amount and whether manual distribution is allowed.
    ''' </summary>
    Private Sub GridHandNotRasp_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridHandNotRasp.CurrentCellChanged
        Me.LbCountHandNotRasp.Text = IIf(GridsNotRaspRowCount = 0, "0", (GridHandNotRasp.CurrentCell.RowNumber + 1).ToString) & " / " & GridsNotRaspRowCount.ToString

        ' With no current row, or remainder text that is not numeric, only the counter changes.
        ' The amount box and the buttons keep their previous state.
        If GridHandNotRasp.CurrentRowIndex < 0 OrElse Not IsNumeric(TxtRasp_SUMK_Ostatok.Text.Trim) Then Exit Sub

        ' Uses the same smaller-of rule as the load: a SUM_OST of 250.75 against a remainder of
        ' 100 proposes "100". The row's branch writes the cell's ToString, while the other branch
        ' copies the remainder text as typed.
        If CType(GridHandNotRasp.Item(GridHandNotRasp.CurrentRowIndex, GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "SUM_OST")), Double) <= CDbl(TxtRasp_SUMK_Ostatok.Text.Trim) Then
            Me.TxtSumRasp.Text = GridHandNotRasp.Item(GridHandNotRasp.CurrentRowIndex, GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "SUM_OST")).ToString
        Else
            Me.TxtSumRasp.Text = TxtRasp_SUMK_Ostatok.Text.Trim
        End If

        ' A payment whose trimmed VALK differs from the trimmed TxtVALK text cannot be distributed
        ' by hand, so the button and the amount box are turned off.
        If GridHandNotRasp.Item(GridHandNotRasp.CurrentRowIndex, GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "VALK")).ToString.Trim <> TxtVALK.Text.Trim Then
            Me.btnHandRasp.Enabled = False
            Me.TxtSumRasp.Enabled = False
        Else
            ' With a matching currency, both are enabled only when the remainder is above zero and
            ' txtKODD is filled in. Otherwise they keep the state they had. The audit check runs
            ' last so it can turn the button off again.
            If CDbl(TxtRasp_SUMK_Ostatok.Text.Trim) > 0 AndAlso Me.txtKODD.Text.Trim <> "" Then
                Me.btnHandRasp.Enabled = True
                Me.TxtSumRasp.Enabled = True
                Call SetEnblBtnsForAudit()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Toggles MARK on the row under the mouse. The screen position is converted to grid
    ''' coordinates, and HitTest gives row -1 for points outside the data rows, so such clicks
    ''' change nothing. A click in any column of the row toggles it, not only in MARK.
    ''' </summary>
    Private Sub GridAutoRasp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridAutoRasp.Click
        Dim MARK_Col As Integer = GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "MARK")
        Dim hti As DataGrid.HitTestInfo

        Dim pnt As Point = GridAutoRasp.PointToClient(Control.MousePosition)
        hti = GridAutoRasp.HitTest(pnt)

        If hti.Row >= 0 Then
            GridAutoRasp(hti.Row, MARK_Col) = Not (CType(GridAutoRasp.Item(hti.Row, MARK_Col), Boolean))
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for GridAutoNotRasp, finding MARK through its own style and counter.
    ''' </summary>
    Private Sub GridAutoNotRasp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridAutoNotRasp.Click
        Dim MARK_Col As Integer = GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "MARK")
        Dim hti As DataGrid.HitTestInfo

        Dim pnt As Point = GridAutoNotRasp.PointToClient(Control.MousePosition)
        hti = GridAutoNotRasp.HitTest(pnt)

        If hti.Row >= 0 Then
            GridAutoNotRasp(hti.Row, MARK_Col) = Not (CType(GridAutoNotRasp.Item(hti.Row, MARK_Col), Boolean))
        End If
    End Sub

    ''' <summary>
    ''' Sets MARK on each of the first GridsRaspRowCount rows, then returns the cursor to the row
    ''' saved in iRow, so the user's position survives the bulk edit.
    ''' </summary>
    Private Sub btnSelectRasp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectRasp.Click
        Dim iRow As Integer
        Dim i As Integer

        iRow = GridAutoRasp.CurrentRowIndex
        For i = 0 To GridsRaspRowCount - 1
            GridAutoRasp(i, GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "MARK")) = True
        Next i
        GridAutoRasp.CurrentRowIndex = iRow
    End Sub

    ''' <summary>
    ''' Mirror of the select-all above: clears MARK on every counted row and restores the saved
    ''' current row.
    ''' </summary>
    Private Sub btnUnSelectRasp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnSelectRasp.Click
        Dim iRow As Integer
        Dim i As Integer

        iRow = GridAutoRasp.CurrentRowIndex
        For i = 0 To GridsRaspRowCount - 1
            GridAutoRasp(i, GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "MARK")) = False
        Next i
        GridAutoRasp.CurrentRowIndex = iRow
    End Sub

    ''' <summary>
    ''' Select-all for the automatic not-distributed grid, bounded by the shared
    ''' GridsNotRaspRowCount.
    ''' </summary>
    Private Sub btnSelectNotRasp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectNotRasp.Click
        Dim iRow As Integer
        Dim i As Integer

        iRow = GridAutoNotRasp.CurrentRowIndex
        For i = 0 To GridsNotRaspRowCount - 1
            GridAutoNotRasp(i, GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "MARK")) = True
        Next i
        GridAutoNotRasp.CurrentRowIndex = iRow
    End Sub

    ''' <summary>
    ''' Clears MARK across the automatic not-distributed grid and returns the cursor to where it
    ''' was.
    ''' </summary>
    Private Sub btnUnSelectNotRasp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnSelectNotRasp.Click
        Dim iRow As Integer
        Dim i As Integer

        iRow = GridAutoNotRasp.CurrentRowIndex
        For i = 0 To GridsNotRaspRowCount - 1
            GridAutoNotRasp(i, GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "MARK")) = False
        Next i
        GridAutoNotRasp.CurrentRowIndex = iRow
    End Sub


End Class
End Namespace
