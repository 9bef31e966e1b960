' Fills the automatic-distribution grid of the payment form from the stored procedure
' U_OPLATA_SELECT_RASPRED_VOZV and lays out its columns. The one method unbinds the grid, empties
' and refills the form's DataSet DS_AutoRasp into table U_OPLATA, rebinds the grid, updates the
' row counter label, builds the table style tsAutoR on the first call only, attaches it once, and
' then passes the grid and style to PosInGrid2 with the two ids it was given. Form fields carry
' state between calls: the saved ids used in the query, the row count, the style and its column
' count. Any exception is shown in a message box, and the shared connection gConString is closed
' on every path.
Imports System.Data.SqlClient

Namespace VELVATIX

    Partial Public Class FrmRaspOplataOplata
        Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

        'для определения / назначения таблицы стилей
        'АВТОМАТИЧЕСКИ ---------------------------------------------------------------------
        '---------------------------------------------------------------------------------

        Private Sub Load_Grid_AutoRaspr(ByVal pRESIDENT_ID As Integer, ByVal pOPL_ID As Integer)
            'загрузка данных в таблицу автоматического распределения
            Try
                ' The adapter is built fresh on each call; its query text is made by concatenating
                ' the ToString values of the form fields RESIDENT_ID_Saved and OPL_ID_Saved. The
                ' method's own parameters do not reach the query.
                Dim DA_AutoRasp As SqlDataAdapter
                Dim I As Integer
                Dim tsAutoRBC As DataGridBoolColumn
                Dim tsAutoRTBC1 As DataGridTextBoxColumn
                ' With RESIDENT_ID_Saved = 12 and OPL_ID_Saved = 345, the text sent is "EXECUTE
                ' U_OPLATA_SELECT_RASPRED_VOZV  @RESIDENT_ID = 12, @OPL_ID       = 345", and it
                ' runs on the connection held in gConString.
                DA_AutoRasp = New SqlDataAdapter("EXECUTE U_OPLATA_SELECT_RASPRED_VOZV " & _
                " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString() & ", " & _
                "@OPL_ID       = " & OPL_ID_Saved.ToString(), gConString)

                ' Clear empties the rows of every table but keeps the schema, so a repeated load
                ' replaces the previous rows instead of appending to them.
                ' Mono's DataGrid, left bound while its DataSet is emptied and filled, meets the fill's new position before its
                ' new rows and fails inside, and from then on keeps its current row: it is unbound for the refill.
                GridAutoRasp.DataSource = Nothing
                DS_AutoRasp.Clear()
                DA_AutoRasp.Fill(DS_AutoRasp, "U_OPLATA")

                ' The row count is read from the first table of the DataSet after the fill. It
                ' drives the label below and is passed to PosInGrid2.
                GridsRaspRowCount = DS_AutoRasp.Tables(0).Rows.Count

                ' Mono's DataGrid, set to the DataSet alone, drops the columns of the grid's table style: it is bound straight to the table.
                GridAutoRasp.SetDataBinding(DS_AutoRasp, "U_OPLATA")
                GridAutoRasp.DataMember = "U_OPLATA"

                ' RowNumber is zero-based, so with 5 rows and the cursor on the third row the
                ' label reads "3 / 5"; an empty result shows "0 / 0". IIf evaluates both
                ' arguments, so CurrentCell is read even when the count is zero.
                LbCountAutoRasp.Text = IIf(GridsRaspRowCount <= 0, "0", (GridAutoRasp.CurrentCell.RowNumber + 1).ToString) & _
                                       " / " & GridsRaspRowCount.ToString

                ' tsAutoR is a form field, so the style and its column list are built only on the
                ' first load and reused afterwards. Later loads keep the columns chosen from the
                ' first result.
                If tsAutoR Is Nothing Then

                    tsAutoR = New DataGridTableStyle
                    tsAutoR.AllowSorting = True
                    tsAutoR.ReadOnly = True
                    ' With column headers hidden, the two-line HeaderText values set below are not
                    ' displayed.
                    tsAutoR.ColumnHeadersVisible = False
                    ' The DataGrid applies a table style only to the table whose name equals
                    ' MappingName, so this must match the "U_OPLATA" name used in Fill and
                    ' SetDataBinding.
                    tsAutoR.MappingName = "U_OPLATA"
                    tsAutoR.RowHeadersVisible = True
                    ' The last argument is the GDI character-set value taken by this Font
                    ' constructor.
                    tsAutoR.HeaderFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
                    tsAutoR.AlternatingBackColor = Color.LightGray
                    tsAutoR.BackColor = Color.WhiteSmoke
                    tsAutoR.PreferredRowHeight = 16
                    ' The counter ends up equal to the number of column styles actually added. If
                    ' the result has 20 columns and 19 of them match a Case below, it ends at 19.
                    tsAutoRColumnsCount = 0 'обнуляем счётчик колонок в таблице стилей

                    ' Styles are added in the order of the result's columns, not in the order of
                    ' the Case branches, so the procedure's column order sets the on-screen order.
                    For I = 0 To DS_AutoRasp.Tables(0).Columns.Count - 1
                        'Добавляем в таблицу стилей нужные колонки
                        tsAutoRTBC1 = New DataGridTextBoxColumn
                        ' A text column and a check-box column are created on every pass, and only
                        ' the one the matching Case adds is kept. A column name with no Case adds
                        ' no style, and a DataGrid with a table style shows only styled columns,
                        ' so such a column is not displayed.
                        tsAutoRBC = New DataGridBoolColumn
                        tsAutoRTBC1.ReadOnly = True 'только для чтения
                        tsAutoRTBC1.NullText = "" 'что записывать если значение Null
                        tsAutoRTBC1.Alignment = HorizontalAlignment.Left 'выравниваем по левому краю содержимое столбца
                        tsAutoRBC.ReadOnly = True
                        tsAutoRBC.NullText = "" 'что записывать если значение Null
                        tsAutoRBC.Alignment = HorizontalAlignment.Center 'выравниваем по центру содержимое столбца
                        ' With AllowNull False, clicking the check box toggles only between
                        ' checked and unchecked and never passes through a null state.
                        tsAutoRBC.AllowNull = False

                        Dim sName As String
                        ' Names are trimmed before matching, so padding around a column name
                        ' returned by the procedure does not stop a match.
                        sName = Trim(DS_AutoRasp.Tables(0).Columns(I).ColumnName)
                        Select Case sName
                            Case "RESIDENT_ID"
                                tsAutoRTBC1.HeaderText = "RESIDENT_ID"
                                tsAutoRTBC1.MappingName = "RESIDENT_ID"
                                ' Width 0 keeps the id column in the style and in the bound row
                                ' but takes no visible space. PS_ID and OPL_ID below are handled
                                ' the same way.
                                tsAutoRTBC1.Width = 0
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "PS_ID"
                                tsAutoRTBC1.HeaderText = "PS_ID"
                                tsAutoRTBC1.MappingName = "PS_ID"
                                tsAutoRTBC1.Width = 0
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "OPL_ID"
                                tsAutoRTBC1.HeaderText = "OPL_ID"
                                tsAutoRTBC1.MappingName = "OPL_ID"
                                tsAutoRTBC1.Width = 0
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "MARK"
                                tsAutoRBC.HeaderText = ""
                                tsAutoRBC.MappingName = "MARK"
                                ' MARK is the only column shown as a check box. Its 18-pixel width
                                ' and empty header leave room for just the box.
                                tsAutoRBC.Width = 18
                                tsAutoR.GridColumnStyles.Add(tsAutoRBC)
                                tsAutoRColumnsCount += 1

                            Case "N_PS"
                                tsAutoRTBC1.HeaderText = "Номер" & vbCrLf & "ПС"
                                tsAutoRTBC1.MappingName = "N_PS"
                                tsAutoRTBC1.Width = 135
                                ' The Alignment set before the Select Case is overridden per
                                ' branch, as here for right-aligned payment numbers.
                                tsAutoRTBC1.Alignment = HorizontalAlignment.Right
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "PRIZ_DR_PS"
                                tsAutoRTBC1.HeaderText = "Др." & vbCrLf & "ПС"
                                tsAutoRTBC1.MappingName = "PRIZ_DR_PS"
                                tsAutoRTBC1.Width = 35
                                tsAutoRTBC1.Alignment = HorizontalAlignment.Center
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "NPP"
                                tsAutoRTBC1.HeaderText = "№" & vbCrLf & "п/п"
                                tsAutoRTBC1.MappingName = "NPP"
                                tsAutoRTBC1.Width = 50
                                tsAutoRTBC1.Alignment = HorizontalAlignment.Center
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "DIRECTION"
                                tsAutoRTBC1.HeaderText = "Признак" & vbCrLf & "платежа"
                                tsAutoRTBC1.MappingName = "DIRECTION"
                                tsAutoRTBC1.Width = 90
                                tsAutoRTBC1.Alignment = HorizontalAlignment.Center
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "KODOP"
                                tsAutoRTBC1.HeaderText = "Код валютной" & vbCrLf & "операции"
                                tsAutoRTBC1.MappingName = "KODOP"
                                tsAutoRTBC1.Width = 65
                                tsAutoRTBC1.Alignment = HorizontalAlignment.Center
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "TYPE"
                                tsAutoRTBC1.HeaderText = "Детализация кода" & vbCrLf & "валютной операции"
                                tsAutoRTBC1.MappingName = "TYPE"
                                tsAutoRTBC1.Width = 90
                                tsAutoRTBC1.Alignment = HorizontalAlignment.Center
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "D_REFER"
                                tsAutoRTBC1.HeaderText = "Дата" & vbCrLf & "платежа"
                                tsAutoRTBC1.MappingName = "D_REFER"
                                tsAutoRTBC1.Width = 65
                                tsAutoRTBC1.Alignment = HorizontalAlignment.Center
                                ' The format is applied to the cell value's ToString, so a date
                                ' value is shown as day.month.year, for example 05.03.2021.
                                tsAutoRTBC1.Format = "dd.MM.yyyy"
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "VALK"
                                tsAutoRTBC1.HeaderText = "Валюта цены" & vbCrLf & "контракта (ВЦК)"
                                tsAutoRTBC1.MappingName = "VALK"
                                tsAutoRTBC1.Width = 95
                                tsAutoRTBC1.Alignment = HorizontalAlignment.Center
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "SUMK"
                                tsAutoRTBC1.HeaderText = "Сумма Платежа" & vbCrLf & "в ВЦК"
                                tsAutoRTBC1.MappingName = "SUMK"
                                tsAutoRTBC1.Width = 90
                                tsAutoRTBC1.Alignment = HorizontalAlignment.Right
                                ' N2 gives two decimals with group separators in the current
                                ' culture, e.g. 1234.5 shows as 1,234.50 in an English culture;
                                ' the same format is used for every amount column below.
                                tsAutoRTBC1.Format = "N2"
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "SUM_RASPR_ALL"
                                tsAutoRTBC1.HeaderText = "Распределённая" & vbCrLf & "сумма в ВЦК"
                                tsAutoRTBC1.MappingName = "SUM_RASPR_ALL"
                                tsAutoRTBC1.Width = 110
                                tsAutoRTBC1.Alignment = HorizontalAlignment.Right
                                tsAutoRTBC1.Format = "N2"
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "SUM_RASPR_THIS_VOZV"
                                tsAutoRTBC1.HeaderText = "Распределённая сумма" & vbCrLf & "на данный Возврат в ВЦК"
                                tsAutoRTBC1.MappingName = "SUM_RASPR_THIS_VOZV"
                                tsAutoRTBC1.Width = 150
                                tsAutoRTBC1.Alignment = HorizontalAlignment.Right
                                tsAutoRTBC1.Format = "N2"
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "D_RASPR_THIS_VOZV"
                                tsAutoRTBC1.HeaderText = "Дата распределения" & vbCrLf & "на данный Возврат"
                                tsAutoRTBC1.MappingName = "D_RASPR_THIS_VOZV"
                                tsAutoRTBC1.Width = 120
                                tsAutoRTBC1.Alignment = HorizontalAlignment.Center
                                ' Unlike D_REFER, this date keeps hours and minutes in 24-hour
                                ' form, so a value at 14:05 shows as 05.03.2021 14:05.
                                tsAutoRTBC1.Format = "dd.MM.yyyy HH:mm"
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "SUM_OST"
                                tsAutoRTBC1.HeaderText = "Остаток в ВЦК"
                                tsAutoRTBC1.MappingName = "SUM_OST"
                                tsAutoRTBC1.Width = 100
                                tsAutoRTBC1.Alignment = HorizontalAlignment.Right
                                tsAutoRTBC1.Format = "N2"
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "VALP"
                                tsAutoRTBC1.HeaderText = "Код валюты" & vbCrLf & "платежа"
                                tsAutoRTBC1.MappingName = "VALP"
                                tsAutoRTBC1.Width = 85
                                tsAutoRTBC1.Alignment = HorizontalAlignment.Center
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "SUMP"
                                tsAutoRTBC1.HeaderText = "Сумма" & vbCrLf & "в валюте платежа"
                                tsAutoRTBC1.MappingName = "SUMP"
                                tsAutoRTBC1.Width = 100
                                tsAutoRTBC1.Alignment = HorizontalAlignment.Right
                                tsAutoRTBC1.Format = "N2"
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "PRIM"
                                tsAutoRTBC1.HeaderText = "Примечание" & vbCrLf & "(для ВБК)"
                                tsAutoRTBC1.MappingName = "PRIM"
                                tsAutoRTBC1.Width = 290
                                tsAutoRTBC1.Alignment = HorizontalAlignment.Left
                                ' An empty format leaves the note text as it comes from the cell
                                ' value.
                                tsAutoRTBC1.Format = ""
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                            Case "PRIM_BANK"
                                tsAutoRTBC1.HeaderText = "Примечание" & vbCrLf & "(для нужд Участника ВЭД)"
                                tsAutoRTBC1.MappingName = "PRIM_BANK"
                                tsAutoRTBC1.Width = 290
                                tsAutoRTBC1.Alignment = HorizontalAlignment.Left
                                tsAutoRTBC1.Format = ""
                                tsAutoR.GridColumnStyles.Add(tsAutoRTBC1)
                                tsAutoRColumnsCount += 1

                        End Select

                    Next
                End If

                'задаём полученную таблицу стилей
                ' Mono's DataGrid refuses a style added twice: it is added on the first load only.
                If Not GridAutoRasp.TableStyles.Contains(tsAutoR) Then GridAutoRasp.TableStyles.Add(tsAutoR)

                ' Receives the grid, row count, style, number of styled columns and two name/value
                ' pairs built from this method's parameters. This is the only place pRESIDENT_ID
                ' and pOPL_ID are used.
                PosInGrid2(GridAutoRasp, GridsRaspRowCount, _
                           tsAutoR, tsAutoRColumnsCount, "RESIDENT_ID", pRESIDENT_ID, _
                                                         "OPL_ID", pOPL_ID)

            Catch ex As Exception
                ' Any failure in the fill, binding or style setup ends up here, and the message
                ' names the procedure together with the exception text, using the form caption as
                ' the title.
                MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SELECT_RASPRED_VOZV: " & _
                        vbCrLf & ex.Message.ToString(), _
                        Me.Text)
            Finally
                ' The Finally block runs after success and after a caught error alike, so the
                ' shared connection is closed either way before the method returns.
                gConString.Close()
            End Try
        End Sub

    End Class

End Namespace
