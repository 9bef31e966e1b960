' Loads the rows returned by the stored procedure U_OPLATA_SELECT_NOTRASPRED_VOZV into the form's
' GridAutoNotRasp DataGrid and formats them. The query takes its arguments from the form fields
' RESIDENT_ID_Saved, OPL_ID_Saved and intTYPE_Oplata. It then refills the shared DataSet
' DS_AutoNotRasp, rebinds the grid and updates the row counter label. A DataGridTableStyle kept in
' the form field tsAutoNR is built from the result's columns on the first call only and reused
' afterwards, together with its column count tsAutoNRColumnsCount. Finally, PosInGrid2 receives
' the grid, the style and the two key values passed in, and any failure is shown in a message box
' instead of being raised.
Imports VB = Microsoft.VisualBasic

Namespace VELVATIX
Partial Public Class FrmRaspOplataOplata
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The two parameters are not used in the query, which reads the saved form fields instead;
    ''' they are only handed to PosInGrid2 at the end as the key values for RESIDENT_ID and OPL_ID.
    ''' </summary>
    Private Sub Load_Grid_AutoNotRaspr(ByVal pRESIDENT_ID As Integer, ByVal pOPL_ID As Integer)
        ' Created anew on each call, so nothing of the previous load's adapter is reused.
        Dim dacAutoNotRasp As SqlClient.SqlDataAdapter
        ' Loop index over the result's columns, used only while the table style is first built.
        Dim ColumnNum As Integer

        Try

            ' The three arguments are written into the command text with ToString, so their values
            ' must already be set on the form before this runs; for example, saved ids 12 and 7
            ' and type 1 give "@RESIDENT_ID = 12, @OPL_ID = 7, @FLAG_SELECT = 1".
            dacAutoNotRasp = New SqlClient.SqlDataAdapter( _
                "EXECUTE U_OPLATA_SELECT_NOTRASPRED_VOZV  " & _
                "@RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", " & _
                "@OPL_ID      = " & OPL_ID_Saved.ToString & ", " & _
                "@FLAG_SELECT = " & intTYPE_Oplata.ToString, _
                gConString)

            ' Fill appends rows to an existing table, so the previous rows are cleared first.
            ' Without this, each reload would show the old rows plus the new ones.
            ' Mono's DataGrid, left bound while its DataSet is emptied and filled, meets the fill's new position before its
            ' new rows and fails inside, and from then on keeps its current row: it is unbound for the refill.
            GridAutoNotRasp.DataSource = Nothing
            DS_AutoNotRasp.Clear()
            ' Fill opens the connection itself when it is closed, and loads the result into the
            ' table named U_OPLATA, creating that table on the first call.
            dacAutoNotRasp.Fill(DS_AutoNotRasp, "U_OPLATA")

            ' Reads the first table of the DataSet, which assumes U_OPLATA is its only or first
            ' table; the count feeds both the label below and PosInGrid2.
            GridsNotRaspRowCount = DS_AutoNotRasp.Tables(0).Rows.Count

            ' Mono's DataGrid, set to the DataSet alone, drops the columns of the grid's table style: it is bound straight to the table.
            GridAutoNotRasp.SetDataBinding(DS_AutoNotRasp, "U_OPLATA")
            ' Repeats the member name that SetDataBinding has just set.
            GridAutoNotRasp.DataMember = "U_OPLATA"

            ' Shows the current row, counted from one, over the total; with 5 rows and the current
            ' cell on row 2 the label reads "3 / 5", and with no rows it reads "0 / 0".
            LbCountAutoNotRasp.Text = IIf(GridsNotRaspRowCount <= 0, "0", CType(Me.GridAutoNotRasp.CurrentCell.RowNumber + 1, String)) & " / " & GridsNotRaspRowCount.ToString

            Dim tbColumnAutoNR As DataGridTextBoxColumn, tbBool As DataGridBoolColumn
            Dim strColumnName As String

            ' The style survives between loads in a form field, so its columns are fixed by the
            ' result of the first call; columns that appear later get no style.
            If IsNothing(tsAutoNR) Then

                ' Создать новый объект DataGridTableStyle.
                tsAutoNR = New DataGridTableStyle()

                ' Установить свойства стиля таблицы.
                tsAutoNR.AllowSorting = True
                ' Rows cannot be edited through this grid; the columns below are also marked
                ' read-only one by one.
                tsAutoNR.ReadOnly = True
                ' With column headers hidden, the two-line header texts set below are kept on the
                ' styles but not drawn.
                tsAutoNR.ColumnHeadersVisible = False
                ' Must equal the table name used by Fill and SetDataBinding, otherwise the grid
                ' ignores this style and shows every column with default formatting.
                tsAutoNR.MappingName = "U_OPLATA"
                ' Делаем видимыми колонки с заголовками строк
                tsAutoNR.RowHeadersVisible = True
                ' Задаем заголовок
                tsAutoNR.HeaderFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
                ' Rows alternate between light gray and white smoke.
                tsAutoNR.AlternatingBackColor = Color.LightGray
                tsAutoNR.BackColor = Color.WhiteSmoke

                ' Fixed row height in pixels for every row.
                tsAutoNR.PreferredRowHeight = 16

                ' Counts only the column styles actually added below, so it can be smaller than
                ' the number of columns in the result.
                tsAutoNRColumnsCount = 0

                ' Column styles are added in the order the procedure returns its columns, not in
                ' the order of the branches below; a column whose name matches no branch gets no
                ' style and so is not shown.
                For ColumnNum = 0 To DS_AutoNotRasp.Tables(0).Columns.Count - 1

                    ' Both kinds of column are made on each pass, but at most one of them is added
                    ' to the style.
                    tbColumnAutoNR = New DataGridTextBoxColumn()
                    tbBool = New DataGridBoolColumn()

                    tbColumnAutoNR.ReadOnly = True
                    ' Database nulls are shown as empty cells instead of the grid's default null
                    ' text.
                    tbColumnAutoNR.NullText = ""
                    tbColumnAutoNR.Alignment = HorizontalAlignment.Left

                    tbBool.ReadOnly = True
                    tbBool.NullText = ""
                    tbBool.Alignment = HorizontalAlignment.Center
                    ' The check box column shows only checked or unchecked, never the third, null
                    ' state.
                    tbBool.AllowNull = False

                    ' Trimmed so that names with surrounding spaces still match the branches
                    ' below.
                    strColumnName = Trim(DS_AutoNotRasp.Tables(0).Columns(ColumnNum).ColumnName)

                    If strColumnName = "RESIDENT_ID" Then

                        tbColumnAutoNR.HeaderText = "RESIDENT_ID"
                        tbColumnAutoNR.MappingName = "RESIDENT_ID"
                        ' Width 0 keeps the key column in the style and its values in the row
                        ' while hiding it from view; the other id columns below follow the same
                        ' pattern.
                        tbColumnAutoNR.Width = 0

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "PS_ID" Then

                        tbColumnAutoNR.HeaderText = "PS_ID"
                        tbColumnAutoNR.MappingName = "PS_ID"
                        tbColumnAutoNR.Width = 0

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "OPL_DOG_ID" Then

                        tbColumnAutoNR.HeaderText = "OPL_DOG_ID"
                        tbColumnAutoNR.MappingName = "OPL_DOG_ID"
                        tbColumnAutoNR.Width = 0

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "OPL_ID" Then

                        tbColumnAutoNR.HeaderText = "OPL_ID"
                        tbColumnAutoNR.MappingName = "OPL_ID"
                        tbColumnAutoNR.Width = 0

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "MARK" Then

                        tbBool.HeaderText = ""
                        tbBool.MappingName = "MARK"
                        ' MARK is the only column shown as a check box; its narrow width fits the
                        ' box alone.
                        tbBool.Width = 18

                        tsAutoNR.GridColumnStyles.Add(tbBool)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "N_PS" Then

                        ' Header texts split into two lines with a carriage return and line feed.
                        tbColumnAutoNR.HeaderText = "Номер" & Chr(13) & Chr(10) & "ПС"
                        tbColumnAutoNR.MappingName = "N_PS"
                        tbColumnAutoNR.Width = 135
                        tbColumnAutoNR.Alignment = HorizontalAlignment.Right

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "PRIZ_DR_PS" Then

                        ' Narrow centred column for a short marker value.
                        tbColumnAutoNR.HeaderText = "Др." & Chr(13) & Chr(10) & "ПС"
                        tbColumnAutoNR.MappingName = "PRIZ_DR_PS"
                        tbColumnAutoNR.Width = 35
                        tbColumnAutoNR.Alignment = HorizontalAlignment.Center

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "NPP" Then

                        tbColumnAutoNR.HeaderText = "№" & Chr(13) & Chr(10) & "п/п"
                        tbColumnAutoNR.MappingName = "NPP"
                        tbColumnAutoNR.Width = 50
                        tbColumnAutoNR.Alignment = HorizontalAlignment.Center

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "DIRECTION" Then

                        tbColumnAutoNR.HeaderText = "Признак" & Chr(13) & Chr(10) & "платежа"
                        tbColumnAutoNR.MappingName = "DIRECTION"
                        tbColumnAutoNR.Width = 90
                        tbColumnAutoNR.Alignment = HorizontalAlignment.Center

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "KODOP" Then

                        tbColumnAutoNR.HeaderText = "Код валютной" & Chr(13) & Chr(10) & "операции"
                        tbColumnAutoNR.MappingName = "KODOP"
                        tbColumnAutoNR.Width = 65
                        tbColumnAutoNR.Alignment = HorizontalAlignment.Center

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "TYPE" Then

                        tbColumnAutoNR.HeaderText = "Детализация кода" & Chr(13) & Chr(10) & "валютной операции"
                        tbColumnAutoNR.MappingName = "TYPE"
                        tbColumnAutoNR.Width = 90
                        tbColumnAutoNR.Alignment = HorizontalAlignment.Center

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "D_REFER" Then

                        tbColumnAutoNR.HeaderText = "Дата" & Chr(13) & Chr(10) & "платежа"
                        tbColumnAutoNR.MappingName = "D_REFER"
                        tbColumnAutoNR.Width = 65
                        tbColumnAutoNR.Alignment = HorizontalAlignment.Center
                        ' Dates are shown as day, month and four-digit year separated by dots,
                        ' without the time.
                        tbColumnAutoNR.Format = "dd.MM.yyyy"

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "VALK" Then

                        tbColumnAutoNR.HeaderText = "Валюта цены" & Chr(13) & Chr(10) & "контракта (ВЦК)"
                        tbColumnAutoNR.MappingName = "VALK"
                        tbColumnAutoNR.Width = 95
                        tbColumnAutoNR.Alignment = HorizontalAlignment.Center

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "SUMK" Then

                        tbColumnAutoNR.HeaderText = "Сумма Платежа" & Chr(13) & Chr(10) & "в ВЦК"
                        tbColumnAutoNR.MappingName = "SUMK"
                        tbColumnAutoNR.Width = 90
                        tbColumnAutoNR.Alignment = HorizontalAlignment.Right
                        ' "N2" shows two decimals with group separators, so 1234.5 appears as
                        ' 1,234.50 under a culture using a comma as group separator and a period
                        ' as decimal mark.
                        tbColumnAutoNR.Format = "N2"

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "SUM_RASPR_ALL" Then

                        tbColumnAutoNR.HeaderText = "Распределённая" & Chr(13) & Chr(10) & "сумма в ВЦК"
                        tbColumnAutoNR.MappingName = "SUM_RASPR_ALL"
                        tbColumnAutoNR.Width = 110
                        tbColumnAutoNR.Alignment = HorizontalAlignment.Right
                        tbColumnAutoNR.Format = "N2"

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "SUM_RASPR_THIS_VOZV" Then

                        tbColumnAutoNR.HeaderText = "Распределённая сумма" & Chr(13) & Chr(10) & "на данный Возврат в ВЦК"
                        tbColumnAutoNR.MappingName = "SUM_RASPR_THIS_VOZV"
                        tbColumnAutoNR.Width = 150
                        tbColumnAutoNR.Alignment = HorizontalAlignment.Right
                        tbColumnAutoNR.Format = "N2"

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "D_RASPR_THIS_VOZV" Then

                        tbColumnAutoNR.HeaderText = "Дата распределения" & Chr(13) & Chr(10) & "на данный Возврат"
                        tbColumnAutoNR.MappingName = "D_RASPR_THIS_VOZV"
                        tbColumnAutoNR.Width = 120
                        tbColumnAutoNR.Alignment = HorizontalAlignment.Center
                        ' Unlike D_REFER, this date also shows hours and minutes in 24-hour form.
                        tbColumnAutoNR.Format = "dd.MM.yyyy HH:mm"

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "SUM_OST" Then

                        tbColumnAutoNR.HeaderText = "Остаток в ВЦК"
                        tbColumnAutoNR.MappingName = "SUM_OST"
                        tbColumnAutoNR.Width = 100
                        tbColumnAutoNR.Alignment = HorizontalAlignment.Right
                        tbColumnAutoNR.Format = "N2"

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "VALP" Then

                        tbColumnAutoNR.HeaderText = "Код валюты" & Chr(13) & Chr(10) & "платежа"
                        tbColumnAutoNR.MappingName = "VALP"
                        tbColumnAutoNR.Width = 85
                        tbColumnAutoNR.Alignment = HorizontalAlignment.Center

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "SUMP" Then

                        tbColumnAutoNR.HeaderText = "Сумма" & Chr(13) & Chr(10) & "в валюте платежа"
                        tbColumnAutoNR.MappingName = "SUMP"
                        tbColumnAutoNR.Width = 100
                        tbColumnAutoNR.Alignment = HorizontalAlignment.Right
                        tbColumnAutoNR.Format = "N2"

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "PRIM" Then

                        tbColumnAutoNR.HeaderText = "Примечание" & Chr(13) & Chr(10) & "(для ВБК)"
                        tbColumnAutoNR.MappingName = "PRIM"
                        tbColumnAutoNR.Width = 290
                        tbColumnAutoNR.Alignment = HorizontalAlignment.Left
                        ' An empty format shows the text value unchanged.
                        tbColumnAutoNR.Format = ""

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    ElseIf strColumnName = "PRIM_BANK" Then

                        tbColumnAutoNR.HeaderText = "Примечание" & Chr(13) & Chr(10) & "(для нужд Участника ВЭД)"
                        tbColumnAutoNR.MappingName = "PRIM_BANK"
                        tbColumnAutoNR.Width = 290
                        tbColumnAutoNR.Alignment = HorizontalAlignment.Left
                        tbColumnAutoNR.Format = ""

                        tsAutoNR.GridColumnStyles.Add(tbColumnAutoNR)

                        tsAutoNRColumnsCount += 1

                    End If

                Next

            End If

            ' Runs on every load, while the style itself is built only on the first load.
            ' Mono's DataGrid refuses a style added twice: it is added on the first load only.
            If Not GridAutoNotRasp.TableStyles.Contains(tsAutoNR) Then GridAutoNotRasp.TableStyles.Add(tsAutoNR)

            ' Called after the style is attached, so it works with the same style object and
            ' column count that the grid now uses, and with the row count of this load.
            PosInGrid2(GridAutoNotRasp, GridsNotRaspRowCount, _
                       tsAutoNR, tsAutoNRColumnsCount, _
                       "RESIDENT_ID", pRESIDENT_ID, _
                       "OPL_ID", pOPL_ID)

        Catch exc As Exception

            ' The message names the procedure and appends the exception text on a new line; the
            ' form's caption is used as the box's title.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SELECT_NOTRASPRED_VOZV: " & Chr(13) & Chr(10) & exc.Message.ToString, Me.Text)

            ' Leaves the method after the message; the Finally block below still runs first.
            Exit Sub

        Finally

            ' Runs on every path, including after an error, so the connection is closed when the
            ' method returns; closing a connection that is already closed has no effect.
            gConString.Close()

        End Try

    End Sub

End Class
End Namespace
