' Builds column style tables for list-form grids. Each public GridFrm array holds one entry per
' column: order number, header text and width, each with a _User twin, plus mapping name,
' alignment, format and an enabled flag. MakeTSForGrid takes a form name, matches it against known
' names regardless of case and calls the builder for that form. The builders here reset their
' array, refill it column by column, then pass it with the same form name to
' GetIniValuesTSForGrids. State is shared only through these module-level arrays, each paired with
' a Boolean flag that starts as True, so a form's array holds its defaults only after its builder
' has run.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32

Namespace LANMERIA
Partial Module TSGrids

    'Таблица стилей для Списочной формы - Уполномоченные банки
    Public gGridFrmBanks(10) As GridFrm
    ''' <summary>
    ''' The declared bounds on these arrays only set their starting size. The builders shrink and
    ''' regrow their array, so a table's final length follows from how many columns its builder
    ''' adds, not from the number in the declaration.
    ''' </summary>
    Public gGridFrmBanks_Flag_User As Boolean = True

    'Таблица стилей для Списочной формы - Уполномоченные лица
    Public gGridFrmUpolnomR(4) As GridFrm
    Public gGridFrmUpolnomR_Flag_User As Boolean = True

    'Таблица стилей для Списочной формы - Конверсионный балансовый счет
    Public gGridFrmScheta(7) As GridFrm
    Public gGridFrmScheta_Flag_User As Boolean = True

    'Таблица стилей для Списочной формы - Внешние партнеры
    Public gGridFrmIn_Partner(7) As GridFrm
    Public gGridFrmIn_Partner_Flag_User As Boolean = True

    'Таблица стилей для Списочной формы - Банки Внешних партнеров
    Public gGridFrmIn_Part_Banks(8) As GridFrm
    Public gGridFrmIn_Part_Banks_Flag_User As Boolean = True

    'Таблица стилей для Списочной формы - Список договоров по офису
    Public gGridFrmListPS(44) As GridFrm
    Public gGridFrmListPS_Flag_User As Boolean = True

    'Таблица стилей для Списочной формы - Договор по Правилам
    Public gGridFrmDOGOVOR(44) As GridFrm
    Public gGridFrmDOGOVOR_Flag_User As Boolean = True

    'Таблица стилей для Списочной формы - Оплата Цессии по Генеральному договору (от резидента и к нерезиденту)
    Public gGridFrmOplata(38) As GridFrm
    Public gGridFrmOplata_Flag_User As Boolean = True

    'Таблица стилей для Списочной формы - Итоги Оплаты Цессии по Генеральному договору
    Public gGridFrmOplataItogi(6) As GridFrm
    Public gGridFrmOplataItogi_Flag_User As Boolean = True

    'Таблица стилей для Списочной формы - Справочник: Вид расчетного документа
    Public gGridFrmSPR_VAL_OPR(21) As GridFrm
    Public gGridFrmSPR_VAL_OPR_Flag_User As Boolean = True

    'Таблица стилей для Списочной формы - Справочник: Подтверждающие документы
    Public gGridFrmSPR_CONFIRM(21) As GridFrm
    Public gGridFrmSPR_CONFIRM_Flag_User As Boolean = True

    'Таблица стилей для Списочной формы - Справочник: Банковские реквизиты банка
    Public gGridFrmSPR_RUB(15) As GridFrm
    Public gGridFrmSPR_RUB_Flag_User As Boolean = True

    'Таблица стилей для Списочной формы - Заявление по Генеральному договору (новое)
    Public gGridFrmREZERV1(14) As GridFrm
    ''' <summary>
    ''' This array and the next share the same description. MakeTSForGrid has no branch for a REZERV
    ''' form name, so such a name reaches the error message and neither array is filled by that
    ''' call.
    ''' </summary>
    Public gGridFrmREZERV1_Flag_User As Boolean = True

    'Таблица стилей для Списочной формы - Заявление по Генеральному договору (новое)
    Public gGridFrmREZERV2(7) As GridFrm
    Public gGridFrmREZERV2_Flag_User As Boolean = True

    'Таблица стилей для Списочной формы - Обеспечние для ОБЕСПЕЧЕНИЕ
    Public gGridFrmOBESPECH(8) As GridFrm
    Public gGridFrmOBESPECH_Flag_User As Boolean = True

    'Таблица стилей для Списочной формы - Кредит по договору
    Public gGridFrmKREDIT(9) As GridFrm
    Public gGridFrmKREDIT_Flag_User As Boolean = True

    'Таблица стилей для Списочной формы - Исполнена
    Public gGridFrmISPOLNEN(7) As GridFrm
    Public gGridFrmISPOLNEN_Flag_User As Boolean = True

    'Таблица стилей для Списочной формы - Файлы
    Public gGridFrmFiles(10) As GridFrm
    Public gGridFrmFiles_Flag_User As Boolean = True

    'СОЗДАНИЕ ТАБЛИЦЫ СТИЛЕЙ РЕДАКТИРУЕМОЙ ФОРМЫ
    Public Sub MakeTSForGrid(ByVal pNameFrm As String)
        ' Trimming and upper-casing the argument, and upper-casing each literal, makes the match
        ' ignore case and surrounding blanks, so " frmbanks " selects MakeTSForGridFrmBanks. A
        ' Nothing argument fails here on Trim before any branch is tested.
        Dim pNameForm As String = pNameFrm.Trim.ToUpper
        ' The If/ElseIf chain runs at most one builder per call. Supporting another form takes
        ' both a branch here and a builder that fills its array.
        If pNameForm = "FrmBanks".ToUpper Then
            MakeTSForGridFrmBanks()
        ElseIf pNameForm = "FrmUpolnomR".ToUpper Then
            MakeTSForGridFrmUpolnomR()
        ElseIf pNameForm = "FrmScheta".ToUpper Then
            MakeTSForGridFrmScheta()
        ElseIf pNameForm = "FrmIn_Partner".ToUpper Then
            MakeTSForGridFrmIn_Partner()
        ElseIf pNameForm = "FrmIn_Part_Banks".ToUpper Then
            MakeTSForGridFrmIn_Part_Banks()
        ElseIf pNameForm = "FrmDOGOVOR".ToUpper Then
            MakeTSForGridFrmDOGOVOR()
        ElseIf pNameForm = "FrmListPS".ToUpper Then
            MakeTSForGridFrmListPS()
        ElseIf pNameForm = "FrmOplata".ToUpper Then
            MakeTSForGridFrmOplata()
        ElseIf pNameForm = "FrmOplataItogi".ToUpper Then
            MakeTSForGridFrmOplataItogi()
        ElseIf pNameForm = "FrmSPR_VAL_OPR".ToUpper Then
            MakeTSForGridFrmSPR_VAL_OPR()
        ElseIf pNameForm = "FrmSPR_CONFIRM".ToUpper Then
            MakeTSForGridFrmSPR_CONFIRM()
        ElseIf pNameForm = "FrmSPR_RUB".ToUpper Then
            MakeTSForGridFrmSPR_RUB()
        ElseIf pNameForm = "FrmOBESPECH".ToUpper Then
            MakeTSForGridFrmOBESPECH()
        ElseIf pNameForm = "FrmKREDIT".ToUpper Then
            MakeTSForGridFrmKREDIT()
        ElseIf pNameForm = "FrmISPOLNEN".ToUpper Then
            MakeTSForGridFrmISPOLNEN()
        ElseIf pNameForm = "FrmFiles".ToUpper Then
            MakeTSForGridFrmFiles()
        Else
            ' For an unrecognised name no builder runs, and every array keeps whatever it held.
            ' The message quotes the argument as passed, untrimmed.
            MsgBox("Ошибка! Нет описания списочной формы " + pNameFrm.ToString + " в процедуре TSForGrids.MakeTSForGrid.")
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds gGridFrmBanks as ten columns, NPP 0 through 9. Every default is written twice, once
    ''' to the plain field and once to its _User twin, so the user fields start equal to the
    ''' defaults before the settings call at the end.
    ''' </summary>
    Public Sub MakeTSForGridFrmBanks()
        Dim pIndex As Integer

        ' Shrinking to a single element discards entries from any earlier build, so calling this
        ' again does not append duplicate columns. Element 0 survives the Preserve but is
        ' overwritten below.
        ReDim Preserve gGridFrmBanks(0)
        pIndex = 0
        ' Each column follows the same grow-then-fill step: the array gains one slot and pIndex
        ' points one below the new upper bound. Traced: after the reset UBound is 0, so the first
        ' growth gives UBound 1 and pIndex 0. The tenth growth gives UBound 10 and pIndex 9, so
        ' slot 10 is never written and keeps default values, leaving 11 elements in all.
        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        pIndex = UBound(gGridFrmBanks) - 1
        ' The key column BANK_ID gets zero width and Enabled False, while every column after it is
        ' enabled with a positive width.
        gGridFrmBanks(pIndex).NPP = 0
        gGridFrmBanks(pIndex).NPP_User = 0
        gGridFrmBanks(pIndex).HeaderText = "BANK_ID"
        gGridFrmBanks(pIndex).HeaderText_User = "BANK_ID"
        gGridFrmBanks(pIndex).MappingName = "BANK_ID"
        gGridFrmBanks(pIndex).Width = 0
        gGridFrmBanks(pIndex).Width_User = 0
        gGridFrmBanks(pIndex).Alignment = HorizontalAlignment.Left
        gGridFrmBanks(pIndex).Format = ""
        gGridFrmBanks(pIndex).Enabled = False

        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        pIndex = UBound(gGridFrmBanks) - 1
        gGridFrmBanks(pIndex).NPP = 1
        gGridFrmBanks(pIndex).NPP_User = 1
        ' HeaderText breaks the caption with vbCrLf into a multi-line header, while
        ' HeaderText_User carries the same words on one line, separated by spaces.
        gGridFrmBanks(pIndex).HeaderText = "Наименование" + vbCrLf + "Уполномоченного Банка"
        gGridFrmBanks(pIndex).HeaderText_User = "Наименование Уполномоченного Банка"
        gGridFrmBanks(pIndex).MappingName = "NAMEB"
        gGridFrmBanks(pIndex).Width = 180
        gGridFrmBanks(pIndex).Width_User = 180
        gGridFrmBanks(pIndex).Alignment = HorizontalAlignment.Left
        gGridFrmBanks(pIndex).Format = ""
        gGridFrmBanks(pIndex).Enabled = True

        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        pIndex = UBound(gGridFrmBanks) - 1
        gGridFrmBanks(pIndex).NPP = 2
        gGridFrmBanks(pIndex).NPP_User = 2
        gGridFrmBanks(pIndex).HeaderText = "Сокращённое наименование" + vbCrLf + "Уполномоченного Банка"
        gGridFrmBanks(pIndex).HeaderText_User = "Сокращённое наименование Уполномоченного Банка"
        gGridFrmBanks(pIndex).MappingName = "NAMEB_S"
        gGridFrmBanks(pIndex).Width = 180
        gGridFrmBanks(pIndex).Width_User = 180
        gGridFrmBanks(pIndex).Alignment = HorizontalAlignment.Left
        gGridFrmBanks(pIndex).Format = ""
        gGridFrmBanks(pIndex).Enabled = True

        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        pIndex = UBound(gGridFrmBanks) - 1
        gGridFrmBanks(pIndex).NPP = 3
        gGridFrmBanks(pIndex).NPP_User = 3
        ' Two vbCrLf breaks give this header three lines, against the single line of its _User
        ' text.
        gGridFrmBanks(pIndex).HeaderText = "Основной" + vbCrLf + "государственный" + vbCrLf + "регистрационный номер"
        gGridFrmBanks(pIndex).HeaderText_User = "Основной государственный регистрационный номер"
        gGridFrmBanks(pIndex).MappingName = "OGRNB"
        gGridFrmBanks(pIndex).Width = 150
        gGridFrmBanks(pIndex).Width_User = 150
        gGridFrmBanks(pIndex).Alignment = HorizontalAlignment.Left
        gGridFrmBanks(pIndex).Format = ""
        gGridFrmBanks(pIndex).Enabled = True

        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        pIndex = UBound(gGridFrmBanks) - 1
        gGridFrmBanks(pIndex).NPP = 4
        gGridFrmBanks(pIndex).NPP_User = 4
        gGridFrmBanks(pIndex).HeaderText = "Регистрационный номер /" + vbCrLf + "порядковый номер"
        gGridFrmBanks(pIndex).HeaderText_User = "Регистрационный номер / порядковый номер"
        gGridFrmBanks(pIndex).MappingName = "REGNB"
        gGridFrmBanks(pIndex).Width = 150
        gGridFrmBanks(pIndex).Width_User = 150
        gGridFrmBanks(pIndex).Alignment = HorizontalAlignment.Left
        gGridFrmBanks(pIndex).Format = ""
        gGridFrmBanks(pIndex).Enabled = True

        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        pIndex = UBound(gGridFrmBanks) - 1
        gGridFrmBanks(pIndex).NPP = 5
        gGridFrmBanks(pIndex).NPP_User = 5
        gGridFrmBanks(pIndex).HeaderText = "Код ОКПО"
        gGridFrmBanks(pIndex).HeaderText_User = "Код ОКПО"
        gGridFrmBanks(pIndex).MappingName = "OKPOB"
        gGridFrmBanks(pIndex).Width = 100
        gGridFrmBanks(pIndex).Width_User = 100
        ' OKPOB is the only centred column in this table; all the others are left-aligned.
        gGridFrmBanks(pIndex).Alignment = HorizontalAlignment.Center
        gGridFrmBanks(pIndex).Format = ""
        gGridFrmBanks(pIndex).Enabled = True

        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        pIndex = UBound(gGridFrmBanks) - 1
        gGridFrmBanks(pIndex).NPP = 6
        gGridFrmBanks(pIndex).NPP_User = 6
        gGridFrmBanks(pIndex).HeaderText = "БИК"
        gGridFrmBanks(pIndex).HeaderText_User = "БИК"
        gGridFrmBanks(pIndex).MappingName = "BIK"
        gGridFrmBanks(pIndex).Width = 100
        gGridFrmBanks(pIndex).Width_User = 100
        gGridFrmBanks(pIndex).Alignment = HorizontalAlignment.Left
        gGridFrmBanks(pIndex).Format = ""
        gGridFrmBanks(pIndex).Enabled = True

        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        pIndex = UBound(gGridFrmBanks) - 1
        gGridFrmBanks(pIndex).NPP = 7
        gGridFrmBanks(pIndex).NPP_User = 7
        gGridFrmBanks(pIndex).HeaderText = "ОКАТО"
        gGridFrmBanks(pIndex).HeaderText_User = "ОКАТО"
        gGridFrmBanks(pIndex).MappingName = "OKATO"
        gGridFrmBanks(pIndex).Width = 100
        gGridFrmBanks(pIndex).Width_User = 100
        gGridFrmBanks(pIndex).Alignment = HorizontalAlignment.Left
        gGridFrmBanks(pIndex).Format = ""
        gGridFrmBanks(pIndex).Enabled = True

        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        pIndex = UBound(gGridFrmBanks) - 1
        gGridFrmBanks(pIndex).NPP = 8
        gGridFrmBanks(pIndex).NPP_User = 8
        gGridFrmBanks(pIndex).HeaderText = "Юридический" + vbCrLf + "адрес"
        gGridFrmBanks(pIndex).HeaderText_User = "Юридический адрес"
        gGridFrmBanks(pIndex).MappingName = "ADRES"
        gGridFrmBanks(pIndex).Width = 100
        gGridFrmBanks(pIndex).Width_User = 100
        gGridFrmBanks(pIndex).Alignment = HorizontalAlignment.Left
        gGridFrmBanks(pIndex).Format = ""
        gGridFrmBanks(pIndex).Enabled = True

        ' POST_ADRES, NPP 9, fills slot 9, the last written. The settings call that follows
        ' receives the array with every default in place, so anything it writes into the elements
        ' is not overwritten by this method.
        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        pIndex = UBound(gGridFrmBanks) - 1
        gGridFrmBanks(pIndex).NPP = 9
        gGridFrmBanks(pIndex).NPP_User = 9
        gGridFrmBanks(pIndex).HeaderText = "Почтовый" + vbCrLf + "адрес"
        gGridFrmBanks(pIndex).HeaderText_User = "Почтовый адрес"
        gGridFrmBanks(pIndex).MappingName = "POST_ADRES"
        gGridFrmBanks(pIndex).Width = 100
        gGridFrmBanks(pIndex).Width_User = 100
        gGridFrmBanks(pIndex).Alignment = HorizontalAlignment.Left
        gGridFrmBanks(pIndex).Format = ""
        gGridFrmBanks(pIndex).Enabled = True

        'Проверка наличия уче6та настройки таблицы стилей пользователя 
        GetIniValuesTSForGrids("FrmBanks", gGridFrmBanks)

    End Sub

    ''' <summary>
    ''' Rebuilds gGridFrmUpolnomR with the same reset and grow-then-fill steps as the bank table,
    ''' here with five columns, NPP 0 through 4. It then passes the array with the name FrmUpolnomR
    ''' to the settings call.
    ''' </summary>
    Public Sub MakeTSForGridFrmUpolnomR()
        Dim pIndex As Integer
        ' Traced: five growths from UBound 0 end at UBound 5. The array therefore holds six
        ' elements, one more than the five its declaration gives, with slot 5 left at default
        ' values.
        ReDim Preserve gGridFrmUpolnomR(0)
        pIndex = 0
        ReDim Preserve gGridFrmUpolnomR(UBound(gGridFrmUpolnomR) + 1)
        pIndex = UBound(gGridFrmUpolnomR) - 1
        gGridFrmUpolnomR(pIndex).NPP = 0
        gGridFrmUpolnomR(pIndex).NPP_User = 0
        gGridFrmUpolnomR(pIndex).HeaderText = "RESIDENT_ID"
        gGridFrmUpolnomR(pIndex).HeaderText_User = "RESIDENT_ID"
        gGridFrmUpolnomR(pIndex).MappingName = "RESIDENT_ID"
        gGridFrmUpolnomR(pIndex).Width = 0
        gGridFrmUpolnomR(pIndex).Width_User = 0
        gGridFrmUpolnomR(pIndex).Alignment = HorizontalAlignment.Left
        gGridFrmUpolnomR(pIndex).Format = ""
        gGridFrmUpolnomR(pIndex).Enabled = False

        ' UPOLNOMR_ID, like RESIDENT_ID before it, is a zero-width disabled key column. Only the
        ' three columns from NPP 2 on are enabled.
        ReDim Preserve gGridFrmUpolnomR(UBound(gGridFrmUpolnomR) + 1)
        pIndex = UBound(gGridFrmUpolnomR) - 1
        gGridFrmUpolnomR(pIndex).NPP = 1
        gGridFrmUpolnomR(pIndex).NPP_User = 1
        gGridFrmUpolnomR(pIndex).HeaderText = "UPOLNOMR_ID"
        gGridFrmUpolnomR(pIndex).HeaderText_User = "UPOLNOMR_ID"
        gGridFrmUpolnomR(pIndex).MappingName = "UPOLNOMR_ID"
        gGridFrmUpolnomR(pIndex).Width = 0
        gGridFrmUpolnomR(pIndex).Width_User = 0
        gGridFrmUpolnomR(pIndex).Alignment = HorizontalAlignment.Left
        gGridFrmUpolnomR(pIndex).Format = ""
        gGridFrmUpolnomR(pIndex).Enabled = False

        ReDim Preserve gGridFrmUpolnomR(UBound(gGridFrmUpolnomR) + 1)
        pIndex = UBound(gGridFrmUpolnomR) - 1
        gGridFrmUpolnomR(pIndex).NPP = 2
        gGridFrmUpolnomR(pIndex).NPP_User = 2
        gGridFrmUpolnomR(pIndex).HeaderText = "Ф.И.О."
        gGridFrmUpolnomR(pIndex).HeaderText_User = "Ф.И.О."
        gGridFrmUpolnomR(pIndex).MappingName = "FIO"
        gGridFrmUpolnomR(pIndex).Width = 150
        gGridFrmUpolnomR(pIndex).Width_User = 150
        gGridFrmUpolnomR(pIndex).Alignment = HorizontalAlignment.Left
        gGridFrmUpolnomR(pIndex).Format = ""
        gGridFrmUpolnomR(pIndex).Enabled = True

        ReDim Preserve gGridFrmUpolnomR(UBound(gGridFrmUpolnomR) + 1)
        pIndex = UBound(gGridFrmUpolnomR) - 1
        gGridFrmUpolnomR(pIndex).NPP = 3
        gGridFrmUpolnomR(pIndex).NPP_User = 3
        gGridFrmUpolnomR(pIndex).HeaderText = "Должность"
        gGridFrmUpolnomR(pIndex).HeaderText_User = "Должность"
        gGridFrmUpolnomR(pIndex).MappingName = "DOL"
        gGridFrmUpolnomR(pIndex).Width = 150
        gGridFrmUpolnomR(pIndex).Width_User = 150
        gGridFrmUpolnomR(pIndex).Alignment = HorizontalAlignment.Left
        gGridFrmUpolnomR(pIndex).Format = ""
        gGridFrmUpolnomR(pIndex).Enabled = True

        ReDim Preserve gGridFrmUpolnomR(UBound(gGridFrmUpolnomR) + 1)
        pIndex = UBound(gGridFrmUpolnomR) - 1
        gGridFrmUpolnomR(pIndex).NPP = 4
        gGridFrmUpolnomR(pIndex).NPP_User = 4
        gGridFrmUpolnomR(pIndex).HeaderText = "Примечание"
        gGridFrmUpolnomR(pIndex).HeaderText_User = "Примечание"
        gGridFrmUpolnomR(pIndex).MappingName = "PRIM"
        ' PRIM gets the widest default width, 300, twice that of FIO and DOL. Width_User starts at
        ' the same value until the settings call runs.
        gGridFrmUpolnomR(pIndex).Width = 300
        gGridFrmUpolnomR(pIndex).Width_User = 300
        gGridFrmUpolnomR(pIndex).Alignment = HorizontalAlignment.Left
        gGridFrmUpolnomR(pIndex).Format = ""
        gGridFrmUpolnomR(pIndex).Enabled = True

        'Проверка наличия уче6та настройки таблицы стилей пользователя 
        GetIniValuesTSForGrids("FrmUpolnomR", gGridFrmUpolnomR)

    End Sub


End Module
End Namespace
