''' <summary>
''' Turns .NET values into text for use in SQL statements or display. Dates become a zero-padded
''' year-month-day string, either alone or wrapped in a SQL CONVERT to smalldatetime or datetime,
''' with the time of day dropped. Decimal rates are written with an invariant decimal point inside
''' CONVERT(decimal(10,4), ...).
''' </summary>
Module convert

  '//
  '// функция выполняет преобразование даты в формат sql
  '//
  Public Function FmtSmallDatetime(ByRef dDate As Date) As String
    Dim sTMP As String
    Dim sYear As String
    Dim sMonth As String
    Dim sDay As String

    sYear = dDate.Year.ToString
    ' Pads one-digit months and days with a leading zero, so month 3 becomes "03".
    sMonth = IIf(dDate.Month < 10, "0", "") & dDate.Month.ToString
    sDay = IIf(dDate.Day < 10, "0", "") & dDate.Day.ToString
    ' Only the date part is written, so any time of day on dDate is lost.
    sTMP = "CONVERT(smalldatetime, '" & sYear & "-" & sMonth & "-" & sDay & "')"
    Return sTMP
  End Function

  '//
  '// функция выполняет преобразование даты в формат sql
  '//
  Public Function FmtDatetime(ByRef dDate As Date) As String
    Dim sTMP As String
    Dim sYear As String
    Dim sMonth As String
    Dim sDay As String

    sYear = dDate.Year.ToString
    sMonth = IIf(dDate.Month < 10, "0", "") & dDate.Month.ToString
    sDay = IIf(dDate.Day < 10, "0", "") & dDate.Day.ToString
    sTMP = "CONVERT(datetime, '" & sYear & "-" & sMonth & "-" & sDay & "')"
    Return sTMP
  End Function

  Public Function FmtOKURS(ByVal OKURS As Decimal) As String
    Dim sTMP As String
    ' Invariant culture forces "." as the separator whatever the locale, so 1.5 gives
    ' "CONVERT(decimal(10,4),1.5)".
    sTMP = "CONVERT(decimal(10,4)," & OKURS.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
    Return sTMP
  End Function


  Public Function FmtOKURSToString(ByVal OKURS As String) As String
    FmtOKURSToString = Str(Format(OKURS, "######.###0"))
  End Function


  Public Function FmtDateToString(ByVal dDate As Date) As String
    Dim sTMP As String
    Dim sYear As String
    Dim sMonth As String
    Dim sDay As String

    sYear = dDate.Year.ToString
    sMonth = IIf(dDate.Month < 10, "0", "") & dDate.Month.ToString
    sDay = IIf(dDate.Day < 10, "0", "") & dDate.Day.ToString
    ' Same padded year-month-day text as the SQL helpers, without the CONVERT wrapper.
    sTMP = sYear & "-" & sMonth & "-" & sDay
    Return sTMP
  End Function

End Module
