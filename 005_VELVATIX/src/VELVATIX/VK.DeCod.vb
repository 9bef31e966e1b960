Namespace VELVATIX
Partial Module VK
#Region "Дешифровка определение из s/n ПЛОМБ наработка, признаки"
    ''' <summary>
    ''' Decodes a 20-character key into a tax-number digit string, a six-digit date, a count value,
    ''' a type letter and a month count, all returned through the ByRef parameters, with True only
    ''' when every step succeeds. Each key position is read with Mid, upper-cased and mapped through
    ''' one of several fixed character-to-digit tables, and any character missing from its table
    ''' ends decoding at once. The date digits are joined into a dotted string and checked with
    ''' Common.CheckDate before the month and count positions are read. The output strings are built
    ''' only after every character has been accepted, so a rejected key leaves strINN_dekodir empty.
    ''' </summary>
    Function DeCod(ByVal strKey As String, ByRef strINN_dekodir As String, ByRef strDDMMYY As String, ByRef intCount As Integer, ByRef strType As String, ByRef intCountMonth As Integer) As Boolean
        'Возвращает false если хотя бы один символ не принадлежит своему массиву
        'intCount - признак периодич. счет. н-ль/общая наработка или нет
        'intCountMonth - кол-во месяцев наработки
        'strKey - не null
        Dim strNum5_str As String = ""
        ' Each strNumN_str holds the decoded text for character N of the key. It stays empty until
        ' that position is read, and positions 17 and 20 may also decode to an empty string on
        ' purpose.
        Dim strNum11_str As String = ""
        Dim strNum6_str As String = ""
        Dim strNum16_str As String = ""
        Dim strNum14_str As String = ""
        Dim strNum7_str As String = ""
        Dim strNum10_str As String = ""
        Dim strNum3_str As String = ""
        Dim strNum19_str As String = ""
        Dim strNum12_str As String = ""
        Dim strNum20_str As String = ""
        Dim strNum17_str As String = ""
        Dim strNum9_str As String = ""
        Dim strNum4_str As String = ""
        Dim strNum1_str As String = ""
        Dim strNum8_str As String = ""
        Dim strNum2_str As String = ""
        Dim strNum13_str As String = ""
        Dim strNum18_str As String = ""
        Dim strNum15_str As String = ""

        ' Holds the date as "dd.mm.20yy", built from positions 9, 4, 1, 8, 2 and 13, and is used
        ' only for the Common.CheckDate test.
        Dim strDecade As String
        ' Only the trimmed length is tested, while the Select blocks below read strKey as passed,
        ' at fixed 1-based positions. Every failure exits with False and an empty strINN_dekodir,
        ' but strDDMMYY, intCount and intCountMonth keep whatever the caller passed in.
        If strKey.Trim.Length <> 20 Then
            DeCod = False
            strINN_dekodir = ""
            GoTo label_exit
        End If

        ' Positions 5, 11, 6, 16 and 14 share this table. Because of UCase a lowercase 'f' or 'e'
        ' matches too and gives "2" or "3". The first rejected character exits at once, so later
        ' positions are never examined.
        Select Case UCase(Mid(strKey, 5, 1))
            Case "7" : strNum5_str = "0"
            Case "1" : strNum5_str = "1"
            Case "F" : strNum5_str = "2"
            Case "E" : strNum5_str = "3"
            Case "L" : strNum5_str = "4"
            Case "4" : strNum5_str = "5"
            Case "R" : strNum5_str = "6"
            Case "6" : strNum5_str = "7"
            Case "3" : strNum5_str = "8"
            Case "C" : strNum5_str = "9"
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '-------------------------------------------------------------------------
        Select Case UCase(Mid(strKey, 11, 1))
            Case "7" : strNum11_str = "0"
            Case "1" : strNum11_str = "1"
            Case "F" : strNum11_str = "2"
            Case "E" : strNum11_str = "3"
            Case "L" : strNum11_str = "4"
            Case "4" : strNum11_str = "5"
            Case "R" : strNum11_str = "6"
            Case "6" : strNum11_str = "7"
            Case "3" : strNum11_str = "8"
            Case "C" : strNum11_str = "9"
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '-------------------------------------------------------------------------
        Select Case UCase(Mid(strKey, 6, 1))
            Case "7" : strNum6_str = "0"
            Case "1" : strNum6_str = "1"
            Case "F" : strNum6_str = "2"
            Case "E" : strNum6_str = "3"
            Case "L" : strNum6_str = "4"
            Case "4" : strNum6_str = "5"
            Case "R" : strNum6_str = "6"
            Case "6" : strNum6_str = "7"
            Case "3" : strNum6_str = "8"
            Case "C" : strNum6_str = "9"
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '-------------------------------------------------------------------------
        Select Case UCase(Mid(strKey, 16, 1))
            Case "7" : strNum16_str = "0"
            Case "1" : strNum16_str = "1"
            Case "F" : strNum16_str = "2"
            Case "E" : strNum16_str = "3"
            Case "L" : strNum16_str = "4"
            Case "4" : strNum16_str = "5"
            Case "R" : strNum16_str = "6"
            Case "6" : strNum16_str = "7"
            Case "3" : strNum16_str = "8"
            Case "C" : strNum16_str = "9"
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '-------------------------------------------------------------------------
        Select Case UCase(Mid(strKey, 14, 1))
            Case "7" : strNum14_str = "0"
            Case "1" : strNum14_str = "1"
            Case "F" : strNum14_str = "2"
            Case "E" : strNum14_str = "3"
            Case "L" : strNum14_str = "4"
            Case "4" : strNum14_str = "5"
            Case "R" : strNum14_str = "6"
            Case "6" : strNum14_str = "7"
            Case "3" : strNum14_str = "8"
            Case "C" : strNum14_str = "9"
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '-------------------------------------------------------------------------
        Select Case UCase(Mid(strKey, 7, 1))
            Case "2" : strNum7_str = "0"
            Case "7" : strNum7_str = "1"
            Case "5" : strNum7_str = "2"
            Case "F" : strNum7_str = "3"
            Case "1" : strNum7_str = "4"
            Case "4" : strNum7_str = "5"
            Case "6" : strNum7_str = "6"
            Case "R" : strNum7_str = "7"
            Case "3" : strNum7_str = "8"
            Case "D" : strNum7_str = "9"
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '-------------------------------------------------------------------------
        Select Case UCase(Mid(strKey, 10, 1))
            Case "2" : strNum10_str = "0"
            Case "7" : strNum10_str = "1"
            Case "5" : strNum10_str = "2"
            Case "F" : strNum10_str = "3"
            Case "1" : strNum10_str = "4"
            Case "4" : strNum10_str = "5"
            Case "6" : strNum10_str = "6"
            Case "R" : strNum10_str = "7"
            Case "3" : strNum10_str = "8"
            Case "D" : strNum10_str = "9"
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '-------------------------------------------------------------------------
        Select Case UCase(Mid(strKey, 3, 1))
            Case "2" : strNum3_str = "0"
            Case "7" : strNum3_str = "1"
            Case "5" : strNum3_str = "2"
            Case "F" : strNum3_str = "3"
            Case "1" : strNum3_str = "4"
            Case "4" : strNum3_str = "5"
            Case "6" : strNum3_str = "6"
            Case "R" : strNum3_str = "7"
            Case "3" : strNum3_str = "8"
            Case "D" : strNum3_str = "9"
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '-------------------------------------------------------------------------
        Select Case UCase(Mid(strKey, 19, 1))
            Case "2" : strNum19_str = "0"
            Case "7" : strNum19_str = "1"
            Case "5" : strNum19_str = "2"
            Case "F" : strNum19_str = "3"
            Case "1" : strNum19_str = "4"
            Case "4" : strNum19_str = "5"
            Case "6" : strNum19_str = "6"
            Case "R" : strNum19_str = "7"
            Case "3" : strNum19_str = "8"
            Case "D" : strNum19_str = "9"
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '-------------------------------------------------------------------------
        Select Case UCase(Mid(strKey, 12, 1))
            Case "2" : strNum12_str = "0"
            Case "7" : strNum12_str = "1"
            Case "5" : strNum12_str = "2"
            Case "F" : strNum12_str = "3"
            Case "1" : strNum12_str = "4"
            Case "4" : strNum12_str = "5"
            Case "6" : strNum12_str = "6"
            Case "R" : strNum12_str = "7"
            Case "3" : strNum12_str = "8"
            Case "D" : strNum12_str = "9"
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '-------------------------------------------------------------------------
        Select Case UCase(Mid(strKey, 20, 1))
            Case "2" : strNum20_str = "0"
            Case "7" : strNum20_str = "1"
            Case "5" : strNum20_str = "2"
            Case "F" : strNum20_str = "3"
            Case "1" : strNum20_str = "4"
            Case "4" : strNum20_str = "5"
            Case "6" : strNum20_str = "6"
            Case "R" : strNum20_str = "7"
            Case "3" : strNum20_str = "8"
            Case "D" : strNum20_str = "9"
            Case "G" : strNum20_str = ""
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '-------------------------------------------------------------------------
        Select Case UCase(Mid(strKey, 17, 1))
            Case "2" : strNum17_str = "0"
            Case "7" : strNum17_str = "1"
            Case "5" : strNum17_str = "2"
            Case "F" : strNum17_str = "3"
            Case "1" : strNum17_str = "4"
            Case "4" : strNum17_str = "5"
            Case "6" : strNum17_str = "6"
            Case "R" : strNum17_str = "7"
            Case "3" : strNum17_str = "8"
            Case "D" : strNum17_str = "9"
            Case "U" : strNum17_str = ""
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '-------------------------------------------------------------------------
        Select Case UCase(Mid(strKey, 9, 1))
            Case "6" : strNum9_str = "0"
            Case "7" : strNum9_str = "1"
            Case "8" : strNum9_str = "2"
            Case "9" : strNum9_str = "3"
            Case "Y" : strNum9_str = "4"
            Case "4" : strNum9_str = "5"
            Case "C" : strNum9_str = "6"
            Case "F" : strNum9_str = "7"
            Case "L" : strNum9_str = "8"
            Case "K" : strNum9_str = "9"
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '-------------------------------------------------------------------------
        Select Case UCase(Mid(strKey, 4, 1))
            Case "6" : strNum4_str = "0"
            Case "7" : strNum4_str = "1"
            Case "8" : strNum4_str = "2"
            Case "9" : strNum4_str = "3"
            Case "Y" : strNum4_str = "4"
            Case "4" : strNum4_str = "5"
            Case "C" : strNum4_str = "6"
            Case "F" : strNum4_str = "7"
            Case "L" : strNum4_str = "8"
            Case "K" : strNum4_str = "9"
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '-------------------------------------------------------------------------
        Select Case UCase(Mid(strKey, 1, 1))
            Case "C" : strNum1_str = "0"
            Case "F" : strNum1_str = "1"
            Case "8" : strNum1_str = "2"
            Case "9" : strNum1_str = "3"
            Case "Y" : strNum1_str = "4"
            Case "6" : strNum1_str = "5"
            Case "7" : strNum1_str = "6"
            Case "K" : strNum1_str = "7"
            Case "L" : strNum1_str = "8"
            Case "M" : strNum1_str = "9"
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '-------------------------------------------------------------------------
        Select Case UCase(Mid(strKey, 8, 1))
            Case "C" : strNum8_str = "0"
            Case "F" : strNum8_str = "1"
            Case "8" : strNum8_str = "2"
            Case "9" : strNum8_str = "3"
            Case "Y" : strNum8_str = "4"
            Case "6" : strNum8_str = "5"
            Case "7" : strNum8_str = "6"
            Case "K" : strNum8_str = "7"
            Case "L" : strNum8_str = "8"
            Case "M" : strNum8_str = "9"
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '-------------------------------------------------------------------------
        Select Case UCase(Mid(strKey, 2, 1))
            Case "3" : strNum2_str = "0"
            Case "5" : strNum2_str = "1"
            Case "8" : strNum2_str = "2"
            Case "9" : strNum2_str = "3"
            Case "M" : strNum2_str = "4"
            Case "6" : strNum2_str = "5"
            Case "4" : strNum2_str = "6"
            Case "K" : strNum2_str = "7"
            Case "L" : strNum2_str = "8"
            Case "G" : strNum2_str = "9"
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '-------------------------------------------------------------------------
        Select Case UCase(Mid(strKey, 13, 1))
            Case "3" : strNum13_str = "0"
            Case "5" : strNum13_str = "1"
            Case "8" : strNum13_str = "2"
            Case "9" : strNum13_str = "3"
            Case "M" : strNum13_str = "4"
            Case "6" : strNum13_str = "5"
            Case "4" : strNum13_str = "6"
            Case "K" : strNum13_str = "7"
            Case "L" : strNum13_str = "8"
            Case "G" : strNum13_str = "9"
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '--------------------------------------------------------------------------
        strDecade = strNum9_str & strNum4_str & "." & strNum1_str & strNum8_str & ".20" & strNum2_str & strNum13_str

        ' Whether the date is acceptable is decided entirely by Common.CheckDate. On False,
        ' positions 15 and 18 are never read.
        If Common.CheckDate(strDecade) = False Then
            DeCod = False
            strINN_dekodir = ""
            GoTo label_exit
        End If
        ' strType is assigned before position 15 is validated. A rejected character at position 15
        ' or 18 therefore still leaves "V" (or "Z") in the caller's variable, even though the
        ' function returns False.
        strType = "V"
        ' Position 15 maps '4' through '9' and 'A' through 'F' to month counts 1 to 12 in
        ' sequence. For example, 'A' gives 7 and 'F' gives 12.
        Select Case UCase(Mid(strKey, 15, 1))
            Case "4" : strNum15_str = "1"
            Case "5" : strNum15_str = "2"
            Case "6" : strNum15_str = "3"
            Case "7" : strNum15_str = "4"
            Case "8" : strNum15_str = "5"
            Case "9" : strNum15_str = "6"
            Case "A" : strNum15_str = "7"
            Case "B" : strNum15_str = "8"
            Case "C" : strNum15_str = "9"
            Case "D" : strNum15_str = "10"
            Case "E" : strNum15_str = "11"
            Case "F" : strNum15_str = "12"
            ' 'W' is the only way strType becomes "Z". It also fixes the month count at 2, the
            ' same value '5' produces.
            Case "W" : strNum15_str = "2"
                strType = "Z"
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select
        '-------------------------------------------------------------------------
        Select Case UCase(Mid(strKey, 18, 1))
            Case "S" : strNum18_str = "0"
            Case "4" : strNum18_str = "1"
            Case "E" : strNum18_str = "2"
            Case "D" : strNum18_str = "3"
            Case "C" : strNum18_str = "4"
            Case "8" : strNum18_str = "5"
            Case "9" : strNum18_str = "6"
            Case "A" : strNum18_str = "7"
            Case "B" : strNum18_str = "8"
            Case "X" : strNum18_str = "9"
            Case "6" : strNum18_str = "10"
            Case "T" : strNum18_str = "11"
            Case "F" : strNum18_str = "12"
            Case "U" : strNum18_str = "13"
            Case "K" : strNum18_str = "14"
            Case "L" : strNum18_str = "15"
            Case Else : DeCod = False : strINN_dekodir = ""
                GoTo label_exit
        End Select

        ' Assembled only on the success path, in the fixed position order. It holds 12 digits, or
        ' fewer when position 20 was 'G' or position 17 was 'U'.
        strINN_dekodir = strNum5_str & strNum11_str & strNum6_str & strNum16_str & strNum14_str & _
                        strNum7_str & strNum10_str & strNum3_str & strNum19_str & strNum12_str & _
                        strNum20_str & strNum17_str
        ' Holds the same six date digits as strDecade, without the dots and the "20" prefix. The
        ' example above gives "011012".
        strDDMMYY = strNum9_str & strNum4_str & strNum1_str & strNum8_str & strNum2_str & strNum13_str

        ' CInt cannot fail here, because every case that reaches this line has set strNum18_str
        ' and strNum15_str to digit text.
        intCount = CInt(strNum18_str)
        intCountMonth = CInt(strNum15_str)
        ' This is the only assignment of True. Every rejection jumps past it to label_exit with
        ' DeCod already False.
        DeCod = True
label_exit:
    End Function
#End Region

End Module
End Namespace
