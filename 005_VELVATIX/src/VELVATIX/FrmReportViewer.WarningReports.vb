' Builds Crystal Reports warning documents and debt statements and either displays or prints them,
' with one shared method per report and every method following the same sequence. Each method
' creates the report and logs it on to the SQL Server database named in global settings, first for
' the whole report and then table by table. It then fills the report's parameters from globals and
' from shared values on the calling forms, and gives the report to the shared Viewer or sends it
' to the printer. Those form values and globals are read only at the moment of the call, so
' callers must set them first. Errors are shown in a message box and are not passed on, so a
' caller cannot tell whether any output happened.
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports XChange.VKHDG

Namespace VELVATIX
Partial Public Class FrmReportViewer
    Inherits System.Windows.Forms.Form

#Region " Print_Warn_117_4_10 "                  '(117/4-10) Требование о погашении задолженности

    ''' <summary>
    ''' Produces the (117/4-10) debt repayment demand, filled from the values FrmWarn holds when
    ''' this is called. A pTypePrint of 0 shows the report in the shared Viewer and 1 prints it; any
    ''' other value sets up the report and then does nothing further with it.
    ''' </summary>
    Public Shared Sub Print_Warn_117_4_10(ByVal pTypePrint As Integer)
        ' The report is created outside the Try, so an exception raised here or by
        ' SetDatabaseLogon reaches the caller instead of the message box below.
        Dim myReport As New Warn_117_4_10

#Region "Declaration - Parameters"
        ' Index into DataDefinition.ParameterFields, running from 0 to Count - 1.
        Dim section As Integer
        ' One discrete value object serves every parameter; its Value is overwritten just before
        ' each Add, so one assignment per matched name is all that sets it.
        Dim ParameterField As ParameterDiscreteValue = New ParameterDiscreteValue()
        Dim ParameterValues As ParameterValues = New ParameterValues()
#End Region

        ' SetDatabaseLogon gives the whole report the user and password. The table loop below also
        ' sets the server and database on each table, so tables whose connection saved in the
        ' report file differs are redirected as well.
        myReport.SetDatabaseLogon(gSQLUserName, gSQLUserPassword _
                                  , gSQLServerName, gDataBaseName)
        ' Далее - на случай, если в отчете используются Cсылки 
        Dim crConnectionInfo As New ConnectionInfo

        ' Everything from here on is covered, so failures in table logon, parameter setup, viewing
        ' or printing end in the message box and the method returns normally.
        Try
            With crConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With

            Dim crTableLogOnInfo As TableLogOnInfo
            crTableLogOnInfo = New TableLogOnInfo
            Dim crTables As Object
            Dim crTable As CrystalDecisions.CrystalReports.Engine.Table

            crTables = myReport.Database.Tables
            For Each crTable In crTables
                ' The table's current logon info is read and only its ConnectionInfo is replaced,
                ' so any other settings stored for that table in the report are kept when it is
                ' applied back.
                crTableLogOnInfo = crTable.LogOnInfo
                crTableLogOnInfo.ConnectionInfo = crConnectionInfo
                ' After logon is applied, Location is set to the bare table name, so the table is
                ' looked up in the database just set and not at a location saved in the report.
                crTable.ApplyLogOnInfo(crTableLogOnInfo)

                'CHANGE CRYSTAL ACCESS
                crTable.Location = crTable.Name
            Next

            ' With no parameters the loop body never runs. ParameterValues is cleared on each pass
            ' so that the collection applied to a field holds only that field's own value and none
            ' left from the previous one.
            For section = 0 To myReport.DataDefinition.ParameterFields.Count - 1
                ' Очищаем коллекции
                ParameterValues.Clear()

                ' ======= Процедура разбора Параметров Отчета =======
                If Len(myReport.DataDefinition.ParameterFields().Item(section).ReportName.Trim) = 0 Then
                    ' Only parameters whose ReportName is empty, which are the main report's own
                    ' parameters, reach this point; subreport parameters with the same names are
                    ' left as they are. Names not listed in this Select keep whatever value the
                    ' report already has.
                    Select Case myReport.DataDefinition.ParameterFields().Item(section).Name

                        Case "@USER_ID"
                            ' The application user name goes into @USER_ID exactly as stored,
                            ' without trimming.
                            ParameterField.Value = gAppUserName
                            ParameterValues.Add(ParameterField)
                            myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)
                        Case "@RESIDENT_ID"
                            ' @RESIDENT_ID and @PS_ID are read from FrmWarn's shared members, so
                            ' the warning form must have set them before this method runs.
                            ParameterField.Value = FrmWarn.Warn_RESIDENT_ID
                            ParameterValues.Add(ParameterField)
                            myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)
                        Case "@PS_ID"
                            ParameterField.Value = FrmWarn.Warn_PS_ID
                            ParameterValues.Add(ParameterField)
                            myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)
                        Case "@DAYS_FOR_WARN"
                            ' @DAYS_FOR_WARN takes the global intWarnDays as it stands at call
                            ' time.
                            ParameterField.Value = intWarnDays
                            ParameterValues.Add(ParameterField)
                            myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)

                    End Select
                End If
                ' ======= Конец процедуры разбора Параметров Отчета =======

            Next

            ' The output mode is decided only after every parameter is set, so both the view and
            ' the print use the same values.
            Select Case pTypePrint
                Case 0 ' Просмотр Отчета на экран 
                    ' Any record selection formula left on the shared Viewer by an earlier report
                    ' is cleared so it does not filter this one.
                    Viewer.SelectionFormula = ""

                    ' The report stays open because the Viewer now reads from it; it is not closed
                    ' here.
                    Viewer.ReportSource = myReport


                Case 1 ' Посылаем отчет на принтер
                    ' PrintToPrinter takes copies, collation, start page and end page, so this
                    ' prints one collated copy from page 1 through page 9999.
                    myReport.PrintToPrinter(1, True, 1, 9999)
                    ' Closing and then disposing the report releases it once it has printed, since
                    ' nothing else refers to it afterwards.
                    myReport.Close()
                    myReport.Dispose()

            End Select

        Catch ex As Exception
            ' ex.ToString includes the exception type and stack trace as well as the message.
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
        End Try
    End Sub
#End Region

#Region " Print_STAT_ALL "                  '(STAT_ALL) Ведомость сумм задолженности по выездной проверке

    ''' <summary>
    ''' Produces the (STAT_ALL) statement of debt amounts for an on-site audit, filled from
    ''' FrmStat's shared resident and bank identifiers. A pTypePrint of 0 views the report, 1 prints
    ''' it, and any other value leaves it set up but unused.
    ''' </summary>
    Public Shared Sub Print_STAT_ALL(ByVal pTypePrint As Integer)
        Dim myReport As New STAT_ALL

