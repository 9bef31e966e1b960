' Builds the column layout for a grid of payment records (payment and contract amounts and
' currencies, payment dates, reference and payment-order numbers, bank names, load details) as the
' module-level array gGridFrmDOGOVOR_OPLATA, one element per column. Each element holds a
' position, a multi-line header and a one-line copy of it, the data field the column binds to
' through MappingName, a width, an alignment, a display format and an Enabled flag. The array
' grows one slot per block, so the order of the blocks below is the order of the columns. Once all
' columns are filled in, the array goes to GetIniValuesTSForGrids under the key
' "FrmDOGOVOR_OPLATA". Because the result lives in shared module state, code that reads
' gGridFrmDOGOVOR_OPLATA sees the full layout only after this method has returned.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Namespace VELVATIX
Partial Module TSGrids


    Public Sub MakeTSForGridFrmDOGOVOR_OPLATA()
        ' Cuts the array down to a single element at index 0, or creates that one-element array if
        ' the variable was still Nothing. Preserve keeps whatever element 0 held from an earlier
        ' call, but the first block overwrites every field it sets. At this moment slot 0 is only
        ' a spare and not yet a column; every block keeps one spare slot trailing at the end.
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(0)

        Dim I As Integer = 0

        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' The header here is just the field name, not a user-facing label. Like every other column
        ' with width 0 in this method, this key column is also disabled.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "RESIDENT_ID"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "RESIDENT_ID"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "RESIDENT_ID"
        ' Zero in both the default width and the user width. All nine zero-width columns in this
        ' method (RESIDENT_ID, OPL_ID, PRIZ_138, SCHET_ID, PARTNER_ID, IN_PART_BANK_ID, PS_ID,
        ' BANK_ID and KODV) are also set Enabled = False, and every column with a non-zero width
        ' is enabled. Keep these two settings paired when you add a column.
        gGridFrmDOGOVOR_OPLATA(I).Width = 0
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 0
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = False


        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Second key column. It has the same zero-width, disabled setup as the one before it, and
        ' it binds to the OPL_ID field.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "OPL_ID"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "OPL_ID"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "OPL_ID"
        gGridFrmDOGOVOR_OPLATA(I).Width = 0
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 0
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = False
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Third column carried with zero width and disabled. Its header repeats the field name, so
        ' it has no separate display label.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "PRIZ_138"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "PRIZ_138"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "PRIZ_138"
        gGridFrmDOGOVOR_OPLATA(I).Width = 0
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 0
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = False
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' First visible column. In HeaderText, vbCrLf breaks the caption across lines so a narrow
        ' column can show it, while HeaderText_User holds the same words on one line with spaces.
        ' When you rename a column, update both strings to match.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "№" & vbCrLf & "п/п"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "№ п/п"
        ' The bound field "NPP" is a data column. It is separate from the descriptor's own .NPP
        ' property set above, which holds the grid position.
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "NPP"
        gGridFrmDOGOVOR_OPLATA(I).Width = 50
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 50
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Two-line header for the payment-direction flag. The column is only 60 wide and centred,
        ' the same treatment used for the short code columns further down.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Признак" & vbCrLf & "платежа"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Признак платежа"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "DIRECTION"
        ' Visual Basic identifiers are case-insensitive, so width and width_User here are the same
        ' members as Width and Width_User in the other blocks.
        gGridFrmDOGOVOR_OPLATA(I).width = 60
        gGridFrmDOGOVOR_OPLATA(I).width_User = 60
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' The caption fits on one line, so HeaderText and HeaderText_User are the same string with
        ' no vbCrLf.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Номер Счёта"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Номер Счёта"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "N_SCHET"
        gGridFrmDOGOVOR_OPLATA(I).Width = 150
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 150
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Three-line header. The 90-wide, centred column is sized for the short code it shows, not
        ' for the full caption.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Код вида" & vbCrLf & "валютной" & vbCrLf & "операции"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Код вида валютной операции"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "KODOP"
        gGridFrmDOGOVOR_OPLATA(I).Width = 90
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 90
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Payment-currency code. Like the operation code before it, it is centred and has no
        ' format string.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Код" & vbCrLf & "валюты" & vbCrLf & "платежа"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Код валюты платежа"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "VALP"
        gGridFrmDOGOVOR_OPLATA(I).Width = 80
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 80
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' First amount column. Amounts are right-aligned so the digits line up by place value.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Сумма в валюте" & vbCrLf & "платежа"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Сумма в валюте платежа"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "SUMP"
        gGridFrmDOGOVOR_OPLATA(I).Width = 80
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 80
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Right
        ' "N2" is the standard .NET numeric format with group separators and exactly two decimals.
        ' For example, 1234.5 shows as 1,234.50 or 1 234,50 depending on the current culture's
        ' separators, and 7 shows as 7.00 or 7,00.
        gGridFrmDOGOVOR_OPLATA(I).Format = "N2"
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Contract-price currency code, set up like the payment-currency column (80 wide, centred,
        ' no format), so the two can be compared side by side.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Код валюты" & vbCrLf & "цены" & vbCrLf & "контракта"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Код валюты цены контракта"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "VALK"
        gGridFrmDOGOVOR_OPLATA(I).Width = 80
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 80
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' The contract-currency amount gets the same N2 format as the payment amount but is 100
        ' wide instead of 80.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Сумма в валюте" & vbCrLf & "цены" & vbCrLf & "контракта"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Сумма в валюте цены контракта"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "SUMK"
        gGridFrmDOGOVOR_OPLATA(I).Width = 100
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 100
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Right
        gGridFrmDOGOVOR_OPLATA(I).Format = "N2"
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' The cross rate is right-aligned like an amount but has no format string, so this
        ' descriptor does not fix its number of decimals the way N2 does for the sum columns.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Кросс-курс"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Кросс-курс"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "KKURS"
        gGridFrmDOGOVOR_OPLATA(I).Width = 80
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 80
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Right
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' The longest caption so far, split into three lines so it fits a 100-wide column. The
        ' one-line copy keeps the full text for places that show HeaderText_User.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Код страны банка -" & vbCrLf & "получателя(отправителя)" & vbCrLf & "платежа"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Код страны банка - получателя(отправителя) платежа"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "KODS"
        gGridFrmDOGOVOR_OPLATA(I).Width = 100
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 100
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' This number column is 150 wide and right-aligned. The related column in the next block
        ' is left-aligned.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Номер ПС"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Номер ПС"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "N_PS"
        gGridFrmDOGOVOR_OPLATA(I).Width = 150
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 150
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Right
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Companion to the previous column and bound to its own field, N_PS_OLD. It is the same
        ' 150 wide but aligned left.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Номер ПС," & vbCrLf & "оформленного" & vbCrLf & "до 18 июня 2004 г"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Номер ПС, оформленного до 18 июня 2004 г"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "N_PS_OLD"
        gGridFrmDOGOVOR_OPLATA(I).Width = 150
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 150
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Payment-date column. It is centred like the other date columns in this method.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Дата" & vbCrLf & "платежа"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Дата платежа"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "D_REFER"
        gGridFrmDOGOVOR_OPLATA(I).Width = 80
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 80
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Center
        ' "dd.MM.yyyy" gives two-digit day and month and a four-digit year, separated by dots.
        ' Capital MM means month; lowercase mm would mean minutes, so the case matters.
        gGridFrmDOGOVOR_OPLATA(I).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Reference number. It is left-aligned text with no format and 80 wide.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Номер" & vbCrLf & "референса"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Номер референса"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "N_REFER"
        gGridFrmDOGOVOR_OPLATA(I).Width = 80
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 80
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Признак" & vbCrLf & "корректировки"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Признак корректировки"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "KOR"
        ' At 30, this is the narrowest visible column. It shows a flag, centred, under a two-line
        ' caption.
        gGridFrmDOGOVOR_OPLATA(I).Width = 30
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 30
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' The expected-term date uses the same "dd.MM.yyyy" pattern as the payment date, so the
        ' two look the same in the grid.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Ожидаемый" & vbCrLf & "срок"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Ожидаемый срок"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "D_OZHID"
        gGridFrmDOGOVOR_OPLATA(I).Width = 80
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 80
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_OPLATA(I).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' The payment-order date is 90 wide, not the usual 80, to fit its three-line caption. Its
        ' format matches the other dates.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Дата" & vbCrLf & "платёжного" & vbCrLf & "поручения"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Дата платёжного поручения"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "D_PLAT"
        gGridFrmDOGOVOR_OPLATA(I).Width = 90
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 90
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_OPLATA(I).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Payment-order number. It is left-aligned and unformatted, like the reference number.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Номер" & vbCrLf & "платёжного" & vbCrLf & "поручения"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Номер платёжного поручения"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "N_PLAT"
        gGridFrmDOGOVOR_OPLATA(I).Width = 100
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 100
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' A three-line caption on a 50-wide, left-aligned flag column.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Признак" & vbCrLf & "проведения расчётов" & vbCrLf & "через иностранные банки"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Признак проведения расчётов через иностранные банки"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "PRIZ_OUT"
        gGridFrmDOGOVOR_OPLATA(I).Width = 50
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 50
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Detail column whose caption names specific codes. It binds to the field TYPE and is 150
        ' wide.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Детализация " & vbCrLf & "кодов" & vbCrLf & "35010 и 35020"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Детализация кодов 35010 и 35020"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "TYPE"
        gGridFrmDOGOVOR_OPLATA(I).Width = 150
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 150
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Separate detail column for another code, bound to TYPE_99010 and set up the same way as
        ' the column above.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Детализация " & vbCrLf & "кода" & vbCrLf & "99010"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Детализация кода 99010"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "TYPE_99010"
        gGridFrmDOGOVOR_OPLATA(I).Width = 150
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 150
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Contract number, bound to N_KONTR. It is 150 wide, left-aligned and has no format.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Номер" & vbCrLf & "контракта" & vbCrLf & "до версии 1.4.0"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Номер контракта до версии 1.4.0"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "N_KONTR"
        gGridFrmDOGOVOR_OPLATA(I).Width = 150
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 150
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' A second contract-number column, bound to N_KONTR_DOG. Its caption limits it to payments
        ' without the document named in the header.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Номер" & vbCrLf & "договора" & vbCrLf & "(для платежей без ПС)"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Номер договора (для платежей без ПС)"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "N_KONTR_DOG"
        gGridFrmDOGOVOR_OPLATA(I).Width = 150
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 150
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Free-text note column, 100 wide and left-aligned.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Примечание" & vbCrLf & "(для ВБК)"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Примечание (для ВБК)"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "PRIM"
        gGridFrmDOGOVOR_OPLATA(I).Width = 100
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 100
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Bank-country code bound to KODS_IN_BANK. Unlike the centred KODS column earlier, it is
        ' left-aligned.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Код" & vbCrLf & "страны" & vbCrLf & "банка - нерезидента"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Код страны банка - нерезидента"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "KODS_IN_BANK"
        gGridFrmDOGOVOR_OPLATA(I).Width = 100
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 100
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Start of a run of three key columns at indices 28 to 30, placed in the middle of the
        ' list rather than at the ends. Each has width 0 and Enabled False.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "SCHET_ID"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "SCHET_ID"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "SCHET_ID"
        gGridFrmDOGOVOR_OPLATA(I).Width = 0
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 0
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = False

        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Second key column of this run, bound to PARTNER_ID and set up like the one above.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "PARTNER_ID"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "PARTNER_ID"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "PARTNER_ID"
        gGridFrmDOGOVOR_OPLATA(I).Width = 0
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 0
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = False

        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Last key column of this run, bound to IN_PART_BANK_ID. The columns after it are visible
        ' again.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "IN_PART_BANK_ID"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "IN_PART_BANK_ID"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "IN_PART_BANK_ID"
        gGridFrmDOGOVOR_OPLATA(I).Width = 0
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 0
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = False

        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Start of a group of columns for payments for works, services and intellectual-property
        ' results. Their long captions are split into three lines to fit 150-wide columns.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Код вида работ," & vbCrLf & "услуг, результатов" & vbCrLf & "интеллектуальной деятельности"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Код вида работ, услуг, результатов интеллектуальной деятельности"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "VID_USLUG"
        gGridFrmDOGOVOR_OPLATA(I).Width = 150
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 150
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Payment direction within that group. It is stored in its own field, VID_DIRECTION,
        ' separate from the DIRECTION column near the start.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Направление платежа" & vbCrLf & "при оплате работ, услуг," & vbCrLf & "результатов интеллектуальной деятельности"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Направление платежа при оплате работ, услуг, результатов интеллектуальной деятельности"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "VID_DIRECTION"
        gGridFrmDOGOVOR_OPLATA(I).Width = 150
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 150
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Value date. It uses the same "dd.MM.yyyy" format and centring as the other date columns.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Дата" & vbCrLf & "валютирования"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Дата валютирования"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "D_VAL"
        gGridFrmDOGOVOR_OPLATA(I).Width = 80
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 80
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_OPLATA(I).Format = "dd.MM.yyyy"
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Correspondent-account currency code. It is centred and 80 wide like the other currency
        ' codes.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Код валюты" & vbCrLf & "корреспондентского" & vbCrLf & "счёта"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Код валюты корреспондентского счёта"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "KOD_VAL"
        gGridFrmDOGOVOR_OPLATA(I).Width = 80
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 80
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Correspondent-account amount. It uses N2 and right alignment like SUMP and SUMK, so all
        ' amount columns read the same way.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Сумма в валюте" & vbCrLf & "корреспондентского" & vbCrLf & "счета"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Сумма в валюте корреспондентского счета"""
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "SUM_VAL"
        gGridFrmDOGOVOR_OPLATA(I).Width = 100
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 100
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Right
        gGridFrmDOGOVOR_OPLATA(I).Format = "N2"
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' A note for the services group. The full caption is long, so HeaderText splits it into
        ' three lines while HeaderText_User keeps it on one.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Примечание" & vbCrLf & "(оплата работ, услуг," & vbCrLf & "результатов интеллектуальной деятельности)"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Примечание (оплата работ, услуг, результатов интеллектуальной деятельности)"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "PRIM_USLUG"
        gGridFrmDOGOVOR_OPLATA(I).Width = 150
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 150
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Примечание" & vbCrLf & "(для нужд Участника ВЭД)" & vbCrLf
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Примечание (для нужд Участника ВЭД)"
        ' A second note field, bound to PRIM_BANK. It is separate from PRIM and PRIM_USLUG above.
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "PRIM_BANK"
        gGridFrmDOGOVOR_OPLATA(I).Width = 150
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 150
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' The contract-term column has no format string and is left-aligned, so this descriptor
        ' does not treat it as a date.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Контрактный" & vbCrLf & "срок" & vbCrLf & "по платежу"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Контрактный срок по платежу"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "KONTR_SROK"
        gGridFrmDOGOVOR_OPLATA(I).Width = 150
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 150
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True

        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Another run of zero-width, disabled columns at indices 39 to 41, used to carry key
        ' values.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "PS_ID"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "PS_ID"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "PS_ID"
        gGridFrmDOGOVOR_OPLATA(I).Width = 0
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 0
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = False

        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Second column of this run, bound to BANK_ID.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "BANK_ID"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "BANK_ID"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "BANK_ID"
        gGridFrmDOGOVOR_OPLATA(I).Width = 0
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 0
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = False

        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Unlike the other hidden columns, this one has a readable Russian caption in both header
        ' fields. Even so, its width 0 and Enabled False set it up the same way as the key
        ' columns.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Код валюты счёта"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Код валюты счёта"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "KODV"
        gGridFrmDOGOVOR_OPLATA(I).Width = 0
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 0
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = False

        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' The full bank name is one of the two widest columns at 180, to make room for long names.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Полное" & vbCrLf & "наименование" & vbCrLf & "Уполномоченного Банка"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Полное наименование Уполномоченного Банка"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "NAMEB"
        gGridFrmDOGOVOR_OPLATA(I).Width = 180
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 180
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' The short bank name gets the same 180 width as the full name, so the two columns look
        ' alike.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Краткое" & vbCrLf & "наименование" & vbCrLf & "Уполномоченного Банка"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Краткое наименование Уполномоченного Банка"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "NAMEB_S"
        gGridFrmDOGOVOR_OPLATA(I).Width = 180
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 180
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True

        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Amounts allocated to returns, in the contract-price currency. Formatted N2 and
        ' right-aligned like the other contract amounts.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Распределено" & vbCrLf & "на возвраты (платежи)" & vbCrLf & "в валюте цены контракта"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Распределено на возвраты (платежи) в валюте цены контракта"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "SUMK_RASP_VOZV"
        gGridFrmDOGOVOR_OPLATA(I).Width = 100
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 100
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Right
        gGridFrmDOGOVOR_OPLATA(I).Format = "N2"
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Matching allocation amount for the other target named in the caption, set up the same
        ' way as the previous column.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Распределено" & vbCrLf & "на ПД" & vbCrLf & "в валюте цены контракта"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Распределено на ПД в валюте цены контракта"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "SUMK_RASP_PD"
        gGridFrmDOGOVOR_OPLATA(I).Width = 100
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 100
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Right
        gGridFrmDOGOVOR_OPLATA(I).Format = "N2"
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Load time of the record from an XML file. Unlike the date-only columns, it also shows
        ' the time.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Дата" & vbCrLf & "приёма/загрузки" & vbCrLf & "из XML-файла"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Дата приёма/загрузки из XML-файла"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "D_LOAD"
        gGridFrmDOGOVOR_OPLATA(I).Width = 100
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 100
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Center
        ' "HH" is the 24-hour clock and "mm" is minutes, so an afternoon load shows as 14:05, not
        ' 2:05. The date part follows the same day.month.year pattern as the other date columns.
        gGridFrmDOGOVOR_OPLATA(I).Format = "dd.MM.yyyy HH:mm"
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Source of the XML file. The value is centred in a 90-wide column and has no format.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Источник" & vbCrLf & "XML-файла"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Источник XML-файла"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "SRC_LOAD"
        gGridFrmDOGOVOR_OPLATA(I).Width = 90
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 90
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Bank-side sequence number. It binds to NPP_BANK and is separate from both the NPP data
        ' field and the descriptor's NPP position.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "№" & vbCrLf & "п/п" & vbCrLf & "в Банке"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "№ п/п в Банке"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "NPP_BANK"
        gGridFrmDOGOVOR_OPLATA(I).Width = 60
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 60
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Identifier from an external system, bound to GID. It is shown as left-aligned text.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Уникальный" & vbCrLf & "идентификатор" & vbCrLf & "во внешней информационной системе"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Уникальный идентификатор во внешней информационной системе"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "GID"
        gGridFrmDOGOVOR_OPLATA(I).Width = 100
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 100
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True
        '-------
        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' A further unique sequence number, bound to NPP_VBK. It is 100 wide with no format.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Уникальный" & vbCrLf & "№ п/п в ВБК," & vbCrLf & "формируемой в Банке"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Уникальный № п/п в ВБК, формируемой в Банке"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "NPP_VBK"
        gGridFrmDOGOVOR_OPLATA(I).Width = 100
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 100
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Left
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True

        ReDim Preserve gGridFrmDOGOVOR_OPLATA(UBound(gGridFrmDOGOVOR_OPLATA) + 1)
        I = UBound(gGridFrmDOGOVOR_OPLATA) - 1
        gGridFrmDOGOVOR_OPLATA(I).NPP = I '№ п/п
        gGridFrmDOGOVOR_OPLATA(I).NPP_User = I '№ п/п user 
        ' Last column, at index 51. After this block UBound is 52 and the spare slot at index 52
        ' remains.
        gGridFrmDOGOVOR_OPLATA(I).HeaderText = "Рег./порядковый" & vbCrLf & "номер Банка" & vbCrLf & "платежа"
        gGridFrmDOGOVOR_OPLATA(I).HeaderText_User = "Рег./порядковый номер Банка платежа"
        gGridFrmDOGOVOR_OPLATA(I).MappingName = "REGNB"
        gGridFrmDOGOVOR_OPLATA(I).Width = 80
        gGridFrmDOGOVOR_OPLATA(I).Width_User = 80
        gGridFrmDOGOVOR_OPLATA(I).Alignment = HorizontalAlignment.Center
        gGridFrmDOGOVOR_OPLATA(I).Format = ""
        gGridFrmDOGOVOR_OPLATA(I).Enabled = True

        ' This call comes after all 52 columns are filled in, so it gets the complete array
        ' together with the section key. Moving it earlier would give it only part of the layout.
        ' Whatever it changes in gGridFrmDOGOVOR_OPLATA starts from the defaults set above.
        GetIniValuesTSForGrids("FrmDOGOVOR_OPLATA", gGridFrmDOGOVOR_OPLATA)

    End Sub


End Module
End Namespace
