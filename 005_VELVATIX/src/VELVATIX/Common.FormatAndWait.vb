Option Strict Off
Option Explicit On

' Helpers of Module Common that the main program calls (as Common.X or bare) and that no copy of
' Common in the tree holds. Same root namespace as Common.VELVATIX.vb and the linked 003_NSI Common.vb.
Partial Module Common

    ''' <summary>
    ''' dd.MM.yyyy -> a Crystal formula date literal, e.g. "05.03.2024" gives "Date(2024,03,05)".
    ''' Callers append it after {field} >= or <= in a selection formula.
    ''' </summary>
    Public Function FormatDateForCrystal(ByVal strDate As String) As String
        strDate = strDate.Trim
        FormatDateForCrystal = "Date(" & Mid(strDate, 7, 4) & "," & Mid(strDate, 4, 2) & "," & Mid(strDate, 1, 2) & ")"
    End Function

    ''' <summary>
    ''' dd.MM.yyyy -> the Date value given to a Crystal date parameter (and to FrmViol.DBEG/DEND).
    ''' </summary>
    Public Function FormatDateForCrystalReports(ByVal strDate As String) As Date
        FormatDateForCrystalReports = Date.ParseExact(strDate.Trim, "dd.MM.yyyy", Nothing)
    End Function

    ''' <summary>
    ''' dd.MM.yyyy -> a DataView.RowFilter date literal, e.g. "05.03.2024" gives "#03/05/2024#".
    ''' </summary>
    Public Function FormatDateForDataView(ByVal strDate As String) As String
        strDate = strDate.Trim
        FormatDateForDataView = "#" & Mid(strDate, 4, 2) & "/" & Mid(strDate, 1, 2) & "/" & Mid(strDate, 7, 4) & "#"
    End Function

    ''' <summary>
    ''' "dd.MM.yyyy HH:mm" -> " 'yyyyMMdd HH:mm' " (like FormatDateForSQL, with the time kept).
    ''' Being fixed-width, two results compare as text in date order. Empty input gives " NULL ".
    ''' </summary>
    Public Function FormatDateForSQL2(ByVal strDateTime As String) As String
        Dim strDate As String = strDateTime.Trim
        If strDate.Length = 0 Then Return " NULL "
        Dim strTime As String = ""
        If strDate.Length > 10 Then strTime = " " & strDate.Substring(10).Trim
        FormatDateForSQL2 = " '" & Mid(strDate, 7, 4) & Mid(strDate, 4, 2) & Mid(strDate, 1, 2) & strTime & "' "
    End Function

    ''' <summary>
    ''' FormatInputDate for a field left with Tab: normalises the text to dd.MM.yyyy and returns
    ''' False (leaving the text as typed) when it is not a date. Empty text is accepted.
    ''' </summary>
    Public Function FormatInputDateForTab(ByRef oTextBox As System.Windows.Forms.TextBox) As Boolean
        Dim strDigits As String = ""
        Dim strDate As String
        For Each ch As Char In oTextBox.Text.Trim
            If Char.IsDigit(ch) Then strDigits &= ch
        Next
        Select Case strDigits.Length
            Case 0
                Return True
            Case 6
                strDate = Mid(strDigits, 1, 2) & "." & Mid(strDigits, 3, 2) & "." & IIf(CInt(Mid(strDigits, 5, 2)) >= 78, "19", "20") & Mid(strDigits, 5, 2)
            Case 8
                strDate = Mid(strDigits, 1, 2) & "." & Mid(strDigits, 3, 2) & "." & Mid(strDigits, 5, 4)
            Case Else
                MsgBox("Неверный формат даты.", MsgBoxStyle.Information, "Форматный контроль даты")
                Return False
        End Select
        If Not CheckDate(strDate) Then
            MsgBox("Неверное значение даты.", MsgBoxStyle.Information, "Форматный контроль даты")
            Return False
        End If
        oTextBox.Text = strDate
        Return True
    End Function

    ''' <summary>
    ''' A Decimal's text -> SQL number text: digits, the sign and "." as the decimal point.
    ''' </summary>
    Public Function FormatSumForSQLLoad(ByVal strSum As String) As String
        Dim strRes As String = ""
        For Each ch As Char In strSum.Trim
            If Char.IsDigit(ch) Or ch = "-"c Then
                strRes &= ch
            ElseIf ch = "."c Or ch = ","c Then
                strRes &= "."
            End If
        Next
        FormatSumForSQLLoad = strRes
    End Function

    ''' <summary>
    ''' FiltrInputSum for fields that may hold a negative sum: a leading "-" is kept.
    ''' </summary>
    Public Sub FiltrInputSumMinus(ByRef oTextBox As System.Windows.Forms.TextBox)
        Dim blnMinus As Boolean = oTextBox.Text.Trim.StartsWith("-")
        Dim intCursor As Integer = oTextBox.SelectionStart
        FiltrInputSum(oTextBox)
        If blnMinus Then
            oTextBox.Text = "-" & oTextBox.Text
            oTextBox.SelectionStart = Math.Min(intCursor, oTextBox.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Replaces each line break (CR LF, CR or LF) with a space.
    ''' </summary>
    Public Function DeleteCRLF(ByVal strStr As String) As String
        DeleteCRLF = strStr.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")
    End Function

    ''' <summary>
    ''' The inverse of VK.ConvertN_PS_MOD_To_Int: 0-99 give two digits ("07"), 100-359 a letter for
    ''' the tens from 10 on and a digit ("A3" is 103). Other values give "".
    ''' </summary>
    Public Function ConvertN_PS_MOD_To_Str(ByVal intN_PS_MOD As Integer) As String
        If intN_PS_MOD < 0 Or intN_PS_MOD > 359 Then Return ""
        If intN_PS_MOD < 100 Then Return intN_PS_MOD.ToString("00")
        ConvertN_PS_MOD_To_Str = Chr(Asc("A") + (intN_PS_MOD \ 10) - 10) & (intN_PS_MOD Mod 10).ToString
    End Function

    Public Sub WaitFiveSeconds()
        WaitXSeconds(5)
    End Sub

    ''' <summary>
    ''' Waits pSeconds seconds while the window keeps processing its messages.
    ''' </summary>
    Public Sub WaitXSeconds(ByVal pSeconds As Integer)
        Dim dEnd As Date = Now.AddSeconds(pSeconds)
        Do While Now < dEnd
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(50)
        Loop
    End Sub

End Module