#Region "Declaration - Parameters"
        Dim section As Integer
        Dim ParameterField As ParameterDiscreteValue = New ParameterDiscreteValue()
        Dim ParameterValues As ParameterValues = New ParameterValues()
#End Region

        myReport.SetDatabaseLogon(gSQLUserName, gSQLUserPassword _
                                  , gSQLServerName, gDataBaseName)
        ' Далее - на случай, если в отчете используются Cсылки 
        Dim crConnectionInfo As New ConnectionInfo

        Try
            With crConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With

            Dim crTableLogOnInfo As TableLogOnInfo
            crTableLogOnInfo = New TableLogOnInfo
            Dim crTables As Object
            Dim crTable As CrystalDecisions.CrystalReports.Engine.Table

            crTables = myReport.Database.Tables
            For Each crTable In crTables
                crTableLogOnInfo = crTable.LogOnInfo
                crTableLogOnInfo.ConnectionInfo = crConnectionInfo
                crTable.ApplyLogOnInfo(crTableLogOnInfo)

                'CHANGE CRYSTAL ACCESS
                crTable.Location = crTable.Name
            Next

            ' Same parameter pass as the warning reports, limited to main-report parameters, but
            ' with only @RESIDENT_ID and @BANK_ID recognised.
            For section = 0 To myReport.DataDefinition.ParameterFields.Count - 1
                ' Очищаем коллекции
                ParameterValues.Clear()

                ' ======= Процедура разбора Параметров Отчета =======
                If Len(myReport.DataDefinition.ParameterFields().Item(section).ReportName.Trim) = 0 Then
                    Select Case myReport.DataDefinition.ParameterFields().Item(section).Name

                        Case "@RESIDENT_ID"
                            ' FrmStat.intRESIDENT_ID and FrmStat.intBANK_ID are read at call time,
                            ' so the statistics form must have set them first.
                            ParameterField.Value = FrmStat.intRESIDENT_ID
                            ParameterValues.Add(ParameterField)
                            myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)
                        Case "@BANK_ID"
                            ParameterField.Value = FrmStat.intBANK_ID
                            ParameterValues.Add(ParameterField)
                            myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)
                    End Select
                End If
                ' ======= Конец процедуры разбора Параметров Отчета =======

            Next

            ' The view and print branches are the same as in Print_Warn_117_4_10.
            Select Case pTypePrint
                Case 0 ' Просмотр Отчета на экран 
                    Viewer.SelectionFormula = ""

                    Viewer.ReportSource = myReport


                Case 1 ' Посылаем отчет на принтер
                    myReport.PrintToPrinter(1, True, 1, 9999)
                    myReport.Close()
                    myReport.Dispose()

            End Select

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
            ' On any failure the report is closed and disposed here after the message, so a report
            ' that failed during setup is released instead of being left open.
            myReport.Close()
            myReport.Dispose()
        End Try
    End Sub
