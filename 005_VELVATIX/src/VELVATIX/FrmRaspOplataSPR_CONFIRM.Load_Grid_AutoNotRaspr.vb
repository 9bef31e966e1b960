' Loads the rows returned by the stored procedure U_SPR_CONFIRM_SELECT_NOTRASPRED into the grid
' GridAutoNotRasp for the saved client, payment and payment mode, then shows a row counter and
' hands the grid to PosInGrid2. Data flows from a command text built from RESIDENT_ID_Saved,
' OPL_ID_Saved and intTYPE_Oplata into the table U_SPR_CONFIRM of DS_AutoNotRasp, which the grid
' is then bound to. The table style tsAutoNR and its counter tsAutoNRColumnsCount are built only
' on the first load and reused afterwards. Together with GridsNotRaspRowCount, they are form state
' that other code reads after each refill.
Namespace VELVATIX
Partial Public Class FrmRaspOplataSPR_CONFIRM
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region
#Region "Grid - Неприкреплённые к таможенным декларациям РПД"
    ' --- 0 - обычная оплата от клиента;  1 - оплата от банка по выбранному подразделению (или нескольким)
    ' --- 2 - оплата от банка по выбранному подразделению и отдельному клиенты (тогда intReZIDENT_id_Saved = нужном клиенту)
    ' ---------4 - оплата от банка по выбранному подразделению - 
