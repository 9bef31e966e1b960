' Loads the payments for the saved resident and document that still have an undistributed
' remainder, and shows them in a read-only grid. Rows come from the stored procedure
' U_OPLATA_SELECT_NOTRASPRED into the form's DataSet, and the grid is rebound to that table. On
' the first load a table style is built from the result's columns; later loads reuse it. The grid
' is then handed to PosInGrid2 with the two key values the caller passed, and the row counter
' label is refreshed along the way.
Imports System.Data.SqlClient
Namespace VELVATIX
Partial Public Class FrmRaspSPR_CONFIRMOplata
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reloads the not-distributed grid and passes pRESIDENT_ID and pOPL_ID to PosInGrid2. The
    ''' query itself reads only the form's saved fields, so the parameters affect positioning and
    ''' not which rows are fetched. Shared state read or written here: DS_AutoNotRasp,
    ''' GridsNotRaspRowCount, tsAutoNR and tsAutoNRColumnsCount.
    ''' </summary>
    Private Sub Load_Grid_AutoNotRaspr(ByVal pRESIDENT_ID As Integer, ByVal pOPL_ID As Integer)
        Try
            ' The call is built from RESIDENT_ID_Saved, PD_ID_Saved and intTYPE_PD (sent as
            ' @FLAG_SELECT), so those fields must be set before this runs. Fill opens the
            ' connection if it is closed, and Finally closes it afterwards.
            Dim SqlComm As New SqlDataAdapter("EXECUTE U_OPLATA_SELECT_NOTRASPRED  @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", @PD_ID       = " & PD_ID_Saved.ToString & ", @FLAG_SELECT = " & intTYPE_PD.ToString, gConString)
            ' Fill adds to whatever the table already holds, so the rows from the previous load
            ' are cleared first. DS_AutoNotRasp is never created in this method, so it must
            ' already exist before the first call.
            ' Mono's DataGrid, left bound while its DataSet is emptied and filled, meets the fill's new position before its
            ' new rows and fails inside, and from then on keeps its current row: it is unbound for the refill.
            Me.GridAutoNotRasp.DataSource = Nothing
            DS_AutoNotRasp.Clear()
            SqlComm.Fill(DS_AutoNotRasp, "U_OPLATA")
            ' The count is kept in a form-level field because both the label and PosInGrid2 read
            ' it. It reads the first table, which is the "U_OPLATA" table just filled.
            GridsNotRaspRowCount = DS_AutoNotRasp.Tables(0).Rows.Count
            ' Mono's DataGrid, set to the DataSet alone, drops the columns of the grid's table style: it is bound straight to the table.
            Me.GridAutoNotRasp.SetDataBinding(DS_AutoNotRasp, "U_OPLATA")
            ' Sets the same member again after SetDataBinding, so the grid is left pointing at
            ' "U_OPLATA" and not at the DataSet root.
            Me.GridAutoNotRasp.DataMember = "U_OPLATA"
            ' Shows "current row / total". For example, five rows with the cursor on row index 2
            ' give "3 / 5". An empty result gives "0 / 0".
            Me.LbCountAutoNotRasp.Text = IIf(GridsNotRaspRowCount <= 0, "0", (Me.GridAutoNotRasp.CurrentCell.RowNumber + 1).ToString) & " / " & GridsNotRaspRowCount.ToString

            ' The style is built once per form instance, from the columns of the first result that
            ' reaches here. Later loads skip this block and reuse the style, so a column added to
            ' the procedure's output only gets a style on a new form.
            If tsAutoNR Is Nothing Then
                tsAutoNR = New DataGridTableStyle
                tsAutoNR.AllowSorting = True
                tsAutoNR.ReadOnly = True
                ' The header texts below are still set on each column style, although the header
                ' row is hidden.
                tsAutoNR.ColumnHeadersVisible = False
                tsAutoNR.MappingName = "U_OPLATA"
                tsAutoNR.RowHeadersVisible = True
                ' The header font is built with GDI charset 204 and point units.
                tsAutoNR.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
                tsAutoNR.AlternatingBackColor = Color.LightGray
                tsAutoNR.BackColor = Color.WhiteSmoke
                tsAutoNR.PreferredRowHeight = 16

                Dim i As Integer
                Dim DataGrid_GridString As DataGridTextBoxColumn
                Dim DataGrid_GridBool As DataGridBoolColumn
                Dim col_HeaderText As String = ""

                ' The counter is reset only together with a new style. It then stays equal to the
                ' number of column styles added, which PosInGrid2 receives with the style.
                tsAutoNRColumnsCount = 0
                ' Only names listed in the Select Case get a column style. With a table style
                ' attached, the DataGrid shows only styled columns, so any other column the
                ' procedure returns stays out of view.
                For i = 0 To DS_AutoNotRasp.Tables(0).Columns.Count - 1
                    ' Both a text and a boolean column are created on each pass, and only the one
                    ' matching the column name is added. The other is dropped.
                    DataGrid_GridString = New DataGridTextBoxColumn
                    DataGrid_GridBool = New DataGridBoolColumn

                    DataGrid_GridString.ReadOnly = True
                    DataGrid_GridString.NullText = ""
                    DataGrid_GridString.Alignment = HorizontalAlignment.Left

                    DataGrid_GridBool.ReadOnly = True
                    DataGrid_GridBool.NullText = ""
                    DataGrid_GridBool.Alignment = HorizontalAlignment.Center
                    DataGrid_GridBool.AllowNull = False

                    ' The name is trimmed before matching, and the Select Case compares it
                    ' exactly, so the case must match.
                    col_HeaderText = Trim(DS_AutoNotRasp.Tables(0).Columns(i).ColumnName)
                    Select Case col_HeaderText
                        ' The four key columns (RESIDENT_ID, PS_ID, OPL_DOG_ID, OPL_ID) are styled
                        ' with width 0. This hides them while keeping them in the style, and
                        ' RESIDENT_ID and OPL_ID are the names later given to PosInGrid2.
                        Case "RESIDENT_ID"
                            DataGrid_GridString.HeaderText = "RESIDENT_ID"
                            DataGrid_GridString.MappingName = "RESIDENT_ID"
                            DataGrid_GridString.Width = 0
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        Case "PS_ID"
                            DataGrid_GridString.HeaderText = "PS_ID"
                            DataGrid_GridString.MappingName = "PS_ID"
                            DataGrid_GridString.Width = 0
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        Case "OPL_DOG_ID"
                            DataGrid_GridString.HeaderText = "OPL_DOG_ID"
                            DataGrid_GridString.MappingName = "OPL_DOG_ID"
                            DataGrid_GridString.Width = 0
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        Case "OPL_ID"
                            DataGrid_GridString.HeaderText = "OPL_ID"
                            DataGrid_GridString.MappingName = "OPL_ID"
                            DataGrid_GridString.Width = 0
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        ' MARK is the only boolean column. AllowNull is False, so the check box
                        ' shows two states, not three. The 18-pixel width fits just the box, with
                        ' an empty header.
                        Case "MARK"
                            DataGrid_GridBool.HeaderText = ""
                            DataGrid_GridBool.MappingName = "MARK"
                            DataGrid_GridBool.Width = 18
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridBool)
                            tsAutoNRColumnsCount += 1
                        Case "N_PS"
                            ' CR LF in a header text splits it over two lines, for example "Номер"
                            ' above "ПС".
                            DataGrid_GridString.HeaderText = "Номер" & Chr(13) & Chr(10) & "ПС"
                            DataGrid_GridString.MappingName = "N_PS"
                            DataGrid_GridString.Width = 135
                            ' Right alignment is used for this number and for every amount column.
                            ' Flags, codes and dates are centred, and notes are left-aligned.
                            DataGrid_GridString.Alignment = HorizontalAlignment.Right
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        Case "PRIZ_DR_PS"
                            DataGrid_GridString.HeaderText = "Др." & Chr(13) & Chr(10) & "ПС"
                            DataGrid_GridString.MappingName = "PRIZ_DR_PS"
                            DataGrid_GridString.Width = 35
                            DataGrid_GridString.Alignment = HorizontalAlignment.Center
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        Case "NPP"
                            DataGrid_GridString.HeaderText = "№" & Chr(13) & Chr(10) & "п/п"
                            DataGrid_GridString.MappingName = "NPP"
                            DataGrid_GridString.Width = 50
                            DataGrid_GridString.Alignment = HorizontalAlignment.Center
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        Case "DIRECTION"
                            DataGrid_GridString.HeaderText = "Признак" & Chr(13) & Chr(10) & "платежа"
                            DataGrid_GridString.MappingName = "DIRECTION"
                            DataGrid_GridString.Width = 90
                            DataGrid_GridString.Alignment = HorizontalAlignment.Center
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        Case "KODOP"
                            DataGrid_GridString.HeaderText = "Код валютной" & Chr(13) & Chr(10) & "операции"
                            DataGrid_GridString.MappingName = "KODOP"
                            DataGrid_GridString.Width = 65
                            DataGrid_GridString.Alignment = HorizontalAlignment.Center
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        Case "TYPE"
                            DataGrid_GridString.HeaderText = "Детализация кода" & Chr(13) & Chr(10) & "валютной операции"
                            DataGrid_GridString.MappingName = "TYPE"
                            DataGrid_GridString.Width = 90
                            DataGrid_GridString.Alignment = HorizontalAlignment.Center
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        Case "D_REFER"
                            DataGrid_GridString.HeaderText = "Дата" & Chr(13) & Chr(10) & "платежа"
                            DataGrid_GridString.MappingName = "D_REFER"
                            DataGrid_GridString.Width = 65
                            DataGrid_GridString.Alignment = HorizontalAlignment.Center
                            ' The date is shown as day.month.year with no time, for example
                            ' 05.03.2021.
                            DataGrid_GridString.Format = "dd.MM.yyyy"
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        Case "VALK"
                            DataGrid_GridString.HeaderText = "Валюта цены" & Chr(13) & Chr(10) & "контракта (ВЦК)"
                            DataGrid_GridString.MappingName = "VALK"
                            DataGrid_GridString.Width = 95
                            DataGrid_GridString.Alignment = HorizontalAlignment.Center
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        Case "SUMK"
                            DataGrid_GridString.HeaderText = "Сумма Платежа" & Chr(13) & Chr(10) & "в ВЦК"
                            DataGrid_GridString.MappingName = "SUMK"
                            DataGrid_GridString.Width = 90
                            DataGrid_GridString.Alignment = HorizontalAlignment.Right
                            ' "N2" gives two decimals with group separators taken from the current
                            ' culture. In an invariant culture, 1234.5 shows as "1,234.50".
                            DataGrid_GridString.Format = "N2"
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        Case "SUM_RASPR_ALL"
                            DataGrid_GridString.HeaderText = "Распределённая" & Chr(13) & Chr(10) & "сумма в ВЦК"
                            DataGrid_GridString.MappingName = "SUM_RASPR_ALL"
                            DataGrid_GridString.Width = 110
                            DataGrid_GridString.Alignment = HorizontalAlignment.Right
                            DataGrid_GridString.Format = "N2"
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        Case "SUM_RASPR_THIS_PD"
                            DataGrid_GridString.HeaderText = "Распределённая сумма" & Chr(13) & Chr(10) & "на данный ПД в ВЦК"
                            DataGrid_GridString.MappingName = "SUM_RASPR_THIS_PD"
                            DataGrid_GridString.Width = 150
                            DataGrid_GridString.Alignment = HorizontalAlignment.Right
                            DataGrid_GridString.Format = "N2"
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        Case "D_RASPR_THIS_PD"
                            DataGrid_GridString.HeaderText = "Дата распределения" & Chr(13) & Chr(10) & "на данный ПД"
                            DataGrid_GridString.MappingName = "D_RASPR_THIS_PD"
                            DataGrid_GridString.Width = 120
                            DataGrid_GridString.Alignment = HorizontalAlignment.Center
                            ' This is the only format that includes the time, as hours and
                            ' minutes, for example 05.03.2021 14:07.
                            DataGrid_GridString.Format = "dd.MM.yyyy HH:mm"
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        Case "SUM_OST"
                            DataGrid_GridString.HeaderText = "Остаток в ВЦК"
                            DataGrid_GridString.MappingName = "SUM_OST"
                            DataGrid_GridString.Width = 100
                            DataGrid_GridString.Alignment = HorizontalAlignment.Right
                            DataGrid_GridString.Format = "N2"
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        Case "VALP"
                            DataGrid_GridString.HeaderText = "Код валюты" & Chr(13) & Chr(10) & "платежа"
                            DataGrid_GridString.MappingName = "VALP"
                            DataGrid_GridString.Width = 85
                            DataGrid_GridString.Alignment = HorizontalAlignment.Center
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        Case "SUMP"
                            DataGrid_GridString.HeaderText = "Сумма" & Chr(13) & Chr(10) & "в валюте платежа"
                            DataGrid_GridString.MappingName = "SUMP"
                            DataGrid_GridString.Width = 100
                            DataGrid_GridString.Alignment = HorizontalAlignment.Right
                            DataGrid_GridString.Format = "N2"
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        Case "PRIM"
                            DataGrid_GridString.HeaderText = "Примечание" & Chr(13) & Chr(10) & "(для ВБК)"
                            DataGrid_GridString.MappingName = "PRIM"
                            DataGrid_GridString.Width = 290
                            DataGrid_GridString.Alignment = HorizontalAlignment.Left
                            ' An empty Format leaves the value as its plain string form.
                            DataGrid_GridString.Format = ""
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                        ' PRIM and PRIM_BANK have identical 290-pixel left-aligned styles and
                        ' differ only in their header texts.
                        Case "PRIM_BANK"
                            DataGrid_GridString.HeaderText = "Примечание" & Chr(13) & Chr(10) & "(для нужд Участника ВЭД)"
                            DataGrid_GridString.MappingName = "PRIM_BANK"
                            DataGrid_GridString.Width = 290
                            DataGrid_GridString.Alignment = HorizontalAlignment.Left
                            DataGrid_GridString.Format = ""
                            tsAutoNR.GridColumnStyles.Add(DataGrid_GridString)
                            tsAutoNRColumnsCount += 1
                    End Select
                Next i
            End If

            ' The style is attached before positioning, so PosInGrid2 works with the styled,
            ' hidden-key layout.
            ' Mono's DataGrid refuses a style added twice: it is added on the first load only.
            If Not Me.GridAutoNotRasp.TableStyles.Contains(tsAutoNR) Then Me.GridAutoNotRasp.TableStyles.Add(tsAutoNR)
            ' Positioning runs last, after rebinding and after the style is attached. It receives
            ' the row count, the style with its column count, and the key names RESIDENT_ID and
            ' OPL_ID paired with pRESIDENT_ID and pOPL_ID.
            PosInGrid2(Me.GridAutoNotRasp, GridsNotRaspRowCount, tsAutoNR, tsAutoNRColumnsCount, "RESIDENT_ID", pRESIDENT_ID, "OPL_ID", pOPL_ID)
        Catch ex As Exception
            ' Any failure in the fill, the binding, building the style or positioning is reported
            ' here, with the exception text under a fixed first line and the form's title as the
            ' caption. The method then returns normally.
            MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SELECT_NOTRASPRED: " & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
        Finally
            ' The connection is closed on both success and failure, so the next call starts with
            ' it closed.
            gConString.Close()
        End Try
    End Sub

End Class
End Namespace
