Option Strict Off
Option Explicit On
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Namespace VELVATIX
Partial Module VK


#Region "  ****************  1  ****************  "

    ''' <summary>
    ''' Decodes a 20-character key in two stages: nine fixed slices are put back in order, then each
    ''' character goes through a substitution table. The decoded text is split into a 12-character
    ''' field, a 6-character field, a one-digit count and a one-character type, returned through the
    ''' ByRef parameters. Returns False if the trimmed length is wrong or any character is unmapped.
    ''' </summary>
    Function DeCod_Old(ByVal strKey As String, ByRef strINN_dekodir As String, ByRef strDDMMYY As String, ByRef intCount As Integer, ByRef strType As String) As Boolean
        '    Właščenie kod ključa ničn. soderž. INN, količestvo lic i tip. kluča

        If strKey.Trim.Length <> 20 Then DeCod_Old = False : strINN_dekodir = "" : Exit Function
        Dim i As Integer
        Dim strTemp, strTemp2 As String
        Dim strSTROKA(8) As String

        ' The nine slices cover positions 1 to 20 exactly once: 1-3, 11-13, 6-8, 18-20, 9-10, 4-5,
        ' 15-16, 14 and 17.
        strSTROKA(0) = Mid(strKey, 1, 3)
        strSTROKA(1) = Mid(strKey, 11, 3)
        strSTROKA(2) = Mid(strKey, 6, 3)
        strSTROKA(3) = Mid(strKey, 18, 3)
        strSTROKA(4) = Mid(strKey, 9, 2)
        strSTROKA(5) = Mid(strKey, 4, 2)
        strSTROKA(6) = Mid(strKey, 15, 2)
        strSTROKA(7) = Mid(strKey, 14, 1)
        strSTROKA(8) = Mid(strKey, 17, 1)

        ' strKey is ByVal, so this reordering never reaches the caller.
        strKey = strSTROKA(0) & strSTROKA(1) & strSTROKA(2) & strSTROKA(3) & strSTROKA(4) & strSTROKA(5) _
                 & strSTROKA(6) & strSTROKA(7) & strSTROKA(8)

        strTemp = ""

        For i = 1 To Len(strKey)

            strTemp2 = UCase(Mid(strKey, i, 1))
            ' Case-insensitive through UCase. For example, "7Q" decodes to "10". N and G both give
            ' a space, and W, Z and V are kept.
            Select Case strTemp2

                Case "W"
                    strTemp += strTemp2
                Case "Z"
                    strTemp += strTemp2
                Case "7"
                    strTemp += "1"
                Case "8"
                    strTemp += "2"
                Case "9"
                    strTemp += "3"
                Case "A"
                    strTemp += "4"
                Case "B"
                    strTemp += "5"
                Case "C"
                    strTemp += "6"
                Case "D"
                    strTemp += "7"
                Case "E"
                    strTemp += "8"
                Case "F"
                    strTemp += "9"
                Case "N"
                    strTemp += " "
                Case "G"
                    strTemp += " "
                Case "Q"
                    strTemp += "0"
                Case "V"
                    strTemp += strTemp2
                ' Any other character, including the plain digits 0 to 6, rejects the whole key.
                Case Else : strINN_dekodir = "" : Return False

            End Select

        Next i

        strINN_dekodir = Mid(strTemp, 1, 12)
        strDDMMYY = Mid(strTemp, 13, 6)
        ' Implicit conversion under Option Strict Off, so a letter here throws instead of
        ' returning False.
        intCount = Mid(strTemp, 19, 1)
        strType = Mid(strTemp, 20, 1)
        Return True

    End Function


#End Region

End Module
End Namespace
