' Shows one of several document tables from the DSXml data set in the single grid GridDoc, and
' keeps the row counter and the preview button in step with it. Each FillGrid method unbinds
' GridDoc and rebinds it to one named table. It then rebuilds the shared table style ts with
' header, width, alignment and format settings for the column names it recognises, and attaches ts
' to the grid. It also resets GridDocCount, LbCount and BtnPreviewDoc. The click handlers choose
' which table is shown, and the grid's paint, current-cell and double-click handlers keep the
' selection and counter current or start a preview.
Namespace VELVATIX
Partial Public Class FrmUnload
    Inherits System.Windows.Forms.Form

#Region " Ęíîďęč, ăđčä, ńňđîęŕ ńîńňî˙íč˙ "

#End Region

    'Ďđîńěîňđ çŕăîëîâęîâ Ńďđŕâîę î ÂŔ
    Private Sub FillGrid_SPR_VAL_OPR()
        Dim Col As Integer
        Dim Column As DataGridBoolColumn
        Dim ColumnCaption As DataGridTextBoxColumn

        ' Every step is inside one Try, so any failure reports through MsgError and still reaches
        ' the Finally that closes gConString.
        Try
            GridDoc.CaptionVisible = True
            GridDoc.CaptionText = "Справки о валютных операциях"
            ' The counter, row total and preview button are cleared before loading, so if an
            ' exception follows they stay blank and disabled rather than describing the previously
            ' shown table.
            LbCount.Text = ""
            GridDocCount = 0
            BtnPreviewDoc.Enabled = False
            ' GridDoc is unbound and its styles dropped before rebinding, so the style built for
            ' the previous table is never applied while the new table is attached.
            GridDoc.DataSource = Nothing
            GridDoc.TableStyles.Clear()
            ' If DSXml has no table of this name, Tables returns Nothing and the grid stays empty;
            ' the Columns access in the loop below then throws, and the Catch reports it.
            GridDoc.DataSource = DSXml.Tables("U_SPR_VAL_OPR")
            ' ts and tsColumnsCount are form-level state shared with the other FillGrid methods,
            ' so both are reset here and the column styles of whatever table was shown last are
            ' discarded.
            tsColumnsCount = 0
            ts.GridColumnStyles.Clear()
            ts.AllowSorting = False 'áĺç ńîđňčđîâęč
            ts.ReadOnly = True 'đĺäŕęňčđîâŕíčĺ çŕďđĺůĺíî
            ts.ColumnHeadersVisible = True 'âčäčěîńňü çŕăîëîâęîâ
            ' A DataGrid applies a table style only when its MappingName equals the bound table's
            ' name, so this must match the table passed to DataSource above.
            ts.MappingName = "U_SPR_VAL_OPR"
            ts.RowHeadersVisible = True

            'Ńňčëü
            ts.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))  'Řđčôň çŕăîëîâęŕ
            ts.AlternatingBackColor = System.Drawing.Color.LightGray    'Ôîí 1 ęîëîíęč
            ts.BackColor = System.Drawing.Color.WhiteSmoke              'Îáůčé ôîí
            ts.PreferredRowHeight = 19                                  'Âűńîňŕ ńňđîęč

            ' Every column of the table is visited, but a style is created only for the names
            ' listed in the Select Case. Because ts then holds explicit column styles, the grid
            ' shows only those columns, in table-column order, and any unlisted column stays
            ' hidden.
            For Col = 0 To DSXml.Tables("U_SPR_VAL_OPR").Columns.Count - 1
                ' A new column style is created on each pass because a style object can belong to
                ' only one GridColumnStyles collection. It is added only when its name matches a
                ' case below.
                ColumnCaption = New DataGridTextBoxColumn()
                Column = New DataGridBoolColumn()
                'Îáů őŕđŕ-ęč Č ęîëîíîę
                ColumnCaption.ReadOnly = True
                ' An empty NullText makes DBNull cells show blank instead of the grid's default
                ' null marker.
                ColumnCaption.NullText = ""
                ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Left
                'Îáů őŕđŕ-ęč Č ęîëîíîę
                Column.ReadOnly = True
                Column.NullText = ""
                Column.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                Column.AllowNull = False

                ' The column name is trimmed before matching, but each case then sets MappingName
                ' to the literal name. Binding works only when the data column's real name equals
                ' that literal.
                Select Case DSXml.Tables("U_SPR_VAL_OPR").Columns.Item(Col).ColumnName.Trim
                    Case "SPR_ID"
                        ' vbCrLf splits a header into stacked lines, so the header height grows
                        ' with the number of parts; narrow columns such as this 50-pixel one
                        ' depend on that to stay readable.
                        ColumnCaption.HeaderText = "№ " & vbCrLf & "справки"
                        ColumnCaption.MappingName = "SPR_ID"
                        ColumnCaption.Width = 50
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "D_PRED"
                        ColumnCaption.HeaderText = "Дата " & vbCrLf & "справки"
                        ColumnCaption.MappingName = "D_PRED"
                        ColumnCaption.Width = 70
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ' The format applies to date values, which show as two-digit day,
                        ' two-digit month and four-digit year separated by dots; values of other
                        ' types are shown unformatted.
                        ColumnCaption.Format = "dd.MM.yyyy"
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "NPP"
                        ColumnCaption.HeaderText = "№ " & vbCrLf & "строки" & vbCrLf & "в справке"
                        ColumnCaption.MappingName = "NPP"
                        ColumnCaption.Width = 50
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "N_UVED"
                        ColumnCaption.HeaderText = "Номер" & vbCrLf & "расчётного" & vbCrLf & "или иного документа"
                        ColumnCaption.MappingName = "N_UVED"
                        ColumnCaption.Width = 130
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "D_UVED"
                        ColumnCaption.HeaderText = "Дата" & vbCrLf & "расчётного" & vbCrLf & "или иного документа"
                        ColumnCaption.MappingName = "D_UVED"
                        ColumnCaption.Width = 70
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ColumnCaption.Format = "dd.MM.yyyy"
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "SCHET__N_SCHET"
                        ColumnCaption.HeaderText = "Номер " & vbCrLf & "счёта"
                        ColumnCaption.MappingName = "SCHET__N_SCHET"
                        ColumnCaption.Width = 100
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "KODS_IN_BANK"
                        ColumnCaption.HeaderText = "Кодд страны" & vbCrLf & "банка-нерезидента"
                        ColumnCaption.MappingName = "KODS_IN_BANK"
                        ColumnCaption.Width = 110
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "D_SPR"
                        ColumnCaption.HeaderText = "Дата" & vbCrLf & "операции"
                        ColumnCaption.MappingName = "D_SPR"
                        ColumnCaption.Width = 70
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ColumnCaption.Format = "dd.MM.yyyy"
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "DIRECTION"
                        ColumnCaption.HeaderText = "Признак" & vbCrLf & "платежа"
                        ColumnCaption.MappingName = "DIRECTION"
                        ColumnCaption.Width = 80
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "KODOP"
                        ColumnCaption.HeaderText = "Код вида" & vbCrLf & "валютной" & vbCrLf & "операции"
                        ColumnCaption.MappingName = "KODOP"
                        ColumnCaption.Width = 100
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "VALP"
                        ColumnCaption.HeaderText = "Код" & vbCrLf & "валюты" & vbCrLf & "операции"
                        ColumnCaption.MappingName = "VALP"
                        ColumnCaption.Width = 80
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "SUMP"
                        ColumnCaption.HeaderText = "Сумма" & vbCrLf & "операции"
                        ColumnCaption.MappingName = "SUMP"
                        ' With N2, a stored 1234.5 displays as 1,234.50 under a culture using
                        ' comma grouping; separators follow the current culture, and right
                        ' alignment lines up the decimal places.
                        ColumnCaption.Format = "N2"
                        ColumnCaption.Width = 100
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Right
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "VALK"
                        ColumnCaption.HeaderText = "Код" & vbCrLf & "валюты цены" & vbCrLf & "контракта"
                        ColumnCaption.MappingName = "VALK"
                        ColumnCaption.Width = 80
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "SUMK"
                        ColumnCaption.HeaderText = "Сумма" & vbCrLf & "в валюте " & vbCrLf & "цены контракта"
                        ColumnCaption.MappingName = "SUMK"
                        ColumnCaption.Format = "N2"
                        ColumnCaption.Width = 100
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Right
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "D_PRED_BANK"
                        ColumnCaption.HeaderText = "Дата" & vbCrLf & "представления " & vbCrLf & "справки в Банк"
                        ColumnCaption.MappingName = "D_PRED_BANK"
                        ColumnCaption.Width = 70
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ColumnCaption.Format = "dd.MM.yyyy"
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "PS__N_PS"
                        ColumnCaption.HeaderText = "Номер" & vbCrLf & "Паспорта" & vbCrLf & "сделки"
                        ColumnCaption.MappingName = "PS__N_PS"
                        ColumnCaption.Width = 140
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Right
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "N_DOG"
                        ColumnCaption.HeaderText = "Номер" & vbCrLf & "договора" & vbCrLf & "(контракта)"
                        ColumnCaption.MappingName = "N_DOG"
                        ColumnCaption.Width = 140
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Left
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "D_DOG"
                        ColumnCaption.HeaderText = "Дата" & vbCrLf & "договора" & vbCrLf & "(контракта)"
                        ColumnCaption.MappingName = "D_DOG"
                        ColumnCaption.Width = 140
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ColumnCaption.Format = "dd.MM.yyyy"
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "KOR"
                        ColumnCaption.HeaderText = "Признак" & vbCrLf & "корректировки"
                        ColumnCaption.MappingName = "KOR"
                        ColumnCaption.Width = 80
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                End Select
            Next

            ' TableStyles rejects a second style with the same MappingName, so the collection is
            ' cleared again before ts is added; this also covers anything attached between the
            ' earlier clear and here.
            GridDoc.TableStyles.Clear()
            GridDoc.TableStyles.Add(ts)
            ' The total is the full row count of the bound table, not only the rows that have a
            ' styled column.
            GridDocCount = DSXml.Tables("U_SPR_VAL_OPR").Rows.Count
            ' The counter reads current row over total: with 25 rows and the first row current,
            ' CurrentRowIndex is 0 and the label shows 1 / 25. With no rows it shows 0 / 0. IIf
            ' evaluates both branches, so the row index is read even when it is not used.
            LbCount.Text = IIf(GridDocCount = 0, "0", (GridDoc.CurrentRowIndex + 1).ToString) & " / " & GridDocCount.ToString
            ' Preview is enabled only when the table has at least one row; for an empty table it
            ' stays disabled from the reset above.
            If GridDocCount > 0 Then BtnPreviewDoc.Enabled = True

        Catch ex As Exception
            ' The form's own Text is passed as the second argument, and the exception message is
            ' appended on a new line after the fixed description.
            MsgError("Ошибка при просмотре Справок о ВО." & vbCrLf & _
                               ex.Message.ToString(), Text)
        Finally
            ' The Finally runs on success and on error alike, so gConString is closed after every
            ' grid refill, whichever path was taken.
            gConString.Close()
        End Try
    End Sub

    'Ďđîńěîňđ çŕăîëîâęîâ Ńďđŕâîę î ďîńňóďëĺíčč âŕëţňű ĐÔ
    Private Sub FillGrid_SPR_RUB()
        Dim Col As Integer
        Dim Column As DataGridBoolColumn
        Dim ColumnCaption As DataGridTextBoxColumn

        ' The method follows the same reset, bind, style-building and counter sequence as
        ' FillGrid_SPR_VAL_OPR, but binds U_SPR_RUB and recognises its own set of columns, such as
        ' D_ZACH, SUM_RUB and SUM_VALK.
        Try
            GridDoc.CaptionVisible = True
            GridDoc.CaptionText = "Справки о поступлении валюты РФ"
            LbCount.Text = ""
            GridDocCount = 0
            BtnPreviewDoc.Enabled = False
            GridDoc.DataSource = Nothing
            GridDoc.TableStyles.Clear()
            GridDoc.DataSource = DSXml.Tables("U_SPR_RUB")
            tsColumnsCount = 0
            ' ts is shared with the other grid, so this clear removes the column styles left from
            ' the previously displayed table, which may have been the currency-operations table.
            ts.GridColumnStyles.Clear()
            ts.AllowSorting = False 'áĺç ńîđňčđîâęč
            ts.ReadOnly = True 'đĺäŕęňčđîâŕíčĺ çŕďđĺůĺíî
            ts.ColumnHeadersVisible = True 'âčäčěîńňü çŕăîëîâęîâ
            ' This must equal the name used in DataSource above, or the grid ignores ts and shows
            ' every column with default formatting.
            ts.MappingName = "U_SPR_RUB"
            ts.RowHeadersVisible = True

            'Ńňčëü
            ts.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))  'Řđčôň çŕăîëîâęŕ
            ts.AlternatingBackColor = System.Drawing.Color.LightGray    'Ôîí 1 ęîëîíęč
            ts.BackColor = System.Drawing.Color.WhiteSmoke              'Îáůčé ôîí
            ts.PreferredRowHeight = 19                                  'Âűńîňŕ ńňđîęč

            For Col = 0 To DSXml.Tables("U_SPR_RUB").Columns.Count - 1
                ColumnCaption = New DataGridTextBoxColumn()
                Column = New DataGridBoolColumn()
                'Îáů őŕđŕ-ęč Č ęîëîíîę
                ColumnCaption.ReadOnly = True
                ColumnCaption.NullText = ""
                ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Left
                'Îáů őŕđŕ-ęč Č ęîëîíîę
                Column.ReadOnly = True
                Column.NullText = ""
                Column.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                Column.AllowNull = False

                ' Columns such as KODS_IN_BANK or SUMP, recognised by the other method, have no
                ' case here, so they stay hidden even if present in this table.
                Select Case DSXml.Tables("U_SPR_RUB").Columns.Item(Col).ColumnName.Trim
                    Case "SPR_ID"
                        ColumnCaption.HeaderText = "№ " & vbCrLf & "справки"
                        ColumnCaption.MappingName = "SPR_ID"
                        ColumnCaption.Width = 50
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "D_PRED"
                        ColumnCaption.HeaderText = "Дата " & vbCrLf & "справки"
                        ColumnCaption.MappingName = "D_PRED"
                        ColumnCaption.Width = 70
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ColumnCaption.Format = "dd.MM.yyyy"
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "NPP"
                        ColumnCaption.HeaderText = "№ " & vbCrLf & "строки" & vbCrLf & "в справке"
                        ColumnCaption.MappingName = "NPP"
                        ColumnCaption.Width = 50
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "D_ZACH"
                        ColumnCaption.HeaderText = "Дата" & vbCrLf & "зачисления"
                        ColumnCaption.MappingName = "D_ZACH"
                        ColumnCaption.Width = 80
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ColumnCaption.Format = "dd.MM.yyyy"
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "SCHET__N_SCHET"
                        ColumnCaption.HeaderText = "Номер " & vbCrLf & "счёта"
                        ColumnCaption.MappingName = "SCHET__N_SCHET"
                        ColumnCaption.Width = 100
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "KODOP"
                        ColumnCaption.HeaderText = "Код вида" & vbCrLf & "валютной" & vbCrLf & "операции"
                        ColumnCaption.MappingName = "KODOP"
                        ColumnCaption.Width = 100
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    ' The rouble amount and the contract-currency amount use the same N2 format,
                    ' width and right alignment, so both amount columns line up when shown side by
                    ' side.
                    Case "SUM_RUB"
                        ColumnCaption.HeaderText = "Сумма" & vbCrLf & "платежа" & vbCrLf & "в рублях"
                        ColumnCaption.MappingName = "SUM_RUB"
                        ColumnCaption.Format = "N2"
                        ColumnCaption.Width = 100
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Right
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "VALK"
                        ColumnCaption.HeaderText = "Код" & vbCrLf & "валюты цены" & vbCrLf & "контракта"
                        ColumnCaption.MappingName = "VALK"
                        ColumnCaption.Width = 80
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "SUM_VALK"
                        ColumnCaption.HeaderText = "Сумма" & vbCrLf & "в валюте " & vbCrLf & "цены контракта"
                        ColumnCaption.MappingName = "SUM_VALK"
                        ColumnCaption.Format = "N2"
                        ColumnCaption.Width = 100
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Right
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "D_PRED_BANK"
                        ColumnCaption.HeaderText = "Дата" & vbCrLf & "представления " & vbCrLf & "справки в Банк"
                        ColumnCaption.MappingName = "D_PRED_BANK"
                        ColumnCaption.Width = 70
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Center
                        ColumnCaption.Format = "dd.MM.yyyy"
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                    Case "PS__N_PS"
                        ColumnCaption.HeaderText = "Номер" & vbCrLf & "Паспорта" & vbCrLf & "сделки"
                        ColumnCaption.MappingName = "PS__N_PS"
                        ColumnCaption.Width = 140
                        ColumnCaption.Alignment = System.Windows.Forms.HorizontalAlignment.Right
                        ts.GridColumnStyles.Add(ColumnCaption)
                        tsColumnsCount = tsColumnsCount + 1
                End Select
            Next

            ' The clear before the add again prevents a duplicate-MappingName error when this
            ' table was the one displayed last.
            GridDoc.TableStyles.Clear()
            GridDoc.TableStyles.Add(ts)
            ' The total and counter are recomputed exactly as in the other method, so the label
            ' and preview button behave the same for this table.
            GridDocCount = DSXml.Tables("U_SPR_RUB").Rows.Count
            LbCount.Text = IIf(GridDocCount = 0, "0", (GridDoc.CurrentRowIndex + 1).ToString) & " / " & GridDocCount.ToString
            If GridDocCount > 0 Then BtnPreviewDoc.Enabled = True

        Catch ex As Exception
            ' The message text differs from the other method only in the document type it names.
            MsgError("Ошибка при просмотре Справок о ПВРФ." & vbCrLf & _
                               ex.Message.ToString(), Text)
        Finally
            ' gConString is closed on every exit here as well.
            gConString.Close()
        End Try
    End Sub

