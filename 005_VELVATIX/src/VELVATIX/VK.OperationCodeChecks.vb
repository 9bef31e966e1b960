' Helpers in the VK module that turn a short position code into a number, test whether an
' operation code may be used with a given direction, and show a fixed notice that a feature is
' turned off. The three routines share no state and need no calling order, and each works only
' from its arguments. The converter reports any input it cannot read as -1 instead of raising. The
' direction check starts from True and only lowers it to False when the pair falls into one of its
' listed sets.
Namespace VELVATIX
Partial Module VK
    'Преобразование порядкового номера ВТМ в тип Integer для алгоритма обхода дерева товарных позиций
    Function ConvertN_PS_MOD_To_Int(ByVal strN_PS_MOD As String) As Integer
        'strN_PS_MOD - значение N_PS_MOD в строковом виде

        Dim str1 As String ' Первая буква/цифра в N_PS_MOD
        Dim str2 As String ' Вторая цифра в N_PS_MOD
        ' intResult stays -1 unless a branch below assigns a decoded value, so -1 is the one
        ' failure marker callers see. Valid results run from 0 ("0" or "00") to 359 ("Z9").
        Dim intResult As Integer

        str1 = "" : str2 = ""
        intResult = -1

        ' Inputs longer than two characters after trimming skip all parsing and return -1. A
        ' Nothing argument fails on Trim here, outside the Try, so it raises instead of returning
        ' -1.
        If strN_PS_MOD.Trim.Length <= 2 Then
            Try
                ' A single character is read directly as a number, so "7" gives 7, the same as
                ' "07". A lone letter such as "A" makes CInt throw, and the Catch turns that into
                ' -1.
                If strN_PS_MOD.Trim.Length = 1 Then
                    intResult = CInt(strN_PS_MOD.Trim)
                    Return intResult
                End If
                ' An empty or all-blank string also gets here with length 0; Substring then throws
                ' and the Catch yields -1. Uppercasing lets "b3" and "B3" both decode to 113.
                str1 = strN_PS_MOD.Trim.Substring(0, 1).ToUpper
                ' The second character must be a digit. A letter here makes CInt throw, and the
                ' whole result becomes -1.
                str2 = strN_PS_MOD.Trim.Substring(1, 1)
                ' The first character picks a block of ten. Digits 0 to 9 give 0 to 90, and
                ' letters A to Z carry on from 100 to 350, so the pair works like a two-place
                ' number whose first place runs through 36 symbols. For example "C5" is 120 + 5 =
                ' 125 and "10" is 10 + 0 = 10.
                Select Case str1
                    Case "0"
                        intResult = CInt(str2)
                    Case "1"
                        intResult = 10 + CInt(str2)
                    Case "2"
                        intResult = 20 + CInt(str2)
                    Case "3"
                        intResult = 30 + CInt(str2)
                    Case "4"
                        intResult = 40 + CInt(str2)
                    Case "5"
                        intResult = 50 + CInt(str2)
                    Case "6"
                        intResult = 60 + CInt(str2)
                    Case "7"
                        intResult = 70 + CInt(str2)
                    Case "8"
                        intResult = 80 + CInt(str2)
                    Case "9"
                        intResult = 90 + CInt(str2)
                    Case "A"
                        intResult = 100 + CInt(str2)
                    Case "B"
                        intResult = 110 + CInt(str2)
                    Case "C"
                        intResult = 120 + CInt(str2)
                    Case "D"
                        intResult = 130 + CInt(str2)
                    Case "E"
                        intResult = 140 + CInt(str2)
                    Case "F"
                        intResult = 150 + CInt(str2)
                    Case "G"
                        intResult = 160 + CInt(str2)
                    Case "H"
                        intResult = 170 + CInt(str2)
                    Case "I"
                        intResult = 180 + CInt(str2)
                    Case "J"
                        intResult = 190 + CInt(str2)
                    Case "K"
                        intResult = 200 + CInt(str2)
                    Case "L"
                        intResult = 210 + CInt(str2)
                    Case "M"
                        intResult = 220 + CInt(str2)
                    Case "N"
                        intResult = 230 + CInt(str2)
                    Case "O"
                        intResult = 240 + CInt(str2)
                    Case "P"
                        intResult = 250 + CInt(str2)
                    Case "Q"
                        intResult = 260 + CInt(str2)
                    Case "R"
                        intResult = 270 + CInt(str2)
                    Case "S"
                        intResult = 280 + CInt(str2)
                    Case "T"
                        intResult = 290 + CInt(str2)
                    Case "U"
                        intResult = 300 + CInt(str2)
                    Case "V"
                        intResult = 310 + CInt(str2)
                    Case "W"
                        intResult = 320 + CInt(str2)
                    Case "X"
                        intResult = 330 + CInt(str2)
                    Case "Y"
                        intResult = 340 + CInt(str2)
                    Case "Z"
                        intResult = 350 + CInt(str2)
                    ' Any other leading character, such as punctuation or a non-Latin letter, has
                    ' no block and gives -1.
                    Case Else
                        intResult = -1
                End Select
            Catch
                intResult = -1
            End Try
        End If

        ' Assigning to the function name returns the same value as Return would, so both exits
        ' hand back intResult.
        ConvertN_PS_MOD_To_Int = intResult
    End Function

    ''' <summary>
    ''' Returns False when the operation code sKODOP belongs to a set listed for the direction
    ''' sDIRECTION, and True otherwise. blnChk138I chooses which of two independent code tables
    ''' applies, and only one table is consulted per call. Directions other than "1" and "2" (and
    ''' "9" in the flag mode) never match and give True.
    ''' </summary>
    Public Function CheckDIR_AND_KODOP(ByVal sDIRECTION As String, ByVal sKODOP As String, ByVal blnChk138I As Boolean) As Boolean
        ' Starts optimistic. No branch below sets True again, so a single matching rule is enough
        ' to reject.
        CheckDIR_AND_KODOP = True
        If Not (blnChk138I) Then
            ' In VB, And binds tighter than Or, so terms such as the "42" prefix with Not "42050"
            ' form one unit: direction "1" with "42010" gives False, but "42050" passes this term.
            ' Mid takes the first two characters and tolerates shorter strings. Ranges are string
            ' comparisons, which for five-digit codes order them like numbers. "52100" lies
            ' between "52010" and "52180" and is rejected, while "52190" is not. Direction "1"
            ' with "61110" is excluded from the "61" prefix and stays True.
            If sDIRECTION = "1" And (Mid(sKODOP, 1, 2) = "11" _
                Or Mid(sKODOP, 1, 2) = "21" _
                Or sKODOP = "12020" _
                Or sKODOP = "12040" _
                Or sKODOP = "12060" _
                Or sKODOP = "13020" _
                Or sKODOP = "30020" _
                Or sKODOP = "30040" _
                Or Mid(sKODOP, 1, 2) = "40" _
                Or Mid(sKODOP, 1, 2) = "42" And Not (sKODOP = "42050") _
                Or sKODOP = "50010" _
                Or sKODOP = "50020" _
                Or sKODOP = "50030" _
                Or sKODOP = "50070" _
                Or Mid(sKODOP, 1, 2) = "61" And Not (sKODOP = "61140") And Not (sKODOP = "61110") _
                Or sKODOP = "70020" _
                Or sKODOP = "70040" _
                Or sKODOP = "70060" _
                Or sKODOP = "70080" _
                Or sKODOP >= "52010" And sKODOP <= "52180" _
                Or sKODOP >= "53010" And sKODOP <= "53140" _
                Or sKODOP >= "55010" And sKODOP <= "55060" _
                Or sKODOP = "56060" _
                Or sKODOP = "99030") Then CheckDIR_AND_KODOP = False

            ' The mirror rule for direction "2": the prefixes "10", "20", "41" and "43" (except
            ' "43050") reject, as do the listed ranges. For example, "51100" lies in
            ' "51010".."51170" and gives False. "61140", which direction "1" lets through, is
            ' rejected here.
            If sDIRECTION = "2" And (Mid(sKODOP, 1, 2) = "10" _
                Or Mid(sKODOP, 1, 2) = "20" _
                Or sKODOP = "12010" _
                Or sKODOP = "12030" _
                Or sKODOP = "12050" _
                Or sKODOP = "13010" _
                Or sKODOP = "30010" _
                Or sKODOP = "30030" _
                Or Mid(sKODOP, 1, 2) = "41" _
                Or Mid(sKODOP, 1, 2) = "43" And Not (sKODOP = "43050") _
                Or sKODOP = "50040" _
                Or sKODOP = "50050" _
                Or sKODOP = "50060" _
                Or sKODOP = "50080" _
                Or sKODOP = "61140" _
                Or sKODOP = "70010" _
                Or sKODOP = "70030" _
                Or sKODOP = "70050" _
                Or sKODOP = "70070" _
                Or sKODOP >= "54010" And sKODOP <= "54160" _
                Or sKODOP >= "51010" And sKODOP <= "51170" _
                Or sKODOP >= "55070" And sKODOP <= "55110" _
                Or sKODOP = "56010" _
                Or sKODOP = "99040") Then CheckDIR_AND_KODOP = False
        End If


        ' In this mode only exact codes are compared, with no prefixes or ranges. Any code missing
        ' from the lists, for example "52100", is accepted.
        If blnChk138I Then

            ' For direction "1" under the flag, only these exact five-character codes give False.
            ' A code with extra spaces or fewer digits does not match.
            If sDIRECTION = "1" And (sKODOP = "10800" _
                Or sKODOP = "11100" _
                Or sKODOP = "11200" _
                Or sKODOP = "12060" _
                Or sKODOP = "12800" _
                Or sKODOP = "13020" _
                Or sKODOP = "13800" _
                Or sKODOP = "20500" _
                Or sKODOP = "20500" _
                Or sKODOP = "20800" _
                Or sKODOP = "21100" _
                Or sKODOP = "21200" _
                Or sKODOP = "22800" _
                Or sKODOP = "23100" _
                Or sKODOP = "23110" _
                Or sKODOP = "23200" _
                Or sKODOP = "23210" _
                Or sKODOP = "23300" _
                Or sKODOP = "30020" _
                Or sKODOP = "30040" _
                Or sKODOP = "30800" _
                Or sKODOP = "32015" _
                Or sKODOP = "32025" _
                Or sKODOP = "35040" _
                Or sKODOP = "40030" _
                Or sKODOP = "41800" _
                Or sKODOP = "42015" _
                Or sKODOP = "42035" _
                Or sKODOP = "42050" _
                Or sKODOP = "43800" _
                Or sKODOP = "43850" _
                Or sKODOP = "50100" _
                Or sKODOP = "50110" _
                Or sKODOP = "50800" _
                Or sKODOP = "51800" _
                Or sKODOP = "52210" _
                Or sKODOP = "52215" _
                Or sKODOP = "52230" _
                Or sKODOP = "52235" _
                Or sKODOP = "52250" _
                Or sKODOP = "52255" _
                Or sKODOP = "55210" _
                Or sKODOP = "55230" _
                Or sKODOP = "55250" _
                Or sKODOP = "55800" _
                Or sKODOP = "56060" _
                Or sKODOP = "56800" _
                Or sKODOP = "57010" _
                Or sKODOP = "57015" _
                Or sKODOP = "57025" _
                Or sKODOP = "57800" _
                Or sKODOP = "58010" _
                Or sKODOP = "58800" _
                Or sKODOP = "61170" _
                Or sKODOP = "70020" _
                Or sKODOP = "70040" _
                Or sKODOP = "70060" _
                Or sKODOP = "70095" _
                Or sKODOP = "70105" _
                Or sKODOP = "70115" _
                Or sKODOP = "70125" _
                Or sKODOP = "70205" _
                Or sKODOP = "70800" _
                Or sKODOP = "80120" _
                Or sKODOP = "80120") Then CheckDIR_AND_KODOP = False

            ' Direction "9" is grouped with "2" only under the flag. Without the flag, "9" matches
            ' no rule and always gives True. For example, direction "9" with "70010" gives False
            ' here but True when blnChk138I is False.
            If (sDIRECTION = "2" Or sDIRECTION = "9") And (sKODOP = "10100" _
                Or sKODOP = "10200" _
                Or sKODOP = "11900" _
                Or sKODOP = "12050" _
                Or sKODOP = "12900" _
                Or sKODOP = "13010" _
                Or sKODOP = "13900" _
                Or sKODOP = "20100" _
                Or sKODOP = "20200" _
                Or sKODOP = "21500" _
                Or sKODOP = "21500" _
                Or sKODOP = "21900" _
                Or sKODOP = "22100" _
                Or sKODOP = "22110" _
                Or sKODOP = "22200" _
                Or sKODOP = "22210" _
                Or sKODOP = "22300" _
                Or sKODOP = "23900" _
                Or sKODOP = "30010" _
                Or sKODOP = "30030" _
                Or sKODOP = "30900" _
                Or sKODOP = "32010" _
                Or sKODOP = "32020" _
                Or sKODOP = "35030" _
                Or sKODOP = "40900" _
                Or sKODOP = "41030" _
                Or sKODOP = "42900" _
                Or sKODOP = "42950" _
                Or sKODOP = "43015" _
                Or sKODOP = "43035" _
                Or sKODOP = "43050" _
                Or sKODOP = "50200" _
                Or sKODOP = "50210" _
                Or sKODOP = "50900" _
                Or sKODOP = "51210" _
                Or sKODOP = "51215" _
                Or sKODOP = "51230" _
                Or sKODOP = "51235" _
                Or sKODOP = "51250" _
                Or sKODOP = "51255" _
                Or sKODOP = "52900" _
                Or sKODOP = "55310" _
                Or sKODOP = "55330" _
                Or sKODOP = "55350" _
                Or sKODOP = "55900" _
                Or sKODOP = "56010" _
                Or sKODOP = "56900" _
                Or sKODOP = "57020" _
                Or sKODOP = "57900" _
                Or sKODOP = "58020" _
                Or sKODOP = "58900" _
                Or sKODOP = "61175" _
                Or sKODOP = "70010" _
                Or sKODOP = "70030" _
                Or sKODOP = "70050" _
                Or sKODOP = "70090" _
                Or sKODOP = "70100" _
                Or sKODOP = "70110" _
                Or sKODOP = "70120" _
                Or sKODOP = "70200" _
                Or sKODOP = "70900" _
                Or sKODOP = "80121") Then CheckDIR_AND_KODOP = False
        End If

    End Function

    'Сообщение об отключении функциональности
    Sub MsgSorry()
        Dim sBody As String
        ' The message text starts with a line break and separates its sentences with blank lines
        ' made from vbCrLf pairs.
        sBody = vbCrLf & "Данная функциональность отключена и станет доступной в " & _
            "ближайших версиях ВК УВЭД. " & vbCrLf & vbCrLf & "Следите за обновлениями " & _
           "на нашем сайте www.updates.example." & vbCrLf & vbCrLf & "Приносим свои извинения за " & _
           "временные неудобства."
        ' The text and its caption are handed to MsgError. This routine builds nothing else and
        ' returns nothing.
        Call MsgError(sBody, "Сообщение об отключении функциональности")
    End Sub

End Module
End Namespace
