Module TSGrids

    'настройки пользователя на ширину и последовательность колонок списочной формы
    Public Structure GridFrm
        Dim NPP As Integer
        Dim NPP_User As Integer
        Dim MappingName As String
        Dim HeaderText As String
        Dim HeaderText_User As String
        Dim Format As String
        Dim Alignment As HorizontalAlignment
        Dim Width As Integer
        Dim Width_User As Integer
        Dim Enabled As Boolean
    End Structure

    '--------------------------------------------------------------------------------------------------------------------
    '                        G R I D S      T A B L E S   S T Y L E S
    '--------------------------------------------------------------------------------------------------------------------

    'Справочник: таблица cScheta
    Public gGridFrmResidents(26) As GridFrm
    Public gGridFrmResidents_Flag_User As Boolean = True 'изменены пользователем или нет (в запросах не используется)

    'Справочник: таблица cSpravochnik
    Public gGridFrmUpolnomR(4) As GridFrm
    Public gGridFrmUpolnomR_Flag_User As Boolean = True 'изменены пользователем или нет (в запросах не используется)

    'Справочник: таблица cSpravochnik
    Public gGridFrmScheta(7) As GridFrm
    Public gGridFrmScheta_Flag_User As Boolean = True 'изменены пользователем или нет (в запросах не используется)

    'Справочник: таблица cIn_Partner
    Public gGridFrmIn_Partner(7) As GridFrm
    Public gGridFrmIn_Partner_Flag_User As Boolean = True 'изменены пользователем или нет (в запросах не используется)

    'Справочник: таблица cIn_Part_Banks
    Public gGridFrmIn_Part_Banks(8) As GridFrm
    Public gGridFrmIn_Part_Banks_Flag_User As Boolean = True 'изменены пользователем или нет (в запросах не используется)

    'Cписок паспортов сделок: таблица cPS_Contract
    Public gGridFrmListPS_Contract(26) As GridFrm
    Public gGridFrmListPS_Contract_Flag_User As Boolean = True 'изменены пользователем или нет (в запросах не используется)

    'Cписок кредитов: таблица cPS_Credit
    Public gGridFrmListPS_Credit(36) As GridFrm
    Public gGridFrmListPS_Credit_Flag_User As Boolean = True 'изменены пользователем или нет (в запросах не используется)

    'Оплаты: таблица cOplata
    Public gGridFrmOplata(37) As GridFrm
    Public gGridFrmOplata_Flag_User As Boolean = True 'изменены пользователем или нет (в запросах не используется)

    'Оплаты: таблица cOplata
    Public gGridFrmOplataItogi(6) As GridFrm
    Public gGridFrmOplataItogi_Flag_User As Boolean = True 'изменены пользователем или нет (в запросах не используется)

    'Спр. валютопрогнозные операции: таблица cSpravochnik
    Public gGridFrmSPR_VAL_OPR(21) As GridFrm
    Public gGridFrmSPR_VAL_OPR_Flag_User As Boolean = True 'изменены пользователем или нет (в запросах не используется)

    'Спр. Подтверждения: таблица cSpravochnik
    Public gGridFrmSPR_CONFIRM(21) As GridFrm
    Public gGridFrmSPR_CONFIRM_Flag_User As Boolean = True 'изменены пользователем или нет (в запросах не используется)

    'Спр. валют: таблица cSpravochnik
    Public gGridFrmSPR_RUB(15) As GridFrm
    Public gGridFrmSPR_RUB_Flag_User As Boolean = True 'изменены пользователем или нет (в запросах не используется)

    'REZERV1: таблица cSpravochnik
    Public gGridFrmREZERV1(14) As GridFrm
    Public gGridFrmREZERV1_Flag_User As Boolean = True 'изменены пользователем или нет (в запросах не используется)

    'REZERV2: таблица cSpravochnik
    Public gGridFrmREZERV2(7) As GridFrm
    Public gGridFrmREZERV2_Flag_User As Boolean = True 'изменены пользователем или нет (в запросах не используется)

    '05,04,2021:
    'Обеспечение
    Public gGridFrmOBESPECH(8) As GridFrm
    Public gGridFrmOBESPECH_Flag_User As Boolean = True 'изменены пользователем или нет (в запросах не используется)

    '05,04,2021:
    'Кредиты
    Public gGridFrmKREDIT(9) As GridFrm
    Public gGridFrmKREDIT_Flag_User As Boolean = True 'изменены пользователем или нет (в запросах не используется)

    '06,04,2021:
    'Исполнение
    Public gGridFrmISPOLNEN(7) As GridFrm
    Public gGridFrmISPOLNEN_Flag_User As Boolean = True 'изменены пользователем или нет (в запросах не используется)

    '--------------------------------------------------------------------------------------------------------------------

    'получение настроек пользователя по ширине и последовательности колонок списочных форм таблиц из ini файла
    Public Sub GetIniValuesTSForGrids(ByVal pFrm As String, ByRef pGridFrm() As GridFrm)

        Dim intGridColIndex As Integer = 0
        Dim strTmp As String = ""

        intGridColIndex = 0
        ' VB bounds are upper indexes, so an array declared (7) has eight elements, 0 to 7. This
        ' loop stops at UBound - 1 = 6, so the last element is never read.
        For intGridColIndex = 0 To UBound(pGridFrm) - 1

            ' The key is pFrm, the trimmed upper-cased mapping name and ".N", in section
            ' GRID_REPORTS: pFrm "F1" with mapping " Summa " gives "F1SUMMA.N". pFrm is trimmed
            ' when saving but not here, so it must come without surrounding spaces for the keys to
            ' match.
            strTmp = GetPrivateIni("GRID_REPORTS", pFrm & pGridFrm(intGridColIndex).MappingName.ToString.Trim.ToUpper & ".N", gCCFEASETFileName)
            If strTmp.Trim.Length = 0 Then '-секция или строка секции не нйдена
            Else '-секция или строка секции найдена
                ' A non-numeric stored value makes CInt throw, and nothing here catches it. A
                ' missing key leaves NPP_User as it was.
                pGridFrm(intGridColIndex).NPP_User = CInt(strTmp.Trim)
                ' Only the upper end is clamped, to UBound - 1; a negative stored order is kept.
                If pGridFrm(intGridColIndex).NPP_User > UBound(pGridFrm) - 1 Then pGridFrm(intGridColIndex).NPP_User = UBound(pGridFrm) - 1
            End If

            ' Widths are read only for enabled columns, but saving writes them for every column in
            ' the style.
            If pGridFrm(intGridColIndex).Enabled Then
                strTmp = GetPrivateIni("GRID_REPORTS", pFrm & pGridFrm(intGridColIndex).MappingName.ToString.Trim.ToUpper & ".W", gCCFEASETFileName)
                If strTmp.Trim.Length = 0 Then '-секция или строка секции не нйдена
                Else '-секция или строка секции найдена
                    pGridFrm(intGridColIndex).Width_User = CInt(strTmp.Trim)
                End If
            End If

        Next

    End Sub

    'добавление таблиц стилей в списочную форму
    Public Function ClearAndAddTSForGrids(ByVal pFrm As String, ByRef pFGrid As DataGrid, ByRef pFTS As DataGridTableStyle) As Boolean

        ' Returns False when clearing or adding fails; the error is shown, not rethrown.
        ClearAndAddTSForGrids = False
        Try
            ' Clearing first lets the same style be added again, since the collection rejects a
            ' second style with an equal mapping name.
            pFGrid.TableStyles.Clear()
            pFGrid.TableStyles.Add(pFTS)
            ClearAndAddTSForGrids = True
        Catch eClearAndAddTSForGrids As System.Exception
            MsgError("Ошибка при добавлении таблицы стилей списочной формы " & pFrm.ToString.Trim & " (TSGrids.ClearAndAddTSForGrids)." & vbCrLf & eClearAndAddTSForGrids.ToString, "Ошибка")
        End Try

    End Function

    '--------------------------------------------------------------------------------------------------------------------

    'поиск номера колонки в таблице стилей по названию поля в таблице DATASET БД
    Public Function GetColNumberByName(ByRef pFTS As DataGridTableStyle, ByRef pFTSColumnsCount As Integer, ByVal pMappingName As String) As Integer

        Dim intColIndex As Integer = 0
        ' The match ignores case and surrounding spaces, and -1 means not found. pFTSColumnsCount
        ' must not exceed the style's column count.
        GetColNumberByName = -1

        For intColIndex = 0 To pFTSColumnsCount - 1
            If pFTS.GridColumnStyles(intColIndex).MappingName.ToString.Trim.ToUpper = pMappingName.Trim.ToUpper Then
                GetColNumberByName = intColIndex
                ' Jumping past the message keeps it for the not-found case only.
                GoTo vExit
            End If
        Next

        MsgError("Ошибка при поиске поля  " & pMappingName.ToString.Trim & " в таблице стилей " & pFTS.MappingName.ToString.Trim & " (TSGrids.GetColNumberByName).", "Ошибка")

