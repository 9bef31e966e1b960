' Builds and maintains DataGrid table styles for the program's list forms from arrays of GridFrm
' column descriptors, and saves user column settings. SetTSForGrids creates a style on its first
' call and rebuilds the column styles in position order, choosing a column class by form name.
' ClearAndAddTSForGrids then attaches that style to a grid. The lookup helpers read columns back
' by name or by index, show failures through MsgError, and return -1, 0 or an empty string.
' Zero-width columns act as hidden columns: their header is blanked and the find-in-column check
' rejects them. On exit, the positions and widths of forms in user mode are written to an INI
' file, and SaveUsersWidthColForGrid copies live widths back into the descriptors.
Namespace LANMERIA
Partial Module TSGrids

    ''' <summary>
    ''' Describes one grid column. Each form has an array of these, and the loops in this file never
    ''' read the array's last element (index UBound), so UBound equals the expected column count.
    ''' </summary>
    Public Structure GridFrm
        ''' <summary>
        ''' Zero-based display position. SetTSForGrids places the descriptor whose position equals
        ''' the current slot, so positions must cover 0 to UBound-1 with no gaps or repeats.
        ''' </summary>
        Public NPP As Integer
        ''' <summary>
        ''' Position used instead of NPP when the user-settings flag is passed as True.
        ''' </summary>
        Public NPP_User As Integer
        Public MappingName As String
        Public HeaderText As String
        Public HeaderText_User As String
        Public Format As String
        Public Alignment As HorizontalAlignment
        ''' <summary>
        ''' A width of 0 makes the column act as hidden: SetTSForGrids blanks its header and
        ''' CheckSelectedCellBeforeRunFrmFindInCol rejects it.
        ''' </summary>
        Public Width As Integer
        ''' <summary>
        ''' Width used when the user flag is set; SaveUsersWidthColForGrid refreshes it from the
        ''' live grid.
        ''' </summary>
        Public Width_User As Integer
        ''' <summary>
        ''' Only SaveUsersWidthColForGrid reads this flag; SetTSForGrids adds every column whether
        ''' or not it is set.
        ''' </summary>
        Public Enabled As Boolean
    End Structure

    '....Процедура установки таблицы стилей для каждой списочной формы...
    Public Sub SetTSForGrids(ByVal pFrm As String, ByVal pMappingTable As String, ByRef pFTS As DataGridTableStyle, ByRef pFTSColumnsCount As Integer, ByRef pGridFrm() As GridFrm, ByVal pFlag_User As Boolean)
        ' The outer loop walks slots 0 to UBound-1, and the inner loop scans the descriptors for
        ' the one whose NPP (or NPP_User) matches the slot. Example: for A(NPP=1), B(NPP=0),
        ' C(NPP=2) plus a spare fourth element, the columns are added as B, A, C and i ends at 3,
        ' which equals UBound.
        Dim aR As Integer = 0
        Dim k As Integer = 0
        Dim m As Integer = 0
        Dim i As Integer = 0
        ' The style is created and configured only on the first call; later calls keep its
        ' table-level settings and rebuild only the columns. MappingName must match the data table
        ' name for the grid to apply this style.
        If pFTS Is Nothing Then
            pFTS = New DataGridTableStyle
            pFTSColumnsCount = 0
            pFTS.AllowSorting = True
            pFTS.ReadOnly = True
            pFTS.ColumnHeadersVisible = True
            pFTS.MappingName = pMappingTable.Trim
            pFTS.RowHeadersVisible = True
            pFTS.HeaderFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
            pFTS.AlternatingBackColor = Color.LightGray
            pFTS.BackColor = Color.WhiteSmoke
            pFTS.PreferredRowHeight = 19
            MakeTSForGrid(pFrm)
        End If
        Try
            ' Clearing first lets the method run again, for example with user positions instead of
            ' default ones, without duplicating columns.
            pFTS.GridColumnStyles.Clear()
            ' Declared as Object so that the form-specific column classes and
            ' DataGridTextBoxColumn can all be set up through the same late-bound property
            ' assignments below.
            Dim vst As Object
            Dim mymes As String = ""
            For aR = 0 To UBound(pGridFrm) - 1
                m = 0

                While m < UBound(pGridFrm)
                    If pFlag_User Then k = pGridFrm(m).NPP_User Else k = pGridFrm(m).NPP
                    ' A descriptor whose position is outside 0 to UBound-1 is never added, and two
                    ' descriptors that share a position are both added; in either case the count
                    ' check after the loop fails.
                    If aR = k Then
                        ' Every column of a listed form gets that form's style class, created anew
                        ' for each column. Form names are compared case-insensitively after
                        ' trimming.
                        If pFrm.Trim.ToUpper = "FrmListPS".ToUpper Then
                            vst = New ClsStyleN_PS
                            vst.StyleN_PS("D_CLOSE", "D_END", "PRIZ_PROJECT")
                        Else
                            If pFrm.Trim.ToUpper = "FrmOplata".ToUpper Then
                                vst = New ClsStyleOplata2
                                vst.StyleOplata2("N_PS")
                            Else
                                If pFrm.Trim.ToUpper = "FrmSPR_VAL_OPR".ToUpper Then
                                    vst = New ClsStyleSPR_VAL_OPR
                                    vst.StyleSPR_VAL_OPR("D_PRED_BANK", "DAYS_BEFORE_DATE_CHECK", "DAYS_AFTER_DATE_CHECK")
                                Else
                                    If pFrm.Trim.ToUpper = "FrmSPR_CONFIRM".ToUpper Then
                                        vst = New ClsStyleSPR_CONFIRM
                                        vst.StyleSPR_CONFIRM("D_PRED_BANK", "DAYS_BEFORE_DATE_CHECK", "DAYS_AFTER_DATE_CHECK")
                                    Else
                                        If pFrm.Trim.ToUpper = "FrmSPR_RUB".ToUpper Then
                                            vst = New ClsStyleSPR_RUB
                                            vst.StyleSPR_RUB("D_PRED_BANK", "DAYS_BEFORE_DATE_CHECK", "DAYS_AFTER_DATE_CHECK")
                                        Else
                                            'Стиль по умолчанию
                                            vst = New DataGridTextBoxColumn()
                                        End If

                                    End If

                                End If

                            End If

                        End If

                        vst.ReadOnly = True
                        vst.NullText = ""
                        vst.HeaderText = pGridFrm(m).HeaderText
                        vst.MappingName = pGridFrm(m).MappingName
                        If pFlag_User Then vst.Width = pGridFrm(m).Width_User Else vst.Width = pGridFrm(m).Width
                        ' Zero-width columns get an empty header, which is how they behave as
                        ' hidden columns.
                        If vst.Width = 0 Then vst.HeaderText = ""
                        vst.Alignment = pGridFrm(m).Alignment
                        vst.Format = pGridFrm(m).Format
                        pFTS.GridColumnStyles.Add(vst)
                        i += 1
                    End If
                    m += 1
                End While
            Next
            ' The count is stored even when the check below fails. Later helpers iterate over only
            ' this many column styles.
            pFTSColumnsCount = i
            ' The expected count is UBound, because both loops exclude the last array element.
            If i <> UBound(pGridFrm) Then MsgBox("Ошибка! Не все колонки добавились в таблицу стилей! Работа приложения не может быть корректной!")
        Catch ex As Exception
            ' After an exception, pFTSColumnsCount keeps its earlier value while the column styles
            ' may be only partly rebuilt.
            MsgError("Ошибка при формировании таблицы стилей для " & pFrm.ToString.Trim & " (TSGrids.SetTSForGrid)." & Chr(13) & Chr(10) & ex.Message.ToString, "Ошибка")
        End Try
    End Sub

    '....Добавление таблицы стилей в Гриды...
    Public Function ClearAndAddTSForGrids(ByVal pFrm As String, ByRef pFGrid As DataGrid, ByRef pFTS As DataGridTableStyle) As Boolean
        ' Returns True only when the grid's table styles were replaced by pFTS without an
        ' exception. Clearing first leaves exactly one style on the grid.
        ClearAndAddTSForGrids = False
        Try
            pFGrid.TableStyles.Clear()
            pFGrid.TableStyles.Add(pFTS)
            ClearAndAddTSForGrids = True
        Catch ex As Exception
            MsgError("Ошибка при добавлении таблицы стилей списочной формы " & pFrm.ToString.Trim & " (TSGrids.ClearAndAddTSForGrids)." & Chr(13) & Chr(10) & ex.ToString, "Ошибка")
        End Try
    End Function


    '....Поиск номера колонки по имени поля...
    Public Function GetColNumberByName(ByRef pFTS As DataGridTableStyle, ByRef pFTSColumnsCount As Integer, ByVal pMappingName As String) As Integer
        ' Trimmed, case-insensitive linear search over the first pFTSColumnsCount column styles;
        ' the first matching index is returned.
        Dim i As Integer = 0
        GetColNumberByName = -1
        For i = 0 To pFTSColumnsCount - 1
            If pFTS.GridColumnStyles(i).MappingName.ToString.Trim.ToUpper = pMappingName.Trim.ToUpper Then
                GetColNumberByName = i
                Exit Function
            End If
        Next
        ' Reached only when nothing matched: the error is shown and -1 is returned, so callers
        ' must check for -1 before indexing.
        MsgError("Ошибка при поиске поля " & pMappingName.ToString.Trim & " в таблице стилей " & pFTS.MappingName.ToString.Trim & " (TSGrids.GetColNumberByName).", "Ошибка")
    End Function

    '....Возврат ширины колонки по индексу (O-index)...
    Public Function GetColWidthByIndex(ByRef pFTS As DataGridTableStyle, ByRef pIndex As Integer) As Integer
        ' Returns 0 after showing an error when the index is out of range. Callers therefore treat
        ' a bad index the same way as a hidden zero-width column.
        Dim myw As Integer = 0
        Try
            myw = pFTS.GridColumnStyles(pIndex).Width
        Catch ex As Exception
            MsgError("Ошибка при возврате ширины колонки № " & pIndex.ToString & " в таблице стилей " & pFTS.MappingName.ToString.Trim & " (TSGrids.GetColWidthByIndex).", "Ошибка")
        End Try
        GetColWidthByIndex = myw
    End Function

    '....Возврат заголовка колонки по индексу (O-index)...
    Public Function GetColHeaderByIndex(ByRef pFTS As DataGridTableStyle, ByRef pIndex As Integer) As String
        Dim i As Integer = 0
        ' Defaults to an empty string, which is returned if reading the header fails.
        GetColHeaderByIndex = ""
        Try
            GetColHeaderByIndex = pFTS.GridColumnStyles(pIndex).HeaderText.ToString()
        Catch ex As Exception
            MsgError("Ошибка при возврате заголовка колонки № " & pIndex.ToString & " в таблице стилей " & pFTS.MappingName.ToString.Trim & " (TSGrids.GetColWidthByIndex).", "Ошибка")
        End Try
    End Function

    '....Проверка ячейки таблицы на доступность формы поиска по столбцу таблицы...
    Public Function CheckSelectedCellBeforeRunFrmFindInCol() As Boolean
        ' Returns True only when the current cell of the grid on the last active MDI list form
        ' lies in a column of positive width, so find-in-column is never offered on a hidden
        ' column. A form not listed here shows a message and returns False.
        Dim myw As Integer = 0
        Dim i As Integer = 0
        CheckSelectedCellBeforeRunFrmFindInCol = False
        ' Form names are matched case-insensitively after trimming.
        Select Case [GLOBAL].strLastMDIForm.ToString.Trim.ToUpper
            Case "FrmBanks".ToUpper
                With FrmBanks.FGrid.CurrentCell
                    ' The current column index is passed by reference to GetColWidthByIndex, which
                    ' does not change it, so writing it back keeps the same column.
                    i = .ColumnNumber : myw = GetColWidthByIndex(FrmBanks.FTS, i) : .ColumnNumber = i
                End With
                If myw > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmIn_Partner".ToUpper
                With FrmIn_Partner.FGrid.CurrentCell
                    i = .ColumnNumber : myw = GetColWidthByIndex(FrmIn_Partner.FTS, i) : .ColumnNumber = i
                End With
                If myw > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmIn_Part_Banks".ToUpper
                With FrmIn_Part_Banks.FGrid.CurrentCell
                    i = .ColumnNumber : myw = GetColWidthByIndex(FrmIn_Part_Banks.FTS, i) : .ColumnNumber = i
                End With
                If myw > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmUpolnomR".ToUpper
                With FrmUpolnomR.FGrid.CurrentCell
                    i = .ColumnNumber : myw = GetColWidthByIndex(FrmUpolnomR.FTS, i) : .ColumnNumber = i
                End With
                If myw > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmScheta".ToUpper
                With FrmScheta.FGrid.CurrentCell
                    i = .ColumnNumber : myw = GetColWidthByIndex(FrmScheta.FTS, i) : .ColumnNumber = i
                End With
                If myw > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmListPS".ToUpper
                With FrmListPS.FGrid.CurrentCell
                    i = .ColumnNumber : myw = GetColWidthByIndex(FrmListPS.FTS, i) : .ColumnNumber = i
                End With
                If myw > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmOplata".ToUpper
                With FrmOplata.FGrid.CurrentCell
                    i = .ColumnNumber : myw = GetColWidthByIndex(FrmOplata.FTS, i) : .ColumnNumber = i
                End With
                If myw > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmSPR_VAL_OPR".ToUpper
                With FrmSPR_VAL_OPR.FGrid.CurrentCell
                    i = .ColumnNumber : myw = GetColWidthByIndex(FrmSPR_VAL_OPR.FTS, i) : .ColumnNumber = i
                End With
                If myw > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmSPR_CONFIRM".ToUpper
                With FrmSPR_CONFIRM.FGrid.CurrentCell
                    i = .ColumnNumber : myw = GetColWidthByIndex(FrmSPR_CONFIRM.FTS, i) : .ColumnNumber = i
                End With
                If myw > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmSPR_RUB".ToUpper
                With FrmSPR_RUB.FGrid.CurrentCell
                    i = .ColumnNumber : myw = GetColWidthByIndex(FrmSPR_RUB.FTS, i) : .ColumnNumber = i
                End With
                If myw > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmOBESPECH".ToUpper
                With FrmOBESPECH.FGrid.CurrentCell
                    i = .ColumnNumber : myw = GetColWidthByIndex(FrmOBESPECH.FTS, i) : .ColumnNumber = i
                End With
                If myw > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmKREDIT".ToUpper
                With FrmKREDIT.FGrid.CurrentCell
                    i = .ColumnNumber : myw = GetColWidthByIndex(FrmKREDIT.FTS, i) : .ColumnNumber = i
                End With
                If myw > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmISPOLNEN".ToUpper
                With FrmISPOLNEN.FGrid.CurrentCell
                    i = .ColumnNumber : myw = GetColWidthByIndex(FrmISPOLNEN.FTS, i) : .ColumnNumber = i
                End With
                If myw > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmFiles".ToUpper
                With FrmFiles.FGrid.CurrentCell
                    i = .ColumnNumber : myw = GetColWidthByIndex(FrmFiles.FTS, i) : .ColumnNumber = i
                End With
                If myw > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmDOGOVOR".ToUpper
                With FrmDOGOVOR.FGrid.CurrentCell
                    i = .ColumnNumber : myw = GetColWidthByIndex(FrmDOGOVOR.FTS, i) : .ColumnNumber = i
                End With
                If myw > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case Else
                MsgBox("Ошибка! Нет обработки для списочной формы " & [GLOBAL].strLastMDIForm.ToString.Trim, MsgBoxStyle.Information, "TSGrids.CheckSelectedCellBeforeRunFrmFindInCol")
        End Select
    End Function

    '....Сохранение ширины колонки при выходе из программы...
    Public Sub SaveTuningForGridsBeforeExit()
        ' Saves each list form's style under its own name, together with its user flag. The helper
        ' skips any form whose style was never built.
        SaveTuningForOneGridBeforeExit("FrmBanks", FrmBanks.FTS, FrmBanks.FTSColumnsCount, gGridFrmBanks_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmUpolnomR", FrmUpolnomR.FTS, FrmUpolnomR.FTSColumnsCount, gGridFrmUpolnomR_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmScheta", FrmScheta.FTS, FrmScheta.FTSColumnsCount, gGridFrmScheta_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmIn_Partner", FrmIn_Partner.FTS, FrmIn_Partner.FTSColumnsCount, gGridFrmIn_Partner_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmIn_Part_Banks", FrmIn_Part_Banks.FTS, FrmIn_Part_Banks.FTSColumnsCount, gGridFrmIn_Part_Banks_Flag_User)

        SaveTuningForOneGridBeforeExit("FrmListPS", FrmListPS.FTS, FrmListPS.FTSColumnsCount, gGridFrmListPS_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmOplata", FrmOplata.FTS, FrmOplata.FTSColumnsCount, gGridFrmOplata_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmOplataItogi", FrmOplataItogi.FTS, FrmOplataItogi.FTSColumnsCount, gGridFrmOplataItogi_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmSPR_VAL_OPR", FrmSPR_VAL_OPR.FTS, FrmSPR_VAL_OPR.FTSColumnsCount, gGridFrmSPR_VAL_OPR_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmSPR_CONFIRM", FrmSPR_CONFIRM.FTS, FrmSPR_CONFIRM.FTSColumnsCount, gGridFrmSPR_CONFIRM_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmSPR_RUB", FrmSPR_RUB.FTS, FrmSPR_RUB.FTSColumnsCount, gGridFrmSPR_RUB_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmOBESPECH", FrmOBESPECH.FTS, FrmOBESPECH.FTSColumnsCount, gGridFrmOBESPECH_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmKREDIT", FrmKREDIT.FTS, FrmKREDIT.FTSColumnsCount, gGridFrmKREDIT_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmISPOLNEN", FrmISPOLNEN.FTS, FrmISPOLNEN.FTSColumnsCount, gGridFrmISPOLNEN_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmFiles", FrmFiles.FTS, FrmFiles.FTSColumnsCount, gGridFrmFiles_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmDOGOVOR", FrmDOGOVOR.FTS, FrmDOGOVOR.FTSColumnsCount, gGridFrmDOGOVOR_Flag_User)
    End Sub

    '....Сохранение при выходе из программы настройки для каждой контролируемой сетки...
    Private Sub SaveTuningForOneGridBeforeExit(ByVal pFrm As String, ByRef pFTS As DataGridTableStyle, ByRef pFTSColumnsCount As Integer, ByVal pFlag_User As Boolean)
        ' Nothing is written for a form that was never styled or is not in user mode, so its
        ' stored settings stay as they were.
        If pFTS Is Nothing Then Exit Sub
        If Not pFlag_User Then Exit Sub
        Dim i As Integer = 0
        Dim m As Integer
        ' Keys join the form name and the uppercased mapping name. Example: form FrmBanks with
        ' column name at index 2 and width 120 writes FrmBanksNAME.N = 2 and FrmBanksNAME.W = 120
        ' in section GRID. The index follows the position order that SetTSForGrids built.
        For i = 0 To pFTSColumnsCount - 1
            INIFILES.SetPrivateIni("GRID", pFrm.Trim & pFTS.GridColumnStyles(i).MappingName.Trim.ToUpper & ".N", i.ToString, gCCFEAINIFileName)
            INIFILES.SetPrivateIni("GRID", pFrm.Trim & pFTS.GridColumnStyles(i).MappingName.Trim.ToUpper & ".W", pFTS.GridColumnStyles(i).Width.ToString, gCCFEAINIFileName)
        Next
    End Sub

    '....Сохранение пользовательской ширины колонок для каждой контролируемой сетки...
    Public Sub SaveUsersWidthColForGrid(ByRef pFTS As DataGridTableStyle, ByRef pFTSColumnsCount As Integer, ByRef pGridFrm() As GridFrm)
        ' For each enabled descriptor, finds its column by mapping name and copies the current
        ' on-screen width into Width_User, updating the caller's array in place. As in
        ' SetTSForGrids, the last array element is skipped.
        Dim i As Integer = 0
        Dim m As Integer = 0
        For i = 0 To UBound(pGridFrm) - 1
            ' If the name is not in the style, GetColNumberByName shows an error and returns -1.
            ' Indexing with -1 then throws an exception that is not caught here and reaches the
            ' caller.
            If pGridFrm(i).Enabled Then pGridFrm(i).Width_User = pFTS.GridColumnStyles(GetColNumberByName(pFTS, pFTSColumnsCount, pGridFrm(i).MappingName)).Width
        Next
    End Sub

End Module
End Namespace