#End Region
    ''' <summary>
    ''' Refills the grid and positions it. pRESIDENT_ID and pPD_ID play no part in the query; they
    ''' are only passed to PosInGrid2 together with the column names RESIDENT_ID and PD_ID. The rows
    ''' themselves depend only on the saved identifiers and intTYPE_Oplata.
    ''' </summary>
    Private Sub Load_Grid_AutoNotRaspr(ByVal pRESIDENT_ID As Integer, ByVal pPD_ID As Integer)

        ' Any exception from the query, the fill, the binding or the style building is reported
        ' through MsgError and not rethrown, so callers continue as if the load had finished. The
        ' Finally block closes gConString on both paths.
        Try

            Dim SqlCom As SqlClient.SqlDataAdapter
            ' The command text is built from the integers' ToString values. For example,
            ' RESIDENT_ID_Saved 12, OPL_ID_Saved 345 and intTYPE_Oplata 1 give "@RESIDENT_ID = 12,
            ' @OPL_ID      = 345, @FLAG_SELECT = 1". intTYPE_Oplata is passed through unchanged as
            ' @FLAG_SELECT, the payment mode described in the region notes above.
            SqlCom = New SqlClient.SqlDataAdapter( _
            "EXECUTE U_SPR_CONFIRM_SELECT_NOTRASPRED  @RESIDENT_ID = " + _
            FrmRaspOplataSPR_CONFIRM.RESIDENT_ID_Saved.ToString _
            + ", @OPL_ID      = " + FrmRaspOplataSPR_CONFIRM.OPL_ID_Saved.ToString _
            + ", @FLAG_SELECT = " + intTYPE_Oplata.ToString _
            , gConString)
            ' Fill adds rows to an existing table, so without Clear the previous payment's rows
            ' would stay. Clearing first also means a failed Fill leaves the grid empty instead of
            ' showing old rows.
            ' Mono's DataGrid, left bound while its DataSet is emptied and filled, meets the fill's new position before its
            ' new rows and fails inside, and from then on keeps its current row: it is unbound for the refill.
            Me.GridAutoNotRasp.DataSource = Nothing
            DS_AutoNotRasp.Clear()
            ' The table name U_SPR_CONFIRM must match both the binding member and
            ' tsAutoNR.MappingName, or the style would not apply to the rows. The code that
            ' follows reads Tables(0), on the assumption that this filled table is the first one
            ' in the DataSet.
            SqlCom.Fill(DS_AutoNotRasp, "U_SPR_CONFIRM")
            ' This count drives both the counter label and the row count handed to PosInGrid2. It
            ' is zero when the procedure returns no rows.
            Me.GridsNotRaspRowCount = DS_AutoNotRasp.Tables(0).Rows.Count
            ' Mono's DataGrid, set to the DataSet alone, drops the columns of the grid's table style: it is bound straight to the table.
            Me.GridAutoNotRasp.SetDataBinding(DS_AutoNotRasp, "U_SPR_CONFIRM")
            Me.GridAutoNotRasp.DataMember = "U_SPR_CONFIRM"
            ' The label shows the current row number counted from one, then the total. For
            ' example, five rows with the current cell on row index 2 give "3 / 5". With no rows,
            ' the first branch gives "0 / 0".
            Me.LbCountAutoNotRasp.Text = IIf(Me.GridsNotRaspRowCount <= 0, "0", (Me.GridAutoNotRasp.CurrentCell.RowNumber + 1).ToString) & " / " & _
                                         Me.GridsNotRaspRowCount.ToString


            Dim ind As Integer
            Dim ColumnName As String

            ' The style is built only while tsAutoNR is Nothing, so its columns follow the column
            ' set of the first result. A column that first appears in a later result gets no
            ' style, and tsAutoNRColumnsCount keeps its first-load value.
            If tsAutoNR Is Nothing Then
                tsAutoNR = New DataGridTableStyle()
                tsAutoNR.AllowSorting = True
                tsAutoNR.ReadOnly = True
                ' With column headers hidden, the HeaderText values set below are not drawn while
                ' this stays False.
                tsAutoNR.ColumnHeadersVisible = False
                tsAutoNR.MappingName = "U_SPR_CONFIRM"
                ' Row headers stay visible while column headers are hidden, and every other row is
                ' painted LightGray over the WhiteSmoke background.
                tsAutoNR.RowHeadersVisible = True
                tsAutoNR.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
                tsAutoNR.AlternatingBackColor = System.Drawing.Color.LightGray
                tsAutoNR.BackColor = System.Drawing.Color.WhiteSmoke
                tsAutoNR.PreferredRowHeight = 16
                ' The counter is reset before the loop and incremented only when a column style is
                ' added. It therefore equals the number of result columns matched by a Case,
                ' hidden zero-width ones included.
                Me.tsAutoNRColumnsCount = 0
                ' The loop walks the result's columns in their returned order, so the style's
                ' columns appear in the procedure's order, not in the order of the Case branches.
                For ind = 0 To DS_AutoNotRasp.Tables(0).Columns.Count - 1
                    ' Each pass creates both a text column and a check-box column, and at most one
                    ' of them is added. A result column not named in any Case gets no style and is
                    ' left out of the grid.
                    Dim tsTextColumn As DataGridTextBoxColumn = New DataGridTextBoxColumn()
                    Dim tsBoolColumn As DataGridBoolColumn = New DataGridBoolColumn()

                    tsTextColumn.ReadOnly = True
                    tsTextColumn.NullText = ""
                    tsTextColumn.Alignment = HorizontalAlignment.Left

                    tsBoolColumn.ReadOnly = True
                    tsBoolColumn.NullText = ""
                    tsBoolColumn.Alignment = HorizontalAlignment.Center
                    ' With AllowNull False, the check box has only two states, checked and
                    ' unchecked, and never shows the null state.
                    tsBoolColumn.AllowNull = False

                    ' Trim$ drops leading and trailing spaces from the column name, so a padded
                    ' name returned by the procedure still reaches its Case branch.
                    ColumnName = Trim$(DS_AutoNotRasp.Tables(0).Columns(ind).ColumnName)
                    Select Case ColumnName
                        Case "RESIDENT_ID"
                            tsTextColumn.HeaderText = "RESIDENT_ID"
                            tsTextColumn.MappingName = "RESIDENT_ID"
                            ' A width of zero keeps RESIDENT_ID in the style and in the counted
                            ' columns, but takes no visible space. The same applies to PD_ID,
                            ' PS_ID and PD_DOG_ID below.
                            tsTextColumn.Width = 0
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)
                            Me.tsAutoNRColumnsCount += 1

                        Case "PD_ID"
                            tsTextColumn.HeaderText = "PD_ID"
                            tsTextColumn.MappingName = "PD_ID"
                            tsTextColumn.Width = 0
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)
                            Me.tsAutoNRColumnsCount += 1

                        Case "PS_ID"
                            tsTextColumn.HeaderText = "PS_ID"
                            tsTextColumn.MappingName = "PS_ID"
                            tsTextColumn.Width = 0
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)
                            Me.tsAutoNRColumnsCount += 1

                        Case "PD_DOG_ID"
                            tsTextColumn.HeaderText = "PD_DOG_ID"
                            tsTextColumn.MappingName = "PD_DOG_ID"
                            tsTextColumn.Width = 0
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)
                            Me.tsAutoNRColumnsCount = Me.tsAutoNRColumnsCount + 1

                        ' MARK is the only column drawn as a check box. It is 18 pixels wide with
                        ' an empty header, and it is read-only like the rest of the style.
                        Case "MARK"
                            tsBoolColumn.HeaderText = ""
                            tsBoolColumn.MappingName = "MARK"
                            tsBoolColumn.Width = 18
                            tsAutoNR.GridColumnStyles.Add(tsBoolColumn)
                            Me.tsAutoNRColumnsCount = Me.tsAutoNRColumnsCount + 1

                        Case "N_PS"
                            ' The CR LF pair splits the header text across two lines. Every
                            ' multi-line header below is built the same way.
                            tsTextColumn.HeaderText = "Номер" + Chr(13) + Chr(10) + "ПС"
                            tsTextColumn.MappingName = "N_PS"
                            tsTextColumn.Width = 135
                            tsTextColumn.Alignment = HorizontalAlignment.Right
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1

                        ' This narrow centred column of 35 pixels is the only one sized for a
                        ' short flag-like value rather than a number or text.
                        Case "PRIZ_DR_PS"
                            tsTextColumn.HeaderText = "Др." + Chr(13) + Chr(10) + "ПС"
                            tsTextColumn.MappingName = "PRIZ_DR_PS"
                            tsTextColumn.Width = 35
                            tsTextColumn.Alignment = HorizontalAlignment.Center
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1


                        Case "N_GTD"
                            tsTextColumn.HeaderText = "Номер" + Chr(13) + Chr(10) + "таможенной декларации"
                            tsTextColumn.MappingName = "N_GTD"
                            tsTextColumn.Width = 170
                            tsTextColumn.Alignment = HorizontalAlignment.Left
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1

                        Case "KODD"
                            tsTextColumn.HeaderText = "Код вида" + Chr(13) + Chr(10) + "документа"
                            tsTextColumn.MappingName = "KODD"
                            tsTextColumn.Width = 65
                            tsTextColumn.Alignment = HorizontalAlignment.Center
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1

                        Case "DIRECTION"
                            tsTextColumn.HeaderText = "Детализация" + Chr(13) + Chr(10) + "кода вида документа"
                            tsTextColumn.MappingName = "DIRECTION"
                            tsTextColumn.Width = 90
                            tsTextColumn.Alignment = HorizontalAlignment.Center
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1

                        ' The format dd.MM.yyyy shows the date part only, as two-digit day and
                        ' month and a four-digit year separated by dots.
                        Case "D_DOC"
                            tsTextColumn.HeaderText = "Дата" + Chr(13) + Chr(10) + "документа"
                            tsTextColumn.MappingName = "D_DOC"
                            tsTextColumn.Width = 65
                            tsTextColumn.Alignment = HorizontalAlignment.Center
                            tsTextColumn.Format = "dd.MM.yyyy"
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1

                        Case "VALK"
                            tsTextColumn.HeaderText = "Валюта цены" + Chr(13) + Chr(10) + "контракта (ВЦК)"
                            tsTextColumn.MappingName = "VALK"
                            tsTextColumn.Width = 95
                            tsTextColumn.Alignment = HorizontalAlignment.Center
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1

                        ' With format N2, amounts show two decimals and group separators taken
                        ' from the current culture, so 1234.5 appears as 1,234.50 under an English
                        ' culture.
                        Case "SUMK"
                            tsTextColumn.HeaderText = "Сумма ПД" + Chr(13) + Chr(10) + "в ВЦК"
                            tsTextColumn.MappingName = "SUMK"
                            tsTextColumn.Width = 90
                            tsTextColumn.Alignment = HorizontalAlignment.Right
                            tsTextColumn.Format = "N2"
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1

                        Case "SUM_RASPR"
                            tsTextColumn.HeaderText = "Распределённая" + Chr(13) + Chr(10) + "сумма в ВЦК"
                            tsTextColumn.MappingName = "SUM_RASPR"
                            tsTextColumn.Width = 110
                            tsTextColumn.Alignment = HorizontalAlignment.Right
                            tsTextColumn.Format = "N2"
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1

                        Case "SUM_RASPR_THIS_OPLATA"
                            tsTextColumn.HeaderText = "Распределённая сумма" + Chr(13) + Chr(10) + "на данный платёж в ВЦК"
                            tsTextColumn.MappingName = "SUM_RASPR_THIS_OPLATA"
                            tsTextColumn.Width = 150
                            tsTextColumn.Alignment = HorizontalAlignment.Right
                            tsTextColumn.Format = "N2"
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1

                        ' This column shows the time in 24-hour hours and minutes after the date,
                        ' unlike the other date columns.
                        Case "D_RASPR_THIS_OPLATA"
                            tsTextColumn.HeaderText = "Дата распределения" + Chr(13) + Chr(10) + "на данный платёж"
                            tsTextColumn.MappingName = "D_RASPR_THIS_OPLATA"
                            tsTextColumn.Width = 120
                            tsTextColumn.Alignment = HorizontalAlignment.Center
                            tsTextColumn.Format = "dd.MM.yyyy HH:mm"
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1

                        ' SUM_OST uses the same right alignment and N2 format as the other amount
                        ' columns, so the amount columns line up.
                        Case "SUM_OST"
                            tsTextColumn.HeaderText = "Остаток в ВЦК"
                            tsTextColumn.MappingName = "SUM_OST"
                            tsTextColumn.Width = 100
                            tsTextColumn.Alignment = HorizontalAlignment.Right
                            tsTextColumn.Format = "N2"
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1

                        Case "SPR_ID"
                            tsTextColumn.HeaderText = "Номер" + Chr(13) + Chr(10) + " Справки о ПД"
                            tsTextColumn.MappingName = "SPR_ID"
                            tsTextColumn.Width = 85
                            tsTextColumn.Alignment = HorizontalAlignment.Center
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1

                        Case "NPP"
                            tsTextColumn.HeaderText = "Номер строки" + Chr(13) + Chr(10) + " в Справке о ПД"
                            tsTextColumn.MappingName = "NPP"
                            tsTextColumn.Width = 95
                            tsTextColumn.Alignment = HorizontalAlignment.Center
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1

                        Case "D_PRED"
                            tsTextColumn.HeaderText = "Дата " + Chr(13) + Chr(10) + "Справки"
                            tsTextColumn.MappingName = "D_PRED"
                            tsTextColumn.Width = 70
                            tsTextColumn.Alignment = HorizontalAlignment.Center
                            tsTextColumn.Format = "dd.MM.yyyy"
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1

                        Case "D_PRED_BANK"
                            tsTextColumn.HeaderText = "Дата представления " + Chr(13) + Chr(10) + "Справки в Банк"
                            tsTextColumn.MappingName = "D_PRED_BANK"
                            tsTextColumn.Width = 120
                            tsTextColumn.Alignment = HorizontalAlignment.Center
                            tsTextColumn.Format = "dd.MM.yyyy"
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1


                        ' An empty Format string shows the value's plain text. The three note
                        ' columns each take 290 pixels, the widest in the grid.
                        Case "PRIM"
                            tsTextColumn.HeaderText = "Примечание"
                            tsTextColumn.MappingName = "PRIM"
                            tsTextColumn.Width = 290
                            tsTextColumn.Alignment = HorizontalAlignment.Left
                            tsTextColumn.Format = ""
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1

                        Case "PRIM_VBK"
                            tsTextColumn.HeaderText = "Примечание (для ВБК и СПД)"
                            tsTextColumn.MappingName = "PRIM_VBK"
                            tsTextColumn.Width = 290
                            tsTextColumn.Alignment = HorizontalAlignment.Left
                            tsTextColumn.Format = ""
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1


                        Case "OT_PRIM"
                            tsTextColumn.HeaderText = "Примечание (ОТ)"
                            tsTextColumn.MappingName = "OT_PRIM"
                            tsTextColumn.Width = 290
                            tsTextColumn.Alignment = HorizontalAlignment.Left
                            tsTextColumn.Format = ""
                            tsAutoNR.GridColumnStyles.Add(tsTextColumn)

                            tsAutoNRColumnsCount = tsAutoNRColumnsCount + 1

                    End Select


                Next
            End If

            ' The style is attached after DataSource and DataMember are set, so the mapping to
            ' U_SPR_CONFIRM applies to the bound table.
            ' Mono's DataGrid refuses a style added twice: it is added on the first load only.
            If Not Me.GridAutoNotRasp.TableStyles.Contains(tsAutoNR) Then Me.GridAutoNotRasp.TableStyles.Add(tsAutoNR)
            ' PosInGrid2 runs only after the grid is bound and the style is attached. It receives
            ' the row count, the style, the counted columns and two column-name and value pairs,
            ' RESIDENT_ID with pRESIDENT_ID and PD_ID with pPD_ID.
            PosInGrid2(Me.GridAutoNotRasp, Me.GridsNotRaspRowCount, _
                            tsAutoNR, _
                            Me.tsAutoNRColumnsCount, _
                            "RESIDENT_ID", pRESIDENT_ID, "PD_ID", pPD_ID)


        Catch ex As Exception
            ' The error message names the stored procedure and gives the exception text on a new
            ' line, with the form's caption as the title. The grid and the label keep whatever
            ' state they reached before the failure.
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_SELECT_NOTRASPRED: " & vbNewLine & ex.Message.ToString, Me.Text)
        Finally
            ' gConString is closed here whether the load succeeded or failed. SqlDataAdapter.Fill
            ' opens a closed connection by itself and closes it again afterwards.
            gConString.Close()
        End Try

    End Sub


End Class
End Namespace