vExit:

    End Function

    'получение ширины заданной колонки по ее № в таблице стилей
    Public Function GetColWidthByIndex(ByRef pFTS As DataGridTableStyle, ByRef pIndex As Integer) As Integer

        ' An out-of-range index gives 0 after the message instead of an exception.
        GetColWidthByIndex = 0
        Try
            GetColWidthByIndex = pFTS.GridColumnStyles(pIndex).Width
        Catch eGetColWidthByIndex As System.Exception
            MsgError("Ошибка при возврате ширины колонки № " & pIndex.ToString & " в таблице стилей " & pFTS.MappingName.ToString.Trim & " (TSGrids.GetColWidthByIndex).", "Ошибка")
        End Try

    End Function

    'получение заголовка заданной колонки по ее № в таблице стилей
    Public Function GetColHeaderByIndex(ByRef pFTS As DataGridTableStyle, ByRef pIndex As Integer) As String

        Dim intColIndex As Integer = 0
        ' Returns an empty string after the message when the index is out of range.
        GetColHeaderByIndex = ""

        Try
            GetColHeaderByIndex = pFTS.GridColumnStyles(pIndex).HeaderText.ToString
        Catch eGetColHeaderByIndex As System.Exception
            MsgError("Ошибка при возврате заголовка колонки № " & pIndex.ToString & " в таблице стилей " & pFTS.MappingName.ToString.Trim & " (TSGrids.GetColWidthByIndex).", "Ошибка")
        End Try

    End Function

    '--------------------------------------------------------------------------------------------------------------------

    'сохранение настроек пользователя по ширине и последовательности колонок списочной формы
    'перед выходом из программы для заданной таблицы из ini файла 
    Private Sub SaveTuningForOneGridBeforeExit(ByVal pFrm As String, ByRef pFTS As DataGridTableStyle, ByRef pFTSColumnsCount As Integer, ByVal pFlag_User As Boolean)

        ' A missing style or a cleared user flag writes nothing for this grid.
        If Not pFTS Is Nothing And pFlag_User Then
            Dim intGridColIndex As Integer = 0
            For intGridColIndex = 0 To pFTSColumnsCount - 1
                ' The order saved is the column's position in the style at exit, which the next
                ' start reads back as NPP_User.
                Call SetPrivateIni("GRID_REPORTS", pFrm.Trim & pFTS.GridColumnStyles(intGridColIndex).MappingName.Trim.ToUpper & ".N", intGridColIndex.ToString, gCCFEASETFileName)
                Call SetPrivateIni("GRID_REPORTS", pFrm.Trim & pFTS.GridColumnStyles(intGridColIndex).MappingName.Trim.ToUpper & ".W", pFTS.GridColumnStyles(intGridColIndex).Width.ToString, gCCFEASETFileName)
            Next
        End If

    End Sub

    'сохранение настроек пользователя по текущей ширине колонок списочной формы в структуре GridFrm
    'перед закрытием программы для их последующего сохранения в файле настроек
    Public Sub SaveUsersWidthColForGrid(ByRef pFTS As DataGridTableStyle, ByRef pFTSColumnsCount As Integer, ByRef pGridFrm() As GridFrm)

        Dim intGridColIndex As Integer = 0
        Dim intColNumberInGrid As Integer = 0

        For intGridColIndex = 0 To UBound(pGridFrm) - 1
            If pGridFrm(intGridColIndex).Enabled Then
                ' If the mapping name is not in the style, GetColNumberByName returns -1 after its
                ' message, and this index then throws.
                pGridFrm(intGridColIndex).Width_User = pFTS.GridColumnStyles(GetColNumberByName(pFTS, pFTSColumnsCount, pGridFrm(intGridColIndex).MappingName)).Width
            End If
        Next

    End Sub

End Module
