' Builds the DataGrid table styles of the list forms and the column layout they are made from.
' SetTSForGrids turns an array of GridFrm entries into an ordered set of read-only column styles,
' choosing a column class from the form name. It also returns the column count, which the lookup
' helpers and the save routines use as their upper bound. ClearAndAddTSForGrids attaches the
' finished style to a grid. On exit, SaveTuningForGridsBeforeExit writes each user-tuned grid's
' column order and widths, and SaveUsersWidthColForGrid copies the widths now shown back into the
' GridFrm array.
Imports System.ComponentModel
Imports System.Data.SqlClient


Namespace VELVATIX
Partial Module TSGrids

    Public Structure GridFrm             ' Описание стратегии прорисовки списка
        ''' <summary>
        ''' Position of the column in the default layout; SetTSForGrids adds columns in ascending
        ''' order of this value when the user flag is off.
        ''' </summary>
        Dim NPP As Integer
        ''' <summary>
        ''' Position in the user's layout, used instead of NPP when the user flag is on.
        ''' </summary>
        Dim NPP_User As Integer
        Dim MappingName As String
        Dim HeaderText As String
        Dim HeaderText_User As String
        Dim Format As String
        Dim Alignment As HorizontalAlignment
        ''' <summary>
        ''' Width for the default layout. A width of 0 makes SetTSForGrids blank the header, and
        ''' CheckSelectedCellBeforeRunFrmFindInCol refuses such a column.
        ''' </summary>
        Dim Width As Integer
        ''' <summary>
        ''' Width for the user layout. SaveUsersWidthColForGrid overwrites it with the width
        ''' currently shown.
        ''' </summary>
        Dim Width_User As Integer
        ''' <summary>
        ''' Read only by SaveUsersWidthColForGrid, which uses it to decide whether an entry's shown
        ''' width is copied back.
        ''' </summary>
        Dim Enabled As Boolean
    End Structure


    ''' <summary>
    ''' pFTS and pFTSColumnsCount are ByRef: a Nothing style is created here and handed back to the
    ''' caller, and the count is replaced on success. pFlag_User chooses between the default fields
    ''' (NPP, Width) and the user fields (NPP_User, Width_User) of each entry.
    ''' </summary>
    Public Sub SetTSForGrids(ByVal pFrm As String, ByVal pMappingTable As String, ByRef pFTS As DataGridTableStyle, ByRef pFTSColumnsCount As Integer, ByRef pGridFrm() As GridFrm, ByVal pFlag_User As Boolean)
        Dim N1 As Integer = 0
        Dim N2 As Integer = 0
        Dim N3 As Integer = 0
        Dim N4 As Integer = 0

        ' Grid-wide settings and the MakeTSForGrid call happen only when the style is first
        ' created. Later calls reuse the same object and only rebuild its columns.
        If pFTS Is Nothing Then
            pFTS = New DataGridTableStyle
            pFTSColumnsCount = 0

            pFTS.AllowSorting = True
            pFTS.ReadOnly = True
            pFTS.ColumnHeadersVisible = True
            ' The DataGrid applies a table style only to the table whose name equals this
            ' MappingName, so pMappingTable must name the bound table.
            pFTS.MappingName = pMappingTable.Trim
            pFTS.RowHeadersVisible = True

            pFTS.HeaderFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
            pFTS.AlternatingBackColor = Color.LightGray
            pFTS.BackColor = Color.WhiteSmoke
            pFTS.PreferredRowHeight = 19

            MakeTSForGrid(pFrm)
        End If

        Try
            ' Clearing first makes a repeated call rebuild the column list instead of appending a
            ' second copy.
            pFTS.GridColumnStyles.Clear()
            Dim tmpColHeader As String = ""    ' Переменная, для формирования заголовка колонки

            ' The outer loop walks positions 0 to UBound-1, and the inner loop scans entries 0 to
            ' UBound-1 for the entry holding that position, so the last array slot is never read.
            ' Example: with UBound 3 and entries 0..2 holding positions 2, 0 and 1, the columns
            ' are added as entry 1, entry 2, then entry 0, and N4 ends at 3.
            Do While N1 < UBound(pGridFrm)   ' Определение порядка колонок таблицы
                N2 = 0
                Do While N2 < UBound(pGridFrm)

                    If pFlag_User Then
                        N3 = pGridFrm(N2).NPP_User
                    Else
                        N3 = pGridFrm(N2).NPP
                    End If

                    If N1 = N3 Then
                        ' Полученные записи добавляются к таблице стилей в последовательности стратегии формирования
                        Dim tmpColStyle As Object

                        ' Form names are compared trimmed and case-insensitively. The object is
                        ' typed as Object, so the form-specific setup calls and the property sets
                        ' below are resolved at run time.
                        If pFrm.Trim.ToUpper = "FrmListPS".ToUpper Then
                            tmpColStyle = New ClsStylePS
                            tmpColStyle.StylePS("FrmListPS", "D_CLOSE", "D_END__DOG", "PRIZ_PROJECT")
                        ElseIf pFrm.Trim.ToUpper = "FrmDOGOVOR_Contract_PS".ToUpper Then
                            tmpColStyle = New ClsStylePS
                            tmpColStyle.StylePS("FrmDOGOVOR_Contract_PS", "D_CLOSE", "D_END__DOG", "PRIZ_PROJECT")
                        ElseIf pFrm.Trim.ToUpper = "FrmDOGOVOR_Credit_PS".ToUpper Then
                            tmpColStyle = New ClsStylePS
                            tmpColStyle.StylePS("FrmDOGOVOR_Credit_PS", "D_CLOSE", "D_END__DOG", "PRIZ_PROJECT")
                        ElseIf pFrm.Trim.ToUpper = "FrmOplata".ToUpper Then
                            tmpColStyle = New ClsStyleOplata
                            tmpColStyle.StyleOplata("FrmOplata", "N_PS")
                        ElseIf pFrm.Trim.ToUpper = "FrmDOGOVOR_Contract_OPLATA".ToUpper Then
                            tmpColStyle = New ClsStyleOplata
                            tmpColStyle.StyleOplata("FrmDOGOVOR_Contract_OPLATA", "N_PS")
                        ElseIf pFrm.Trim.ToUpper = "FrmDOGOVOR_Credit_OPLATA".ToUpper Then
                            tmpColStyle = New ClsStyleOplata
                            tmpColStyle.StyleOplata("FrmDOGOVOR_Credit_OPLATA", "N_PS")
                        ElseIf pFrm.Trim.ToUpper = "FrmSPR_VAL_OPR".ToUpper Then
                            tmpColStyle = New ClsStyleSPR_VAL_OPR
                            tmpColStyle.StyleSPR_VAL_OPR("D_PRED_BANK", "DAYS_BEFORE_DATE_CHECK", "DAYS_AFTER_DATE_CHECK")
                        ElseIf pFrm.Trim.ToUpper = "FrmPD".ToUpper Then
                            tmpColStyle = New ClsStyleSPR_CONFIRM
                            tmpColStyle.StyleSPR_CONFIRM("FrmPD", "PS_ID", "D_PRED_BANK", "DAYS_BEFORE_DATE_CHECK", "DAYS_AFTER_DATE_CHECK")
                        ElseIf pFrm.Trim.ToUpper = "FrmSPR_CONFIRM".ToUpper Then
                            tmpColStyle = New ClsStyleSPR_CONFIRM
                            tmpColStyle.StyleSPR_CONFIRM("FrmSPR_CONFIRM", "PS_ID", "D_PRED_BANK", "DAYS_BEFORE_DATE_CHECK", "DAYS_AFTER_DATE_CHECK")
                        ElseIf pFrm.Trim.ToUpper = "FrmDOGOVOR_Contract_SPR_CONFIRM".ToUpper Then
                            tmpColStyle = New ClsStyleSPR_CONFIRM
                            tmpColStyle.StyleSPR_CONFIRM("FrmDOGOVOR_Contract_SPR_CONFIRM", "PS_ID", "D_PRED_BANK", "DAYS_BEFORE_DATE_CHECK", "DAYS_AFTER_DATE_CHECK")
                        ElseIf pFrm.Trim.ToUpper = "FrmDOGOVOR_Credit_SPR_CONFIRM".ToUpper Then
                            tmpColStyle = New ClsStyleSPR_CONFIRM
                            tmpColStyle.StyleSPR_CONFIRM("FrmDOGOVOR_Credit_SPR_CONFIRM", "PS_ID", "D_PRED_BANK", "DAYS_BEFORE_DATE_CHECK", "DAYS_AFTER_DATE_CHECK")
                        ElseIf pFrm.Trim.ToUpper = "FrmSPR_RUB".ToUpper Then
                            tmpColStyle = New ClsStyleSPR_RUB
                            tmpColStyle.StyleSPR_RUB("D_PRED_BANK", "DAYS_BEFORE_DATE_CHECK", "DAYS_AFTER_DATE_CHECK")
                        ElseIf pFrm.Trim.ToUpper = "FrmFiles".ToUpper Then
                            tmpColStyle = New ClsStyleFiles
                            tmpColStyle.StyleFiles("FILE_NOT_FOUND")
                        Else
                            ' Forms not named above get a plain text column with no extra setup.
                            tmpColStyle = New DataGridTextBoxColumn
                        End If

                        ' These settings apply to every column, whichever class was chosen above.
                        ' NullText "" shows database nulls as empty cells.
                        tmpColStyle.ReadOnly = True
                        tmpColStyle.NullText = ""
                        tmpColStyle.HeaderText = pGridFrm(N2).HeaderText
                        tmpColStyle.MappingName = pGridFrm(N2).MappingName

                        If pFlag_User Then
                            tmpColStyle.Width = pGridFrm(N2).Width_User
                        Else
                            tmpColStyle.Width = pGridFrm(N2).Width
                        End If

                        ' A zero-width column stays in the style but gets no caption.
                        If tmpColStyle.Width = 0 Then
                            tmpColStyle.HeaderText = ""
                        End If

                        tmpColStyle.Alignment = pGridFrm(N2).Alignment
                        tmpColStyle.Format = pGridFrm(N2).Format
                        pFTS.GridColumnStyles.Add(tmpColStyle)
                        N4 += 1
                    End If
                    N2 += 1
                Loop
                N1 += 1
            Loop
            ' Callers keep this count and use it as the loop bound in GetColNumberByName and
            ' SaveTuningForOneGridBeforeExit.
            pFTSColumnsCount = N4
            ' An entry whose position lies outside 0 to UBound-1 is never added, and two entries
            ' sharing a position are both added, so N4 then differs from UBound. The style is
            ' still kept with whatever columns were added.
            If N4 <> UBound(pGridFrm) Then MsgBox("Ошибка! Не все колонки добавились в таблицу стилей! Работа приложения не может быть корректной!")
            ' A style already shown goes back into its grid: Mono's DataGrid binds new columns only then.
            If pFTS.DataGrid IsNot Nothing Then
                Dim tmpGrid As DataGrid = pFTS.DataGrid
                tmpGrid.TableStyles.Remove(pFTS)
                tmpGrid.TableStyles.Add(pFTS)
            End If
        Catch ex As Exception
            ' On an exception the style may be left partly built, and pFTSColumnsCount keeps its
            ' previous value, which is 0 for a newly created style.
            MsgError("Ошибка при формировании таблицы стилей для " + pFrm.ToString.Trim + " (TSGrids.SetTSForGrid)." + vbCrLf + ex.Message.ToString, "Ошибка")
        End Try
    End Sub


    ''' <summary>
    ''' Returns True only when the grid's existing styles were removed and pFTS was added without an
    ''' exception. Otherwise it shows the error and returns False.
    ''' </summary>
    Public Function ClearAndAddTSForGrids(ByVal pFrm As String, ByRef pFGrid As DataGrid, ByRef pFTS As DataGridTableStyle) As Boolean
        ClearAndAddTSForGrids = False
        Try
            pFGrid.TableStyles.Clear()
            pFGrid.TableStyles.Add(pFTS)
            ClearAndAddTSForGrids = True
        Catch ex As Exception
            MsgError("Ошибка при добавлении таблицы стилей списочной формы " + pFrm.ToString.Trim + " (TSGrids.ClearAndAddTSForGrids)." + vbCrLf + ex.ToString, "Ошибка")
        End Try
    End Function


    ' **********************************************************************************************************************
    Public Function GetColNumberByName(ByRef pFTS As DataGridTableStyle, ByRef pFTSColumnsCount As Integer, ByVal pMappingName As String) As Integer
        ' Callers get the column index as shown in the style, which follows the layout order and
        ' not the GridFrm array order.
        Dim N1 As Integer = 0
        GetColNumberByName = -1

        ' Only the first pFTSColumnsCount styles are searched, and the first trimmed,
        ' case-insensitive match wins.
        For N1 = 0 To pFTSColumnsCount - 1
            If pFTS.GridColumnStyles(N1).MappingName.ToString.Trim.ToUpper = pMappingName.Trim.ToUpper Then
                GetColNumberByName = N1
                Exit For
            End If
        Next

        ' A miss shows an error and returns -1, so callers must test for a negative result before
        ' indexing.
        If GetColNumberByName = -1 Then
            MsgError("Ошибка при поиске поля " + pMappingName.ToString.Trim + " в таблице стилей " + pFTS.MappingName.ToString.Trim + " (TSGrids.GetColNumberByName).", "Ошибка")
        End If
    End Function


    ''' <summary>
    ''' Returns 0 when pIndex is out of range or the style fails.
    ''' CheckSelectedCellBeforeRunFrmFindInCol treats 0 as not usable.
    ''' </summary>
    Public Function GetColWidthByIndex(ByRef pFTS As DataGridTableStyle, ByRef pIndex As Integer) As Integer
        GetColWidthByIndex = 0
        Try
            GetColWidthByIndex = pFTS.GridColumnStyles(pIndex).Width
        Catch ex As Exception
            MsgError("Ошибка при возврате ширины колонки № " + pIndex.ToString + " в таблице стилей " + pFTS.MappingName.ToString.Trim + " (TSGrids.GetColWidthByIndex).", "Ошибка")
        End Try
    End Function


    ''' <summary>
    ''' Returns an empty string and shows an error when the column cannot be read.
    ''' </summary>
    Public Function GetColHeaderByIndex(ByRef pFTS As DataGridTableStyle, ByRef pIndex As Integer) As String
        Dim N1 As Integer = 0
        GetColHeaderByIndex = ""
        Try
            GetColHeaderByIndex = pFTS.GridColumnStyles(pIndex).HeaderText.ToString
        Catch ex As Exception
            MsgError("Ошибка при возврате заголовка колонки № " + pIndex.ToString + " в таблице стилей " + pFTS.MappingName.ToString.Trim + " (TSGrids.GetColWidthByIndex).", "Ошибка")
        End Try
    End Function


    ''' <summary>
    ''' Returns True only when the current cell of the last active list form lies in a column of
    ''' positive width. Columns hidden with width 0, unreadable columns and unknown forms all give
    ''' False.
    ''' </summary>
    Public Function CheckSelectedCellBeforeRunFrmFindInCol() As Boolean
        CheckSelectedCellBeforeRunFrmFindInCol = False

        Dim tmpColWidth As Integer = 0

        ' Each branch does the same work for one form: it reads that form's current grid cell and
        ' checks the width of its column in that form's table style.
        Select Case strLastMDIForm.ToString.Trim.ToUpper
            Case "FrmBanks".ToUpper
                Dim tmpSelectedCell As DataGridCell = FrmBanks.FGrid.CurrentCell
                Dim tmpSelectedColumnNumber As Integer = tmpSelectedCell.ColumnNumber
                tmpColWidth = GetColWidthByIndex(FrmBanks.FTS, tmpSelectedColumnNumber)
                tmpSelectedCell.ColumnNumber = tmpSelectedColumnNumber
                If tmpColWidth > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmIn_Partner".ToUpper
                Dim tmpSelectedCell As DataGridCell = FrmIn_Partner.FGrid.CurrentCell
                Dim tmpSelectedColumnNumber As Integer = tmpSelectedCell.ColumnNumber
                tmpColWidth = GetColWidthByIndex(FrmIn_Partner.FTS, tmpSelectedColumnNumber)
                tmpSelectedCell.ColumnNumber = tmpSelectedColumnNumber
                If tmpColWidth > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmIn_Part_Banks".ToUpper
                Dim tmpSelectedCell As DataGridCell = FrmIn_Part_Banks.FGrid.CurrentCell
                Dim tmpSelectedColumnNumber As Integer = tmpSelectedCell.ColumnNumber
                tmpColWidth = GetColWidthByIndex(FrmIn_Part_Banks.FTS, tmpSelectedColumnNumber)
                tmpSelectedCell.ColumnNumber = tmpSelectedColumnNumber
                If tmpColWidth > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmUpolnomR".ToUpper
                Dim tmpSelectedCell As DataGridCell = FrmUpolnomR.FGrid.CurrentCell
                Dim tmpSelectedColumnNumber As Integer = tmpSelectedCell.ColumnNumber
                tmpColWidth = GetColWidthByIndex(FrmUpolnomR.FTS, tmpSelectedColumnNumber)
                tmpSelectedCell.ColumnNumber = tmpSelectedColumnNumber
                If tmpColWidth > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmScheta".ToUpper
                Dim tmpSelectedCell As DataGridCell = FrmScheta.FGrid.CurrentCell
                Dim tmpSelectedColumnNumber As Integer = tmpSelectedCell.ColumnNumber
                tmpColWidth = GetColWidthByIndex(FrmScheta.FTS, tmpSelectedColumnNumber)
                tmpSelectedCell.ColumnNumber = tmpSelectedColumnNumber
                If tmpColWidth > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmListPS".ToUpper
                Dim tmpSelectedCell As DataGridCell = FrmListPS.FGrid.CurrentCell
                Dim tmpSelectedColumnNumber As Integer = tmpSelectedCell.ColumnNumber
                tmpColWidth = GetColWidthByIndex(FrmListPS.FTS, tmpSelectedColumnNumber)
                tmpSelectedCell.ColumnNumber = tmpSelectedColumnNumber
                If tmpColWidth > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmOplata".ToUpper
                Dim tmpSelectedCell As DataGridCell = FrmOplata.FGrid.CurrentCell
                Dim tmpSelectedColumnNumber As Integer = tmpSelectedCell.ColumnNumber
                tmpColWidth = GetColWidthByIndex(FrmOplata.FTS, tmpSelectedColumnNumber)
                tmpSelectedCell.ColumnNumber = tmpSelectedColumnNumber
                If tmpColWidth > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmPD".ToUpper
                Dim tmpSelectedCell As DataGridCell = FrmPD.FGrid.CurrentCell
                Dim tmpSelectedColumnNumber As Integer = tmpSelectedCell.ColumnNumber
                tmpColWidth = GetColWidthByIndex(FrmPD.FTS, tmpSelectedColumnNumber)
                tmpSelectedCell.ColumnNumber = tmpSelectedColumnNumber
                If tmpColWidth > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmSPR_VAL_OPR".ToUpper
                Dim tmpSelectedCell As DataGridCell = FrmSPR_VAL_OPR.FGrid.CurrentCell
                Dim tmpSelectedColumnNumber As Integer = tmpSelectedCell.ColumnNumber
                tmpColWidth = GetColWidthByIndex(FrmSPR_VAL_OPR.FTS, tmpSelectedColumnNumber)
                tmpSelectedCell.ColumnNumber = tmpSelectedColumnNumber
                If tmpColWidth > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmSPR_CONFIRM".ToUpper
                Dim tmpSelectedCell As DataGridCell = FrmSPR_CONFIRM.FGrid.CurrentCell
                Dim tmpSelectedColumnNumber As Integer = tmpSelectedCell.ColumnNumber
                tmpColWidth = GetColWidthByIndex(FrmSPR_CONFIRM.FTS, tmpSelectedColumnNumber)
                tmpSelectedCell.ColumnNumber = tmpSelectedColumnNumber
                If tmpColWidth > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmSPR_RUB".ToUpper
                Dim tmpSelectedCell As DataGridCell = FrmSPR_RUB.FGrid.CurrentCell
                Dim tmpSelectedColumnNumber As Integer = tmpSelectedCell.ColumnNumber
                tmpColWidth = GetColWidthByIndex(FrmSPR_RUB.FTS, tmpSelectedColumnNumber)
                tmpSelectedCell.ColumnNumber = tmpSelectedColumnNumber
                If tmpColWidth > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmOBESPECH".ToUpper
                Dim tmpSelectedCell As DataGridCell = FrmOBESPECH.FGrid.CurrentCell
                Dim tmpSelectedColumnNumber As Integer = tmpSelectedCell.ColumnNumber
                tmpColWidth = GetColWidthByIndex(FrmOBESPECH.FTS, tmpSelectedColumnNumber)
                tmpSelectedCell.ColumnNumber = tmpSelectedColumnNumber
                If tmpColWidth > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmKREDIT".ToUpper
                Dim tmpSelectedCell As DataGridCell = FrmKREDIT.FGrid.CurrentCell
                Dim tmpSelectedColumnNumber As Integer = tmpSelectedCell.ColumnNumber
                tmpColWidth = GetColWidthByIndex(FrmKREDIT.FTS, tmpSelectedColumnNumber)
                tmpSelectedCell.ColumnNumber = tmpSelectedColumnNumber
                If tmpColWidth > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmISPOLNEN".ToUpper
                Dim tmpSelectedCell As DataGridCell = FrmISPOLNEN.FGrid.CurrentCell
                Dim tmpSelectedColumnNumber As Integer = tmpSelectedCell.ColumnNumber
                tmpColWidth = GetColWidthByIndex(FrmISPOLNEN.FTS, tmpSelectedColumnNumber)
                tmpSelectedCell.ColumnNumber = tmpSelectedColumnNumber
                If tmpColWidth > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmFiles".ToUpper
                Dim tmpSelectedCell As DataGridCell = FrmFiles.FGrid.CurrentCell
                Dim tmpSelectedColumnNumber As Integer = tmpSelectedCell.ColumnNumber
                tmpColWidth = GetColWidthByIndex(FrmFiles.FTS, tmpSelectedColumnNumber)
                tmpSelectedCell.ColumnNumber = tmpSelectedColumnNumber
                If tmpColWidth > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            Case "FrmDOGOVOR".ToUpper
                Dim tmpSelectedCell As DataGridCell = FrmDOGOVOR.FGrid.CurrentCell
                Dim tmpSelectedColumnNumber As Integer = tmpSelectedCell.ColumnNumber
                tmpColWidth = GetColWidthByIndex(FrmDOGOVOR.FTS, tmpSelectedColumnNumber)
                tmpSelectedCell.ColumnNumber = tmpSelectedColumnNumber
                If tmpColWidth > 0 Then CheckSelectedCellBeforeRunFrmFindInCol = True
            ' Forms without a branch show a message and leave the result False.
            Case Else
                MsgBox("Ошибка! Нет обработки для списочной формы " + strLastMDIForm.ToString.Trim, MsgBoxStyle.Information, "TSGrids.CheckSelectedCellBeforeRunFrmFindInCol")
        End Select
    End Function


    ''' <summary>
    ''' Each call passes one form's style, column count and user-layout flag. Forms whose style was
    ''' never built, or whose flag is off, are skipped inside the callee.
    ''' </summary>
    Public Sub SaveTuningForGridsBeforeExit()
        SaveTuningForOneGridBeforeExit("FrmBanks", FrmBanks.FTS, FrmBanks.FTSColumnsCount, gGridFrmBanks_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmUpolnomR", FrmUpolnomR.FTS, FrmUpolnomR.FTSColumnsCount, gGridFrmUpolnomR_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmScheta", FrmScheta.FTS, FrmScheta.FTSColumnsCount, gGridFrmScheta_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmIn_Partner", FrmIn_Partner.FTS, FrmIn_Partner.FTSColumnsCount, gGridFrmIn_Partner_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmIn_Part_Banks", FrmIn_Part_Banks.FTS, FrmIn_Part_Banks.FTSColumnsCount, gGridFrmIn_Part_Banks_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmListPS", FrmListPS.FTS, FrmListPS.FTSColumnsCount, gGridFrmListPS_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmOplata", FrmOplata.FTS, FrmOplata.FTSColumnsCount, gGridFrmOplata_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmOplataItogi", FrmOplataItogi.FTS, FrmOplataItogi.FTSColumnsCount, gGridFrmOplataItogi_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmPD", FrmPD.FTS, FrmPD.FTSColumnsCount, gGridFrmPD_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmSPR_VAL_OPR", FrmSPR_VAL_OPR.FTS, FrmSPR_VAL_OPR.FTSColumnsCount, gGridFrmSPR_VAL_OPR_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmSPR_CONFIRM", FrmSPR_CONFIRM.FTS, FrmSPR_CONFIRM.FTSColumnsCount, gGridFrmSPR_CONFIRM_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmSPR_RUB", FrmSPR_RUB.FTS, FrmSPR_RUB.FTSColumnsCount, gGridFrmSPR_RUB_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmOBESPECH", FrmOBESPECH.FTS, FrmOBESPECH.FTSColumnsCount, gGridFrmOBESPECH_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmKREDIT", FrmKREDIT.FTS, FrmKREDIT.FTSColumnsCount, gGridFrmKREDIT_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmISPOLNEN", FrmISPOLNEN.FTS, FrmISPOLNEN.FTSColumnsCount, gGridFrmISPOLNEN_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmFiles", FrmFiles.FTS, FrmFiles.FTSColumnsCount, gGridFrmFiles_Flag_User)
        SaveTuningForOneGridBeforeExit("FrmDOGOVOR", FrmDOGOVOR.FTS, FrmDOGOVOR.FTSColumnsCount, gGridFrmDOGOVOR_Flag_User)
    End Sub


    ''' <summary>
    ''' Writes nothing unless the style exists and the user layout is active. Both conditions are
    ''' evaluated, because And does not short-circuit.
    ''' </summary>
    Public Sub SaveTuningForOneGridBeforeExit(ByVal pFrm As String, ByRef pFTS As DataGridTableStyle, ByRef pFTSColumnsCount As Integer, ByVal pFlag_User As Boolean)
        Dim N1 As Integer
        If (Not pFTS Is Nothing) And pFlag_User = True Then
            ' For each shown column, two keys go to section GRID: the form name plus the
            ' upper-cased mapping name with ".N" holds the current position, and with ".W" the
            ' width. Example: column "name" in position 3 of FrmBanks gives key "FrmBanksNAME.N" =
            ' "3".
            For N1 = 0 To pFTSColumnsCount - 1
                Call SetPrivateIni("GRID", pFrm.Trim + pFTS.GridColumnStyles(N1).MappingName.Trim.ToUpper + ".N", N1.ToString, gCCFEASETFileName)
                Call SetPrivateIni("GRID", pFrm.Trim + pFTS.GridColumnStyles(N1).MappingName.Trim.ToUpper + ".W", pFTS.GridColumnStyles(N1).Width.ToString, gCCFEASETFileName)
            Next
        End If
    End Sub


    ''' <summary>
    ''' Updates only Width_User; positions and default widths in pGridFrm are left unchanged.
    ''' </summary>
    Public Sub SaveUsersWidthColForGrid(ByRef pFTS As DataGridTableStyle, ByRef pFTSColumnsCount As Integer, ByRef pGridFrm() As GridFrm)
        Dim N1 As Integer = 0, N2 As Integer = 0
        ' Same range as in SetTSForGrids: the spare last slot is skipped. Only Enabled entries
        ' found in the style take the width now shown in the grid, and the others keep their
        ' stored Width_User.
        For N1 = 0 To UBound(pGridFrm) - 1
            ' GetColNumberByName shows an error for an enabled entry whose mapping name is not in
            ' the style. That entry then gets -1 and keeps its old width.
            If pGridFrm(N1).Enabled = True Then
                N2 = GetColNumberByName(pFTS, pFTSColumnsCount, pGridFrm(N1).MappingName)
                If N2 >= 0 Then pGridFrm(N1).Width_User = pFTS.GridColumnStyles(N2).Width
            End If
        Next
    End Sub

End Module
End Namespace
