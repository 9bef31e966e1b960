''' <summary>
''' Builds SQL Server literal fragments and display strings from dates and numbers. Dates are
''' written as year-month-day, with month and day zero-padded to two digits. Decimals for SQL are
''' written with the invariant culture, so the separator is always a dot whatever the regional
''' settings are.
''' </summary>
Module convert

    ' Преобразование даты к формату базы, например CONVERT(smalldatetime, '2001-07-31')
    Public Function FmtSmallDatetime(ByRef dDate As Date) As String
        Dim year, month, day As String
        Dim strRet As String

        year = CStr(dDate.Year)
        ' IIf adds a leading zero only for single-digit values. For example, month 7 becomes "07"
        ' and 12 stays "12". The year is not padded.
        month = CStr(IIf(dDate.Month < 10, "0", "") & dDate.Month)
        day = CStr(IIf(dDate.Day < 10, "0", "") & dDate.Day)

        strRet = "CONVERT(smalldatetime, '" & year & "-" & month & "-" & day & "')"

        Return strRet
    End Function

    ' Преобразование даты к формату базы, например CONVERT(datetime, '2001-07-31')
    Public Function FmtDatetime(ByRef dDate As Date) As String
        Dim year, month, day As String
        Dim strRet As String

        year = CStr(dDate.Year)
        month = CStr(IIf(dDate.Month < 10, "0", "") & dDate.Month)
        day = CStr(IIf(dDate.Day < 10, "0", "") & dDate.Day)

        strRet = "CONVERT(datetime, '" & year & "-" & month & "-" & day & "')"

        Return strRet
    End Function

    Public Function FmtOKURS(ByVal OKURS As Decimal) As String
        Dim strRet As String
        ' With the invariant culture, 1.5 becomes "CONVERT(decimal(10,4),1.5)" even where the
        ' local separator is a comma.
        strRet = "CONVERT(decimal(10,4)," & OKURS.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
        Return strRet
    End Function

    Public Function FmtOKURSToString(ByVal OKURS As String) As String
        Dim strRet As String
        strRet = Str(Format(OKURS, "######.###0"))
        Return strRet
    End Function

    Public Function FmtDateToString(ByVal dDate As Date) As String
        Dim year, month, day As String
        Dim strRet As String

        year = CStr(dDate.Year)
        month = CStr(IIf(dDate.Month < 10, "0", "") & dDate.Month)
        day = CStr(IIf(dDate.Day < 10, "0", "") & dDate.Day)

        strRet = year & "-" & month & "-" & day

        Return strRet
    End Function

    Public Function FmtSumToStr(ByVal strSum As String) As String
        Dim strRet As String
        Dim decRet As Decimal

        ' Blank input, or input that is only the decimal symbol, is treated as zero and formatted
        ' with N2, giving "0.00" under en-US.
        If Len(Trim(strSum)) = 0 Or Trim(strSum) = strDecimalSymbol Then
            strRet = (0).ToString("N2")
            Return strRet
        Else
            ' CDec parses with the current culture and throws if the text is not a number. For
            ' example, "1234.5" under en-US gives "1,234.50".
            decRet = CDec(strSum)
            strRet = decRet.ToString("N2")
            Return strRet
        End If
    End Function
End Module