#End Region

#Region " Print_STAT_PS "                  '(STAT_PS) Ведомость сумм задолженности по выездной проверке

    Public Shared Sub Print_STAT_PS(ByVal pTypePrint As Integer)
        Dim myReport As New STAT_PS

#Region "Declaration - Parameters"
        Dim section As Integer
        Dim ParameterField As ParameterDiscreteValue = New ParameterDiscreteValue()
        Dim ParameterValues As ParameterValues = New ParameterValues()
#End Region

        myReport.SetDatabaseLogon(gSQLUserName, gSQLUserPassword _
                                  , gSQLServerName, gDataBaseName)
        ' Далее - на случай, если в отчете используются Cсылки 
        Dim crConnectionInfo As New ConnectionInfo

        Try
            With crConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With

            Dim crTableLogOnInfo As TableLogOnInfo
            crTableLogOnInfo = New TableLogOnInfo
            Dim crTables As Object
            Dim crTable As CrystalDecisions.CrystalReports.Engine.Table

            crTables = myReport.Database.Tables
            For Each crTable In crTables
                crTableLogOnInfo = crTable.LogOnInfo
                crTableLogOnInfo.ConnectionInfo = crConnectionInfo
                crTable.ApplyLogOnInfo(crTableLogOnInfo)

                'CHANGE CRYSTAL ACCESS
                crTable.Location = crTable.Name
            Next

#Region "Subreport "
            ' === Подотчеты  ===
            VBK_Open("Subreport1", myReport)
#End Region

            ' This loop does not check ReportName, so every entry in ParameterFields whose name
            ' matches gets the value, including subreport parameters that share a name with a
            ' main-report one.
            For section = 0 To myReport.DataDefinition.ParameterFields.Count - 1
                ' Очищаем коллекции
                ParameterValues.Clear()

                ' ======= Процедура разбора Параметров Отчета =======
                Select Case myReport.DataDefinition.ParameterFields().Item(section).Name

                    Case "@RESIDENT_ID"
                        ParameterField.Value = FrmStat.intRESIDENT_ID
                        ParameterValues.Add(ParameterField)
                        myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)
                    Case "@BANK_ID"
                        ParameterField.Value = FrmStat.intBANK_ID
                        ParameterValues.Add(ParameterField)
                        myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)
                    Case "@FLAG_DIFF"
                        ' @FLAG_DIFF takes FrmStat.intFlag_DIFF as it stands when the method is
                        ' called.
                        ParameterField.Value = FrmStat.intFlag_DIFF
                        ParameterValues.Add(ParameterField)
                        myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)

                End Select

            Next

            ' Mode 0 hands the report to the shared Viewer; mode 1 prints pages 1 through 9999
            ' once, collated, and then closes the report.
            Select Case pTypePrint
                Case 0 ' Просмотр Отчета на экран 
                    Viewer.SelectionFormula = ""

                    Viewer.ReportSource = myReport


                Case 1 ' Посылаем отчет на принтер
                    myReport.PrintToPrinter(1, True, 1, 9999)
                    myReport.Close()

            End Select

        Catch ex As Exception
            ' The message box is the only handling; the method returns normally after it.
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
        End Try
    End Sub
