' Windows form for viewing and editing the system calendar of working ("W") and non-working ("H")
' days. On load, ReadSystemCalendar fills aSOLTENOR_Calendar with the stored day entries from
' U_CALENDAR_SELECT. Every day from 1 June 2004 to one year after now is then checked, and the
' non-working days are bolded in MonthCalendar1. A day with no stored entry counts as non-working
' only on Saturday or Sunday. Picking a date shows its weekday and status in the radio buttons.
' Save sends the chosen status through U_CALENDAR_UPDATE, reloads the array and adjusts the
' bolding of that one date.
Imports System.Data.SqlClient

Namespace VELVATIX
Public Class FrmSystemCalendar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One stored calendar entry: the date, its status ("W" or "H" as the code compares it) and
    ''' PRIM, which is set to an empty string when the database value is null.
    ''' </summary>
    Private Structure SOLTENOR_Calendar
        Dim DATE_HW As Date
        Dim STATUS As String
        Dim PRIM As String
    End Structure
    ''' <summary>
    ''' Always keeps one spare slot at the end: ReDim (0) gives one empty slot, and each loaded row
    ''' grows the array and fills index UBound-1. For example, 3 rows give UBound 3 with data in
    ''' 0..2, so every scan runs from 0 to UBound-1.
    ''' </summary>
    Dim aSOLTENOR_Calendar() As SOLTENOR_Calendar
#Region " Код, автоматически созданный конструктором форм Windows "

    Public Sub New()
        MyBase.New()

        'Этот вызов является обязательным для конструктора форм Windows.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' SetDateInfo sets the radio buttons, which fires their CheckedChanged handlers and enables
    ''' Save, so Save is disabled again after a plain date change.
    ''' </summary>
    Private Sub MonthCalendar1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        SetDateInfo()
        btnSave.Enabled = False
    End Sub

    ''' <summary>
    ''' Shows the selected date with its Russian weekday name and sets the radio buttons from the
    ''' stored status or, if none is stored, from the weekend rule.
    ''' </summary>
    Private Sub SetDateInfo()
        Dim dDate As Date
        Dim sDate As String
        Dim i As Integer
        Dim sStatusDay As String = ""


        dDate = MonthCalendar1.SelectionStart
        ' With Monday as the first day, DatePart numbers the days 1 (Monday) to 7 (Sunday), so 6
        ' and 7 are Saturday and Sunday.
        If DatePart(DateInterval.Weekday, dDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = 1 Then
            sDate = "Понедельник"
        ElseIf DatePart(DateInterval.Weekday, dDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = 2 Then
            sDate = "Вторник"
        ElseIf DatePart(DateInterval.Weekday, dDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = 3 Then
            sDate = "Среда"
        ElseIf DatePart(DateInterval.Weekday, dDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = 4 Then
            sDate = "Четверг"
        ElseIf DatePart(DateInterval.Weekday, dDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = 5 Then
            sDate = "Пятница"
        ElseIf DatePart(DateInterval.Weekday, dDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = 6 Then
            sDate = "Суббота"
        ElseIf DatePart(DateInterval.Weekday, dDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = 7 Then
            sDate = "Воскресенье"
        End If

        lblSelectedDate.Text = Format(dDate, "Long Date") & " - " & sDate
        lblSelectedDate.Refresh()

        ' UBound 0 means only the spare slot exists, so no entries were loaded.
        If UBound(aSOLTENOR_Calendar) > 0 Then
            For i = 0 To UBound(aSOLTENOR_Calendar) - 1
                ' Exact Date equality, so a stored date matches only if its time of day matches
                ' the selection as well.
                If aSOLTENOR_Calendar(i).DATE_HW = dDate Then
                    sStatusDay = aSOLTENOR_Calendar(i).STATUS
                    Exit For
                End If
            Next
        End If

        ' No stored entry: Saturday and Sunday become "H" and all other days "W".
        If sStatusDay.Trim.Length = 0 Then
            If DatePart(DateInterval.Weekday, dDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = 6 Or _
                DatePart(DateInterval.Weekday, dDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = 7 Then
                sStatusDay = "H"
            Else
                sStatusDay = "W"
            End If
        End If

        ' Any status other than "H" is shown as a working day.
        If sStatusDay = "H" Then
            rbNoWorkDay.Checked = True
            rbWorkDay.Checked = False
        Else
            rbNoWorkDay.Checked = False
            rbWorkDay.Checked = True
        End If
    End Sub

    Private Sub FrmSystemCalendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As New DataSet
        Dim dDateStart As Date
        Dim dDateEnd As Date
        Dim dCurrDate As Date
        Dim i, nDayOfWeek As Integer
        Dim sStatusDay As String = ""

        dDateStart = DateSerial(2004, 6, 1) 'введена, так как нет календарной информации правительства,
        dDateEnd = DateAdd(DateInterval.Year, 1, Now) 'на корректировку не более чем на 1 год вперед от тек. даты

        MonthCalendar1.MaxDate = dDateEnd
        MonthCalendar1.MinDate = dDateStart
        MonthCalendar1.MaxSelectionCount = 1

        ' The array is rebuilt from the database each time the form loads.
        ReDim aSOLTENOR_Calendar(0)
        ReadSystemCalendar()

        MonthCalendar1.RemoveAllAnnuallyBoldedDates()
        MonthCalendar1.RemoveAllMonthlyBoldedDates()
        MonthCalendar1.RemoveAllBoldedDates()

        ' Walks one day at a time. The end date carries the current time of day, so its own
        ' midnight date is still included.
        dCurrDate = dDateStart
        Do While dCurrDate <= dDateEnd
            ' Same lookup and weekend fallback as in SetDateInfo, repeated here for every day in
            ' the range.
            If UBound(aSOLTENOR_Calendar) > 0 Then
                For i = 0 To UBound(aSOLTENOR_Calendar) - 1
                    If aSOLTENOR_Calendar(i).DATE_HW = dCurrDate Then
                        sStatusDay = aSOLTENOR_Calendar(i).STATUS
                        Exit For
                    End If
                Next
            End If

            If sStatusDay.Trim.Length = 0 Then
                nDayOfWeek = DatePart(DateInterval.Weekday, dCurrDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1)
                If nDayOfWeek = 6 Or nDayOfWeek = 7 Then
                    sStatusDay = "H"
                Else
                    sStatusDay = "W"
                End If
            End If

            If sStatusDay = "H" Then
                MonthCalendar1.AddBoldedDate(dCurrDate)
            End If
            ' Cleared so that the previous day's status does not skip the fallback for the next
            ' day.
            sStatusDay = ""
            dCurrDate = DateAdd(DateInterval.Day, 1, dCurrDate)
        Loop

        MonthCalendar1.UpdateBoldedDates()

        ' Shows the initially selected date. Save is then disabled because setting the radios
        ' enabled it.
        SetDateInfo()
        btnSave.Enabled = False
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim cmd As SqlDataAdapter
        Dim ds As New DataSet
        Dim nRC As Integer

        Try
            ' The date is formatted into the SQL text by FormatDateForSQL, and the status is "W"
            ' when the working-day radio is checked, otherwise "H". The procedure returns its
            ' result code in column RC of the first row.
            cmd = New SqlDataAdapter("EXECUTE U_CALENDAR_UPDATE @DATE_HW  = " & FormatDateForSQL(FormatDateForDDdotMMdotYYYY(MonthCalendar1.SelectionStart)) & _
                                        ",  @STATUS   = '" & IIf(rbWorkDay.Checked, "W", "H") & "', @RC       = 0", gConString)
            cmd.Fill(ds)
            nRC = CType(ds.Tables(0).Rows(0).Item("RC"), Integer)
            ' RC 10 means the update failed, and 0 means success. Any other code is reported as
            ' unhandled, and the array and calendar are left unchanged.
            Select Case nRC
                Case 10
                    MsgError("Ошибка коррекции Календаря системы.", Me.Text)
                    Return
                Case 0
                    ReDim aSOLTENOR_Calendar(0)
                    ReadSystemCalendar()

                    ' Only the saved date's bolding is changed, rather than rebuilding the whole
                    ' range as Load does.
                    If rbWorkDay.Checked Then
                        MonthCalendar1.RemoveBoldedDate(MonthCalendar1.SelectionStart)
                    Else
                        MonthCalendar1.AddBoldedDate(MonthCalendar1.SelectionStart)
                    End If
                    MonthCalendar1.UpdateBoldedDates()
                    MsgBox("Изменения внесены в Календарь системы.", vbOKOnly + vbInformation, Me.Text)

                    btnSave.Enabled = False
                Case Else
                    MsgError("Необработанный код возврата процедуры U_CALENDAR_UPDATE: " & nRC.ToString, "Сообщение для программиста")
                    Return
            End Select
        Catch exc As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_CALENDAR_UPDATE: " & vbNewLine & exc.Message.ToString, Me.Text)
        Finally
            ' Runs on success, on an early Return and on error, so gConString is closed on every
            ' path.
            gConString.Close()
        End Try
    End Sub

    Private Sub ReadSystemCalendar()
        'Вычитать текущую информацию Календаря системы для изменений
        Dim cmd As SqlDataAdapter
        Dim ds As New DataSet
        Dim i As Integer

        ' Starts from the single spare slot, so a failed or empty read leaves no entries and every
        ' date falls back to the weekend rule.
        ReDim aSOLTENOR_Calendar(0)
        Try
            cmd = New SqlDataAdapter("EXECUTE U_CALENDAR_SELECT ", gConString)
            cmd.Fill(ds)
            If ds.Tables(0).Rows.Count > 0 Then
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    ' Grows the array by one, and the new row goes into the slot that was
                    ' previously the spare.
                    ReDim Preserve aSOLTENOR_Calendar(UBound(aSOLTENOR_Calendar) + 1)

                    aSOLTENOR_Calendar(UBound(aSOLTENOR_Calendar) - 1).DATE_HW = CType(ds.Tables(0).Rows(i).Item("DATE_HW"), Date)
                    aSOLTENOR_Calendar(UBound(aSOLTENOR_Calendar) - 1).STATUS = CType(ds.Tables(0).Rows(i).Item("STATUS"), String)
                    If IsDBNull(ds.Tables(0).Rows(i).Item("PRIM")) Then
                        aSOLTENOR_Calendar(UBound(aSOLTENOR_Calendar) - 1).PRIM = ""
                    Else
                        aSOLTENOR_Calendar(UBound(aSOLTENOR_Calendar) - 1).PRIM = CType(ds.Tables(0).Rows(i).Item("PRIM"), String)
                    End If
                Next
            End If
        Catch exc As Exception
            ' After an error, rows already copied stay in the array and the rest of the dates use
            ' the weekend rule.
            MsgError("Ошибка при выполнении хранимой процедуры U_CALENDAR_SELECT: " & vbNewLine & exc.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Sub


    Private Sub rbNoWorkDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNoWorkDay.CheckedChanged
        btnSave.Enabled = True
        ' Users with role "AUDIT" may look at the calendar but Save stays disabled for them.
        If gUserRole = "AUDIT" Then btnSave.Enabled = False
    End Sub

    Private Sub rbWorkDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbWorkDay.CheckedChanged
        btnSave.Enabled = True
        ' Same rule as for the non-working radio button.
        If gUserRole = "AUDIT" Then btnSave.Enabled = False
    End Sub

End Class
End Namespace
