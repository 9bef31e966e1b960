' Loads a grid of payment rows on this form from one stored-procedure call and formats it for
' display. Rows are filled into DS_AutoRasp, then the grid is rebound and a row-counter label is
' refreshed. On the first load only, a read-only table style is built from the returned columns,
' giving each known column a width, alignment and format; later loads reuse that style. The query
' is keyed by the form fields RESIDENT_ID_Saved and PD_ID_Saved. Errors go to a message box, and
' the shared connection is closed in every case.
Imports VELVATIX.GLOBAL
Imports System.Data.SqlClient

Imports CrystalDecisions
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

Imports System.Math
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic


Namespace VELVATIX
Partial Public Class FrmRaspSPR_CONFIRMOplata
    Inherits System.Windows.Forms.Form

#Region " Заполнение DataGrid "
    Private Sub Load_Grid_AutoRaspr(ByVal pRESIDENT_ID As Integer, ByVal pOPL_ID As Integer)
        Try
            Dim Grids_Cmd As SqlDataAdapter
            ' The adapter is given the shared connection without opening it. Fill opens a closed
            ' connection for the call and returns it to its earlier state.
            Grids_Cmd = New SqlDataAdapter("EXECUTE U_OPLATA_SELECT_RASPRED " _
                                         & " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                           ", @PD_ID      = " & PD_ID_Saved.ToString _
                                           , gConString)
            ' Clearing first stops a reload from appending rows to the old ones. DS_AutoRasp must
            ' already be created, or this line throws into the Catch below.
            ' Mono's DataGrid, left bound while its DataSet is emptied and filled, meets the fill's new position before its
            ' new rows and fails inside, and from then on keeps its current row: it is unbound for the refill.
            GridAutoRasp.DataSource = Nothing
            DS_AutoRasp.Clear()
            ' On the first call Fill creates the U_OPLATA table, with its columns taken from the
            ' result set; later calls add rows to the emptied table. The next line reads
            ' Tables(0), which is this table as long as it is the only one in DS_AutoRasp.
            Grids_Cmd.Fill(DS_AutoRasp, "U_OPLATA")
            ' GridsRaspRowCount is form state, read by the counter label below and passed to
            ' PosInGrid2.
            GridsRaspRowCount = DS_AutoRasp.Tables(0).Rows.Count
            ' Grid 
            ' Mono's DataGrid, set to the DataSet alone, drops the columns of the grid's table style: it is bound straight to the table.
            GridAutoRasp.SetDataBinding(DS_AutoRasp, "U_OPLATA")
            GridAutoRasp.DataMember = "U_OPLATA"
            ' The label shows the current row, counted from 1, over the total. With 12 rows and
            ' the cursor on row 0 it reads "1 / 12"; with no rows it reads "0 / 0". It is set
            ' before PosInGrid2 runs, so it reflects the cell current right after binding.
            LbCountAutoRasp.Text = IIf(GridsRaspRowCount <= 0, "0", (GridAutoRasp.CurrentCell.RowNumber + 1).ToString) & " / " & GridsRaspRowCount.ToString
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If tsAutoR Is Nothing Then
                ' The style is built only while tsAutoR is Nothing, so the columns of the first
                ' fill fix it for the life of the form. A column added to the procedure's result
                ' later gets no style unless tsAutoR is reset.
                tsAutoR = New DataGridTableStyle()
                tsAutoR.AllowSorting = True
                tsAutoR.ReadOnly = True
                ' Column headers are hidden, so the two-line HeaderText values set below are not
                ' drawn in this grid; only the row headers show.
                tsAutoR.ColumnHeadersVisible = False
                ' MappingName must equal the table name used in Fill and SetDataBinding. Otherwise
                ' the grid ignores this style and falls back to default columns.
                tsAutoR.MappingName = "U_OPLATA"
                '''''''''''''''''''''''''''''''''''''
                tsAutoR.RowHeadersVisible = True
                tsAutoR.HeaderFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
                '''''''''''''''''''''''''''''''''''''
                tsAutoR.AlternatingBackColor = Color.LightGray
                tsAutoR.BackColor = Color.WhiteSmoke
                tsAutoR.PreferredRowHeight = 16
                ' The counter is reset only together with a new style, so it always equals the
                ' number of column styles added to tsAutoR. It is passed to PosInGrid2.
                tsAutoRColumnsCount = 0
                Dim iCol As Integer
                Dim ctr2 As DataGridTextBoxColumn
                Dim [cbool] As DataGridBoolColumn
                Dim ColName As String
                ' The loop follows the table's column order, so the on-screen column order comes
                ' from the procedure's result, not from the order of the branches. A column whose
                ' name matches no branch gets no style and is not shown, because a table style
                ' displays only the columns it lists.
                For iCol = 0 To DS_AutoRasp.Tables(0).Columns.Count - 1
                    ' Both a text column and a bool column are made on every pass; only the one
                    ' the matching branch adds is used.
                    ctr2 = New DataGridTextBoxColumn
                    [cbool] = New DataGridBoolColumn
                    'Other Columns
                    ctr2.ReadOnly = True
                    ctr2.NullText = ""
                    ctr2.Alignment = HorizontalAlignment.Left
                    '
                    [cbool].ReadOnly = True
                    [cbool].NullText = ""
                    [cbool].Alignment = HorizontalAlignment.Center
                    [cbool].AllowNull = False
                    ' Trim drops any spaces around the column name before the exact comparisons
                    ' below.
                    ColName = Trim(DS_AutoRasp.Tables(0).Columns(iCol).ColumnName)
                    If ColName = "RESIDENT_ID" Then
                        ctr2.HeaderText = "RESIDENT_ID"
                        ctr2.MappingName = "RESIDENT_ID"
                        ' A width of 0 keeps an ID column in the style, and so in the bound row,
                        ' while it takes no screen space. RESIDENT_ID, PS_ID and OPL_ID are all
                        ' kept this way.
                        ctr2.Width = 0
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1
                    ElseIf ColName = "PS_ID" Then
                        ctr2.HeaderText = "PS_ID"
                        ctr2.MappingName = "PS_ID"
                        ctr2.Width = 0
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1

                    ElseIf ColName = "OPL_ID" Then
                        ctr2.HeaderText = "OPL_ID"
                        ctr2.MappingName = "OPL_ID"
                        ctr2.Width = 0
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1

                        '''''''''''''''''''''''''''''''''''''''''
                    ElseIf ColName = "MARK" Then
                        [cbool].HeaderText = ""
                        ' MARK is the only column drawn as a check box. With AllowNull False it
                        ' has just two states, and it is centred in an 18-pixel column.
                        [cbool].MappingName = "MARK"
                        [cbool].Width = 18
                        tsAutoR.GridColumnStyles.Add([cbool])
                        tsAutoRColumnsCount += 1
                        '''''''''''''''''''''''''''''
                    ElseIf ColName = "N_PS" Then
                        ' CR LF splits the header text over two lines, as in every multi-line
                        ' header below.
                        ctr2.HeaderText = "Номер" & Chr(13) & Chr(10) & "ПС"
                        ctr2.MappingName = "N_PS"
                        ctr2.Width = 135
                        ctr2.Alignment = HorizontalAlignment.Right
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1

                    ElseIf ColName = "PRIZ_DR_PS" Then
                        ctr2.HeaderText = "Др." & Chr(13) & Chr(10) & "ПС"
                        ctr2.MappingName = "PRIZ_DR_PS"
                        ctr2.Width = 35
                        ctr2.Alignment = HorizontalAlignment.Center
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1

                    ElseIf ColName = "NPP" Then
                        ctr2.HeaderText = "№" & Chr(13) & Chr(10) & "п/п"
                        ctr2.MappingName = "NPP"
                        ctr2.Width = 50
                        ctr2.Alignment = HorizontalAlignment.Center
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1

                    ElseIf ColName = "DIRECTION" Then
                        ctr2.HeaderText = "Признак" & Chr(13) & Chr(10) & "платежа"
                        ctr2.MappingName = "DIRECTION"
                        ctr2.Width = 90
                        ctr2.Alignment = HorizontalAlignment.Center
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1
                    ElseIf ColName = "KODOP" Then
                        ctr2.HeaderText = "Код валютной" & Chr(13) & Chr(10) & _
                                          "операции"
                        ctr2.MappingName = "KODOP"
                        ctr2.Width = 65
                        ctr2.Alignment = HorizontalAlignment.Center
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1
                    ElseIf ColName = "TYPE" Then
                        ctr2.HeaderText = "Детализация кода" & Chr(13) & Chr(10) & _
                                          "валютной операции"
                        ctr2.MappingName = "TYPE"
                        ctr2.Width = 90
                        ctr2.Alignment = HorizontalAlignment.Center
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1
                    ElseIf ColName = "D_REFER" Then
                        ctr2.HeaderText = "Дата" & Chr(13) & Chr(10) & "платежа"
                        ctr2.MappingName = "D_REFER"
                        ctr2.Width = 65
                        ctr2.Alignment = HorizontalAlignment.Center
                        ' The format applies to DateTime values, giving a two-digit day, a
                        ' two-digit month and a four-digit year separated by dots.
                        ctr2.Format = "dd.MM.yyyy"
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1
                    ElseIf ColName = "VALK" Then
                        ctr2.HeaderText = "Валюта цены" & Chr(13) & Chr(10) & "контракта (ВЦК)"
                        ctr2.MappingName = "VALK"
                        ctr2.Width = 95
                        ctr2.Alignment = HorizontalAlignment.Center
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1

                    ElseIf ColName = "SUMK" Then
                        ctr2.HeaderText = "Сумма Платежа" & Chr(13) & Chr(10) & "в ВЦК"
                        ctr2.MappingName = "SUMK"
                        ctr2.Width = 90
                        ctr2.Alignment = HorizontalAlignment.Right
                        ' N2 shows two decimals with group separators. For example, 1234.5 appears
                        ' as 1,234.50 under a culture that uses comma groups and a decimal point.
                        ' SUMK, SUM_RASPR_ALL, SUM_RASPR_THIS_PD, SUM_OST and SUMP all use this
                        ' format.
                        ctr2.Format = "N2"
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1

                    ElseIf ColName = "SUM_RASPR_ALL" Then
                        ctr2.HeaderText = "Распределённая" & Chr(13) & Chr(10) & "сумма в ВЦК"
                        ctr2.MappingName = "SUM_RASPR_ALL"
                        ctr2.Width = 110
                        ctr2.Alignment = HorizontalAlignment.Right
                        ctr2.Format = "N2"
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1
                    ElseIf ColName = "SUM_RASPR_THIS_PD" Then
                        ctr2.HeaderText = "Распределённая сумма" & Chr(13) & Chr(10) & "на данный ПД в ВЦК"
                        ctr2.MappingName = "SUM_RASPR_THIS_PD"
                        ctr2.Width = 150
                        ctr2.Alignment = HorizontalAlignment.Right
                        ctr2.Format = "N2"
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1
                    ElseIf ColName = "D_RASPR_THIS_PD" Then
                        ctr2.HeaderText = "Дата распределения" & Chr(13) & Chr(10) & "на данный ПД"
                        ctr2.MappingName = "D_RASPR_THIS_PD"
                        ctr2.Width = 120
                        ctr2.Alignment = HorizontalAlignment.Center
                        ' Unlike D_REFER, this column also shows the time, on a 24-hour clock.
                        ctr2.Format = "dd.MM.yyyy HH:mm"
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1
                    ElseIf ColName = "SUM_OST" Then
                        ctr2.HeaderText = "Остаток в ВЦК"
                        ctr2.MappingName = "SUM_OST"
                        ctr2.Width = 100
                        ctr2.Alignment = HorizontalAlignment.Right
                        ctr2.Format = "N2"
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1
                    ElseIf ColName = "VALP" Then
                        ctr2.HeaderText = "Код валюты" & Chr(13) & Chr(10) & "платежа"
                        ctr2.MappingName = "VALP"
                        ctr2.Width = 85
                        ctr2.Alignment = HorizontalAlignment.Center
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1
                    ElseIf ColName = "SUMP" Then
                        ctr2.HeaderText = "Сумма" & Chr(13) & Chr(10) & "в валюте платежа"
                        ctr2.MappingName = "SUMP"
                        ctr2.Width = 100
                        ctr2.Alignment = HorizontalAlignment.Right
                        ctr2.Format = "N2"
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1
                    ElseIf ColName = "PRIM" Then
                        ctr2.HeaderText = "Примечание" & Chr(13) & Chr(10) & "(для ВБК)"
                        ctr2.MappingName = "PRIM"
                        ctr2.Width = 290
                        ctr2.Alignment = HorizontalAlignment.Left
                        ' An empty Format shows the value's default text.
                        ctr2.Format = ""
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1

                    ElseIf ColName = "PRIM_BANK" Then
                        ctr2.HeaderText = "Примечание" & Chr(13) & Chr(10) & "(для нужд Участника ВЭД)"
                        ctr2.MappingName = "PRIM_BANK"
                        ctr2.Width = 290
                        ctr2.Alignment = HorizontalAlignment.Left
                        ctr2.Format = ""
                        tsAutoR.GridColumnStyles.Add(ctr2)
                        tsAutoRColumnsCount += 1
                    End If
                Next
            End If
            ' The style is added after DataSource and DataMember are set.
            ' Mono's DataGrid refuses a style added twice: it is added on the first load only.
            If Not GridAutoRasp.TableStyles.Contains(tsAutoR) Then GridAutoRasp.TableStyles.Add(tsAutoR)
            ' After the style is attached, PosInGrid2 receives the grid, the row count, the style,
            ' the styled-column count and the two column-name/value pairs built from the
            ' parameters.
            PosInGrid2(GridAutoRasp, GridsRaspRowCount, tsAutoR, tsAutoRColumnsCount, "RESIDENT_ID", pRESIDENT_ID, "OPL_ID", pOPL_ID)
        Catch ex As Exception
            ' Any exception from building the command, filling, binding or styling lands here. The
            ' message names the procedure and adds the exception text, with the form's caption as
            ' title. If Fill fails, the grid stays unbound, because DataSource was already set to
            ' Nothing.
            MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SELECT_RASPRED: " & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
        Finally
            ' The shared connection is closed whether or not the load succeeded. Closing a
            ' SqlConnection that is already closed has no effect.
            gConString.Close()
        End Try
    End Sub
#End Region
End Class
End Namespace