#End Region

#Region " Print_Warn_258_2_4 "                  '(258/2-4) Решение о 

    ''' <summary>
    ''' Produces the (258/2-4) decision document using the same four parameters, the same FrmWarn
    ''' values and the same view and print modes as Print_Warn_117_4_10.
    ''' </summary>
    Public Shared Sub Print_Warn_258_2_4(ByVal pTypePrint As Integer)
        Dim myReport As New Warn_258_2_4

#Region "Declaration - Parameters"
        Dim section As Integer
        Dim ParameterField As ParameterDiscreteValue = New ParameterDiscreteValue()
        Dim ParameterValues As ParameterValues = New ParameterValues()
#End Region

        myReport.SetDatabaseLogon(gSQLUserName, gSQLUserPassword _
                                  , gSQLServerName, gDataBaseName)
        ' Далее - на случай, если в отчете используются Cсылки 
        Dim crConnectionInfo As New ConnectionInfo

        Try
            With crConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With

            Dim crTableLogOnInfo As TableLogOnInfo
            crTableLogOnInfo = New TableLogOnInfo
            Dim crTables As Object
            Dim crTable As CrystalDecisions.CrystalReports.Engine.Table

            crTables = myReport.Database.Tables
            For Each crTable In crTables
                crTableLogOnInfo = crTable.LogOnInfo
                crTableLogOnInfo.ConnectionInfo = crConnectionInfo
                crTable.ApplyLogOnInfo(crTableLogOnInfo)

                'CHANGE CRYSTAL ACCESS
                crTable.Location = crTable.Name
            Next

            ' Only main-report parameters with empty ReportName are filled, matched by the exact
            ' names @USER_ID, @RESIDENT_ID, @PS_ID and @DAYS_FOR_WARN.
            For section = 0 To myReport.DataDefinition.ParameterFields.Count - 1
                ' Очищаем коллекции
                ParameterValues.Clear()

                ' ======= Процедура разбора Параметров Отчета =======
                If Len(myReport.DataDefinition.ParameterFields().Item(section).ReportName.Trim) = 0 Then
                    Select Case myReport.DataDefinition.ParameterFields().Item(section).Name

                        Case "@USER_ID"
                            ' @USER_ID receives the user name untrimmed, as in the other warning
                            ' reports.
                            ParameterField.Value = gAppUserName
                            ParameterValues.Add(ParameterField)
                            myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)
                        Case "@RESIDENT_ID"
                            ParameterField.Value = FrmWarn.Warn_RESIDENT_ID
                            ParameterValues.Add(ParameterField)
                            myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)
                        Case "@PS_ID"
                            ParameterField.Value = FrmWarn.Warn_PS_ID
                            ParameterValues.Add(ParameterField)
                            myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)
                        Case "@DAYS_FOR_WARN"
                            ParameterField.Value = intWarnDays
                            ParameterValues.Add(ParameterField)
                            myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)

                    End Select
                End If
                ' ======= Конец процедуры разбора Параметров Отчета =======

            Next

            ' With pTypePrint 0 the report goes to the Viewer; with 1 it is printed and closed.
            Select Case pTypePrint
                Case 0 ' Просмотр Отчета на экран 
                    Viewer.SelectionFormula = ""

                    Viewer.ReportSource = myReport


                Case 1 ' Посылаем отчет на принтер
                    myReport.PrintToPrinter(1, True, 1, 9999)
                    ' Only Close is called after printing in this branch.
                    myReport.Close()

            End Select

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
        End Try
    End Sub
#End Region

#Region " Print_Warn_258_2_7 "                  '(258/2-7) Решение о приостановлении производства по делу о налоговом правонарушении

    ''' <summary>
    ''' Produces the (258/2-7) decision on suspending proceedings in a tax offence case, with the
    ''' same parameters, sources and output modes as Print_Warn_117_4_10.
    ''' </summary>
    Public Shared Sub Print_Warn_258_2_7(ByVal pTypePrint As Integer)
        Dim myReport As New Warn_258_2_7

