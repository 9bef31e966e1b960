' Loads and formats the grid of payments that can still be distributed, and handles row movement,
' row marking and keyboard events for the form's four distribution grids. Load_Grid_HandNotRaspr
' fills DS_HandNotRasp from a stored procedure, builds the tsHandNR table style once, positions
' the grid on a requested row and proposes an amount in TxtSumRasp. The CurrentCellChanged
' handlers then keep the "current / total" labels and the proposed or cancellable amounts in step
' as the user moves, reading cells by column name through each table style and its stored column
' count. In the auto grids, a click toggles one row's MARK column and the select and unselect
' buttons set it for all rows, while SetEnblBtnsForAudit runs last so the AUDIT role keeps the
' action buttons disabled.
Imports System.Data.SqlClient

Imports VELVATIX.TSGrids
Imports VELVATIX.Common


Namespace VELVATIX
Partial Public Class FrmRaspOplataOplata
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Reloads the hand-distribution source grid. Afterwards it lands on the row whose RESIDENT_ID
    ''' and OPL_ID equal pRESIDENT_ID and pOPL_ID, and it seeds TxtSumRasp for that row. The style
    ''' and its column count built here are what the later handlers use to find cells by name.
    ''' </summary>
    Private Sub Load_Grid_HandNotRaspr(ByVal pRESIDENT_ID As Integer, ByVal pOPL_ID As Integer)
        Try
            ' The query text takes RESIDENT_ID_Saved, OPL_ID_Saved and intTYPE_Oplata as
            ' @FLAG_SELECT. The method's own parameters are used only when positioning the grid
            ' after the load.
            Dim daNR As New SqlDataAdapter("EXECUTE U_OPLATA_SELECT_NOTRASPRED_VOZV  " _
                                           & "@RESIDENT_ID = " & RESIDENT_ID_Saved.ToString() _
                                           & ", @OPL_ID      = " & OPL_ID_Saved.ToString() _
                                           & ", @FLAG_SELECT = " & intTYPE_Oplata.ToString(), _
                                           gConString)
            ' Fill appends to an existing table, so clearing it first stops rows from earlier
            ' loads piling up.
            ' Mono's DataGrid, left bound while its DataSet is emptied and filled, meets the fill's new position before its
            ' new rows and fails inside, and from then on keeps its current row: it is unbound for the refill.
            GridHandNotRasp.DataSource = Nothing
            DS_HandNotRasp.Clear()
            daNR.Fill(DS_HandNotRasp, "U_OPLATA")

            ' The DataMember must match the style's MappingName "U_OPLATA", or the grid ignores
            ' the style.
            ' Mono's DataGrid, set to the DataSet alone, drops the columns of the grid's table style: it is bound straight to the table.
            GridHandNotRasp.SetDataBinding(DS_HandNotRasp, "U_OPLATA")
            GridHandNotRasp.DataMember = "U_OPLATA"

            ' Shows the 1-based current row over the total. For example, the third row of 10 gives
            ' "3 / 10", and a zero count gives "0 / 0".
            LbCountHandNotRasp.Text = IIf(GridsNotRaspRowCount = 0, "0", (GridHandNotRasp.CurrentCell.RowNumber + 1).ToString()) _
                         & " / " & GridsNotRaspRowCount.ToString()


            ' The style is built only on the first load and then reused. Its column set therefore
            ' follows the columns of that first result, and tsHandNRColumnsCount stays the number
            ' of styles added then.
            If tsHandNR Is Nothing Then
                tsHandNR = New DataGridTableStyle
                tsHandNR.AllowSorting = True
                tsHandNR.ReadOnly = True
                tsHandNR.ColumnHeadersVisible = False   ' показывать или не показывать заголовки столбцов в таблице
                tsHandNR.MappingName = "U_OPLATA"
                tsHandNR.RowHeadersVisible = True       ' показывать или не показывать боковик в таблице
                tsHandNR.HeaderFont = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
                tsHandNR.AlternatingBackColor = Color.LightGray
                tsHandNR.BackColor = Color.WhiteSmoke
                tsHandNR.PreferredRowHeight = 16   ' высота строк в таблице

                Dim i As Integer
                tsHandNRColumnsCount = 0
                ' Styles are added in the order the result's columns arrive. A result column with
                ' no matching Case gets no style and is not shown.
                For i = 0 To DS_HandNotRasp.Tables(0).Columns.Count - 1
                    ' создание колонки таблицы грида на форме
                    Dim col As New DataGridTextBoxColumn
                    col.ReadOnly = True         ' запрещаем изменение значений
                    col.NullText = ""           ' Если значение NULL, оставляем колонку пустой.
                    col.Alignment = HorizontalAlignment.Left


                    ' Trim lets a column name with surrounding spaces still match its Case.
                    Select Case Trim(DS_HandNotRasp.Tables(0).Columns(i).ColumnName)

                        ' The four ID columns get width 0. They stay in the style so that the grid
                        ' can be positioned by RESIDENT_ID and OPL_ID and their cells can be read
                        ' by name, but they take no visible space.
                        Case "RESIDENT_ID"
                            col.HeaderText = "RESIDENT_ID"
                            col.MappingName = "RESIDENT_ID"
                            col.Width = 0
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1

                        Case "PS_ID"
                            col.HeaderText = "PS_ID"
                            col.MappingName = "PS_ID"
                            col.Width = 0
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1

                        Case "OPL_DOG_ID"
                            col.HeaderText = "OPL_DOG_ID"
                            col.MappingName = "OPL_DOG_ID"
                            col.Width = 0
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1

                        Case "OPL_ID"
                            col.HeaderText = "OPL_ID"
                            col.MappingName = "OPL_ID"
                            col.Width = 0
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1

                        Case "N_PS"
                            col.HeaderText = "Номер" & vbCrLf _
                                           & "ПС"
                            col.MappingName = "N_PS"
                            col.Width = 135
                            col.Alignment = HorizontalAlignment.Right
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1

                        Case "PRIZ_DR_PS"
                            col.HeaderText = "Др." & vbCrLf _
                                           & "ПС"
                            col.MappingName = "PRIZ_DR_PS"
                            col.Width = 35
                            col.Alignment = HorizontalAlignment.Center  ' выравниваем текст по центру 
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1

                        Case "NPP"
                            col.HeaderText = "№" & vbCrLf _
                                           & "п/п"
                            col.MappingName = "NPP"
                            col.Width = 50
                            col.Alignment = HorizontalAlignment.Center  ' выравниваем текст по центру 
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1


                        Case "DIRECTION"
                            col.HeaderText = "Признак" & vbCrLf _
                                           & "платежа"
                            col.MappingName = "DIRECTION"
                            col.Width = 90
                            col.Alignment = HorizontalAlignment.Center  ' выравниваем текст по центру 
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1


                        Case "KODOP"
                            col.HeaderText = "Код валютной" & vbCrLf _
                                           & "операции"
                            col.MappingName = "KODOP"
                            col.Width = 65
                            col.Alignment = HorizontalAlignment.Center  ' выравниваем текст по центру 
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1

                        Case "TYPE"
                            col.HeaderText = "Детализация кода" & vbCrLf _
                                           & "валютной операции"
                            col.MappingName = "TYPE"
                            col.Width = 90
                            col.Alignment = HorizontalAlignment.Center  ' выравниваем текст по центру 
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1


                        Case "D_REFER"
                            col.HeaderText = "Дата" & vbCrLf _
                                           & "платежа"
                            col.MappingName = "D_REFER"
                            col.Width = 65
                            col.Alignment = HorizontalAlignment.Center  ' выравниваем текст по центру 
                            ' D_REFER shows day, month and year only. D_RASPR_THIS_VOZV below also
                            ' adds hours and minutes.
                            col.Format = "dd.MM.yyyy"
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1

                        Case "VALK"
                            col.HeaderText = "Валюта цены" & vbCrLf _
                                           & "контракта (ВЦК)"
                            col.MappingName = "VALK"
                            col.Width = 95
                            col.Alignment = HorizontalAlignment.Center  ' выравниваем текст по центру 
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1

                        Case "SUMK"
                            col.HeaderText = "Сумма Платежа" & vbCrLf _
                                           & "в ВЦК"
                            col.MappingName = "SUMK"
                            col.Width = 90
                            col.Alignment = HorizontalAlignment.Right
                            ' Amount columns use "N2": two decimal places with the current
                            ' culture's group and decimal separators.
                            col.Format = "N2"
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1


                        Case "SUM_RASPR_ALL"
                            col.HeaderText = "Распределённая" & vbCrLf _
                                           & "сумма в ВЦК"
                            col.MappingName = "SUM_RASPR_ALL"
                            col.Width = 110
                            col.Alignment = HorizontalAlignment.Right
                            col.Format = "N2"
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1

                        Case "SUM_RASPR_THIS_VOZV"
                            col.HeaderText = "Распределённая сумма" & vbCrLf _
                                           & "на данный Возврат в ВЦК"
                            col.MappingName = "SUM_RASPR_THIS_VOZV"
                            col.Width = 150
                            col.Alignment = HorizontalAlignment.Right
                            col.Format = "N2"
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1


                        Case "D_RASPR_THIS_VOZV"
                            col.HeaderText = "Дата распределения" & vbCrLf _
                                           & "на данный Возврат"
                            col.MappingName = "D_RASPR_THIS_VOZV"
                            col.Width = 120
                            col.Alignment = HorizontalAlignment.Center  ' выравниваем текст по центру 
                            col.Format = "dd.MM.yyyy HH:mm"
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1

                        Case "SUM_OST"
                            col.HeaderText = "Остаток в ВЦК"
                            col.MappingName = "SUM_OST"
                            col.Width = 100
                            col.Alignment = HorizontalAlignment.Right
                            col.Format = "N2"
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1

                        Case "VALP"
                            col.HeaderText = "Код валюты" & vbCrLf _
                                           & "платежа"
                            col.MappingName = "VALP"
                            col.Width = 85
                            col.Alignment = HorizontalAlignment.Center  ' выравниваем текст по центру 
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1

                        Case "SUMP"
                            col.HeaderText = "Сумма" & vbCrLf _
                                           & "в валюте платежа"
                            col.MappingName = "SUMP"
                            col.Width = 100
                            col.Alignment = HorizontalAlignment.Right
                            col.Format = "N2"
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1

                        Case "PRIM"
                            col.HeaderText = "Примечание" & vbCrLf _
                                           & "(для ВБК)"
                            col.MappingName = "PRIM"
                            col.Width = 290
                            col.Alignment = HorizontalAlignment.Left
                            col.Format = ""
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1

                        Case "PRIM_BANK"
                            col.HeaderText = "Примечание" & vbCrLf _
                                           & "(для нужд Участника ВЭД)"
                            col.MappingName = "PRIM_BANK"
                            col.Width = 290
                            col.Alignment = HorizontalAlignment.Left
                            col.Format = ""
                            tsHandNR.GridColumnStyles.Add(col)
                            tsHandNRColumnsCount += 1

                    End Select
                Next
            End If
            ' After the style is attached, the grid is positioned on the row matching both
            ' RESIDENT_ID and OPL_ID.
            ' Mono's DataGrid refuses a style added twice: it is added on the first load only.
            If Not GridHandNotRasp.TableStyles.Contains(tsHandNR) Then GridHandNotRasp.TableStyles.Add(tsHandNR)
            ' The two name/value pairs, RESIDENT_ID and OPL_ID, are matched together. The style
            ' and the column count are passed so that the columns can be located by name.
            PosInGrid2(GridHandNotRasp, GridsNotRaspRowCount, tsHandNR, tsHandNRColumnsCount, _
                       "RESIDENT_ID", pRESIDENT_ID, "OPL_ID", pOPL_ID)


            ' The field is cleared first, so with an empty result it stays blank rather than
            ' keeping the amount from a previous load.
            TxtSumRasp.Text = ""
            ' поначалу значение не заполняется - определяется при первом позиционировании строки в гриде
            If DS_HandNotRasp.Tables(0).Rows.Count > 0 Then
                ' The proposal is the smaller of the row's SUM_OST and the remaining balance in
                ' TxtRasp_SUMK_Ostatok. With SUM_OST 500 and a balance of 300 it proposes 300;
                ' with SUM_OST 200 it proposes 200. Equal values take SUM_OST. A non-numeric
                ' balance text makes CDbl throw, and the Catch below reports it.
                If CDbl(GridHandNotRasp(GridHandNotRasp.CurrentRowIndex, _
                   GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "SUM_OST"))) _
                   <= _
                   CDbl(TxtRasp_SUMK_Ostatok.Text.Trim()) Then
                    TxtSumRasp.Text = GridHandNotRasp(GridHandNotRasp.CurrentRowIndex, _
                                                      GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "SUM_OST")).ToString()
                Else
                    TxtSumRasp.Text = TxtRasp_SUMK_Ostatok.Text.Trim()
                End If
            End If

        Catch ex As Exception
            ' Any failure in loading, styling, positioning or the amount calculation ends up here.
            ' It is shown in a message titled with the form's caption.
            MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SELECT_NOTRASPRED_VOZV: " & vbCrLf _
                           & ex.Message.ToString, Me.Text)
        Finally
            ' Runs whether or not the load failed, so gConString is closed after every call.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' An Enter keystroke reaching the form's KeyPress is marked handled, so the form does no
    ''' further processing of that character.
    ''' </summary>
    Private Sub FrmRaspOplataOplata_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If CStr(e.KeyChar) = vbCr Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter acts like Tab. It moves focus forward to the next tab stop, searching nested controls
    ''' and wrapping around from the last control to the first.
    ''' </summary>
    Private Sub cmbTYPE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The AUDIT role loses both the auto and hand distribute and cancel buttons. Other roles'
    ''' button states are left unchanged. Because of this, the method must run after any code that
    ''' enables these buttons, as it does in GridHandNotRasp_CurrentCellChanged.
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
    ''' On each repaint the current row is selected again, so the highlight follows the current row.
    ''' A negative index means there is no current row, and nothing is selected.
    ''' </summary>
    Private Sub GridAutoNotRasp_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridAutoNotRasp.Paint
        If GridAutoNotRasp.CurrentRowIndex >= 0 Then GridAutoNotRasp.Select(GridAutoNotRasp.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Same repaint rule for GridAutoRasp.
    ''' </summary>
    Private Sub GridAutoRasp_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridAutoRasp.Paint
        If GridAutoRasp.CurrentRowIndex >= 0 Then GridAutoRasp.Select(GridAutoRasp.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Same repaint rule for GridHandNotRasp.
    ''' </summary>
    Private Sub GridHandNotRasp_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridHandNotRasp.Paint
        If GridHandNotRasp.CurrentRowIndex >= 0 Then GridHandNotRasp.Select(GridHandNotRasp.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Same repaint rule for GridHandRasp.
    ''' </summary>
    Private Sub GridHandRasp_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridHandRasp.Paint
        If GridHandRasp.CurrentRowIndex >= 0 Then GridHandRasp.Select(GridHandRasp.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' GridAutoRasp and GridHandRasp share GridsRaspRowCount as their total, while the two
    ''' not-distributed grids share GridsNotRaspRowCount.
    ''' </summary>
    Private Sub GridAutoRasp_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridAutoRasp.CurrentCellChanged

        LbCountAutoRasp.Text = IIf(GridsRaspRowCount = 0, "0", (GridAutoRasp.CurrentCell.RowNumber + 1).ToString()) _
                     & " / " & GridsRaspRowCount.ToString()
    End Sub

    Private Sub GridAutoNotRasp_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridAutoNotRasp.CurrentCellChanged

        LbCountAutoNotRasp.Text = IIf(GridsNotRaspRowCount = 0, "0", (GridAutoNotRasp.CurrentCell.RowNumber + 1).ToString()) _
                     & " / " & GridsNotRaspRowCount.ToString()
    End Sub

    Private Sub GridHandRasp_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridHandRasp.CurrentCellChanged
        LbCountHandRasp.Text = IIf(GridsRaspRowCount = 0, "0", (GridHandRasp.CurrentCell.RowNumber + 1).ToString()) _
                     & " / " & GridsRaspRowCount.ToString()

        ' Each move in the distributed grid copies that row's SUM_RASPR_THIS_VOZV into
        ' TxtSumCancelRasp. The column is located through tsHandR and tsHandRColumnsCount.
        TxtSumCancelRasp.Text = GridHandRasp(GridHandRasp.CurrentRowIndex, _
                                             GetColNumberByName(tsHandR, tsHandRColumnsCount, "SUM_RASPR_THIS_VOZV")).ToString()
    End Sub

    Private Sub GridHandNotRasp_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridHandNotRasp.CurrentCellChanged

        ' The counter updates before the guard below, so it changes even when the amount fields
        ' cannot be recalculated.
        LbCountHandNotRasp.Text = IIf(GridsNotRaspRowCount = 0, "0", (GridHandNotRasp.CurrentCell.RowNumber + 1).ToString()) _
                     & " / " & GridsNotRaspRowCount.ToString()

        ' With no current row, or a balance text that is not numeric, the handler stops here.
        ' TxtSumRasp and the enabled states of the button and field keep their previous values.
        If GridHandNotRasp.CurrentRowIndex < 0 OrElse Not IsNumeric(TxtRasp_SUMK_Ostatok.Text.Trim) Then Exit Sub


        ' This applies the same rule as the initial load: the amount is the smaller of the row's
        ' SUM_OST and the remaining balance.
        If CDbl(GridHandNotRasp(GridHandNotRasp.CurrentRowIndex, _
                           GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "SUM_OST"))) _
           <= _
           CDbl(TxtRasp_SUMK_Ostatok.Text.Trim()) Then
            TxtSumRasp.Text = GridHandNotRasp(GridHandNotRasp.CurrentRowIndex, _
                                              GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "SUM_OST")).ToString()
        Else
            TxtSumRasp.Text = TxtRasp_SUMK_Ostatok.Text.Trim()
        End If

        ' валюта цены контракта возврата должна бытьь равна валюте Возврата, иначе кнопка "Распределить на выбранный Возврат" становится неактивной и 
        ' при этом сумма распределения не подставляется в данное поле (Задача 1150, Таблица 7)

        If GridHandNotRasp(GridHandNotRasp.CurrentRowIndex, _
                           GetColNumberByName(tsHandNR, tsHandNRColumnsCount, "VALK")).ToString().Trim() _
           <> TxtVALK.Text.Trim() Then
            btnHandRasp.Enabled = False
            TxtSumRasp.Enabled = False
        Else
            ' When the currencies match, the button and field are set from blnRaspPossible only if
            ' the balance is above zero. At zero or below, their enabled states are left as they
            ' were. The audit call comes after the assignments so that it can override them.
            If CDbl(TxtRasp_SUMK_Ostatok.Text.Trim()) > 0.0 Then
                btnHandRasp.Enabled = blnRaspPossible
                TxtSumRasp.Enabled = blnRaspPossible
                Call SetEnblBtnsForAudit()
            End If
        End If

    End Sub

    ''' <summary>
    ''' A click flips the MARK value of the row under the mouse. The screen position is converted to
    ''' grid coordinates before the hit test. Clicks on headers or on empty space give a row of -1
    ''' and are ignored.
    ''' </summary>
    Private Sub GridAutoRasp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridAutoRasp.Click
        Dim ncolMark As Integer
        ncolMark = GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "MARK")

        Dim pt As Point = GridAutoRasp.PointToClient(Control.MousePosition)
        With GridAutoRasp.HitTest(pt)
            If .Row >= 0 Then
                GridAutoRasp.Item(.Row, ncolMark) = Not CBool(GridAutoRasp.Item(.Row, ncolMark))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same click toggle for GridAutoNotRasp, using its own style and column count to find MARK.
    ''' </summary>
    Private Sub GridAutoNotRasp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridAutoNotRasp.Click
        Dim ncolMark As Integer
        ncolMark = GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "MARK")

        Dim pt As Point = GridAutoNotRasp.PointToClient(Control.MousePosition)
        With GridAutoNotRasp.HitTest(pt)
            If .Row >= 0 Then
                GridAutoNotRasp.Item(.Row, ncolMark) = Not CBool(GridAutoNotRasp.Item(.Row, ncolMark))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets MARK to True on rows 0 to GridsRaspRowCount - 1. The current row index is saved before
    ''' the loop and restored after it, so the user's position is kept.
    ''' </summary>
    Private Sub btnSelectRasp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectRasp.Click
        Dim intRowInd As Integer = GridAutoRasp.CurrentRowIndex
        Dim i As Integer

        For i = 0 To GridsRaspRowCount - 1
            GridAutoRasp(i, GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "MARK")) = True
        Next
        GridAutoRasp.CurrentRowIndex = intRowInd
    End Sub

    ''' <summary>
    ''' Same as the select button but clears MARK. Rows 0 to GridsRaspRowCount - 1 are set to False,
    ''' with the current row restored afterwards.
    ''' </summary>
    Private Sub btnUnSelectRasp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnSelectRasp.Click
        Dim intRowInd As Integer = GridAutoRasp.CurrentRowIndex
        Dim i As Integer

        For i = 0 To GridsRaspRowCount - 1
            GridAutoRasp(i, GetColNumberByName(tsAutoR, tsAutoRColumnsCount, "MARK")) = False
        Next
        GridAutoRasp.CurrentRowIndex = intRowInd
    End Sub

    ''' <summary>
    ''' Marks every not-distributed row, bounded by GridsNotRaspRowCount, and restores the current
    ''' row afterwards.
    ''' </summary>
    Private Sub btnSelectNotRasp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectNotRasp.Click
        Dim intRowInd As Integer = GridAutoNotRasp.CurrentRowIndex
        Dim i As Integer

        For i = 0 To GridsNotRaspRowCount - 1
            GridAutoNotRasp(i, GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "MARK")) = True
        Next
        GridAutoNotRasp.CurrentRowIndex = intRowInd
    End Sub

    ''' <summary>
    ''' Clears MARK on every not-distributed row, bounded by GridsNotRaspRowCount, and restores the
    ''' current row afterwards.
    ''' </summary>
    Private Sub btnUnSelectNotRasp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnSelectNotRasp.Click
        Dim intRowInd As Integer = GridAutoNotRasp.CurrentRowIndex
        Dim i As Integer

        For i = 0 To GridsNotRaspRowCount - 1
            GridAutoNotRasp(i, GetColNumberByName(tsAutoNR, tsAutoNRColumnsCount, "MARK")) = False
        Next
        GridAutoNotRasp.CurrentRowIndex = intRowInd
    End Sub

End Class
End Namespace
