Imports System.Data.SqlClient
Imports System.Math
Namespace LANMERIA
Partial Module TSGrids

    ''' <summary>
    ''' Builds the column descriptions of the payments grid into gGridFrmOplata, one entry per
    ''' column, in display order. Each block sets every field, and the defaults and the _User fields
    ''' get the same values. Then the list is passed on together with the grid's name.
    ''' </summary>
    Public Sub MakeTSForGridFrmOplata()
        'Описание таблицы
        '-----------------------------------------------------------------------------------------------
        'Номер столбца (Заголов.таблицы, имя столбца в таблице, размер столбца, выравнивание)
        '-----------------------------------------------------------------------------------------------
        Dim i As Integer

        ' ReDim Preserve down to 0 To 0 cuts any list left by an earlier call to a single element,
        ' so calling this method again rebuilds the 42 columns instead of appending them after the
        ' old ones. The one element kept is slot 0, and the first block below overwrites it. ReDim
        ' Preserve also works when the array is still Nothing.
        ReDim Preserve gGridFrmOplata(0 To 0)

        ' Each block first adds one slot at the end and then fills the slot before it. Filled
        ' entries therefore always sit at 0 To UBound - 1, and the last slot is never filled by
        ' this method. After the last block the bounds are 0 To 42: columns occupy 0..41 and slot
        ' 42 keeps default values. A loop that runs up to UBound will reach that empty entry.
        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        ' In the first block the ReDim gives 0 To 1, so i = 0. In the second it gives 0 To 2, so i
        ' = 1. i is recomputed in every block and never carried from the previous one.
        i = UBound(gGridFrmOplata) - 1
        ' NPP and NPP_User equal the slot index i in every block, running from 0 to 41. To insert
        ' or remove a column in the middle and keep that true, every later NPP and NPP_User has to
        ' shift by one.
        gGridFrmOplata(i).NPP = 0                               '0
        gGridFrmOplata(i).NPP_User = 0                          '0
        ' HeaderText and HeaderText_User carry the same words. Renaming a column means changing
        ' both.
        gGridFrmOplata(i).HeaderText = "RESIDENT_ID"            'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "RESIDENT_ID"       'Заголовок столбца
        gGridFrmOplata(i).MappingName = "RESIDENT_ID"           'Имя столбца в таблице
        ' Width 0 together with Enabled False marks a column that stays in the description but is
        ' given no width and is not offered to the user. Width_User is 0 as well, so the user's
        ' starting value matches. The same pattern is used for OPL_ID, SCHET_ID, PARTNER_ID,
        ' IN_PART_BANK_ID, PS_ID, BANK_ID and KODV.
        gGridFrmOplata(i).Width = 0                             'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 0                        'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left  'Выравнивание
        gGridFrmOplata(i).Format = ""                           'Формат поля
        gGridFrmOplata(i).Enabled = False                       'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 1                               '0
        gGridFrmOplata(i).NPP_User = 1                          '0
        ' Hidden key column, with zero width and Enabled False like RESIDENT_ID.
        gGridFrmOplata(i).HeaderText = "OPL_ID"                 'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "OPL_ID"            'Заголовок столбца
        gGridFrmOplata(i).MappingName = "OPL_ID"                'Имя столбца в таблице
        gGridFrmOplata(i).Width = 0                             'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 0                        'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left  'Выравнивание
        gGridFrmOplata(i).Format = ""                           'Формат поля
        gGridFrmOplata(i).Enabled = False                       'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 2                                   '0
        gGridFrmOplata(i).NPP_User = 2                              '0
        ' HeaderText uses vbCrLf to break the grid header into lines. HeaderText_User holds the
        ' same words on a single line.
        gGridFrmOplata(i).HeaderText = "№" & vbCrLf & "п/п"        'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "№ п/п"                 'Заголовок столбца
        ' The data column NPP has nothing to do with the NPP field set two lines above, which
        ' holds this entry's position in the list.
        gGridFrmOplata(i).MappingName = "NPP"                       'Имя столбца в таблице
        gGridFrmOplata(i).Width = 50                                'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 50                           'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left      'Выравнивание
        gGridFrmOplata(i).Format = ""                               'Формат поля
        gGridFrmOplata(i).Enabled = True                            'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 3                                                       '0
        gGridFrmOplata(i).NPP_User = 3                                                  '0
        gGridFrmOplata(i).HeaderText = "Направление" & vbCrLf & "платежа"  'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Направление платежа"                       'Заголовок столбца
        gGridFrmOplata(i).MappingName = "DIRECTION"                                     'Имя столбца в таблице
        gGridFrmOplata(i).Width = 60                                                    'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 60                                               'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left                         'Выравнивание
        gGridFrmOplata(i).Format = ""                                                   'Формат поля
        gGridFrmOplata(i).Enabled = True                                               'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 4                               '0
        gGridFrmOplata(i).NPP_User = 4                          '0
        gGridFrmOplata(i).HeaderText = "Номер Счёта"            'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Номер Счёта"       'Заголовок столбца
        gGridFrmOplata(i).MappingName = "N_SCHET"               'Имя столбца в таблице
        gGridFrmOplata(i).Width = 150                           'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 150                      'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left  'Выравнивание
        gGridFrmOplata(i).Format = ""                           'Формат поля
        gGridFrmOplata(i).Enabled = True                        'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 5                                                                   '0
        gGridFrmOplata(i).NPP_User = 5                                                              '0
        gGridFrmOplata(i).HeaderText = "Код вида" & vbCrLf & "валютной операции"  'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Код вида валютной операции"                            'Заголовок столбца
        gGridFrmOplata(i).MappingName = "KODOP"                                                     'Имя столбца в таблице
        gGridFrmOplata(i).Width = 90                                                                'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 90                                                           'Размер столбца в Гриде
        ' Code columns (operation, currencies, country) are centred. Free-text and number-like
        ' identifiers are left-aligned.
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Center                                   'Выравнивание
        gGridFrmOplata(i).Format = ""                                                               'Формат поля
        gGridFrmOplata(i).Enabled = True                                                           'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 6                                                         '0
        gGridFrmOplata(i).NPP_User = 6                                                    '0
        ' VALP is the payment currency that SUMP is in. VALK and SUMK, two blocks below, are the
        ' contract-price currency and amount, and KKURS sits after them.
        gGridFrmOplata(i).HeaderText = "Код валюты" & vbCrLf & "платежа"  'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Код валюты платежа"                          'Заголовок столбца
        gGridFrmOplata(i).MappingName = "VALP"                                            'Имя столбца в таблице
        gGridFrmOplata(i).Width = 80                                                      'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 80                                                 'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Center                          'Выравнивание
        gGridFrmOplata(i).Format = ""                                                     'Формат поля
        gGridFrmOplata(i).Enabled = True                                                  'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 7                                                      '0
        gGridFrmOplata(i).NPP_User = 7                                                 '0
        gGridFrmOplata(i).HeaderText = "Сумма" & vbCrLf & "платежа"    'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Сумма платежа"                            'Заголовок столбца
        gGridFrmOplata(i).MappingName = "SUMP"                                         'Имя столбца в таблице
        gGridFrmOplata(i).Width = 80                                                   'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 80                                              'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Right                        'Выравнивание
        ' N2 shows two decimal places with group separators taken from the current culture. For
        ' example, 1234567.891 shows as 1,234,567.89 under en-US and as 1 234 567,89 under ru-RU.
        ' The fraction is rounded for display only.
        gGridFrmOplata(i).Format = "N2"                                                 'Формат поля
        gGridFrmOplata(i).Enabled = True                                               'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 8                                                                         '0
        gGridFrmOplata(i).NPP_User = 8                                                                    '0
        gGridFrmOplata(i).HeaderText = "Код валюты" & vbCrLf & "цены контракта"  'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Код валюты цены контракта"                                   'Заголовок столбца
        gGridFrmOplata(i).MappingName = "VALK"                                                            'Имя столбца в таблице
        gGridFrmOplata(i).Width = 80                                                                      'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 80                                                                 'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Center                                          'Выравнивание
        gGridFrmOplata(i).Format = ""                                                                     'Формат поля
        gGridFrmOplata(i).Enabled = True                                                                  'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 9                                                                        '0
        gGridFrmOplata(i).NPP_User = 9                                                                   '0
        ' Same N2 display as SUMP, applied to the amount in the contract-price currency.
        gGridFrmOplata(i).HeaderText = "Сумма в валюте" & vbCrLf & "цены контракта"  'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Сумма в валюте цены контракта"                              'Заголовок столбца
        gGridFrmOplata(i).MappingName = "SUMK"                                                           'Имя столбца в таблице
        gGridFrmOplata(i).Width = 100                                                                    'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 100                                                               'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Right                                          'Выравнивание
        gGridFrmOplata(i).Format = "N2"                                                                  'Формат поля
        gGridFrmOplata(i).Enabled = True                                                                'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 10                                                  '0
        gGridFrmOplata(i).NPP_User = 10                                             '0
        gGridFrmOplata(i).HeaderText = "Кросс" & vbCrLf & "курс" 'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Кросс курс"                            'Заголовок столбца
        ' Unlike the amount columns, Format is empty here, so the rate is shown as the value's own
        ' text, with no rounding to two places and no group separators. It is still right-aligned
        ' like the amounts.
        gGridFrmOplata(i).MappingName = "KKURS"                                     'Имя столбца в таблице
        gGridFrmOplata(i).Width = 80                                                'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 80                                           'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Right                     'Выравнивание
        gGridFrmOplata(i).Format = ""                                               'Формат поля
        gGridFrmOplata(i).Enabled = True                                            'Доступен пользователю


        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 11                                                          '0
        gGridFrmOplata(i).NPP_User = 11                                                     '0
        gGridFrmOplata(i).HeaderText = "Код страны банка -" & vbCrLf & "получателя(отправителя) платежа"  'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Код страны банка - получателя(отправителя) платежа"            'Заголовок столбца
        gGridFrmOplata(i).MappingName = "KODS"                                                              'Имя столбца в таблице
        gGridFrmOplata(i).Width = 100                                                                        'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 100                                                                   'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Center                                           'Выравнивание
        gGridFrmOplata(i).Format = ""                                                                       'Формат поля
        gGridFrmOplata(i).Enabled = True                                                                    'Доступен пользователю


        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 12                                  '0
        gGridFrmOplata(i).NPP_User = 12                             '0
        gGridFrmOplata(i).HeaderText = "Номер ПС"  'Заголовок столбца 
        gGridFrmOplata(i).HeaderText_User = "Номер ПС"             'Заголовок столбца 
        gGridFrmOplata(i).MappingName = "N_PS"                      'Имя столбца в таблице
        gGridFrmOplata(i).Width = 150                               'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 150                          'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Right             'Выравнивание
        gGridFrmOplata(i).Format = ""                               'Формат поля
        gGridFrmOplata(i).Enabled = True                            'Доступен пользователю


        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 13                                                     '0
        gGridFrmOplata(i).NPP_User = 13                                                '0
        gGridFrmOplata(i).HeaderText = "Номер ПС оформленного" & vbCrLf & "до 18 июня 2004 г"   'Заголовок столбца 
        gGridFrmOplata(i).HeaderText_User = "Номер ПС оформленного до 18 июня 2004 г"           'Заголовок столбца 
        gGridFrmOplata(i).MappingName = "N_PS_OLD"                                              'Имя столбца в таблице
        gGridFrmOplata(i).Width = 150                                                           'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 150                                                      'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left                                             'Выравнивание
        gGridFrmOplata(i).Format = ""                                                           'Формат поля
        gGridFrmOplata(i).Enabled = True                                                        'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 14
        gGridFrmOplata(i).NPP_User = 14
        ' Same dd.MM.yyyy display as every date-only column in this list.
        gGridFrmOplata(i).HeaderText = "Дата" & vbCrLf & "платежа" 'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Дата платежа"          'Заголовок столбца
        gGridFrmOplata(i).MappingName = "D_REFER"                    'Имя столбца в таблице
        gGridFrmOplata(i).Width = 80                                 'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 80                            'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Center                            'Выравнивание
        ' Capital MM is the month. Lowercase mm would print minutes in that position. The pattern
        ' gives a two-digit day, a two-digit month and a four-digit year, separated by dots.
        gGridFrmOplata(i).Format = "dd.MM.yyyy"                      'Формат поля
        gGridFrmOplata(i).Enabled = True                             'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 15                                                  '0
        gGridFrmOplata(i).NPP_User = 15                                             '0
        gGridFrmOplata(i).HeaderText = "Номер" & vbCrLf & "референса"               'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Номер референса"                       'Заголовок столбца
        gGridFrmOplata(i).MappingName = "N_REFER"                                   'Имя столбца в таблице
        gGridFrmOplata(i).Width = 80                                                'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 80                                           'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left                       'Выравнивание
        gGridFrmOplata(i).Format = ""                                               'Формат поля
        gGridFrmOplata(i).Enabled = True                                            'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 16                                                                  '0
        gGridFrmOplata(i).NPP_User = 16                                                             '0
        gGridFrmOplata(i).HeaderText = "Дата платёжного" & vbCrLf & "поручения"   'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Дата платёжного поручения"                             'Заголовок столбца
        ' Date-only column in the same dd.MM.yyyy form. It is 90 wide where the other date-only
        ' columns are 80.
        gGridFrmOplata(i).MappingName = "D_PLAT"                                                    'Имя столбца в таблице
        gGridFrmOplata(i).Width = 90                                                                'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 90                                                           'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Center                                    'Выравнивание
        gGridFrmOplata(i).Format = "dd.MM.yyyy"                                                     'Формат поля
        gGridFrmOplata(i).Enabled = True                                                            'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 17                                                                   '0
        gGridFrmOplata(i).NPP_User = 17                                                              '0
        gGridFrmOplata(i).HeaderText = "Номер платёжного" & vbCrLf & "поручения" 'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Номер платёжного поручения"                             'Заголовок столбца
        gGridFrmOplata(i).MappingName = "N_PLAT"                                                     'Имя столбца в таблице
        gGridFrmOplata(i).Width = 100                                                                'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 100                                                           'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left                                        'Выравнивание
        gGridFrmOplata(i).Format = ""                                                                'Формат поля
        gGridFrmOplata(i).Enabled = True                                                             'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 18           '0
        gGridFrmOplata(i).NPP_User = 18      '0
        gGridFrmOplata(i).HeaderText = "Признак проведения расчётов" & vbCrLf & "через иностранные банки"  'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Признак проведения расчётов через иностранные банки"            'Заголовок столбца
        gGridFrmOplata(i).MappingName = "PRIZ_OUT"                                                          'Имя столбца в таблице
        gGridFrmOplata(i).Width = 50                                                        'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 50                                                   'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left                                   'Выравнивание
        gGridFrmOplata(i).Format = ""                                                       'Формат поля
        gGridFrmOplata(i).Enabled = True                                                    'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 19                                                  '0
        gGridFrmOplata(i).NPP_User = 19                                             '0
        gGridFrmOplata(i).HeaderText = "Детализация " & vbCrLf & "кодов 35010 и 35020"         'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Детализация кодов 35010 и 35020"                   'Заголовок столбца
        gGridFrmOplata(i).MappingName = "TYPE"                                      'Имя столбца в таблице
        gGridFrmOplata(i).Width = 150                                               'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 150                                          'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left                      'Выравнивание
        gGridFrmOplata(i).Format = ""                                                  'Формат поля
        gGridFrmOplata(i).Enabled = True                                               'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 20                                                  '0
        gGridFrmOplata(i).NPP_User = 20                                             '0
        gGridFrmOplata(i).HeaderText = "Детализация " & vbCrLf & "кода 99010"         'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Детализация кода 99010"                   'Заголовок столбца
        gGridFrmOplata(i).MappingName = "TYPE_99010"                                      'Имя столбца в таблице
        gGridFrmOplata(i).Width = 150                                               'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 150                                          'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left                      'Выравнивание
        gGridFrmOplata(i).Format = ""                                                  'Формат поля
        gGridFrmOplata(i).Enabled = True                                               'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 21                                  '0
        gGridFrmOplata(i).NPP_User = 21                             '0
        gGridFrmOplata(i).HeaderText = "Номер" & vbCrLf & "контракта"        'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Номер контракта"        'Заголовок столбца
        gGridFrmOplata(i).MappingName = "N_KONTR"                  'Имя столбца в таблице
        gGridFrmOplata(i).Width = 150                               'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 150                          'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left      'Выравнивание
        gGridFrmOplata(i).Format = ""                               'Формат поля
        gGridFrmOplata(i).Enabled = True                            'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 22                                  '0
        gGridFrmOplata(i).NPP_User = 22                             '0
        gGridFrmOplata(i).HeaderText = "Примечание"        'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Примечание"        'Заголовок столбца
        gGridFrmOplata(i).MappingName = "PRIM"                  'Имя столбца в таблице
        gGridFrmOplata(i).Width = 100                               'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 100                          'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left      'Выравнивание
        gGridFrmOplata(i).Format = ""                               'Формат поля
        gGridFrmOplata(i).Enabled = True                            'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 23                                                                           '0
        gGridFrmOplata(i).NPP_User = 23                                                                      '0
        gGridFrmOplata(i).HeaderText = "Код страны" & vbCrLf & "банка - нерезидента"   'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Код страны банка - нерезидента"                                 'Заголовок столбца
        gGridFrmOplata(i).MappingName = "KODS_IN_BANK"                                                      'Имя столбца в таблице
        gGridFrmOplata(i).Width = 100                                                                        'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 100                                                                   'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left                                                           'Выравнивание
        gGridFrmOplata(i).Format = ""                                                                               'Формат поля
        gGridFrmOplata(i).Enabled = True                                                                            'Доступен пользователю



        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 24                 '0
        gGridFrmOplata(i).NPP_User = 24            '0
        ' Hidden key column, with zero width and Enabled False like RESIDENT_ID and OPL_ID. Its
        ' header is the raw data column name because it is never shown.
        gGridFrmOplata(i).HeaderText = "SCHET_ID"  'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "SCHET_ID" 'Заголовок столбца
        gGridFrmOplata(i).MappingName = "SCHET_ID"   'Имя столбца в таблице
        gGridFrmOplata(i).Width = 0                  'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 0             'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left 'Выравнивание
        gGridFrmOplata(i).Format = ""                 'Формат поля
        gGridFrmOplata(i).Enabled = False             'Доступен пользователю


        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 25                 '0
        gGridFrmOplata(i).NPP_User = 25            '0
        ' Hidden key column, following the same rule as SCHET_ID.
        gGridFrmOplata(i).HeaderText = "PARTNER_ID"  'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "PARTNER_ID"  'Заголовок столбца
        gGridFrmOplata(i).MappingName = "PARTNER_ID"   'Имя столбца в таблице
        gGridFrmOplata(i).Width = 0                  'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 0             'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left 'Выравнивание
        gGridFrmOplata(i).Format = ""                 'Формат поля
        gGridFrmOplata(i).Enabled = False             'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 26                 '0
        gGridFrmOplata(i).NPP_User = 26            '0
        ' Hidden key column, following the same rule as SCHET_ID.
        gGridFrmOplata(i).HeaderText = "IN_PART_BANK_ID"  'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "IN_PART_BANK_ID"  'Заголовок столбца
        gGridFrmOplata(i).MappingName = "IN_PART_BANK_ID"   'Имя столбца в таблице
        gGridFrmOplata(i).Width = 0                  'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 0             'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left 'Выравнивание
        gGridFrmOplata(i).Format = ""                 'Формат поля
        gGridFrmOplata(i).Enabled = False             'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 27                                  '0
        gGridFrmOplata(i).NPP_User = 27                             '0
        ' Two vbCrLf split this header over three lines. HeaderText_User keeps it on one line.
        gGridFrmOplata(i).HeaderText = "Код вида работ," & vbCrLf & "услуг, результатов" & vbCrLf & "интеллектуальной деятельности"        'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Код вида работ, услуг, результатов интеллектуальной деятельности"        'Заголовок столбца
        gGridFrmOplata(i).MappingName = "VID_USLUG"                  'Имя столбца в таблице
        gGridFrmOplata(i).Width = 150                               'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 150                          'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left      'Выравнивание
        gGridFrmOplata(i).Format = ""                               'Формат поля
        gGridFrmOplata(i).Enabled = True                            'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 28                                  '0
        gGridFrmOplata(i).NPP_User = 28                             '0
        gGridFrmOplata(i).HeaderText = "Направление платежа" & vbCrLf & "при оплате работ, услуг," & vbCrLf & "результатов интеллектуальной деятельности"        'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Направление платежа при оплате работ, услуг, результатов интеллектуальной деятельности"        'Заголовок столбца
        gGridFrmOplata(i).MappingName = "VID_DIRECTION"                  'Имя столбца в таблице
        gGridFrmOplata(i).Width = 150                               'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 150                          'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left      'Выравнивание
        gGridFrmOplata(i).Format = ""                               'Формат поля
        gGridFrmOplata(i).Enabled = True                            'Доступен пользователю


        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 29                          '0
        gGridFrmOplata(i).NPP_User = 29                     '0
        ' Date-only column in dd.MM.yyyy form.
        gGridFrmOplata(i).HeaderText = "Дата" & vbCrLf & "валютирования" 'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Дата валютирования" 'Заголовок столбца
        gGridFrmOplata(i).MappingName = "D_VAL"            'Имя столбца в таблице
        gGridFrmOplata(i).Width = 80                        'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 80                   'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Center 'Выравнивание
        gGridFrmOplata(i).Format = "dd.MM.yyyy"             'Формат поля
        gGridFrmOplata(i).Enabled = True                    'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 30                                                      '0
        gGridFrmOplata(i).NPP_User = 30                                                 '0
        ' KOD_VAL is the correspondent-account currency for the SUM_VAL amount in the next block.
        ' It is separate from VALP and VALK.
        gGridFrmOplata(i).HeaderText = "Код валюты" & vbCrLf & "корреспондентского" & vbCrLf & "счёта" 'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Код валюты корреспондентского счёта"                       'Заголовок столбца
        gGridFrmOplata(i).MappingName = "KOD_VAL"                                                       'Имя столбца в таблице
        gGridFrmOplata(i).Width = 80                                                                    'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 80                                                               'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Center                                        'Выравнивание
        gGridFrmOplata(i).Format = ""                                                                   'Формат поля
        gGridFrmOplata(i).Enabled = True                                                                'Доступен пользователю


        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 31                                                          '0
        gGridFrmOplata(i).NPP_User = 31                                                     '0
        ' Amount in the correspondent-account currency, shown with N2 like SUMP and SUMK.
        gGridFrmOplata(i).HeaderText = "Сумма в валюте" & vbCrLf & "корреспондентского" & vbCrLf & "счета"       'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Сумма в валюте корреспондентского счета"""        'Заголовок столбца
        gGridFrmOplata(i).MappingName = "SUM_VAL"                   'Имя столбца в таблице
        gGridFrmOplata(i).Width = 100                                'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 100                           'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Right                     'Выравнивание
        gGridFrmOplata(i).Format = "N2"                              'Формат поля
        gGridFrmOplata(i).Enabled = True                            'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 32                                                                                   '0
        gGridFrmOplata(i).NPP_User = 32                                                                              '0
        gGridFrmOplata(i).HeaderText = "Примечание" & vbCrLf & "(оплата работ, услуг," & vbCrLf & "результатов интеллектуальной деятельности)"      'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Примечание (оплата работ, услуг, результатов интеллектуальной деятельности)"      'Заголовок столбца
        gGridFrmOplata(i).MappingName = "PRIM_USLUG"                                                                            'Имя столбца в таблице
        gGridFrmOplata(i).Width = 150                                                                                         'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 150                                                                                    'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left                                                                'Выравнивание
        gGridFrmOplata(i).Format = ""                                                                                  'Формат поля
        gGridFrmOplata(i).Enabled = True                                                                                        'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 33          '0
        gGridFrmOplata(i).NPP_User = 33     '0
        gGridFrmOplata(i).HeaderText = "Примечание" & vbCrLf & "(для нужд Участника ВЭД)" & vbCrLf 'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Примечание (для нужд Участника ВЭД)"   'Заголовок столбца
        gGridFrmOplata(i).MappingName = "PRIM_BANK"                                 'Имя столбца в таблице
        gGridFrmOplata(i).Width = 150                                               'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 150                                          'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left                      'Выравнивание
        gGridFrmOplata(i).Format = ""                                               'Формат поля
        gGridFrmOplata(i).Enabled = True                                            'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 34                 '0
        gGridFrmOplata(i).NPP_User = 34            '0
        ' Hidden key column, with zero width and Enabled False.
        gGridFrmOplata(i).HeaderText = "PS_ID"  'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "PS_ID" 'Заголовок столбца
        gGridFrmOplata(i).MappingName = "PS_ID"   'Имя столбца в таблице
        gGridFrmOplata(i).Width = 0                  'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 0             'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left 'Выравнивание
        gGridFrmOplata(i).Format = ""                 'Формат поля
        gGridFrmOplata(i).Enabled = False             'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 35                 '0
        gGridFrmOplata(i).NPP_User = 35            '0
        ' Hidden key column, with zero width and Enabled False.
        gGridFrmOplata(i).HeaderText = "BANK_ID"  'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "BANK_ID" 'Заголовок столбца
        gGridFrmOplata(i).MappingName = "BANK_ID"   'Имя столбца в таблице
        gGridFrmOplata(i).Width = 0                  'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 0             'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left 'Выравнивание
        gGridFrmOplata(i).Format = ""                 'Формат поля
        gGridFrmOplata(i).Enabled = False             'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 36                 '0
        gGridFrmOplata(i).NPP_User = 36            '0
        ' Although this one has a readable header, it is set up exactly like the hidden key
        ' columns: zero width and Enabled False.
        gGridFrmOplata(i).HeaderText = "Код валюты счёта"  'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Код валюты счёта" 'Заголовок столбца
        gGridFrmOplata(i).MappingName = "KODV"   'Имя столбца в таблице
        gGridFrmOplata(i).Width = 0                  'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 0             'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left 'Выравнивание
        gGridFrmOplata(i).Format = ""                 'Формат поля
        gGridFrmOplata(i).Enabled = False             'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 37                                                      '0
        gGridFrmOplata(i).NPP_User = 37                                              '0
        ' At 180 this is the widest column in the list.
        gGridFrmOplata(i).HeaderText = "Наименование" & vbCrLf & "Уполномоченного Банка"  'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Наименование Уполномоченного Банка"  'Заголовок столбца
        gGridFrmOplata(i).MappingName = "NAMEB"                                       'Имя столбца в таблице
        gGridFrmOplata(i).Width = 180                                               'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 180                                          'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left                         'Выравнивание
        gGridFrmOplata(i).Format = ""                                                  'Формат поля
        gGridFrmOplata(i).Enabled = True                                               'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 38                                                                        '0
        gGridFrmOplata(i).NPP_User = 38                                                                   '0
        ' Distributed amount in the contract-price currency, shown with N2 so it lines up with
        ' SUMK.
        gGridFrmOplata(i).HeaderText = "Распределено" & vbCrLf & "на возвраты (платежи)" & vbCrLf & "в валюте цены контракта"  'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Распределено на возвраты (платежи) в валюте цены контракта"   'Заголовок столбца
        gGridFrmOplata(i).MappingName = "SUMK_RASP_VOZV"                                                           'Имя столбца в таблице
        gGridFrmOplata(i).Width = 100                                                                              'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 100                                                                         'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Right                                                    'Выравнивание
        gGridFrmOplata(i).Format = "N2"                                                                 'Формат поля
        gGridFrmOplata(i).Enabled = True                                                                           'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 39                                                  '0
        gGridFrmOplata(i).NPP_User = 39                                             '0
        ' Same N2 display as SUMK_RASP_VOZV in the block before.
        gGridFrmOplata(i).HeaderText = "Распределено" & vbCrLf & "на ПД" & vbCrLf & "в валюте цены контракта"        'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Распределено на ПД в валюте цены контракта"  'Заголовок столбца
        gGridFrmOplata(i).MappingName = "SUMK_RASP_PD"                      'Имя столбца в таблице
        gGridFrmOplata(i).Width = 100                                               'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 100                                          'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Right                  'Выравнивание
        gGridFrmOplata(i).Format = "N2"                                               'Формат поля
        gGridFrmOplata(i).Enabled = True                                            'Доступен пользователю
        '---------
        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 40                                             '0
        gGridFrmOplata(i).NPP_User = 40                                        '0
        ' D_LOAD is the only entry whose format includes a time part.
        gGridFrmOplata(i).HeaderText = "Дата приёма" & vbCrLf & "из XML-файла" 'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "Дата приёма из XML-файла"         'Заголовок столбца
        gGridFrmOplata(i).MappingName = "D_LOAD"                            'Имя столбца в таблице
        gGridFrmOplata(i).Width = 100                                             'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 100                                        'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Center                              'Выравнивание
        ' This is the only column that also shows time. HH is the 24-hour clock and mm here is
        ' minutes. It is 100 wide, while the date-only columns are 80 or 90.
        gGridFrmOplata(i).Format = "dd.MM.yyyy HH:mm"                                       'Формат поля
        gGridFrmOplata(i).Enabled = True                                      'Доступен пользователю

        ReDim Preserve gGridFrmOplata(0 To UBound(gGridFrmOplata) + 1)
        i = UBound(gGridFrmOplata) - 1
        gGridFrmOplata(i).NPP = 41                                        '0
        gGridFrmOplata(i).NPP_User = 41                                   '0
        ' NPP_BANK is a separate data column from NPP in slot 2. The two headers differ only by
        ' the words "в Банке".
        gGridFrmOplata(i).HeaderText = "№" & vbCrLf & "п/п" & vbCrLf & "в Банке" 'Заголовок столбца
        gGridFrmOplata(i).HeaderText_User = "№ п/п в Банке"              'Заголовок столбца
        gGridFrmOplata(i).MappingName = "NPP_BANK"                              'Имя столбца в таблице
        gGridFrmOplata(i).Width = 60                                           'Размер столбца в Гриде
        gGridFrmOplata(i).Width_User = 60                                      'Размер столбца в Гриде
        gGridFrmOplata(i).Alignment = HorizontalAlignment.Left                           'Выравнивание
        gGridFrmOplata(i).Format = ""                                   'Формат поля
        gGridFrmOplata(i).Enabled = True                                  'Доступен пользователю

        ' Runs only after all 42 entries carry their default values, including the _User copies,
        ' so it receives the full list. The first argument is the name this grid is passed under.
        GetIniValuesTSForGrids("FrmOplata", gGridFrmOplata)

    End Sub


    '-----------------------------------------------------------------------------------------------


End Module
End Namespace