#Region "Declaration - Parameters"
        Dim section As Integer
        Dim ParameterField As ParameterDiscreteValue = New ParameterDiscreteValue()
        Dim ParameterValues As ParameterValues = New ParameterValues()
#End Region

        myReport.SetDatabaseLogon(gSQLUserName, gSQLUserPassword _
                                  , gSQLServerName, gDataBaseName)
        ' Далее - на случай, если в отчете используются Cсылки 
        Dim crConnectionInfo As New ConnectionInfo

        Try
            With crConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With

            Dim crTableLogOnInfo As TableLogOnInfo
            crTableLogOnInfo = New TableLogOnInfo
            Dim crTables As Object
            Dim crTable As CrystalDecisions.CrystalReports.Engine.Table

            crTables = myReport.Database.Tables
            For Each crTable In crTables
                crTableLogOnInfo = crTable.LogOnInfo
                crTableLogOnInfo.ConnectionInfo = crConnectionInfo
                crTable.ApplyLogOnInfo(crTableLogOnInfo)

                'CHANGE CRYSTAL ACCESS
                crTable.Location = crTable.Name
            Next

            ' As in the other warning reports, only main-report parameters are considered and the
            ' collection is cleared before each one.
            For section = 0 To myReport.DataDefinition.ParameterFields.Count - 1
                ' Очищаем коллекции
                ParameterValues.Clear()

                ' ======= Процедура разбора Параметров Отчета =======
                If Len(myReport.DataDefinition.ParameterFields().Item(section).ReportName.Trim) = 0 Then
                    Select Case myReport.DataDefinition.ParameterFields().Item(section).Name

                        Case "@USER_ID"
                            ParameterField.Value = gAppUserName
                            ParameterValues.Add(ParameterField)
                            myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)
                        Case "@RESIDENT_ID"
                            ' The resident and case identifiers come from FrmWarn, so this report
                            ' reflects whatever that form last stored.
                            ParameterField.Value = FrmWarn.Warn_RESIDENT_ID
                            ParameterValues.Add(ParameterField)
                            myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)
                        Case "@PS_ID"
                            ParameterField.Value = FrmWarn.Warn_PS_ID
                            ParameterValues.Add(ParameterField)
                            myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)
                        Case "@DAYS_FOR_WARN"
                            ParameterField.Value = intWarnDays
                            ParameterValues.Add(ParameterField)
                            myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)

                    End Select
                End If
                ' ======= Конец процедуры разбора Параметров Отчета =======

            Next

            ' Mode 0 views the report and mode 1 prints one collated copy of pages 1 to 9999.
            Select Case pTypePrint
                Case 0 ' Просмотр Отчета на экран 
                    Viewer.SelectionFormula = ""

                    Viewer.ReportSource = myReport


                Case 1 ' Посылаем отчет на принтер
                    myReport.PrintToPrinter(1, True, 1, 9999)
                    myReport.Close()

            End Select

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
        End Try
    End Sub
#End Region

#Region " Print_PS_TO_CLOSE "               ' Перечень МТ "На проверяемых лиц, не находящихся по юридическому адресу, указанному в качестве места государственной регистрации юридического лица"

    Public Shared Sub Print_PS_TO_CLOSE()
        Dim myReport As New PS_TO_CLOSE

#Region "Declaration - Parameters"
        Dim section As Integer
        Dim ParameterField As ParameterDiscreteValue = New ParameterDiscreteValue()
        Dim ParameterValues As ParameterValues = New ParameterValues()
