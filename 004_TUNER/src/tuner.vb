Option Strict Off
Option Explicit On

''' <summary>
''' Starts the application and decodes 20-character keys. AppMain reads the initialization file and
''' the settings file, then checks security. Only for the role "USER" does it build the SQL Server
''' connection string and show FrmTuner modally; every other outcome shows a message box and ends
''' the process. CheckKey accepts a key when DeCod can decode it and the identifier it yields
''' matches the given INN after trimming. DeCod, DeCod_old2 and DeCod_Old each map key characters
''' through fixed substitution tables and fail on the first character outside a table; DeCod also
''' extracts a date, a count, a month count and a type letter.
''' </summary>
Module tuner
	'Основной модуль
	
    Public Const gAppName As String = "TUNER" 'Название приложения
	
    ''' <summary>
    ''' Declared at module level, so it is shared by every caller in the program; nothing in this
    ''' module reads or assigns it, and as an Integer it starts at zero.
    ''' </summary>
    Public ResidentsCount As Integer 'Количество проживающих на лицевой счет

    ''' <summary>
    ''' Runs the startup checks in a fixed order. The initialization file must read with a return of
    ''' zero before the settings file and security are consulted, and security must return zero
    ''' before the role is examined. Every path ends with End, which stops the whole process, so the
    ''' method never returns to its caller.
    ''' </summary>
    Sub AppMain()

        Dim frmMain As FrmTuner

        ' Чтение файла инициализации ТЭК - selnezo.ini
        If ReadCCFEAINI() = 0 Then
            ' Чтение файла настроек приложения - selnezo.set
            ' Или устанавливаем настройки самостоятельно
            If ReadCCFEASET() = 0 Then
            Else
            End If

            ' Проверка прав доступа (для разных пользователей) 
            If CheckSecurity() = 0 Then
                ' Only the role "USER" reaches the form; any other role skips this block and falls
                ' through to the access-denied message after the outer If.
                If gUserRole = "USER" Then

                    ' Собираем строку подключения к MSSQL
                    MakeConnectionString()

                    ' Created only after MakeConnectionString has run, so the connection string is
                    ' already built when the form is constructed and shown.
                    frmMain = New FrmTuner
                    ' ShowDialog blocks until the form closes, and the End that follows then
                    ' terminates the application, so closing the form is how the program exits on
                    ' the normal path.
                    frmMain.ShowDialog()

                    End
                    Exit Sub
                End If
            Else
                ' Ошибка при чтении настроек безопасности 
                Beep()
                ' Reached when CheckSecurity returns anything other than zero; the process ends as
                ' soon as the box is dismissed.
                MsgBox("Критическая ошибка." & vbCrLf & "Приложение будет закрыто.", MsgBoxStyle.Critical, "Сообщение об ошибке")

                End
            End If
        Else
            ' Ошибка при чтении файла инициализации - selnezo.ini 
            Beep()
            ' Same message as the security failure, shown when ReadCCFEAINI returns nonzero;
            ' neither the settings file nor security is checked in that case.
            MsgBox("Критическая ошибка." & vbCrLf & "Приложение будет закрыто.", MsgBoxStyle.Critical, "Сообщение об ошибке")

            End
        End If

        ' Reached only when security passed but the role was not "USER"; both failure branches
        ' above end the process before getting here.
        Beep()
        MsgBox("Отказано в доступе к данному приложению." & vbCrLf & "Возможно Вы являетесь Администратором или " & vbCrLf & "Пользователем (только просмотр)." & vbCrLf & "При входе в данное приложение укажите Имя и Пароль Пользователя.", MsgBoxStyle.Critical, "Сообщение об ошибке")

        ' Выходим - нет прав доступа для запуска
        End
    End Sub

    ''' <summary>
    ''' Returns True only when DeCod accepts the key and the identifier it decodes equals strINN,
    ''' with both sides trimmed. The date, count, type and month count that DeCod also extracts land
    ''' in locals and play no part in the result, although the date must still pass DeCod's own
    ''' CheckDate test.
    ''' </summary>
    Function CheckKey(ByVal strKey As String, ByVal strINN As String) As Boolean
        'Проверка ключа
        Dim intCount As Integer
        Dim intCountMonth As Integer
        Dim strClientINN, strDDMMYY, strType As String

        ' Locals handed to DeCod by reference. On failure DeCod resets only strClientINN, but
        ' CheckKey compares nothing in that case.
        strClientINN = ""
        strDDMMYY = ""
        intCount = -1
        strType = ""
        intCountMonth = -1
        ' Default result; it changes only on the single matching path below.
        CheckKey = False

        ' The key must pass every table and the date check inside DeCod before the identifier is
        ' compared at all.
        If DeCod(strKey, strClientINN, strDDMMYY, intCount, strType, intCountMonth) = True Then
            ' Trim on both sides lets a caller pass an INN with surrounding spaces. A 10-digit
            ' identifier, decoded from a key that uses both dropping symbols, matches a
            ' 10-character INN here.
            If strINN.Trim() = strClientINN.Trim() Then
                CheckKey = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Older decoder that yields only the identifier. It reorders all 20 key characters into Вход
    ''' (key positions 1-3, 11-13, 6-8, 18-20, 9-10, 4-5, 15-16, 14, 17), maps each through one
    ''' table, and keeps the first 12 results.
    ''' </summary>
    Function DeCod_Old(ByVal strKey As String, ByRef strINN_dekodir As String) As Boolean
        'Без даты
        Dim ii As Integer
        ' Вход holds the reordered key characters; Выход accumulates their decoded forms one per
        ' loop pass.
        Dim Вход As String
        Dim sSymbol As String
        Dim Выход As String
        Dim sTypeSimvol As String
        ' A key whose trimmed length differs from 20 fails before any character is examined, with
        ' the output cleared.
        If strKey.Trim().Length <> 20 Then
            DeCod_Old = False
            strINN_dekodir = ""
            Exit Function
        End If

        Вход = Mid(strKey, 1, 3) & Mid(strKey, 11, 3) & Mid(strKey, 6, 3) & Mid(strKey, 18, 3) & Mid(strKey, 9, 2) & Mid(strKey, 4, 2) & Mid(strKey, 15, 2) & Mid(strKey, 14, 1) & Mid(strKey, 17, 1)

        Выход = ""

        ' Each of the 20 reordered characters must be one of the symbols in the Select. The first
        ' one outside it clears the output and returns False, so the trailing characters that are
        ' later discarded must still be valid.
        For ii = 1 To Len(Вход)
            ' UCase makes the match case-insensitive, so 'a' decodes like 'A' to 4.
            sSymbol = UCase(Mid(Вход, ii, 1))
            Select Case sSymbol
                ' W, Z and, further down, V are copied unchanged, so the output can contain
                ' letters as well as digits and spaces.
                Case "W"
                    sTypeSimvol = "W"
                Case "Z"
                    sTypeSimvol = "Z"
                ' Digits 7, 8 and 9 decode to 1, 2 and 3, letters A to F continue the run from 4
                ' to 9, and Q gives 0.
                Case "7"
                    sTypeSimvol = "1"
                Case "8"
                    sTypeSimvol = "2"
                Case "9"
                    sTypeSimvol = "3"
                Case "A"
                    sTypeSimvol = "4"
                Case "B"
                    sTypeSimvol = "5"
                Case "C"
                    sTypeSimvol = "6"
                Case "D"
                    sTypeSimvol = "7"
                Case "E"
                    sTypeSimvol = "8"
                Case "F"
                    sTypeSimvol = "9"
                ' N and G both decode to a space, so blanks can appear inside the first 12
                ' characters, which are returned without trimming.
                Case "N"
                    sTypeSimvol = " "
                Case "G"
                    sTypeSimvol = " "
                Case "Q"
                    sTypeSimvol = "0"
                Case "V"
                    sTypeSimvol = sSymbol
                Case Else
                    strINN_dekodir = ""
                    DeCod_Old = False
                    Exit Function
            End Select

            Выход = Выход & sTypeSimvol

        Next ii

        ' Keeps decoded characters 1-12, which come from key positions 1-3, 11-13, 6-8 and 18-20;
        ' the other eight are validated but dropped.
        strINN_dekodir = Mid(Выход, 1, 12)
        DeCod_Old = True
    End Function

    ''' <summary>
    ''' Decodes a 20-character key position by position. Twelve positions give the identifier, six
    ''' give a date that must pass CheckDate, one gives a month count with a type flag, and one
    ''' gives a count. Each position has its own table, and the same character can mean different
    ''' digits: '7' is 0 at position 5 but 1 at positions 7 and 9. The first character outside its
    ''' table stops decoding with False and an empty identifier; the other outputs are not reset
    ''' then.
    ''' </summary>
    Function DeCod(ByVal strKey As String, ByRef strINN_dekodir As String, ByRef strDDMMYY As String, ByRef intCount As Integer, ByRef strType As String, ByRef intCountMonth As Integer) As Boolean
        Dim strPos, n11_20, n20_29, n12_21 As String
        Dim n18_27, n3_12, n6_15, n7_16, n9_18 As String
        Dim n13_22, n22_31, n5_14, n8_17 As String
        Dim n2_11, n19_28, n4_13, n16_25 As String
        Dim n1_10, n17_26, n20_29_C, n3_12_C As String

        ' Every piece starts as an empty string, and each is overwritten by its Select below
        ' before the function can succeed.
        n11_20 = ""
        n20_29 = ""
        n12_21 = ""
        n18_27 = ""
        n3_12 = ""
        n6_15 = ""
        n7_16 = ""
        n9_18 = ""
        n13_22 = ""
        n22_31 = ""
        n5_14 = ""
        n8_17 = ""
        n2_11 = ""
        n19_28 = ""
        n4_13 = ""
        n16_25 = ""
        n1_10 = ""
        n17_26 = ""
        n20_29_C = ""
        n3_12_C = ""

        ' Only the trimmed length is checked; a key of any other length fails at once with an
        ' empty identifier.
        If strKey.Trim().Length <> 20 Then
            DeCod = False
            strINN_dekodir = ""
            Exit Function
        End If

        ' Key position 5 gives the first identifier digit. Positions 5, 11, 6, 16 and 14 share
        ' this table, which maps 7,1,F,E,L,4,R,6,3,C to 0-9; for example, 'E' here decodes to 3.
        strPos = UCase(Mid(strKey, 5, 1))
        Select Case strPos
            Case "7"
                n11_20 = "0"
            Case "1"
                n11_20 = "1"
            Case "F"
                n11_20 = "2"
            Case "E"
                n11_20 = "3"
            Case "L"
                n11_20 = "4"
            Case "4"
                n11_20 = "5"
            Case "R"
                n11_20 = "6"
            Case "6"
                n11_20 = "7"
            Case "3"
                n11_20 = "8"
            Case "C"
                n11_20 = "9"
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Position 11 gives the second identifier digit, through the same table as position 5.
        strPos = UCase(Mid(strKey, 11, 1))
        Select Case strPos
            Case "7"
                n20_29 = "0"
            Case "1"
                n20_29 = "1"
            Case "F"
                n20_29 = "2"
            Case "E"
                n20_29 = "3"
            Case "L"
                n20_29 = "4"
            Case "4"
                n20_29 = "5"
            Case "R"
                n20_29 = "6"
            Case "6"
                n20_29 = "7"
            Case "3"
                n20_29 = "8"
            Case "C"
                n20_29 = "9"
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Position 6 gives the third identifier digit.
        strPos = UCase(Mid(strKey, 6, 1))
        Select Case strPos
            Case "7"
                n12_21 = "0"
            Case "1"
                n12_21 = "1"
            Case "F"
                n12_21 = "2"
            Case "E"
                n12_21 = "3"
            Case "L"
                n12_21 = "4"
            Case "4"
                n12_21 = "5"
            Case "R"
                n12_21 = "6"
            Case "6"
                n12_21 = "7"
            Case "3"
                n12_21 = "8"
            Case "C"
                n12_21 = "9"
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Position 16 gives the fourth identifier digit.
        strPos = UCase(Mid(strKey, 16, 1))
        Select Case strPos
            Case "7"
                n18_27 = "0"
            Case "1"
                n18_27 = "1"
            Case "F"
                n18_27 = "2"
            Case "E"
                n18_27 = "3"
            Case "L"
                n18_27 = "4"
            Case "4"
                n18_27 = "5"
            Case "R"
                n18_27 = "6"
            Case "6"
                n18_27 = "7"
            Case "3"
                n18_27 = "8"
            Case "C"
                n18_27 = "9"
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Position 14 gives the fifth identifier digit.
        strPos = UCase(Mid(strKey, 14, 1))
        Select Case strPos
            Case "7"
                n6_15 = "0"
            Case "1"
                n6_15 = "1"
            Case "F"
                n6_15 = "2"
            Case "E"
                n6_15 = "3"
            Case "L"
                n6_15 = "4"
            Case "4"
                n6_15 = "5"
            Case "R"
                n6_15 = "6"
            Case "6"
                n6_15 = "7"
            Case "3"
                n6_15 = "8"
            Case "C"
                n6_15 = "9"
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Position 7 gives the sixth digit through a second table, shared with positions 10, 3,
        ' 19, 12, 20 and 17, that maps 2,7,5,F,1,4,6,R,3,D to 0-9; 'F' decodes to 3 here but to 2
        ' in the first table.
        strPos = UCase(Mid(strKey, 7, 1))
        Select Case strPos
            Case "2"
                n3_12 = "0"
            Case "7"
                n3_12 = "1"
            Case "5"
                n3_12 = "2"
            Case "F"
                n3_12 = "3"
            Case "1"
                n3_12 = "4"
            Case "4"
                n3_12 = "5"
            Case "6"
                n3_12 = "6"
            Case "R"
                n3_12 = "7"
            Case "3"
                n3_12 = "8"
            Case "D"
                n3_12 = "9"
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Position 10 gives the seventh identifier digit.
        strPos = UCase(Mid(strKey, 10, 1))
        Select Case strPos
            Case "2"
                n7_16 = "0"
            Case "7"
                n7_16 = "1"
            Case "5"
                n7_16 = "2"
            Case "F"
                n7_16 = "3"
            Case "1"
                n7_16 = "4"
            Case "4"
                n7_16 = "5"
            Case "6"
                n7_16 = "6"
            Case "R"
                n7_16 = "7"
            Case "3"
                n7_16 = "8"
            Case "D"
                n7_16 = "9"
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Position 3 gives the eighth identifier digit.
        strPos = UCase(Mid(strKey, 3, 1))
        Select Case strPos
            Case "2"
                n9_18 = "0"
            Case "7"
                n9_18 = "1"
            Case "5"
                n9_18 = "2"
            Case "F"
                n9_18 = "3"
            Case "1"
                n9_18 = "4"
            Case "4"
                n9_18 = "5"
            Case "6"
                n9_18 = "6"
            Case "R"
                n9_18 = "7"
            Case "3"
                n9_18 = "8"
            Case "D"
                n9_18 = "9"
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Position 19 gives the ninth identifier digit.
        strPos = UCase(Mid(strKey, 19, 1))
        Select Case strPos
            Case "2"
                n22_31 = "0"
            Case "7"
                n22_31 = "1"
            Case "5"
                n22_31 = "2"
            Case "F"
                n22_31 = "3"
            Case "1"
                n22_31 = "4"
            Case "4"
                n22_31 = "5"
            Case "6"
                n22_31 = "6"
            Case "R"
                n22_31 = "7"
            Case "3"
                n22_31 = "8"
            Case "D"
                n22_31 = "9"
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Position 12 gives the tenth identifier digit.
        strPos = UCase(Mid(strKey, 12, 1))
        Select Case strPos
            Case "2"
                n2_11 = "0"
            Case "7"
                n2_11 = "1"
            Case "5"
                n2_11 = "2"
            Case "F"
                n2_11 = "3"
            Case "1"
                n2_11 = "4"
            Case "4"
                n2_11 = "5"
            Case "6"
                n2_11 = "6"
            Case "R"
                n2_11 = "7"
            Case "3"
                n2_11 = "8"
            Case "D"
                n2_11 = "9"
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Position 20 gives the eleventh digit, or nothing when it is 'G', which shortens the
        ' identifier by one.
        strPos = UCase(Mid(strKey, 20, 1))
        Select Case strPos
            Case "2"
                n19_28 = "0"
            Case "7"
                n19_28 = "1"
            Case "5"
                n19_28 = "2"
            Case "F"
                n19_28 = "3"
            Case "1"
                n19_28 = "4"
            Case "4"
                n19_28 = "5"
            Case "6"
                n19_28 = "6"
            Case "R"
                n19_28 = "7"
            Case "3"
                n19_28 = "8"
            Case "D"
                n19_28 = "9"
            Case "G"
                n19_28 = ""
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Position 17 gives the last digit, or nothing when it is 'U'. With 'G' at position 20 and
        ' 'U' here the identifier has 10 digits; with only one of them it has 11.
        strPos = UCase(Mid(strKey, 17, 1))
        Select Case strPos
            Case "2"
                n20_29_C = "0"
            Case "7"
                n20_29_C = "1"
            Case "5"
                n20_29_C = "2"
            Case "F"
                n20_29_C = "3"
            Case "1"
                n20_29_C = "4"
            Case "4"
                n20_29_C = "5"
            Case "6"
                n20_29_C = "6"
            Case "R"
                n20_29_C = "7"
            Case "3"
                n20_29_C = "8"
            Case "D"
                n20_29_C = "9"
            Case "U"
                n20_29_C = ""
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Position 9 gives the first day digit from a table mapping 6,7,8,9,Y,4,C,F,L,K to 0-9,
        ' shared with position 4.
        strPos = UCase(Mid(strKey, 9, 1))
        Select Case strPos
            Case "6"
                n1_10 = "0"
            Case "7"
                n1_10 = "1"
            Case "8"
                n1_10 = "2"
            Case "9"
                n1_10 = "3"
            Case "Y"
                n1_10 = "4"
            Case "4"
                n1_10 = "5"
            Case "C"
                n1_10 = "6"
            Case "F"
                n1_10 = "7"
            Case "L"
                n1_10 = "8"
            Case "K"
                n1_10 = "9"
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select
        ' Position 4 gives the second day digit; '7' at position 9 and 'Y' here make day 14.
        strPos = UCase(Mid(strKey, 4, 1))
        Select Case strPos
            Case "6"
                n17_26 = "0"
            Case "7"
                n17_26 = "1"
            Case "8"
                n17_26 = "2"
            Case "9"
                n17_26 = "3"
            Case "Y"
                n17_26 = "4"
            Case "4"
                n17_26 = "5"
            Case "C"
                n17_26 = "6"
            Case "F"
                n17_26 = "7"
            Case "L"
                n17_26 = "8"
            Case "K"
                n17_26 = "9"
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Position 1 gives the first month digit from a table of C,F,8,9,Y,6,7,K,L,M for 0-9,
        ' shared with position 8.
        strPos = UCase(Mid(strKey, 1, 1))
        Select Case strPos
            Case "C"
                n13_22 = "0"
            Case "F"
                n13_22 = "1"
            Case "8"
                n13_22 = "2"
            Case "9"
                n13_22 = "3"
            Case "Y"
                n13_22 = "4"
            Case "6"
                n13_22 = "5"
            Case "7"
                n13_22 = "6"
            Case "K"
                n13_22 = "7"
            Case "L"
                n13_22 = "8"
            Case "M"
                n13_22 = "9"
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Position 8 gives the second month digit; 'F' at position 1 and '8' here make month 12.
        strPos = UCase(Mid(strKey, 8, 1))
        Select Case strPos
            Case "C"
                n5_14 = "0"
            Case "F"
                n5_14 = "1"
            Case "8"
                n5_14 = "2"
            Case "9"
                n5_14 = "3"
            Case "Y"
                n5_14 = "4"
            Case "6"
                n5_14 = "5"
            Case "7"
                n5_14 = "6"
            Case "K"
                n5_14 = "7"
            Case "L"
                n5_14 = "8"
            Case "M"
                n5_14 = "9"
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Position 2 gives the first year digit from a table of 3,5,8,9,M,6,4,K,L,G for 0-9,
        ' shared with position 13.
        strPos = UCase(Mid(strKey, 2, 1))
        Select Case strPos
            Case "3"
                n8_17 = "0"
            Case "5"
                n8_17 = "1"
            Case "8"
                n8_17 = "2"
            Case "9"
                n8_17 = "3"
            Case "M"
                n8_17 = "4"
            Case "6"
                n8_17 = "5"
            Case "4"
                n8_17 = "6"
            Case "K"
                n8_17 = "7"
            Case "L"
                n8_17 = "8"
            Case "G"
                n8_17 = "9"
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Position 13 gives the second year digit; '3' at position 2 and '9' here make the
        ' two-digit year 03.
        strPos = UCase(Mid(strKey, 13, 1))
        Select Case strPos
            Case "3"
                n4_13 = "0"
            Case "5"
                n4_13 = "1"
            Case "8"
                n4_13 = "2"
            Case "9"
                n4_13 = "3"
            Case "M"
                n4_13 = "4"
            Case "6"
                n4_13 = "5"
            Case "4"
                n4_13 = "6"
            Case "K"
                n4_13 = "7"
            Case "L"
                n4_13 = "8"
            Case "G"
                n4_13 = "9"
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select

        Dim sTempStr As String
        ' Builds DD.MM.20YY for the check, so the examples above give 14.12.2003, and only years
        ' 2000-2099 can be expressed. The date is validated before positions 15 and 18 are read,
        ' so a bad date fails even when those are valid.
        sTempStr = n1_10 & n17_26 & "." & n13_22 & n5_14 & ".20" & n8_17 & n4_13
        If CheckDate(sTempStr) = False Then
            DeCod = False
            strINN_dekodir = ""
            Exit Function
        End If

        ' Type defaults to V before position 15 is read, and only 'W' changes it to Z. If position
        ' 15 or 18 then fails, the caller keeps the type set here or by 'W' while the identifier
        ' is cleared.
        strType = "V"
        ' Position 15 gives the month count: 4-9 map to 1-6 and A-F to 7-12, so 'D' means 10, and
        ' 'W' sets a count of 2 together with the Z type.
        strPos = UCase(Mid(strKey, 15, 1))
        Select Case strPos
            Case "4"
                n16_25 = "1"
            Case "5"
                n16_25 = "2"
            Case "6"
                n16_25 = "3"
            Case "7"
                n16_25 = "4"
            Case "8"
                n16_25 = "5"
            Case "9"
                n16_25 = "6"
            Case "A"
                n16_25 = "7"
            Case "B"
                n16_25 = "8"
            Case "C"
                n16_25 = "9"
            Case "D"
                n16_25 = "10"
            Case "E"
                n16_25 = "11"
            Case "F"
                n16_25 = "12"
            Case "W"
                n16_25 = "2"
                strType = "Z"
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select
        ' Position 18 gives a count from 0 to 15 through sixteen symbols; for example, 'X' gives 9
        ' and 'L' gives 15.
        strPos = UCase(Mid(strKey, 18, 1))
        Select Case strPos
            Case "S"
                n3_12_C = "0"
            Case "4"
                n3_12_C = "1"
            Case "E"
                n3_12_C = "2"
            Case "D"
                n3_12_C = "3"
            Case "C"
                n3_12_C = "4"
            Case "8"
                n3_12_C = "5"
            Case "9"
                n3_12_C = "6"
            Case "A"
                n3_12_C = "7"
            Case "B"
                n3_12_C = "8"
            Case "X"
                n3_12_C = "9"
            Case "6"
                n3_12_C = "10"
            Case "T"
                n3_12_C = "11"
            Case "F"
                n3_12_C = "12"
            Case "U"
                n3_12_C = "13"
            Case "K"
                n3_12_C = "14"
            Case "L"
                n3_12_C = "15"
            Case Else
                DeCod = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Identifier digits are joined in the order of key positions 5, 11, 6, 16, 14, 7, 10, 3,
        ' 19, 12, 20, 17, not in key order.
        strINN_dekodir = n11_20 & n20_29 & n12_21 & n18_27 & n6_15 & n3_12 & n7_16 & n9_18 & n22_31 & n2_11 & n19_28 & n20_29_C
        ' Six digits without separators or century, unlike the string checked above; the example
        ' date comes out as 141203.
        strDDMMYY = n1_10 & n17_26 & n13_22 & n5_14 & n8_17 & n4_13
        ' Option Strict Off lets the decoded string convert implicitly to Integer, so "15" becomes
        ' 15, and the table guarantees a numeric string.
        intCount = n3_12_C
        ' Same implicit conversion: 'D' at position 15 arrives here as 10.
        intCountMonth = n16_25
        DeCod = True

    End Function

    ''' <summary>
    ''' Decodes only the identifier, using the same twelve positions, tables and optional 'G' and
    ''' 'U' endings as DeCod. It skips the date, month and count positions, so it accepts keys that
    ''' DeCod rejects over those, and every key DeCod accepts yields the same identifier here.
    ''' </summary>
    Function DeCod_old2(ByVal strKey As String, ByRef strINN_dekodir As String) As Boolean
        Dim strPos, n11_20, n20_29, n12_21, n18_27, n3_12, n6_15, n7_16, n9_18 As String
        Dim n22_31, n2_11, n19_28 As String
        Dim n20_29_C As String

        n11_20 = ""
        n20_29 = ""
        n12_21 = ""
        n18_27 = ""
        n3_12 = ""
        n6_15 = ""
        n7_16 = ""
        n9_18 = ""
        n22_31 = ""
        n2_11 = ""
        n19_28 = ""
        n20_29_C = ""

        ' Same trimmed-length rule as DeCod.
        If strKey.Trim().Length <> 20 Then
            DeCod_old2 = False
            strINN_dekodir = ""
            Exit Function
        End If

        ' Positions 5, 11, 6, 16 and 14 give the first five digits through the same table as in
        ' DeCod.
        strPos = UCase(Mid(strKey, 5, 1))
        Select Case strPos
            Case "7"
                n11_20 = "0"
            Case "1"
                n11_20 = "1"
            Case "F"
                n11_20 = "2"
            Case "E"
                n11_20 = "3"
            Case "L"
                n11_20 = "4"
            Case "4"
                n11_20 = "5"
            Case "R"
                n11_20 = "6"
            Case "6"
                n11_20 = "7"
            Case "3"
                n11_20 = "8"
            Case "C"
                n11_20 = "9"
            Case Else
                DeCod_old2 = False
                strINN_dekodir = ""
                Exit Function
        End Select

        strPos = UCase(Mid(strKey, 11, 1))
        Select Case strPos
            Case "7"
                n20_29 = "0"
            Case "1"
                n20_29 = "1"
            Case "F"
                n20_29 = "2"
            Case "E"
                n20_29 = "3"
            Case "L"
                n20_29 = "4"
            Case "4"
                n20_29 = "5"
            Case "R"
                n20_29 = "6"
            Case "6"
                n20_29 = "7"
            Case "3"
                n20_29 = "8"
            Case "C"
                n20_29 = "9"
            Case Else
                DeCod_old2 = False
                strINN_dekodir = ""
                Exit Function
        End Select

        strPos = UCase(Mid(strKey, 6, 1))
        Select Case strPos
            Case "7"
                n12_21 = "0"
            Case "1"
                n12_21 = "1"
            Case "F"
                n12_21 = "2"
            Case "E"
                n12_21 = "3"
            Case "L"
                n12_21 = "4"
            Case "4"
                n12_21 = "5"
            Case "R"
                n12_21 = "6"
            Case "6"
                n12_21 = "7"
            Case "3"
                n12_21 = "8"
            Case "C"
                n12_21 = "9"
            Case Else
                DeCod_old2 = False
                strINN_dekodir = ""
                Exit Function
        End Select

        strPos = UCase(Mid(strKey, 16, 1))
        Select Case strPos
            Case "7"
                n18_27 = "0"
            Case "1"
                n18_27 = "1"
            Case "F"
                n18_27 = "2"
            Case "E"
                n18_27 = "3"
            Case "L"
                n18_27 = "4"
            Case "4"
                n18_27 = "5"
            Case "R"
                n18_27 = "6"
            Case "6"
                n18_27 = "7"
            Case "3"
                n18_27 = "8"
            Case "C"
                n18_27 = "9"
            Case Else
                DeCod_old2 = False
                strINN_dekodir = ""
                Exit Function
        End Select

        strPos = UCase(Mid(strKey, 14, 1))
        Select Case strPos
            Case "7"
                n6_15 = "0"
            Case "1"
                n6_15 = "1"
            Case "F"
                n6_15 = "2"
            Case "E"
                n6_15 = "3"
            Case "L"
                n6_15 = "4"
            Case "4"
                n6_15 = "5"
            Case "R"
                n6_15 = "6"
            Case "6"
                n6_15 = "7"
            Case "3"
                n6_15 = "8"
            Case "C"
                n6_15 = "9"
            Case Else
                DeCod_old2 = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Positions 7, 10, 3, 19 and 12 give digits six to ten through the second table.
        strPos = UCase(Mid(strKey, 7, 1))
        Select Case strPos
            Case "2"
                n3_12 = "0"
            Case "7"
                n3_12 = "1"
            Case "5"
                n3_12 = "2"
            Case "F"
                n3_12 = "3"
            Case "1"
                n3_12 = "4"
            Case "4"
                n3_12 = "5"
            Case "6"
                n3_12 = "6"
            Case "R"
                n3_12 = "7"
            Case "3"
                n3_12 = "8"
            Case "D"
                n3_12 = "9"
            Case Else
                DeCod_old2 = False
                strINN_dekodir = ""
                Exit Function
        End Select

        strPos = UCase(Mid(strKey, 10, 1))
        Select Case strPos
            Case "2"
                n7_16 = "0"
            Case "7"
                n7_16 = "1"
            Case "5"
                n7_16 = "2"
            Case "F"
                n7_16 = "3"
            Case "1"
                n7_16 = "4"
            Case "4"
                n7_16 = "5"
            Case "6"
                n7_16 = "6"
            Case "R"
                n7_16 = "7"
            Case "3"
                n7_16 = "8"
            Case "D"
                n7_16 = "9"
            Case Else
                DeCod_old2 = False
                strINN_dekodir = ""
                Exit Function
        End Select

        strPos = UCase(Mid(strKey, 3, 1))
        Select Case strPos
            Case "2"
                n9_18 = "0"
            Case "7"
                n9_18 = "1"
            Case "5"
                n9_18 = "2"
            Case "F"
                n9_18 = "3"
            Case "1"
                n9_18 = "4"
            Case "4"
                n9_18 = "5"
            Case "6"
                n9_18 = "6"
            Case "R"
                n9_18 = "7"
            Case "3"
                n9_18 = "8"
            Case "D"
                n9_18 = "9"
            Case Else
                DeCod_old2 = False
                strINN_dekodir = ""
                Exit Function
        End Select

        strPos = UCase(Mid(strKey, 19, 1))
        Select Case strPos
            Case "2"
                n22_31 = "0"
            Case "7"
                n22_31 = "1"
            Case "5"
                n22_31 = "2"
            Case "F"
                n22_31 = "3"
            Case "1"
                n22_31 = "4"
            Case "4"
                n22_31 = "5"
            Case "6"
                n22_31 = "6"
            Case "R"
                n22_31 = "7"
            Case "3"
                n22_31 = "8"
            Case "D"
                n22_31 = "9"
            Case Else
                DeCod_old2 = False
                strINN_dekodir = ""
                Exit Function
        End Select

        strPos = UCase(Mid(strKey, 12, 1))
        Select Case strPos
            Case "2"
                n2_11 = "0"
            Case "7"
                n2_11 = "1"
            Case "5"
                n2_11 = "2"
            Case "F"
                n2_11 = "3"
            Case "1"
                n2_11 = "4"
            Case "4"
                n2_11 = "5"
            Case "6"
                n2_11 = "6"
            Case "R"
                n2_11 = "7"
            Case "3"
                n2_11 = "8"
            Case "D"
                n2_11 = "9"
            Case Else
                DeCod_old2 = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' 'G' at position 20 drops the eleventh digit, as in DeCod.
        strPos = UCase(Mid(strKey, 20, 1))
        Select Case strPos
            Case "2"
                n19_28 = "0"
            Case "7"
                n19_28 = "1"
            Case "5"
                n19_28 = "2"
            Case "F"
                n19_28 = "3"
            Case "1"
                n19_28 = "4"
            Case "4"
                n19_28 = "5"
            Case "6"
                n19_28 = "6"
            Case "R"
                n19_28 = "7"
            Case "3"
                n19_28 = "8"
            Case "D"
                n19_28 = "9"
            Case "G"
                n19_28 = ""
            Case Else
                DeCod_old2 = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' 'U' at position 17 drops the last digit, so the identifier can have 10, 11 or 12
        ' characters.
        strPos = UCase(Mid(strKey, 17, 1))
        Select Case strPos
            Case "2"
                n20_29_C = "0"
            Case "7"
                n20_29_C = "1"
            Case "5"
                n20_29_C = "2"
            Case "F"
                n20_29_C = "3"
            Case "1"
                n20_29_C = "4"
            Case "4"
                n20_29_C = "5"
            Case "6"
                n20_29_C = "6"
            Case "R"
                n20_29_C = "7"
            Case "3"
                n20_29_C = "8"
            Case "D"
                n20_29_C = "9"
            Case "U"
                n20_29_C = ""
            Case Else
                DeCod_old2 = False
                strINN_dekodir = ""
                Exit Function
        End Select

        ' Joined in the same order as in DeCod, so both functions return the same identifier for
        ' the same key.
        strINN_dekodir = n11_20 & n20_29 & n12_21 & n18_27 & n6_15 & n3_12 & n7_16 & n9_18 & n22_31 & n2_11 & n19_28 & n20_29_C
        ' Success here means only that all twelve positions were in their tables; no date or count
        ' is checked.
        DeCod_old2 = True

    End Function

End Module
