''' <summary>
''' Turns dates and decimal amounts into SQL Server CONVERT expressions for splicing into query
''' text, or into display strings. Each date helper joins the year, a zero-padded month and a
''' zero-padded day as yyyy-MM-dd, and drops any time of day. The functions keep no shared state.
''' </summary>
Module convert

	Public Function FmtSmallDatetime(ByRef dDate As Date) As String
		Dim FmtDate As String
		Dim sYear, sMonth, sDay As String

		sYear = dDate.Year.ToString
		' IIf pads single digits, so month 3 becomes "03" while 11 stays "11".
		sMonth = IIf(dDate.Month < 10, "0", "") & dDate.Month.ToString
		sDay = IIf(dDate.Day < 10, "0", "") & dDate.Day.ToString

		FmtDate = "CONVERT(smalldatetime, '" & sYear & "-" & sMonth & "-" & sDay & "')"

		Return FmtDate
	End Function

	Public Function FmtDatetime(ByRef dDate As Date) As String
		Dim FmtDate As String
		Dim sYear, sMonth, sDay As String

		sYear = dDate.Year.ToString
		sMonth = IIf(dDate.Month < 10, "0", "") & dDate.Month.ToString
		sDay = IIf(dDate.Day < 10, "0", "") & dDate.Day.ToString

		FmtDate = "CONVERT(datetime, '" & sYear & "-" & sMonth & "-" & sDay & "')"

		Return FmtDate
	End Function

	Public Function FmtOKURS(ByVal OKURS As Decimal) As String
		Dim sOKURS As String
		' Invariant culture keeps "." as the decimal separator whatever the machine's locale.
		sOKURS = "CONVERT(decimal(10,4)," & OKURS.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
		Return sOKURS
	End Function

	Public Function FmtOKURSToString(ByVal OKURS As String) As String
		Dim sOKURS As String
		sOKURS = Str(Format(OKURS, "######.###0"))
		Return sOKURS
	End Function

	Public Function FmtDateToString(ByVal dDate As Date) As String
		Dim FmtDate As String
		Dim sYear, sMonth, sDay As String

		sYear = dDate.Year.ToString
		sMonth = IIf(dDate.Month < 10, "0", "") & dDate.Month.ToString
		sDay = IIf(dDate.Day < 10, "0", "") & dDate.Day.ToString

		FmtDate = sYear & "-" & sMonth & "-" & sDay

		Return FmtDate
	End Function

	Public Function FmtSumToStr(ByVal strSum As String) As String
		Dim strMoneyFormat As String
		Dim varSum As Decimal
		' Blank input or a lone decimal symbol counts as zero. Other text goes through CType,
		' which throws if it is not numeric.
		If Len(Trim(strSum)) = 0 Or Trim(strSum) = Common.strDecimalSymbol Then
			strMoneyFormat = 0.ToString("N2")
		Else
			varSum = CType(strSum, Decimal)
			' N2 rounds to two places with group separators, e.g. 1234.5 gives "1,234.50" under
			' en-US.
			strMoneyFormat = varSum.ToString("N2")
		End If
		Return strMoneyFormat
	End Function

End Module
