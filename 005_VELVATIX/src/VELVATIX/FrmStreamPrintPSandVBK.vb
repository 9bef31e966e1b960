' Lets the user filter a list of PS records, tick rows, and send the PS and/or VBK forms for the
' ticked rows to a printer or to files in a chosen folder. On load, three filter combos are filled
' through VK, each with a leading "< все >" entry, and then FillGrid runs. FillGrid calls DefParam
' to copy the filter controls into the s* fields, runs U_PS_LIST_PRINT, and rebuilds the shared
' table style `ts` together with `tsColumnsCount`. Column positions are found later by name
' through that style, and `Count` caches the row count that every row loop relies on.
' MakeStreamPrint validates the options, then walks the ticked rows and calls FrmReportViewer once
' per chosen document kind and output.
Namespace VELVATIX
Public Class FrmStreamPrintPSandVBK
    Inherits System.Windows.Forms.Form

#Region " Поля для классового тсостояния"
    '======================================================================================
    Dim ts As New DataGridTableStyle
    ''' <summary>
    ''' Number of column styles FillGrid added to `ts`; it is passed with `ts` to
    ''' TSGrids.GetColNumberByName for every by-name column lookup, so it must be reset whenever the
    ''' style is rebuilt.
    ''' </summary>
    Dim tsColumnsCount As Integer = 0
    ''' <summary>
    ''' Rows here line up with cmbResidents items shifted by one, because item 0 of the combo is the
    ''' "&lt; все &gt;" entry; DefParam and the bank handlers rely on that offset.
    ''' </summary>
    Dim DS_Residents As New DataSet
    ''' <summary>
    ''' Parallel to cmbBanks with the same one-item offset; read by DefParam for BANK_ID and by
    ''' cmbBanks_SelectedIndexChanged for REGNB.
    ''' </summary>
    Dim DS_Banks As New DataSet
    ''' <summary>
    ''' Holds either an ID or the literal text "NULL"; FillGrid pastes it straight into the command
    ''' text, so the word NULL becomes an SQL null.
    ''' </summary>
    Dim sRESIDENT_ID As String = ""
    Dim sBANK_ID As String = ""
    ''' <summary>
    ''' Set by DefParam from the radio buttons to "NULL", "2" or "1" and inserted into the command
    ''' text as is.
    ''' </summary>
    Dim sTYPE_CLOSE As String = ""
    Dim sTYPE_PS As String = ""
    Dim sN_PS_BEG As String = ""
    Dim sN_PS_END As String = ""
    ''' <summary>
    ''' The four date fields keep the raw trimmed text of the date boxes; FillGrid turns non-empty
    ''' ones into SQL literals through Common.FormatDateForSQL.
    ''' </summary>
    Dim sD_KONTR_C As String = ""
    Dim sD_KONTR_PO As String = ""
    Dim sD_CLOSE_C As String = ""
    Dim sD_CLOSE_PO As String = ""
    ''' <summary>
    ''' Row count of the last successful FillGrid; the select, print and counter code loop from 0 to
    ''' Count - 1, so it must match what the grid shows.
    ''' </summary>
    Dim Count As Integer = 0
    ''' <summary>
    ''' Placeholder shown in the PS-number hint labels until a bank is picked; chars 1-4 and 6-9 are
    ''' shown, skipping the slash at position 5.
    ''' </summary>
    Dim strRegNumBank As String = "xxxx/xxxx"
    ''' <summary>
    ''' Lower and upper type digits shown in the hint labels; with no contract kind chosen they show
    ''' the full span "1" to "9", otherwise both equal the chosen digit.
    ''' </summary>
    Dim strTypePS1 As String = "1"
    Dim strTypePS2 As String = "9"
    ''' <summary>
    ''' Public and Shared, so the values set during printing are visible outside this form instance;
    ''' FillFileName sets FileName and MakeStreamPrint sets Path.
    ''' </summary>
    Public Shared FileName As String = ""
    Public Shared Path As String = ""
    '======================================================================================
#End Region

    ''' <summary>
    ''' The three lists load in sequence, and any nonzero return from the VK call makes the handler
    ''' clear that combo and return at once. Later combos and the grid are then left unloaded; for
    ''' example, a residents failure also disables btnFindResident and skips FillGrid. The output
    ''' folder box is pre-filled only when [GLOBAL].gPathStreamPrint names an existing directory.
    ''' </summary>
    Private Sub FrmStreamPrintPSandVBK_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '============================================
        Dim Retu01 As Integer
        '=====
        cmbResidents.Items.Clear()
        ' Added before the real items so that index 0 means "no filter"; every SelectedIndex - 1
        ' lookup into the datasets depends on this.
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()
        ' DS_Residents is cleared first so its rows stay aligned with the freshly added combo
        ' items.
        Retu01 = VK.Read_Residents(cmbResidents, DS_Residents)
        If Not Retu01 = 0 Then
            cmbResidents.Items.Clear()
            btnFindResident.Enabled = False
            Exit Sub
        Else
            ' Selecting index 0 makes DefParam send NULL for this filter on the first FillGrid.
            cmbResidents.SelectedIndex = 0
        End If
        '=====
        cmbBanks.Items.Clear()
        cmbBanks.Items.Add("< все >")
        Retu01 = VK.Read_Banks_DS(cmbBanks, DS_Banks)
        If Not Retu01 = 0 Then
            cmbBanks.Items.Clear()
            Exit Sub
        Else
            cmbBanks.SelectedIndex = 0
        End If
        '=====
        cmbKodContract.Items.Clear()
        cmbKodContract.Items.Add("< все >")
        Retu01 = VK.Vid_KontrRead(cmbKodContract, 0)
        If Not Retu01 = 0 Then
            cmbKodContract.Items.Clear()
            Exit Sub
        Else
            cmbKodContract.SelectedIndex = 0
        End If
        '=====
        If System.IO.Directory.Exists([GLOBAL].gPathStreamPrint) Then tbPathToFile.Text = [GLOBAL].gPathStreamPrint
        '=====
        FillGrid()
        '============================================
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch every time it runs. The filters are read by DefParam, the
    ''' procedure result goes into a new DataSet, and the shared table style is cleared and refilled
    ''' so that only the known columns appear in the grid. On an exception the message is shown and
    ''' the grid, `ts` and `Count` keep whatever state they reached. The Finally block closes the
    ''' shared connection and restores the cursor on both paths.
    ''' </summary>
    Private Sub FillGrid()
        '=========================================================================================
        Dim Adapter As SqlClient.SqlDataAdapter
        Dim ds2 As New DataSet
        Dim i As Integer
        Dim gridDatagridBoolColumn As DataGridBoolColumn
        Dim gridDatagridTextBoxColumn As DataGridTextBoxColumn
        Dim textCol As String
        '=======================

        Me.Cursor = Cursors.WaitCursor
        '=========================================================================================

        ' Определяем значения переменных условий отбора
        ' =====================================================================================================================================
        DefParam()

        ' Заполняем данными грид
        ' =====================================================================================================================================
        Try
            ' The text filters are passed as parameters, while the IDs and TYPE_CLOSE are inlined.
            ' Each date is inlined as the literal from Common.FormatDateForSQL, or as NULL when
            ' its box is empty. For example, with no resident, bank or type chosen and no numbers
            ' entered, the text reads "@RESIDENT_ID = NULL, @BANK_ID = NULL, @TYPE = NULL,
            ' @N_PS_BEG = NULL, …".
            Adapter = New SqlClient.SqlDataAdapter("EXECUTE U_PS_LIST_PRINT  " & _
                                                   "@USER_ID            = @USER_ID_VAL, " & _
                                                   " @RESIDENT_ID     =  " & sRESIDENT_ID & _
                                                   ",  @BANK_ID         =  " & sBANK_ID & _
                                                   ",  @TYPE            =  " & IIf(sTYPE_PS.Trim.Length > 0, "@TYPE_VAL", "NULL") & _
                                                   ",  @N_PS_BEG        =  " & IIf(sN_PS_BEG.Trim.Length > 0, "@N_PS_BEG_VAL", "NULL") & _
                                                   ",  @N_PS_END        =  " & IIf(sN_PS_END.Trim.Length > 0, "@N_PS_END_VAL", "NULL") & _
                                                   ",  @D_KONTR_BEG     =  " & IIf(sD_KONTR_C.Trim.Length > 0, Common.FormatDateForSQL(sD_KONTR_C), "NULL") & _
                                                   ",  @D_KONTR_END     =  " & IIf(sD_KONTR_PO.Trim.Length > 0, Common.FormatDateForSQL(sD_KONTR_PO), "NULL") & _
                                                   ",  @D_CLOSE_BEG     =  " & IIf(sD_CLOSE_C.Trim.Length > 0, Common.FormatDateForSQL(sD_CLOSE_C), "NULL") & _
                                                   ",  @D_CLOSE_END     =  " & IIf(sD_CLOSE_PO.Trim.Length > 0, Common.FormatDateForSQL(sD_CLOSE_PO), "NULL") & _
                                                   ",  @TYPE_CLOSE      =  " & sTYPE_CLOSE _
                                                   , gConString)
            ' All four parameters are always added; the IIf choices above decide which of the
            ' @…_VAL names the command text actually references.
            Adapter.SelectCommand.Parameters.AddWithValue("@USER_ID_VAL", [GLOBAL].gAppUserName.Trim())
            Adapter.SelectCommand.Parameters.AddWithValue("@TYPE_VAL", sTYPE_PS)
            Adapter.SelectCommand.Parameters.AddWithValue("@N_PS_BEG_VAL", sN_PS_BEG)
            Adapter.SelectCommand.Parameters.AddWithValue("@N_PS_END_VAL", sN_PS_END)
            Adapter.Fill(ds2, "PRINT_DOC")
            GridPrintDoc.TableStyles.Clear()
            GridPrintDoc.DataSource = ds2
            GridPrintDoc.DataMember = "PRINT_DOC"
            ' Count is taken from the first table before the counter label reads CurrentCell, so
            ' with zero rows the label shows "0 / 0" instead of a row number.
            Count = ds2.Tables(0).Rows.Count
            ' The counter reads "current row + 1 / total", for example "1 / 25" right after a load
            ' that returns 25 rows.
            LbCount.Text = IIf(Count = 0, "0", (GridPrintDoc.CurrentCell.RowNumber + 1).ToString()).ToString & " / " & Count.ToString
            ' The style and its counter are reset together; if only one were reset, the by-name
            ' lookups would search stale column styles.
            tsColumnsCount = 0
            ts.GridColumnStyles.Clear()
            ts.AllowSorting = True
            ts.ReadOnly = True
            ts.ColumnHeadersVisible = True
            ' The style only applies because MappingName equals the table name "PRINT_DOC" that
            ' the grid's DataMember was given just above.
            ts.MappingName = "PRINT_DOC"
            ts.RowHeadersVisible = True
            ts.HeaderFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, 204)
            ts.AlternatingBackColor = Color.LightGray
            ts.BackColor = Color.WhiteSmoke
            ts.PreferredRowHeight = 19
            With ds2
                ' Styles are added in the order the columns arrive from the procedure, so the
                ' positions later returned by name lookups follow the result-set order. Columns
                ' not named below get no style and are not shown.
                For i = 0 To .Tables(0).Columns.Count - 1
                    gridDatagridTextBoxColumn = New DataGridTextBoxColumn
                    gridDatagridBoolColumn = New DataGridBoolColumn
                    gridDatagridTextBoxColumn.ReadOnly = True
                    gridDatagridTextBoxColumn.NullText = ""
                    gridDatagridTextBoxColumn.Alignment = HorizontalAlignment.Left
                    gridDatagridBoolColumn.ReadOnly = True
                    gridDatagridBoolColumn.NullText = ""
                    gridDatagridBoolColumn.Alignment = HorizontalAlignment.Center
                    gridDatagridBoolColumn.AllowNull = False
                    textCol = .Tables(0).Columns.Item(i).ColumnName.Trim
                    If textCol = "RESIDENT_ID" Then
                        gridDatagridTextBoxColumn.HeaderText = "RESIDENT_ID"
                        gridDatagridTextBoxColumn.MappingName = "RESIDENT_ID"
                        ' Width 0 keeps RESIDENT_ID in the style, so it can be looked up by name
                        ' and read during printing, without being visible; PS_ID below is handled
                        ' the same way.
                        gridDatagridTextBoxColumn.Width = 0
                        ts.GridColumnStyles.Add(gridDatagridTextBoxColumn)
                        tsColumnsCount += 1
                    ElseIf textCol = "PS_ID" Then
                        gridDatagridTextBoxColumn.HeaderText = "PS_ID"
                        gridDatagridTextBoxColumn.MappingName = "PS_ID"
                        gridDatagridTextBoxColumn.Width = 0
                        ts.GridColumnStyles.Add(gridDatagridTextBoxColumn)
                        tsColumnsCount += 1
                    ElseIf textCol = "MARK" Then
                        ' MARK is the tick box the user toggles; AllowNull = False above keeps it
                        ' to two states, and MakeStreamPrint prints only the rows where it is
                        ' True.
                        gridDatagridBoolColumn.HeaderText = ""
                        gridDatagridBoolColumn.MappingName = "MARK"
                        gridDatagridBoolColumn.Width = 30
                        ts.GridColumnStyles.Add(gridDatagridBoolColumn)
                        tsColumnsCount += 1
                    ElseIf textCol = "N_PS" Then
                        gridDatagridTextBoxColumn.HeaderText = "Номер" & vbNewLine & "ПС"
                        gridDatagridTextBoxColumn.MappingName = "N_PS"
                        gridDatagridTextBoxColumn.Width = 140
                        gridDatagridTextBoxColumn.Alignment = HorizontalAlignment.Right
                        ts.GridColumnStyles.Add(gridDatagridTextBoxColumn)
                        tsColumnsCount += 1
                    ElseIf textCol = "N_KONTR" Then
                        gridDatagridTextBoxColumn.HeaderText = "Номер" & vbNewLine & "контракта"
                        gridDatagridTextBoxColumn.MappingName = "N_KONTR"
                        gridDatagridTextBoxColumn.Width = 90
                        gridDatagridTextBoxColumn.Alignment = HorizontalAlignment.Left
                        ts.GridColumnStyles.Add(gridDatagridTextBoxColumn)
                        tsColumnsCount += 1
                    ElseIf textCol = "D_KONTR" Then
                        gridDatagridTextBoxColumn.HeaderText = "Дата" & vbNewLine & "подписания" & vbNewLine & "контракта"
                        gridDatagridTextBoxColumn.MappingName = "D_KONTR"
                        gridDatagridTextBoxColumn.Width = 70
                        gridDatagridTextBoxColumn.Alignment = HorizontalAlignment.Center
                        gridDatagridTextBoxColumn.Format = "dd.MM.yyyy"
                        ts.GridColumnStyles.Add(gridDatagridTextBoxColumn)
                        tsColumnsCount += 1
                    ElseIf textCol = "KVALK" Then
                        gridDatagridTextBoxColumn.HeaderText = "Код" & vbNewLine & "валюты цены" & vbNewLine & "контракта"
                        gridDatagridTextBoxColumn.MappingName = "KVALK"
                        gridDatagridTextBoxColumn.Width = 80
                        gridDatagridTextBoxColumn.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(gridDatagridTextBoxColumn)
                        tsColumnsCount += 1
                    ElseIf textCol = "SUMK" Then
                        gridDatagridTextBoxColumn.HeaderText = "Сумма" & vbNewLine & "контракта"
                        gridDatagridTextBoxColumn.MappingName = "SUMK"
                        gridDatagridTextBoxColumn.Format = "N"
                        gridDatagridTextBoxColumn.Width = 80
                        gridDatagridTextBoxColumn.Alignment = HorizontalAlignment.Right
                        ' This second assignment replaces the "N" set above, so sums are shown
                        ' with two decimals.
                        gridDatagridTextBoxColumn.Format = "N2"
                        ts.GridColumnStyles.Add(gridDatagridTextBoxColumn)
                        tsColumnsCount += 1
                    ElseIf textCol = "D_CLOSE" Then
                        gridDatagridTextBoxColumn.HeaderText = "Дата" & vbNewLine & "закрытия" & vbNewLine & "ПС"
                        gridDatagridTextBoxColumn.MappingName = "D_CLOSE"
                        gridDatagridTextBoxColumn.Width = 70
                        gridDatagridTextBoxColumn.Alignment = HorizontalAlignment.Center
                        gridDatagridTextBoxColumn.Format = "dd.MM.yyyy"
                        ts.GridColumnStyles.Add(gridDatagridTextBoxColumn)
                        tsColumnsCount += 1
                    End If
                Next
            End With

            ' Cleared again so that only this one style is registered, even if the grid's style
            ' collection changed after the earlier clear.
            Me.GridPrintDoc.TableStyles.Clear()
            Me.GridPrintDoc.TableStyles.Add(ts)
        Catch ex As Exception
            ' Exit Sub here still runs the Finally block, so the connection is closed and the
            ' cursor restored.
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_LIST_PRINT: " & vbNewLine & ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            ' Runs on success and failure alike, closing the shared connection the adapter used.
            gConString.Close()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current filter controls into the s* fields that FillGrid builds its command from;
    ''' FillGrid always calls it first. Empty filters become "NULL" for the ID and close-type fields
    ''' and an empty string for the rest, because FillGrid treats those two kinds differently.
    ''' </summary>
    Public Sub DefParam()
        '
        ' Оеределяем значения переменных условий отбора
        ' =====================================================================================================================================

        ' Заполняем ID Резидента
        '========================
        If cmbResidents.SelectedIndex > 0 Then
            ' SelectedIndex - 1 skips the "< все >" entry; for example, the third combo item
            ' (index 2) maps to row 1 of DS_Residents.
            sRESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID").ToString.Trim
        Else
            sRESIDENT_ID = "NULL"
        End If

        ' Заполняем ID Банка
        '========================
        If cmbBanks.SelectedIndex > 0 Then
            sBANK_ID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1).Item("BANK_ID").ToString.Trim
        Else
            sBANK_ID = "NULL"
        End If
        '=====================================================================================================================================
        If RadiobtnAllPS.Checked Then
            ' These three checks are independent; the radio buttons allow only one to be checked,
            ' so exactly one value is set when one is selected.
            sTYPE_CLOSE = "NULL"
        End If
        If RadiobtnOpenPS.Checked Then
            sTYPE_CLOSE = "2"
        End If
        If RadiobtnClosePS.Checked Then
            sTYPE_CLOSE = "1"
        End If
        '=====================================================================================================================================
        ' Заполняем Тип ПС
        '========================
        If cmbKodContract.SelectedIndex > 0 Then
            ' Only the first character of the item text is used as the type, for example "1" from
            ' an item whose text starts with "1".
            sTYPE_PS = Mid(cmbKodContract.Text.Trim, 1, 1)
        Else
            sTYPE_PS = ""
        End If
        '=====================================================================================================================================
        ' Заполняем диапазон номеров ПС
        '===============================
        If tbN_PS_BEG.Text.Trim.Length > 0 Then
            ' The untrimmed text is stored, while the emptiness test uses the trimmed text; the
            ' date fields below store the trimmed text instead.
            sN_PS_BEG = tbN_PS_BEG.Text
        Else
            sN_PS_BEG = ""
        End If

        If tbN_PS_END.Text.Trim.Length > 0 Then
            sN_PS_END = tbN_PS_END.Text
        Else
            sN_PS_END = ""
        End If

        '=====================================================================================================================================
        ' Заполняем диапазон дат подписания контракта
        '=============================================
        If tbD_KONTR_C.Text.Trim.Length > 0 Then
            sD_KONTR_C = tbD_KONTR_C.Text.Trim
        Else
            sD_KONTR_C = ""
        End If
        If tbD_KONTR_PO.Text.Trim.Length > 0 Then
            sD_KONTR_PO = tbD_KONTR_PO.Text.Trim
        Else
            sD_KONTR_PO = ""
        End If
        '=====================================================================================================================================
        ' Заполняем диапазон дат закрытия ПС
        '====================================
        If tbD_CLOSE_C.Text.Trim.Length > 0 Then
            sD_CLOSE_C = tbD_CLOSE_C.Text.Trim
        Else
            sD_CLOSE_C = ""
        End If
        If tbD_CLOSE_PO.Text.Trim.Length > 0 Then
            sD_CLOSE_PO = tbD_CLOSE_PO.Text.Trim
        Else
            sD_CLOSE_PO = ""
        End If
        '=====================================================================================================================================

    End Sub

    ''' <summary>
    ''' FindInCmb receives the residents combo to search; the bank button at the end of the file
    ''' does the same for cmbBanks.
    ''' </summary>
    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        FindInCmb(cmbResidents, True)
    End Sub

    Private Sub BtnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFilter.Click
        ' The grid is reloaded only when the ranges pass Check, so a bad range leaves the current
        ' list and ticks untouched.
        If Check() Then
            FillGrid()
        End If
    End Sub

    ''' <summary>
    ''' Returns False and focuses the offending box at the first bad range, otherwise True. Each
    ''' range is tested only when both ends are filled, so a one-sided range always passes.
    ''' </summary>
    Private Function Check() As Boolean
        Dim Retuu As Boolean = False
        ' PS numbers are compared as text, not as numbers, so equal-length values such as
        ' "00000120" and "00000045" order as expected.
        If tbN_PS_BEG.Text.Trim.Length > 0 And tbN_PS_END.Text.Trim.Length > 0 AndAlso (tbN_PS_BEG.Text > tbN_PS_END.Text) Then
            Beep()
            MsgBox("Неверный диапазон номеров ПС (1-8 разряд).", MsgBoxStyle.Exclamation, Me.Text)
            tbN_PS_BEG.Focus()
            Exit Function
        End If
        '=====================================================================================================================================
        If tbD_KONTR_C.Text.Trim.Length > 0 And tbD_KONTR_PO.Text.Trim.Length > 0 Then
            ' Dates are compared through FormatDateForEqual rather than as typed text, so two
            ' dates written in the box format compare in calendar order.
            If FormatDateForEqual(tbD_KONTR_C.Text) > FormatDateForEqual(tbD_KONTR_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Me.Text)
                tbD_KONTR_C.Focus()
                Exit Function
            End If
        End If
        '=====================================================================================================================================
        If tbD_CLOSE_C.Text.Trim.Length > 0 And tbD_CLOSE_PO.Text.Trim.Length > 0 Then
            If FormatDateForEqual(tbD_CLOSE_C.Text) > FormatDateForEqual(tbD_CLOSE_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Me.Text)
                tbD_CLOSE_C.Focus()
                Exit Function
            End If
        End If
        '=====================================================================================================================================
        Retuu = True
        Return Retuu
    End Function

    ''' <summary>
    ''' Resets every filter to its "all" state and reloads the grid. The combos are reset only when
    ''' they hold items, because a failed load in FrmStreamPrintPSandVBK_Load leaves them empty and
    ''' setting SelectedIndex 0 on an empty list would throw.
    ''' </summary>
    Private Sub BtnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClear.Click

        '=====================================================================================================================================
        If cmbResidents.Items.Count > 0 Then cmbResidents.SelectedIndex = 0
        If cmbBanks.Items.Count > 0 Then cmbBanks.SelectedIndex = 0
        If cmbKodContract.Items.Count > 0 Then cmbKodContract.SelectedIndex = 0
        tbN_PS_BEG.Text = ""
        tbN_PS_END.Text = ""
        tbD_KONTR_C.Text = ""
        tbD_KONTR_PO.Text = ""
        tbD_CLOSE_C.Text = ""
        ' The close-date boxes are re-enabled explicitly because choosing "open" disables them.
        ' Checking RadiobtnAllPS below also re-enables them through its handler.
        tbD_CLOSE_C.Enabled = True
        tbD_CLOSE_PO.Text = ""
        tbD_CLOSE_PO.Enabled = True
        RadiobtnAllPS.Checked = True
        '=====================================================================================================================================
        FillGrid()
        '=====================================================================================================================================

    End Sub

    ''' <summary>
    ''' Locks the form's main controls for the length of the print run so that the grid and filters
    ''' cannot change under the row loop. The Finally block unlocks them even if MakeStreamPrint
    ''' throws.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        BtnFilter.Enabled = False
        BtnClear.Enabled = False
        GridPrintDoc.Enabled = False
        btnPrint.Enabled = False
        BtnExit.Enabled = False
        Cursor.Current = Cursors.WaitCursor
        Try
            '================
            Call MakeStreamPrint()
            '================
        Finally
            BtnFilter.Enabled = True
            BtnClear.Enabled = True
            GridPrintDoc.Enabled = True
            btnPrint.Enabled = True
            BtnExit.Enabled = True
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before anything is printed: a document kind, an output mode, and for file
    ''' output an existing folder are required, and at least one row must be ticked. After a
    ''' confirmation it walks the rows 0 to Count - 1 and, for each ticked row, calls the contract
    ''' or credit report methods once per chosen kind and output. Mode 1 is passed for the printer
    ''' and 2 for a file. A failure in FillFileName stops the loop at once, so earlier rows stay
    ''' printed and no success message is shown.
    ''' </summary>
    Private Sub MakeStreamPrint()
        '=======================================================================================================
        Dim i As Integer = 0
        Dim retu02 As Integer = 0
        Dim Mark As Integer = 0
        Dim dirPath As String = ""
        '=======================================================================================================
        If ChkPrintPS.Checked = False And ChkPrintVBK.Checked = False Then
            ' Either check box is enough; with both ticked, each row produces both document kinds.
            MsgInf("Выберите вид документов для печати.", Me.Text)
            ChkPrintPS.Focus()
            Exit Sub
        End If
        If ChkPrintToPrinter.Checked = False And ChkPrintToFile.Checked = False Then
            MsgInf("Выберите способ печати.", Me.Text)
            ChkPrintToPrinter.Focus()
            Exit Sub
        End If
        ' The folder is checked only for file output; printer-only runs ignore tbPathToFile.
        If ChkPrintToFile.Checked = True Then
            '=======
            If tbPathToFile.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Укажите путь к каталогу с файлами.", MsgBoxStyle.Exclamation, Me.Text)
                tbPathToFile.Focus()
                Exit Sub
            End If
            '=======
            Try
                ' A trailing backslash is removed before probing, so "D:\Out\" and "D:\Out" are
                ' tested the same way.
                dirPath = ""
                If tbPathToFile.Text.Substring(tbPathToFile.Text.Trim.Length - 1, 1) = "\" Then
                    dirPath = tbPathToFile.Text.Trim.Substring(0, tbPathToFile.Text.Trim.Length - 1)
                Else
                    dirPath = tbPathToFile.Text.Trim
                End If
                ' An exception while probing is treated as a folder that was not found.
                If Len(Trim(Dir(dirPath, FileAttribute.Directory))) = 0 Then
                    Beep()
                    MsgBox("Указанный каталог не найден.", MsgBoxStyle.Information, Me.Text)
                    tbPathToFile.Focus()
                    Exit Sub
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Указанный каталог не найден.", MsgBoxStyle.Information, Me.Text)
                tbPathToFile.Focus()
                Exit Sub
            End Try
        End If
        '==================================================================================
        '=== Проверка наличия выбранных ПС
        '==================================================================================
        For i = 0 To Count - 1
            ' The MARK position is looked up by name in the current style, so it still works if
            ' the procedure returns the columns in another order.
            If Convert.ToBoolean(GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "MARK"))) = True Then
                Mark = Mark + 1
            End If
        Next
        '===
        If Count = 0 Or Mark = 0 Then
            ' Count = 0 is tested separately because the loop above then never runs and Mark stays
            ' 0.
            MsgInf("Не выбраны документы для печати.", Me.Text)
            Exit Sub
        End If
        '==================================================================================
        '=== Подтверждение печати
        '==================================================================================
        retu02 = MsgBox("Выбрано " & Mark.ToString & " ПС." & vbNewLine & "Вы действительно хотите продолжить печать документов ?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, Me.Text)
        ' A MsgBox result of 1 is OK; any other answer skips the whole run without a message.
        If retu02 = 1 Then
            '==================================================================================
            '=== Выполнение печати
            '==================================================================================
            For i = 0 To Count - 1
                If Convert.ToBoolean(GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "MARK"))) = True Then
                    If ChkPrintToFile.Checked = True Then
                        ' The file name is rebuilt for each ticked row from that row's RESIDENT_ID
                        ' and PS_ID; an empty result means FillFileName has already shown an
                        ' error.
                        FillFileName(GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "RESIDENT_ID")), GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "PS_ID")))
                        If FileName.Length = 0 Then Exit Sub
                        ' Path always ends up with exactly one trailing backslash, for example
                        ' "D:\Out" becomes "D:\Out\".
                        If tbPathToFile.Text.Trim.Substring(tbPathToFile.Text.Trim.Length - 1, 1) <> "\" Then
                            Path = tbPathToFile.Text.Trim & "\"
                        Else
                            Path = tbPathToFile.Text.Trim
                        End If
                    End If
                    ' The N_PS value picks the branch: when VK.IsNumberPSKontract returns True the
                    ' contract reports are used, otherwise the credit reports.
                    Dim Numbps As String = GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "N_PS"))
                    If VK.IsNumberPSKontract(Numbps) Then
                        ' КОНТРАКТ
                        ' ========
                        If ChkPrintPS.Checked = True And ChkPrintToPrinter.Checked = True Then
                            ' Each of the four checks below is independent, so with both kinds and
                            ' both outputs ticked a row makes four calls.
                            FrmReportViewer.Print_Contract(1, GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "RESIDENT_ID")), _
                                                              GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "PS_ID")), _
                                                              GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "N_PS")))
                        End If
                        ' In this file-output call only the grid values are passed; Path and
                        ' FileName reach the VBK calls below as arguments.
                        If ChkPrintPS.Checked = True And ChkPrintToFile.Checked = True Then
                            FrmReportViewer.Print_Contract(2, GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "RESIDENT_ID")), _
                                                              GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "PS_ID")), _
                                                              GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "N_PS")))
                        End If
                        If ChkPrintVBK.Checked = True And ChkPrintToPrinter.Checked = True Then
                            ' The printer variant gets empty strings where the file variant gets
                            ' Path and FileName.
                            FrmReportViewer.Print_VBK1_KONTRAKT(1, GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "RESIDENT_ID")), _
                                                                   GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "PS_ID")), _
                                                                   "", _
                                                                   "")
                        End If
                        If ChkPrintVBK.Checked = True And ChkPrintToFile.Checked = True Then
                            FrmReportViewer.Print_VBK1_KONTRAKT(2, GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "RESIDENT_ID")), _
                                                                   GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "PS_ID")), _
                                                                   Path, _
                                                                   FileName)
                        End If
                    Else
                        ' КРЕДИТ
                        ' ======
                        If ChkPrintPS.Checked = True And ChkPrintToPrinter.Checked = True Then
                            ' The credit branch mirrors the contract branch call for call, using
                            ' Print_Credit and Print_VBK_KREDIT.
                            FrmReportViewer.Print_Credit(1, GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "RESIDENT_ID")), _
                                                            GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "PS_ID")), _
                                                            GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "N_PS")))
                        End If
                        If ChkPrintPS.Checked = True And ChkPrintToFile.Checked = True Then
                            FrmReportViewer.Print_Credit(2, GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "RESIDENT_ID")), _
                                                            GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "PS_ID")), _
                                                            GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "N_PS")))
                        End If
                        If ChkPrintVBK.Checked = True And ChkPrintToPrinter.Checked = True Then
                            FrmReportViewer.Print_VBK_KREDIT(1, GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "RESIDENT_ID")), _
                                                                GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "PS_ID")), _
                                                                "", _
                                                                "")
                        End If
                        If ChkPrintVBK.Checked = True And ChkPrintToFile.Checked = True Then
                            FrmReportViewer.Print_VBK_KREDIT(2, GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "RESIDENT_ID")), _
                                                                GridPrintDoc.Item(i, TSGrids.GetColNumberByName(ts, tsColumnsCount, "PS_ID")), _
                                                                Path, _
                                                                FileName)
                        End If
                    End If
                End If
            Next i
            ' Shown only when the loop finishes every row; an early Exit Sub from a failed file
            ' name skips it.
            MsgBox("Печать документов успешно выполнена.", MsgBoxStyle.Information, Me.Text)
        End If

    End Sub

    ''' <summary>
    ''' Queries U_PS_SELECT_BY_ID for one PS and builds the shared FileName from INN and fixed
    ''' slices of N_PS. Any failure, including no row found, leaves FileName empty, and
    ''' MakeStreamPrint takes that as the signal to stop.
    ''' </summary>
    Private Sub FillFileName(ByVal RESIDENT_ID As String, ByVal PS_ID As String)
        '=========================================================================================
        Dim Adapter As SqlClient.SqlDataAdapter
        Dim ds_PS As New DataSet
        '=======================
        FileName = ""

        ' Получаем данные ПС для имени файла
        ' =====================================================================================================================================
        Try
            ' Unlike the list query, both IDs travel here only as parameters.
            Adapter = New SqlClient.SqlDataAdapter("EXECUTE U_PS_SELECT_BY_ID  " & _
                                                   "@RESIDENT_ID = @RESIDENT_ID_VAL" & _
                                                   ", @PS_ID       = @PS_ID_VAL", _
                                                   gConString)
            Adapter.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID_VAL", RESIDENT_ID)
            Adapter.SelectCommand.Parameters.AddWithValue("@PS_ID_VAL", PS_ID)
            Adapter.Fill(ds_PS)
            ' An empty result is reported here, and FileName is left empty for the caller to
            ' detect.
            If ds_PS.Tables(0).Rows.Count = 0 Then
                MsgError("Не найдена информация по ПС. ", Me.Text)
                FileName = ""
                Exit Sub
            Else
                FileName = "_" & ds_PS.Tables(0).Rows(0).Item("INN").ToString.Trim & "_"
                ' The N_PS slices are taken at fixed positions 0-7, 9-12, 14-17, 19 and 21,
                ' skipping the separators between them. For example, INN "X" with N_PS
                ' "AAAAAAAA/BBBB/CCCC/D/E" gives "_X_AAAAAAAA_BBBB_CCCC_D_E". An N_PS shorter than
                ' 22 characters throws here and lands in the Catch.
                FileName = FileName & ds_PS.Tables(0).Rows(0).Item("N_PS").ToString.Substring(0, 8) & "_"
                FileName = FileName & ds_PS.Tables(0).Rows(0).Item("N_PS").ToString.Substring(9, 4) & "_"
                FileName = FileName & ds_PS.Tables(0).Rows(0).Item("N_PS").ToString.Substring(14, 4) & "_"
                FileName = FileName & ds_PS.Tables(0).Rows(0).Item("N_PS").ToString.Substring(19, 1) & "_"
                FileName = FileName & ds_PS.Tables(0).Rows(0).Item("N_PS").ToString.Substring(21, 1)
            End If
        Catch ex As Exception
            ' Cleared before the message so that the caller sees the failure even though this is a
            ' Sub.
            FileName = ""
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT_BY_ID: " & vbNewLine & ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            gConString.Close()
        End Try
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A click on any cell of a data row flips that row's MARK value, not only a click on the tick
    ''' box itself. The mouse position is converted to grid coordinates for the hit test, and clicks
    ''' on headers or empty space return Row -1 and are ignored.
    ''' </summary>
    Private Sub GridPrintDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridPrintDoc.Click
        '===================================================================
        Dim HitTestInfo As DataGrid.HitTestInfo
        Dim PointClickToGrid As New Point
        '===================================================================
        Dim ColMARK As Integer = TSGrids.GetColNumberByName(ts, tsColumnsCount, "MARK")
        '===================================================================
        PointClickToGrid = GridPrintDoc.PointToClient(MousePosition)
        HitTestInfo = GridPrintDoc.HitTest(PointClickToGrid)
        If HitTestInfo.Row >= 0 Then GridPrintDoc.Item(HitTestInfo.Row, ColMARK) = Not CType(GridPrintDoc.Item(HitTestInfo.Row, ColMARK), Boolean)
    End Sub

    ''' <summary>
    ''' Swallowing Enter at form level stops the key from producing a character or a beep; the
    ''' KeyDown handlers move focus instead.
    ''' </summary>
    Private Sub FrmStreamPrintPSandVBK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter steps focus through the filters in a fixed order: residents, banks, contract kind, PS
    ''' numbers, contract dates, close dates, then back to residents.
    ''' </summary>
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbBanks.Focus()
        End If
    End Sub

    Private Sub cmbResidents_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbResidents.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbKodContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKodContract.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            tbN_PS_BEG.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Sets the tooltip to the full item text, which helps when a long item is cut off by the combo
    ''' width.
    ''' </summary>
    Private Sub cmbKodContract_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbKodContract.MouseMove
        TTForcmbKodContract.SetToolTip(cmbKodContract, cmbKodContract.Text.Trim)
    End Sub

    Private Sub cmbKodContract_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKodContract.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps the type digits in the hint labels in step with the chosen contract kind. For example,
    ''' with the default bank text and no kind chosen both labels read " / xxxx / xxxx / 1 / 0" and
    ''' " / xxxx / xxxx / 9 / 0"; choosing a kind whose text starts with "3" makes both end in " / 3
    ''' / 0".
    ''' </summary>
    Private Sub cmbKodContract_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKodContract.SelectedIndexChanged
        If cmbKodContract.SelectedIndex > 0 Then
            strTypePS1 = Mid(cmbKodContract.Text, 1, 1)
            strTypePS2 = Mid(cmbKodContract.Text, 1, 1)
        Else
            strTypePS1 = "1"
            strTypePS2 = "9"
        End If
        ' This label format is shared with cmbBanks_SelectedIndexChanged, so a change to it has to
        ' be made in both places.
        lbN_PS_C.Text = " / " & Mid(strRegNumBank, 1, 4) & " / " & Mid(strRegNumBank, 6, 4) & " / " & strTypePS1 & " / 0"
        lbN_PS_PO.Text = " / " & Mid(strRegNumBank, 1, 4) & " / " & Mid(strRegNumBank, 6, 4) & " / " & strTypePS2 & " / 0"
    End Sub

    Private Sub tbN_PS_BEG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PS_BEG.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            tbN_PS_END.Focus()
        End If
    End Sub

    Private Sub tbN_PS_BEG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbN_PS_BEG.TextChanged
    End Sub

    Private Sub tbN_PS_BEG_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS_BEG.Validated
    End Sub

    Private Sub tbN_PS_END_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PS_END.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            tbD_KONTR_C.Focus()
        End If
    End Sub

    Private Sub tbN_PS_END_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbN_PS_END.TextChanged
    End Sub

    Private Sub tbN_PS_END_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS_END.Validated
    End Sub

    Private Sub tbD_KONTR_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_KONTR_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            tbD_KONTR_PO.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each date box passes every edit through FiltrInputDate and its final text through
    ''' FormatInputDate when focus leaves. Check and DefParam then read that processed text.
    ''' </summary>
    Private Sub tbD_KONTR_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR_C.LostFocus
        FormatInputDate(tbD_KONTR_C)
    End Sub

    Private Sub tbD_KONTR_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR_C.TextChanged
        FiltrInputDate(tbD_KONTR_C)
    End Sub

    Private Sub tbD_KONTR_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_KONTR_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' The close-date boxes are skipped when disabled by the "open" filter, because a
            ' disabled control cannot take focus.
            If tbD_CLOSE_C.Enabled = True Then
                tbD_CLOSE_C.Focus()
            Else
                cmbResidents.Focus()
            End If
        End If
    End Sub

    Private Sub tbD_KONTR_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR_PO.LostFocus
        FormatInputDate(tbD_KONTR_PO)
    End Sub

    Private Sub tbD_KONTR_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR_PO.TextChanged
        FiltrInputDate(tbD_KONTR_PO)
    End Sub

    Private Sub tbD_CLOSE_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_CLOSE_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            tbD_CLOSE_PO.Focus()
        End If
    End Sub

    Private Sub tbD_CLOSE_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE_C.LostFocus
        FormatInputDate(tbD_CLOSE_C)
    End Sub

    Private Sub tbD_CLOSE_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE_C.TextChanged
        FiltrInputDate(tbD_CLOSE_C)
    End Sub

    Private Sub tbD_CLOSE_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_CLOSE_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    Private Sub tbD_CLOSE_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE_PO.LostFocus
        FormatInputDate(tbD_CLOSE_PO)
    End Sub

    Private Sub tbD_CLOSE_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE_PO.TextChanged
        FiltrInputDate(tbD_CLOSE_PO)
    End Sub

    ''' <summary>
    ''' Refreshes the "row / total" counter whenever the current cell moves, using the same format
    ''' as FillGrid.
    ''' </summary>
    Private Sub GridPrintDoc_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridPrintDoc.CurrentCellChanged
        LbCount.Text = IIf(Count = 0, "0", (GridPrintDoc.CurrentCell.RowNumber + 1).ToString()) & " / " & Count.ToString
    End Sub

    ''' <summary>
    ''' The path box and browse button are usable only while file output is ticked; MakeStreamPrint
    ''' also checks the path only in that case.
    ''' </summary>
    Private Sub ChkPrintToFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkPrintToFile.CheckedChanged
        If ChkPrintToFile.Checked = True Then
            tbPathToFile.Enabled = True
            BtnFolderBrowser.Enabled = True
        Else
            tbPathToFile.Enabled = False
            BtnFolderBrowser.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the folder dialog at the typed folder when it exists, after trimming one trailing
    ''' backslash. Probe errors are ignored, so an invalid path simply opens the dialog at its own
    ''' default.
    ''' </summary>
    Private Sub BtnFolderBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFolderBrowser.Click
        Dim currentPath As String = tbPathToFile.Text.Trim
        If currentPath.Length > 0 Then
            If currentPath.Substring(currentPath.Length - 1, 1) = "\" Then currentPath = currentPath.Substring(0, currentPath.Length - 1)
            Try
                If Dir(currentPath, FileAttribute.Directory).Trim.Length <> 0 Then
                    Me.FolderBrowserDialog1.SelectedPath = currentPath
                End If
            Catch ex As Exception
            End Try
        End If
        ' The path box changes only on OK, so cancelling keeps the previous text.
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            tbPathToFile.Text = FolderBrowserDialog1.SelectedPath
        End If
        FolderBrowserDialog1.Dispose()
    End Sub

    ''' <summary>
    ''' Re-selects the current row on every repaint so that the highlight survives grid refreshes,
    ''' such as the ones caused by toggling MARK.
    ''' </summary>
    Private Sub GridPrintDoc_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridPrintDoc.Paint
        If GridPrintDoc.CurrentRowIndex >= 0 Then GridPrintDoc.Select(GridPrintDoc.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' With "open" chosen, the close-date range is emptied and locked, so DefParam sends NULL for
    ''' both close dates along with TYPE_CLOSE "2". The other two radio handlers only unlock the
    ''' boxes and leave their text as it is.
    ''' </summary>
    Private Sub RadiobtnOpenPS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadiobtnOpenPS.CheckedChanged
        tbD_CLOSE_C.Text = ""
        tbD_CLOSE_C.Enabled = False
        tbD_CLOSE_PO.Text = ""
        tbD_CLOSE_PO.Enabled = False
    End Sub

    Private Sub RadiobtnClosePS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadiobtnClosePS.CheckedChanged
        tbD_CLOSE_C.Enabled = True
        tbD_CLOSE_PO.Enabled = True
    End Sub

    Private Sub RadiobtnAllPS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadiobtnAllPS.CheckedChanged
        tbD_CLOSE_C.Enabled = True
        tbD_CLOSE_PO.Enabled = True
    End Sub

    ''' <summary>
    ''' Updates the bank part of the PS-number hints from the selected bank's REGNB, using the same
    ''' one-item offset as DefParam. For example, a REGNB of "AAAA/BBBB" shows as " / AAAA / BBBB /
    ''' …", since Mid takes characters 1-4 and 6-9.
    ''' </summary>
    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        If cmbBanks.SelectedIndex > 0 Then
            strRegNumBank = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1).Item("REGNB").ToString.Trim
        Else
            strRegNumBank = "xxxx/xxxx"
        End If
        lbN_PS_C.Text = " / " & Mid(strRegNumBank, 1, 4) & " / " & Mid(strRegNumBank, 6, 4) & " / " & strTypePS1 & " / 0"
        lbN_PS_PO.Text = " / " & Mid(strRegNumBank, 1, 4) & " / " & Mid(strRegNumBank, 6, 4) & " / " & strTypePS2 & " / 0"
    End Sub

    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbKodContract.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter on the grid toggles MARK for the current row, the keyboard counterpart of
    ''' GridPrintDoc_Click.
    ''' </summary>
    Private Sub GridPrintDoc_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridPrintDoc.KeyDown
        If e.KeyCode = Keys.Enter Then
            If GridPrintDoc.CurrentRowIndex >= 0 Then GridPrintDoc.Item(GridPrintDoc.CurrentRowIndex, TSGrids.GetColNumberByName(ts, tsColumnsCount, "MARK")) = Not CType(GridPrintDoc.Item(GridPrintDoc.CurrentRowIndex, TSGrids.GetColNumberByName(ts, tsColumnsCount, "MARK")), Boolean)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    End Sub

    ''' <summary>
    ''' Sets MARK to True on every row, then restores the current row and its highlight. The loop
    ''' unselects each row first so that only the original row stays highlighted.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        '===================================================================
        Dim RowNumber As Integer = GridPrintDoc.CurrentRowIndex
        ' The column is addressed by the fixed index 2 instead of a name lookup, so it refers to
        ' MARK only while MARK is the third styled column in the procedure's result.
        Dim ColNumber As Integer = 2
        '===================================================================
        Dim i As Integer
        '===================================================================
        Cursor.Current = Cursors.WaitCursor
        '===================================================================
        For i = 0 To Count - 1
            GridPrintDoc.Item(i, ColNumber) = True
            GridPrintDoc.UnSelect(i)
        Next i
        ' The current row is restored only when rows exist, since the grid is empty when Count is
        ' 0.
        If Count > 0 Then
            GridPrintDoc.CurrentRowIndex = RowNumber
            GridPrintDoc.Select(RowNumber)
        End If
        '===================================================================
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Mirror of btnSelectAll_Click that sets every MARK to False, with the same fixed column index
    ''' 2 and the same restoring of the current row.
    ''' </summary>
    Private Sub btnUnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnSelectAll.Click
        '===================================================================
        Dim RowNumber As Integer = GridPrintDoc.CurrentRowIndex
        Dim ColNumber As Integer = 2
        '===================================================================
        Dim i As Integer
        '===================================================================
        Cursor.Current = Cursors.WaitCursor
        '===================================================================
        For i = 0 To Count - 1
            GridPrintDoc.Item(i, ColNumber) = False
            GridPrintDoc.UnSelect(i)
        Next i
        If Count > 0 Then
            GridPrintDoc.CurrentRowIndex = RowNumber
            GridPrintDoc.Select(RowNumber)
        End If
        '===================================================================
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same search helper as btnFindResident_Click, applied to the banks combo.
    ''' </summary>
    Private Sub btnFindBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindBank.Click
        FindInCmb(cmbBanks, True)
    End Sub

End Class
End Namespace