#End Region

        myReport.SetDatabaseLogon(gSQLUserName, gSQLUserPassword _
                                  , gSQLServerName, gDataBaseName)
        ' Далее - на случай, если в отчете используются Cсылки 
        Dim crConnectionInfo As New ConnectionInfo

        Try
            With crConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With

            Dim crTableLogOnInfo As TableLogOnInfo
            crTableLogOnInfo = New TableLogOnInfo
            Dim crTables As Object
            Dim crTable As CrystalDecisions.CrystalReports.Engine.Table

            crTables = myReport.Database.Tables
            For Each crTable In crTables
                crTableLogOnInfo = crTable.LogOnInfo
                crTableLogOnInfo.ConnectionInfo = crConnectionInfo
                crTable.ApplyLogOnInfo(crTableLogOnInfo)

                ' As in the other methods, the table is pointed at its bare name so it resolves in
                ' the database set by the logon just applied.
                crTable.Location = crTable.Name
            Next

            ' Only main-report parameters are filled, and only @USER_ID is recognised.
            For section = 0 To myReport.DataDefinition.ParameterFields.Count - 1
                ' Очищаем коллекции
                ParameterValues.Clear()

                ' ======= Процедура разбора Параметров Отчета =======
                If Len(myReport.DataDefinition.ParameterFields().Item(section).ReportName.Trim) = 0 Then
                    Select Case myReport.DataDefinition.ParameterFields().Item(section).Name

                        Case "@USER_ID"
                            ' The user name is trimmed before use; if gAppUserName is Nothing,
                            ' Trim throws and the message box below reports it.
                            ParameterField.Value = gAppUserName.Trim
                            ParameterValues.Add(ParameterField)
                            myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)
                    End Select
                End If
                ' ======= Конец процедуры разбора Параметров Отчета =======

            Next

            ' Viewer must already be assigned. Apart from the error box and releasing the report
            ' previously shown, this is the only outcome of the method.
            Viewer.SelectionFormula = ""
            CloseReportSource(Viewer)
            ' The new report is assigned only after CloseReportSource has dealt with the report
            ' already in the Viewer.
            Viewer.ReportSource = myReport
        Catch ex As Exception
            ' On failure the previously shown report may already have been handed to
            ' CloseReportSource, and the new report is not assigned.
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Builds the PS_TO_CLOSE_2557U list, a variant of Print_PS_TO_CLOSE that includes a subreport,
    ''' and always displays it in the shared Viewer. VBK_Open is called with the subreport name
    ''' after table logon and before the parameter pass.
    ''' </summary>
    Public Shared Sub Print_PS_TO_CLOSE_2557U()
        Dim myReport As New PS_TO_CLOSE_2557U

#Region "Declaration - Parameters"
        Dim section As Integer
        Dim ParameterField As ParameterDiscreteValue = New ParameterDiscreteValue()
        Dim ParameterValues As ParameterValues = New ParameterValues()
#End Region

        myReport.SetDatabaseLogon(gSQLUserName, gSQLUserPassword _
                                  , gSQLServerName, gDataBaseName)
        ' Далее - на случай, если в отчете используются Cсылки 
        Dim crConnectionInfo As New ConnectionInfo

        Try
            With crConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With

            Dim crTableLogOnInfo As TableLogOnInfo
            crTableLogOnInfo = New TableLogOnInfo
            Dim crTables As Object
            Dim crTable As CrystalDecisions.CrystalReports.Engine.Table

            crTables = myReport.Database.Tables
            For Each crTable In crTables
                crTableLogOnInfo = crTable.LogOnInfo
                crTableLogOnInfo.ConnectionInfo = crConnectionInfo
                crTable.ApplyLogOnInfo(crTableLogOnInfo)

                crTable.Location = crTable.Name
            Next

#Region "Subreport "
            ' === Подотчеты  ===
            VBK_Open("Subreport1", myReport)
#End Region

            ' There is no ReportName check here, so a subreport parameter named @USER_ID also
            ' receives the trimmed user name.
            For section = 0 To myReport.DataDefinition.ParameterFields.Count - 1
                ' Очищаем коллекции
                ParameterValues.Clear()

                ' ======= Процедура разбора Параметров Отчета =======
                Select Case myReport.DataDefinition.ParameterFields().Item(section).Name

                    Case "@USER_ID"
                        ' Trimmed as in Print_PS_TO_CLOSE; a Nothing user name raises an exception
                        ' that ends in the message box.
                        ParameterField.Value = gAppUserName.Trim
                        ParameterValues.Add(ParameterField)
                        myReport.DataDefinition.ParameterFields(section).ApplyCurrentValues(ParameterValues)
                End Select
                ' ======= Конец процедуры разбора Параметров Отчета =======

            Next

            ' Any selection formula left on the shared Viewer is cleared, and the report is then
            ' handed straight to the Viewer, which replaces the one shown before.
            Viewer.SelectionFormula = ""
            Viewer.ReportSource = myReport
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
        End Try

    End Sub

End Class
End Namespace