#Region " Ęíîďęč, ăđčä, ńňđîęŕ ńîńňî˙íč˙ "

    ''' <summary>
    ''' Clicking this button refills GridDoc through FillGrid_PS.
    ''' </summary>
    Private Sub btnShowPS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnShowPS.Click
        FillGrid_PS()
    End Sub

    ''' <summary>
    ''' The grid repaints often, and each paint selects the current row again so it stays
    ''' highlighted after scrolling, refilling or focus changes.
    ''' </summary>
    Private Sub GridDoc_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridDoc.Paint
        ' CurrentRowIndex is -1 when the grid has no current row, such as an empty or unbound
        ' table; the guard keeps Select from receiving a negative index.
        If GridDoc.CurrentRowIndex >= 0 Then
            GridDoc.Select(GridDoc.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Moving between cells or rows recomputes the counter with the same formula used after a fill,
    ''' so the label follows the current row; for example, moving to the third of 25 rows shows 3 /
    ''' 25.
    ''' </summary>
    Private Sub GridDoc_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridDoc.CurrentCellChanged
        LbCount.Text = IIf(GridDocCount = 0, "0", (GridDoc.CurrentRowIndex + 1).ToString) & " / " & GridDocCount.ToString
    End Sub

#End Region

    ''' <summary>
    ''' Clicking this button refills GridDoc through FillGrid_SPR_CONFIRM.
    ''' </summary>
    Private Sub btnShowSPR_CONFIRM_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnShowSPR_CONFIRM.Click
        FillGrid_SPR_CONFIRM()
    End Sub

    ''' <summary>
    ''' Clicking this button rebuilds GridDoc for the currency-operation certificates table.
    ''' </summary>
    Private Sub btnShowSPR_VAL_OPR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnShowSPR_VAL_OPR.Click
        FillGrid_SPR_VAL_OPR()
    End Sub

    ''' <summary>
    ''' Clicking this button rebuilds GridDoc for the table bound in FillGrid_SPR_RUB.
    ''' </summary>
    Private Sub btnShowSPR_RUB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnShowSPR_RUB.Click
        FillGrid_SPR_RUB()
    End Sub

    ''' <summary>
    ''' A double-click calls PreviewDoc directly, without checking BtnPreviewDoc.Enabled or the row
    ''' count, so it also runs when the grid is empty.
    ''' </summary>
    Private Sub GridDoc_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles GridDoc.DoubleClick
        PreviewDoc()
    End Sub

End Class
End Namespace
