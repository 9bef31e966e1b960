' Refills the hand-distribution grid of the payments block from the stored procedure
' U_OPLATA_SELECT_RASPRED_VOZV and shapes how it is shown. Load_Grid_HandRaspr unbinds the grid,
' clears and fills the shared DataSet DS_HandRasp, and rebinds it. On the first load only, it
' builds the table style tsHandR from the columns of that result. It then calls PosInGrid2 with
' the given resident and payment ids and copies the current row's SUM_RASPR_THIS_VOZV into
' TxtSumCancelRasp. The form fields tsHandR, tsHandRColumnsCount and GridsRaspRowCount outlive
' each call and are shared with PosInGrid2 and GetColNumberByName.
Imports System.Data.SqlClient
Namespace VELVATIX
Partial Public Class FrmRaspOplataOplata
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pRESIDENT_ID and pOPL_ID are used only in the PosInGrid2 call; the query itself is built
    ''' from the form fields RESIDENT_ID_Saved and OPL_ID_Saved, so those must already hold the
    ''' wanted ids before this runs.
    ''' </summary>
    Private Sub Load_Grid_HandRaspr(ByVal pRESIDENT_ID As Integer, _
                        ByVal pOPL_ID As Integer)
        ' =========================================================================
        '   Процедура     : Load_Grid_HandRaspr
        '   Описание      : Процедура Блока Платежи - для создания грида на форме 
        '                   выбранных сумм оплаты и загрузки в него данных 
        ' =========================================================================
        Dim MySQLAdapter As SqlDataAdapter
        ' Index over the result's columns while the style is first built.
        Dim i As Integer
        ' Trimmed column name, compared against the known fields.
        Dim FieldName As String
        ' Column style set up in the current loop pass; a fresh one is made each pass.
        Dim vGridObjCol As DataGridTextBoxColumn

        Try
            ' The ids are written into the EXECUTE text as their ToString values:
            ' RESIDENT_ID_Saved = 12 and OPL_ID_Saved = 345 give "@RESIDENT_ID = 12, @OPL_ID =
            ' 345". gConString is the adapter's connection; Fill opens it if it is closed.
            MySQLAdapter = New SqlDataAdapter("EXECUTE U_OPLATA_SELECT_RASPRED_VOZV " _
                                             & " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString() _
                                             & ", @OPL_ID      = " & OPL_ID_Saved.ToString() _
                                             , gConString)

            ' DS_HandRasp must already exist; it is not created here. Clear drops the rows but
            ' keeps the table schema, so Fill refills the same "U_OPLATA" table.
            ' Mono's DataGrid, left bound while its DataSet is emptied and filled, meets the fill's new position before its
            ' new rows and fails inside, and from then on keeps its current row: it is unbound for the refill.
            GridHandRasp.DataSource = Nothing
            DS_HandRasp.Clear()
            MySQLAdapter.Fill(DS_HandRasp, "U_OPLATA")
            ' The table name here, in Fill and in tsHandR.MappingName must all be "U_OPLATA", or
            ' the style is not applied.
            ' Mono's DataGrid, set to the DataSet alone, drops the columns of the grid's table style: it is bound straight to the table.
            GridHandRasp.SetDataBinding(DS_HandRasp, "U_OPLATA")
            GridHandRasp.DataMember = "U_OPLATA"
            ' Shows "current row / total" with the row counted from one: CurrentCell.RowNumber 2
            ' with GridsRaspRowCount 5 gives "3 / 5", and a zero count gives "0 / 0".
            ' GridsRaspRowCount is read here, before PosInGrid2 is called below.
            LbCountHandRasp.Text = IIf(GridsRaspRowCount = 0, "0", CStr(GridHandRasp.CurrentCell.RowNumber + 1)) & _
                                  " / " & GridsRaspRowCount.ToString

            ' Built only on the first load and reused afterwards, so its columns follow the first
            ' result set; a column the procedure returns later gets no style.
            If tsHandR Is Nothing Then
                tsHandR = New DataGridTableStyle
                tsHandR.AllowSorting = True
                ' The style and each of its columns are read-only, so the grid is used for viewing
                ' and choosing a row, not for editing DS_HandRasp.
                tsHandR.ReadOnly = True
                ' Column headers are turned off, so the HeaderText values set below are kept in
                ' the styles but not drawn.
                tsHandR.ColumnHeadersVisible = False
                tsHandR.MappingName = "U_OPLATA"
                tsHandR.RowHeadersVisible = True
                tsHandR.HeaderFont = _
                         New System.Drawing.Font("Microsoft Sans Serif", 8.25!, _
                            System.Drawing.FontStyle.Bold, _
                            System.Drawing.GraphicsUnit.Point, _
                            CType(204, Byte))
                tsHandR.AlternatingBackColor = System.Drawing.Color.LightGray
                tsHandR.BackColor = System.Drawing.Color.WhiteSmoke
                tsHandR.PreferredRowHeight = 16
                ' Reset before counting; after the loop it equals the number of styles added, and
                ' it is handed with tsHandR to PosInGrid2 and GetColNumberByName.
                tsHandRColumnsCount = 0
                ' Styles are added in the order the columns come back from the procedure, not in
                ' the order of the branches, so a style's index equals its place among the matched
                ' columns. A result column matching no branch gets no style and is not shown while
                ' the style is mapped.
                For i = 0 To DS_HandRasp.Tables(0).Columns.Count - 1
                    vGridObjCol = New DataGridTextBoxColumn
                    vGridObjCol.ReadOnly = True
                    vGridObjCol.NullText = ""
                    vGridObjCol.Alignment = HorizontalAlignment.Left
                    ' Trimmed so that a name padded with spaces still matches the exact
                    ' comparisons that follow.
                    FieldName = Trim(DS_HandRasp.Tables(0).Columns(i).ColumnName)
                    ' RESIDENT_ID, PS_ID and OPL_ID get zero width: hidden from view but still
                    ' present in the style, so they are counted in tsHandRColumnsCount and can be
                    ' looked up by name.
                    If FieldName = "RESIDENT_ID" Then
                        vGridObjCol.HeaderText = "RESIDENT_ID"
                        vGridObjCol.MappingName = "RESIDENT_ID"
                        vGridObjCol.Width = 0
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "PS_ID" Then
                        vGridObjCol.HeaderText = "PS_ID"
                        vGridObjCol.MappingName = "PS_ID"
                        vGridObjCol.Width = 0
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "OPL_ID" Then
                        vGridObjCol.HeaderText = "OPL_ID"
                        vGridObjCol.MappingName = "OPL_ID"
                        vGridObjCol.Width = 0
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "N_PS" Then
                        vGridObjCol.HeaderText = "Номер" & vbCrLf & "ПС"
                        vGridObjCol.MappingName = "N_PS"
                        vGridObjCol.Width = 135
                        vGridObjCol.Alignment = HorizontalAlignment.Right
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "PRIZ_DR_PS" Then
                        vGridObjCol.HeaderText = "Др." & vbCrLf & "ПС"
                        vGridObjCol.MappingName = "PRIZ_DR_PS"
                        vGridObjCol.Width = 35
                        vGridObjCol.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "NPP" Then
                        vGridObjCol.HeaderText = "№" & vbCrLf & "п/п"
                        vGridObjCol.MappingName = "NPP"
                        vGridObjCol.Width = 50
                        vGridObjCol.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "DIRECTION" Then
                        vGridObjCol.HeaderText = "Признак" & vbCrLf & "платежа"
                        vGridObjCol.MappingName = "DIRECTION"
                        vGridObjCol.Width = 90
                        vGridObjCol.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "KODOP" Then
                        vGridObjCol.HeaderText = "Код валютной" & vbCrLf & "операции"
                        vGridObjCol.MappingName = "KODOP"
                        vGridObjCol.Width = 65
                        vGridObjCol.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "TYPE" Then
                        vGridObjCol.HeaderText = "Детализация кода" & vbCrLf & "валютной операции"
                        vGridObjCol.MappingName = "TYPE"
                        vGridObjCol.Width = 90
                        vGridObjCol.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "D_REFER" Then
                        vGridObjCol.HeaderText = "Дата" & vbCrLf & "платежа"
                        vGridObjCol.MappingName = "D_REFER"
                        vGridObjCol.Width = 65
                        vGridObjCol.Alignment = HorizontalAlignment.Center
                        ' Day.month.year with two-digit day and month.
                        vGridObjCol.Format = "dd.MM.yyyy"
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "VALK" Then
                        vGridObjCol.HeaderText = "Валюта цены" & vbCrLf & "контракта (ВЦК)"
                        vGridObjCol.MappingName = "VALK"
                        vGridObjCol.Width = 95
                        vGridObjCol.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "SUMK" Then
                        vGridObjCol.HeaderText = "Сумма Платежа" & vbCrLf & "в ВЦК"
                        vGridObjCol.MappingName = "SUMK"
                        vGridObjCol.Width = 90
                        vGridObjCol.Alignment = HorizontalAlignment.Right
                        ' N2 shows two decimals with the current culture's group separator, so
                        ' 1234.5 appears as "1,234.50" under an English culture.
                        vGridObjCol.Format = "N2"
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "SUM_RASPR_ALL" Then
                        vGridObjCol.HeaderText = "Распределённая" & vbCrLf & "сумма в ВЦК"
                        vGridObjCol.MappingName = "SUM_RASPR_ALL"
                        vGridObjCol.Width = 110
                        vGridObjCol.Alignment = HorizontalAlignment.Right
                        vGridObjCol.Format = "N2"
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "SUM_RASPR_THIS_VOZV" Then
                        vGridObjCol.HeaderText = "Распределённая сумма" & vbCrLf & "на данный Возврат в ВЦК"
                        vGridObjCol.MappingName = "SUM_RASPR_THIS_VOZV"
                        vGridObjCol.Width = 150
                        vGridObjCol.Alignment = HorizontalAlignment.Right
                        vGridObjCol.Format = "N2"
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "D_RASPR_THIS_VOZV" Then
                        vGridObjCol.HeaderText = "Дата распределения" & vbCrLf & "на данный Возврат"
                        vGridObjCol.MappingName = "D_RASPR_THIS_VOZV"
                        vGridObjCol.Width = 120
                        vGridObjCol.Alignment = HorizontalAlignment.Center
                        ' Date plus 24-hour time to the minute.
                        vGridObjCol.Format = "dd.MM.yyyy HH:mm"
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "SUM_OST" Then
                        vGridObjCol.HeaderText = "Остаток в ВЦК"
                        vGridObjCol.MappingName = "SUM_OST"
                        vGridObjCol.Width = 100
                        vGridObjCol.Alignment = HorizontalAlignment.Right
                        vGridObjCol.Format = "N2"
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "VALP" Then
                        vGridObjCol.HeaderText = "Код валюты" & vbCrLf & "платежа"
                        vGridObjCol.MappingName = "VALP"
                        vGridObjCol.Width = 85
                        vGridObjCol.Alignment = HorizontalAlignment.Center
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "SUMP" Then
                        vGridObjCol.HeaderText = "Сумма" & vbCrLf & "в валюте платежа"
                        vGridObjCol.MappingName = "SUMP"
                        vGridObjCol.Width = 100
                        vGridObjCol.Alignment = HorizontalAlignment.Right
                        vGridObjCol.Format = "N2"
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "PRIM" Then
                        vGridObjCol.HeaderText = "Примечание" & vbCrLf & "(для ВБК)"
                        vGridObjCol.MappingName = "PRIM"
                        vGridObjCol.Width = 290
                        vGridObjCol.Alignment = HorizontalAlignment.Left
                        ' An empty format leaves the note text unchanged.
                        vGridObjCol.Format = ""
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    ElseIf FieldName = "PRIM_BANK" Then
                        vGridObjCol.HeaderText = "Примечание" & vbCrLf & "(для нужд Участника ВЭД)"
                        vGridObjCol.MappingName = "PRIM_BANK"
                        vGridObjCol.Width = 290
                        vGridObjCol.Alignment = HorizontalAlignment.Left
                        vGridObjCol.Format = ""
                        tsHandR.GridColumnStyles.Add(vGridObjCol)
                        tsHandRColumnsCount += 1
                    End If
                Next
            End If

            ' Mono's DataGrid refuses a style added twice: it is added on the first load only.
            If Not GridHandRasp.TableStyles.Contains(tsHandR) Then GridHandRasp.TableStyles.Add(tsHandR)
            ' Runs only after the style is attached and its column count final, since it receives
            ' tsHandR and tsHandRColumnsCount; the two name/value pairs hand over the hidden id
            ' columns together with the ids this method was given.
            Call PosInGrid2(GridHandRasp, GridsRaspRowCount, _
                           tsHandR, tsHandRColumnsCount, _
                           "RESIDENT_ID", pRESIDENT_ID, _
                           "OPL_ID", pOPL_ID)
            ' Cleared first so that an empty result leaves the box blank rather than keeping the
            ' previous sum.
            TxtSumCancelRasp.Text = ""
            If DS_HandRasp.Tables(0).Rows.Count > 0 Then
                ' Reads the cell at the current row and at the style index of SUM_RASPR_THIS_VOZV;
                ' this matches the grid column because grid columns follow the style order built
                ' above. It comes after PosInGrid2, so the sum belongs to the row current after
                ' that call.
                TxtSumCancelRasp.Text = (GridHandRasp.Item(GridHandRasp.CurrentRowIndex, _
                                                                  GetColNumberByName(tsHandR, tsHandRColumnsCount, "SUM_RASPR_THIS_VOZV"))).ToString
            End If


        Catch ex As Exception
            ' Any failure in filling, binding or building the style lands here and is shown with
            ' the full exception text under the form's caption.
            Call MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SELECT_RASPRED_VOZV: " _
                        & vbCrLf & ex.ToString, Me.Text)
        Finally
            ' Runs on success and failure alike, so the shared connection is closed after each
            ' load whether or not Fill left it open.
            gConString.Close()
        End Try
    End Sub

End Class
End Namespace
