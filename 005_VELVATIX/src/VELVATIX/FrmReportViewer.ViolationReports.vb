' Builds Crystal Reports documents for violation and warning reports and either shows them in the
' form's Viewer or sends them straight to the printer. Each shared Print_ method creates its own
' report object, points every table at the server and database held in the global g-settings,
' fills the main-report parameters from static values on FrmViol or FrmWarn plus global values,
' and the Viol methods also write the period bounds into two formula fields. The pTypePrint
' argument picks the output: 0 hands the report to the Viewer, 1 prints it. The FrmViol and
' FrmWarn values are read at the moment of the call, so they must be set before any method here
' runs.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmReportViewer

    Inherits System.Windows.Forms.Form
#Region " CODE for Print "


    ''' <summary>
    ''' pTypePrint 0 shows the report, 1 prints it, and any other value prepares the report but
    ''' outputs nothing. This is the one variant here with a Finally block that releases the report.
    ''' </summary>
    Public Shared Sub Print_Viol_117_3_14(ByVal pTypePrint As Integer)
        Dim rep As New Viol_117_3_14
        Dim i As Integer
        Dim pvalues As New ParameterValues
        Dim param As New ParameterDiscreteValue
        ' SetDatabaseLogon supplies credentials at report level; the table loop below also applies
        ' the server and database per table, so tables bound elsewhere at design time are
        ' redirected.
        rep.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDatabaseName)
        Dim connectionInfo As New ConnectionInfo
        Try
            With connectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDatabaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With
            Dim tableLogInInfo As New TableLogOnInfo
            ' Each table keeps its existing log-on info, so its other settings survive; only
            ' ConnectionInfo is swapped before applying. Location is then set to the bare table
            ' name so the object is looked up in gDatabaseName rather than through a design-time
            ' qualified path.
            For Each table As Table In rep.Database.Tables
                tableLogInInfo = table.LogOnInfo
                tableLogInInfo.ConnectionInfo = connectionInfo
                table.ApplyLogOnInfo(tableLogInInfo)
                table.Location = table.Name
            Next

            ' Walks every parameter field by index, including any that belong to subreports.
            For i = 0 To rep.DataDefinition.ParameterFields.Count - 1
                ' pvalues is shared across iterations; clearing it first gives each field only its
                ' own value and not the one applied to the previous field.
                pvalues.Clear()
                ' Crystal leaves ReportName empty for main-report parameters and fills it with the
                ' subreport name otherwise, so only main-report parameters are assigned here.
                If Len(rep.DataDefinition.ParameterFields(i).ReportName.Trim) = 0 Then
                    ' A parameter whose name matches none of these cases receives no current value
                    ' from this code.
                    Select Case rep.DataDefinition.ParameterFields(i).Name
                        Case "@USER_ID"
                            param.Value = gAppUserName
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@D_BEGIN"
                            ' The same param object is reused for every case; its Value is
                            ' overwritten before each add, so the order of fields does not matter.
                            param.Value = FrmViol.DBEG
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@D_END"
                            param.Value = FrmViol.DEND
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@RESIDENT_ID"
                            param.Value = FrmViol.Viol_RESIDENT_ID
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@PS_ID"
                            param.Value = FrmViol.Viol_PS_ID
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                    End Select
                End If
            Next

            ' The dates become quoted string literals for the formula, e.g. day 5 of month 3
            ' yields '05.03. followed by the four-digit year and a closing quote. The report must
            ' define formula fields named DATE_S and DATE_PO or this lookup throws and lands in
            ' the Catch.
            rep.DataDefinition.FormulaFields("DATE_S").Text = "'" & Format(FrmViol.DBEG, "dd.MM.yyyy") & "'"
            rep.DataDefinition.FormulaFields("DATE_PO").Text = "'" & Format(FrmViol.DEND, "dd.MM.yyyy") & "'"

            ' Output happens only after all log-on, parameter and formula settings are in place.
            Select Case pTypePrint
                Case 0
                    ' Clearing the selection formula keeps a record filter from an earlier report
                    ' on the same Viewer from narrowing this one.
                    FrmReportViewer.Viewer.SelectionFormula = ""
                    FrmReportViewer.Viewer.ReportSource = rep
                Case 1
                    ' Prints one collated copy, pages 1 through 9999, which covers every page of
                    ' any report up to that length.
                    rep.PrintToPrinter(1, True, 1, 9999)
            End Select

        Catch x As Exception
            ' x.ToString shows the exception type, message and stack trace; control then goes on
            ' to the Finally block.
            MsgBox(x.ToString)
        Finally
            ' The report is released when it was printed or when it never became the Viewer's
            ' source (an exception or another pTypePrint value). When the Viewer shows it, it
            ' stays open because the Viewer still reads from it.
            If pTypePrint <> 0 OrElse FrmReportViewer.Viewer.ReportSource IsNot rep Then
                rep.Close()
                rep.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same log-on, parameter and date-formula sequence as Print_Viol_117_3_14 on a
    ''' Viol_117_4_10 report. Without a Finally block, the report is closed only after a successful
    ''' print.
    ''' </summary>
    Public Shared Sub Print_Viol_117_4_10(ByVal pTypePrint As Integer)
        Dim rep As New Viol_117_4_10
        Dim i As Integer
        Dim pvalues As New ParameterValues
        Dim param As New ParameterDiscreteValue
        ' Server, database, user and password all come from process-wide globals, so every report
        ' in this file connects to the same database.
        rep.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDatabaseName)
        Dim connectionInfo As New ConnectionInfo
        Try
            With connectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDatabaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With
            Dim tableLogInInfo As New TableLogOnInfo
            ' Each table is redirected the same way as in Print_Viol_117_3_14, keeping its other
            ' log-on settings.
            For Each table As Table In rep.Database.Tables
                tableLogInInfo = table.LogOnInfo
                tableLogInInfo.ConnectionInfo = connectionInfo
                table.ApplyLogOnInfo(tableLogInInfo)
                table.Location = table.Name
            Next

            For i = 0 To rep.DataDefinition.ParameterFields.Count - 1
                pvalues.Clear()
                ' Subreport parameters, which carry a non-empty ReportName, are skipped.
                If Len(rep.DataDefinition.ParameterFields(i).ReportName.Trim) = 0 Then
                    Select Case rep.DataDefinition.ParameterFields(i).Name
                        Case "@USER_ID"
                            param.Value = gAppUserName
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@D_BEGIN"
                            ' DBEG and DEND go in unchanged as parameter values; only the formula
                            ' fields below get the text form.
                            param.Value = FrmViol.DBEG
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@D_END"
                            param.Value = FrmViol.DEND
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@RESIDENT_ID"
                            param.Value = FrmViol.Viol_RESIDENT_ID
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@PS_ID"
                            param.Value = FrmViol.Viol_PS_ID
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                    End Select
                End If
            Next

            ' The formula texts are set after the parameters and before output, so they appear in
            ' both view and print.
            rep.DataDefinition.FormulaFields("DATE_S").Text = "'" & Format(FrmViol.DBEG, "dd.MM.yyyy") & "'"
            rep.DataDefinition.FormulaFields("DATE_PO").Text = "'" & Format(FrmViol.DEND, "dd.MM.yyyy") & "'"

            Select Case pTypePrint
                Case 0
                    FrmReportViewer.Viewer.SelectionFormula = ""
                    FrmReportViewer.Viewer.ReportSource = rep
                Case 1
                    rep.PrintToPrinter(1, True, 1, 9999)
                    ' After printing, Close releases the report; in view mode it stays alive as
                    ' the Viewer's source.
                    rep.Close()
            End Select

        Catch x As Exception
            ' Any failure during setup or output is shown to the user and the method returns
            ' without rethrowing.
            MsgBox(x.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the other Viol methods, applied to a Viol_258_2_4 report and reading the same
    ''' FrmViol values.
    ''' </summary>
    Public Shared Sub Print_Viol_258_2_4(ByVal pTypePrint As Integer)
        Dim rep As New Viol_258_2_4
        Dim i As Integer
        Dim pvalues As New ParameterValues
        Dim param As New ParameterDiscreteValue
        rep.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDatabaseName)
        Dim connectionInfo As New ConnectionInfo
        Try
            With connectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDatabaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With
            Dim tableLogInInfo As New TableLogOnInfo
            For Each table As Table In rep.Database.Tables
                tableLogInInfo = table.LogOnInfo
                tableLogInInfo.ConnectionInfo = connectionInfo
                table.ApplyLogOnInfo(tableLogInInfo)
                table.Location = table.Name
            Next

            For i = 0 To rep.DataDefinition.ParameterFields.Count - 1
                pvalues.Clear()
                If Len(rep.DataDefinition.ParameterFields(i).ReportName.Trim) = 0 Then
                    ' Five names are handled: user, period start and end, resident and PS ids, all
                    ' from globals or FrmViol.
                    Select Case rep.DataDefinition.ParameterFields(i).Name
                        Case "@USER_ID"
                            param.Value = gAppUserName
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@D_BEGIN"
                            param.Value = FrmViol.DBEG
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@D_END"
                            param.Value = FrmViol.DEND
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@RESIDENT_ID"
                            param.Value = FrmViol.Viol_RESIDENT_ID
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@PS_ID"
                            param.Value = FrmViol.Viol_PS_ID
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                    End Select
                End If
            Next

            ' DATE_S receives the period start and DATE_PO the period end, each as dd.MM.yyyy
            ' inside single quotes.
            rep.DataDefinition.FormulaFields("DATE_S").Text = "'" & Format(FrmViol.DBEG, "dd.MM.yyyy") & "'"
            rep.DataDefinition.FormulaFields("DATE_PO").Text = "'" & Format(FrmViol.DEND, "dd.MM.yyyy") & "'"

            Select Case pTypePrint
                Case 0
                    FrmReportViewer.Viewer.SelectionFormula = ""
                    FrmReportViewer.Viewer.ReportSource = rep
                Case 1
                    ' A pTypePrint other than 0 or 1 prepares the report and then leaves it
                    ' unshown and unprinted.
                    rep.PrintToPrinter(1, True, 1, 9999)
                    rep.Close()
            End Select

        Catch x As Exception
            MsgBox(x.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the other Viol methods, applied to a Viol_258_2_7 report; the parameters and
    ''' formula fields it fills are identical.
    ''' </summary>
    Public Shared Sub Print_Viol_258_2_7(ByVal pTypePrint As Integer)
        Dim rep As New Viol_258_2_7
        Dim i As Integer
        Dim pvalues As New ParameterValues
        Dim param As New ParameterDiscreteValue
        rep.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDatabaseName)
        Dim connectionInfo As New ConnectionInfo
        Try
            With connectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDatabaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With
            Dim tableLogInInfo As New TableLogOnInfo
            For Each table As Table In rep.Database.Tables
                tableLogInInfo = table.LogOnInfo
                tableLogInInfo.ConnectionInfo = connectionInfo
                table.ApplyLogOnInfo(tableLogInInfo)
                table.Location = table.Name
            Next

            For i = 0 To rep.DataDefinition.ParameterFields.Count - 1
                pvalues.Clear()
                ' An empty ReportName, after trimming, marks a main-report parameter.
                If Len(rep.DataDefinition.ParameterFields(i).ReportName.Trim) = 0 Then
                    Select Case rep.DataDefinition.ParameterFields(i).Name
                        Case "@USER_ID"
                            param.Value = gAppUserName
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@D_BEGIN"
                            param.Value = FrmViol.DBEG
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@D_END"
                            param.Value = FrmViol.DEND
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@RESIDENT_ID"
                            param.Value = FrmViol.Viol_RESIDENT_ID
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@PS_ID"
                            param.Value = FrmViol.Viol_PS_ID
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                    End Select
                End If
            Next

            rep.DataDefinition.FormulaFields("DATE_S").Text = "'" & Format(FrmViol.DBEG, "dd.MM.yyyy") & "'"
            rep.DataDefinition.FormulaFields("DATE_PO").Text = "'" & Format(FrmViol.DEND, "dd.MM.yyyy") & "'"

            ' Showing replaces whatever report the Viewer held before with this one.
            Select Case pTypePrint
                Case 0
                    FrmReportViewer.Viewer.SelectionFormula = ""
                    FrmReportViewer.Viewer.ReportSource = rep
                Case 1
                    ' PrintToPrinter runs synchronously here, so Close comes only after the print
                    ' call returns.
                    rep.PrintToPrinter(1, True, 1, 9999)
                    rep.Close()
            End Select

        Catch x As Exception
            MsgBox(x.ToString)
        End Try
    End Sub

    Public Shared Sub Print_Warn_117_1_3(ByVal pTypePrint As Integer)
        Dim rep As New Warn_117_1_3
        Dim i As Integer
        Dim pvalues As New ParameterValues
        Dim param As New ParameterDiscreteValue
        rep.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDatabaseName)
        Dim connectionInfo As New ConnectionInfo
        Try
            With connectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDatabaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With
            Dim tableLogInInfo As New TableLogOnInfo
            For Each table As Table In rep.Database.Tables
                tableLogInInfo = table.LogOnInfo
                tableLogInInfo.ConnectionInfo = connectionInfo
                table.ApplyLogOnInfo(tableLogInInfo)
                table.Location = table.Name
            Next

            For i = 0 To rep.DataDefinition.ParameterFields.Count - 1
                pvalues.Clear()
                If Len(rep.DataDefinition.ParameterFields(i).ReportName.Trim) = 0 Then
                    ' Four names are handled here; a report parameter such as @D_BEGIN gets no
                    ' value from this method.
                    Select Case rep.DataDefinition.ParameterFields(i).Name
                        Case "@USER_ID"
                            param.Value = gAppUserName
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@RESIDENT_ID"
                            param.Value = FrmWarn.Warn_RESIDENT_ID
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@PS_ID"
                            param.Value = FrmWarn.Warn_PS_ID
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                        Case "@DAYS_FOR_WARN"
                            ' intWarnDays is read at call time, so a change to it takes effect on
                            ' the next call.
                            param.Value = intWarnDays
                            pvalues.Add(param)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvalues)
                    End Select
                End If
            Next


            ' Output selection matches the Viol methods: 0 to the Viewer, 1 to the printer.
            Select Case pTypePrint
                Case 0
                    FrmReportViewer.Viewer.SelectionFormula = ""
                    FrmReportViewer.Viewer.ReportSource = rep
                Case 1
                    rep.PrintToPrinter(1, True, 1, 9999)
                    ' Close follows the print so the report's resources are released when no
                    ' Viewer holds it.
                    rep.Close()
            End Select

        Catch x As Exception
            ' Errors are reported in a message box and not passed to the caller.
            MsgBox(x.ToString)
        End Try
    End Sub
#End Region
End Class
End Namespace
