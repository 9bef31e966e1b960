' Connects Crystal Reports documents to the SQL Server database named by the [GLOBAL] settings,
' fills in their parameters, and then either displays or prints them. The two subreport helpers
' take a report passed as Object and look up a named report object. When that object is a
' subreport, they push the same server, database, user and password onto every table of the
' subreport. The two print routines build a specific typed report, log its tables on the same way,
' and fill main-report parameters from shared members of FrmContrSrok or FrmContrSrokDogovor. They
' then hand the report to Viewer or send it to the printer, so those shared values must be set
' before either routine is called.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Namespace VELVATIX

    Partial Public Class FrmReportViewer
        Inherits Form

        ''' <summary>
        ''' FVBK_1 is typed Object, so ReportDefinition and the item lookup are resolved late, at
        ''' run time. If the named object is not a subreport, the method does nothing. FVBK_1 is
        ''' never reassigned, even though it is passed ByRef.
        ''' </summary>
        Public Shared Sub VBK_Open(ByVal reportObjectName As String, ByRef FVBK_1 As Object) 'PARAMETR FORMS.Reportdesigner
            Dim myReportDoc As New ReportDocument
            ' One ConnectionInfo is built up front and reused for every table of the subreport.
            Dim connection As New ConnectionInfo
            Dim reportName As String
            Dim mySubObject As SubreportObject
            Dim logOnInfo As New TableLogOnInfo
            Dim myTable As Table

            With connection
                .ServerName = [GLOBAL].gSQLServerName
                .DatabaseName = [GLOBAL].gDataBaseName
                .UserID = [GLOBAL].gSQLUserName
                .Password = [GLOBAL].gSQLUserPassword
            End With

            If TypeOf FVBK_1.ReportDefinition.ReportObjects.Item(reportObjectName) Is SubreportObject Then
                mySubObject = CType(FVBK_1.ReportDefinition.ReportObjects.Item(reportObjectName), SubreportObject)
                reportName = mySubObject.SubreportName
                ' The subreport is opened by its own SubreportName, which can differ from the
                ' report object name used for the lookup.
                myReportDoc = mySubObject.OpenSubreport(reportName)
                ' Credentials are set for the whole subreport here, and the loop below also
                ' overwrites each table's ConnectionInfo with the same [GLOBAL] values.
                myReportDoc.SetDatabaseLogon([GLOBAL].gSQLUserName, [GLOBAL].gSQLUserPassword, [GLOBAL].gSQLServerName, [GLOBAL].gDataBaseName)

                For Each myTable In myReportDoc.Database.Tables
                    ' The table's current LogOnInfo is fetched so its other settings are kept.
                    ' Only ConnectionInfo is replaced, and ApplyLogOnInfo writes the result back
                    ' to the table.
                    logOnInfo = myTable.LogOnInfo
                    logOnInfo.ConnectionInfo = connection
                    myTable.ApplyLogOnInfo(logOnInfo)
                    ' Location is reset to the bare table name, so the table is addressed by its
                    ' plain name in the database given in ConnectionInfo.
                    myTable.Location = myTable.Name
                Next
            End If
        End Sub

        ''' <summary>
        ''' Runs exactly the same steps as VBK_Open on the report passed as FREPORT, so the lookup
        ''' and logon rules described there apply here unchanged.
        ''' </summary>
        Public Shared Sub SUBREPORT_Open(ByVal reportObjectName As String, ByRef FREPORT As Object) 'PARAMETR FORMS.Reportdesigner
            Dim myReportDoc As New ReportDocument
            Dim connection As New ConnectionInfo
            Dim reportName As String
            Dim mySubObject As SubreportObject
            Dim logOnInfo As New TableLogOnInfo
            Dim myTable As Table

            With connection
                .ServerName = [GLOBAL].gSQLServerName
                .DatabaseName = [GLOBAL].gDataBaseName
                .UserID = [GLOBAL].gSQLUserName
                .Password = [GLOBAL].gSQLUserPassword
            End With

            If TypeOf FREPORT.ReportDefinition.ReportObjects.Item(reportObjectName) Is SubreportObject Then
                mySubObject = CType(FREPORT.ReportDefinition.ReportObjects.Item(reportObjectName), SubreportObject)
                reportName = mySubObject.SubreportName
                myReportDoc = mySubObject.OpenSubreport(reportName)
                myReportDoc.SetDatabaseLogon([GLOBAL].gSQLUserName, [GLOBAL].gSQLUserPassword, [GLOBAL].gSQLServerName, [GLOBAL].gDataBaseName)

                For Each myTable In myReportDoc.Database.Tables
                    logOnInfo = myTable.LogOnInfo
                    logOnInfo.ConnectionInfo = connection
                    myTable.ApplyLogOnInfo(logOnInfo)
                    myTable.Location = myTable.Name
                Next
            End If
        End Sub

        Public Shared Sub Print_Contr_Srok_IMPORT(ByVal pTypePrint As Integer, ByVal pSelectionFormula As String)
            ' Contr_Srok_IMPORT is assignable to ReportDocument, so all further work goes through
            ' the ReportDocument members.
            Dim myReportName As New Contr_Srok_IMPORT
            Dim myReport As ReportDocument = myReportName
            ' One ParameterValues collection and one ParameterDiscreteValue are shared by every
            ' parameter field in the loop below, rather than created per field.
            Dim CRParameterValues As New ParameterValues
            Dim crParameterDiscreteValue As New ParameterDiscreteValue

            ' This logon call sits outside the Try. A failure here reaches the caller instead of
            ' the message box, and the Finally cleanup does not run.
            myReport.SetDatabaseLogon([GLOBAL].gSQLUserName, [GLOBAL].gSQLUserPassword, [GLOBAL].gSQLServerName, _
                                        [GLOBAL].gDataBaseName)

            Dim myConnectionInfo As New ConnectionInfo
            ' NullValue is declared but never assigned, so it holds Nothing. That is the value an
            ' empty date bound receives.
            Dim NullValue As DBNull

            Try
                With myConnectionInfo
                    .ServerName = [GLOBAL].gSQLServerName
                    .DatabaseName = [GLOBAL].gDataBaseName
                    .UserID = [GLOBAL].gSQLUserName
                    .Password = [GLOBAL].gSQLUserPassword
                End With

                ' Create a variable for a logon object.
                Dim mylogon As New TableLogOnInfo
                ' Create a variable for a table object.
                Dim mytable As Table

                ' Iterate through the report's tables to logon.
                For Each mytable In myReport.Database.Tables
                    mylogon = mytable.LogOnInfo
                    mylogon.ConnectionInfo = myConnectionInfo
                    mytable.ApplyLogOnInfo(mylogon)
                    ' Specify the table location.
                    mytable.Location = mytable.Name
                Next

                Dim I As Integer
                For I = 0 To myReport.DataDefinition.ParameterFields.Count() - 1
                    ' Clearing empties the shared collection from the previous pass, so each field
                    ' receives only its own value. The check that follows keeps only main-report
                    ' parameters, because a subreport parameter carries its subreport's name in
                    ' ReportName.
                    CRParameterValues.Clear()
                    'Присоединяем к нашему объекту "Параметр" объект "Текущее значение" 
                    If Len(myReport.DataDefinition.ParameterFields(I).ReportName.Trim) = 0 Then
                        ' Fields are matched by name, not position. A field whose name matches no
                        ' case keeps whatever current value it already had.
                        Select Case myReport.DataDefinition.ParameterFields(I).Name
                            Case "@USER_ID"
                                crParameterDiscreteValue.Value = [GLOBAL].gAppUserName
                                CRParameterValues.Add(crParameterDiscreteValue)
                                myReport.DataDefinition.ParameterFields(I).ApplyCurrentValues(CRParameterValues)
                            Case "@RESIDENT_ID"
                                ' These values are read from shared members of FrmContrSrok at
                                ' call time, so they reflect whatever that form last stored.
                                crParameterDiscreteValue.Value = FrmContrSrok.RESIDENT_ID
                                CRParameterValues.Add(crParameterDiscreteValue)
                                myReport.DataDefinition.ParameterFields(I).ApplyCurrentValues(CRParameterValues)

                            Case "@BANK_ID"
                                crParameterDiscreteValue.Value = FrmContrSrok.BANK_ID
                                CRParameterValues.Add(crParameterDiscreteValue)
                                myReport.DataDefinition.ParameterFields(I).ApplyCurrentValues(CRParameterValues)
                            Case "@PS_ID"
                                crParameterDiscreteValue.Value = FrmContrSrok.PS_ID
                                CRParameterValues.Add(crParameterDiscreteValue)
                                myReport.DataDefinition.ParameterFields(I).ApplyCurrentValues(CRParameterValues)
                            Case "@D_END_BEG"
                                ' Example: a DBEG holding only spaces trims to length 0, so the
                                ' lower bound gets NullValue. Any other text is trimmed and
                                ' converted by Common.FormatDateForCrystalReports.
                                If FrmContrSrok.DBEG.Trim.Length = 0 Then
                                    crParameterDiscreteValue.Value = NullValue
                                Else
                                    crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmContrSrok.DBEG.Trim)
                                End If
                                CRParameterValues.Add(crParameterDiscreteValue)
                                myReport.DataDefinition.ParameterFields(I).ApplyCurrentValues(CRParameterValues)
                            Case "@D_END_END"
                                ' The upper bound follows the same rule as the lower one, so
                                ' either end of the range can be left empty independently.
                                If FrmContrSrok.DEND.Trim.Length = 0 Then
                                    crParameterDiscreteValue.Value = NullValue
                                Else
                                    crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmContrSrok.DEND.Trim)
                                End If
                                CRParameterValues.Add(crParameterDiscreteValue)
                                myReport.DataDefinition.ParameterFields(I).ApplyCurrentValues(CRParameterValues)
                            Case "@FLAG_OPEN_PS"
                                crParameterDiscreteValue.Value = FrmContrSrok.FLAG_OPEN_PS
                                CRParameterValues.Add(crParameterDiscreteValue)
                                myReport.DataDefinition.ParameterFields(I).ApplyCurrentValues(CRParameterValues)

                            Case "@OST_NOTRASPRED"
                                crParameterDiscreteValue.Value = FrmContrSrok.OST_NOTRASPRED
                                CRParameterValues.Add(crParameterDiscreteValue)
                                myReport.DataDefinition.ParameterFields(I).ApplyCurrentValues(CRParameterValues)

                            Case "@DATE_END_SROK"
                                ' Unlike the two range bounds, this value has no empty check and
                                ' always goes through FormatDateForCrystalReports.
                                crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmContrSrok.DATE_END_SROK.Trim)
                                CRParameterValues.Add(crParameterDiscreteValue)
                                myReport.DataDefinition.ParameterFields(I).ApplyCurrentValues(CRParameterValues)
                        End Select
                    End If
                Next I

                ' pTypePrint selects the output: 0 shows the report in Viewer, and 1 prints it.
                ' Any other value does nothing beyond the setup above, but the report is still
                ' closed in Finally.
                Select Case pTypePrint
                    Case 0
                        ' In viewer mode the filter is set on Viewer rather than on the report,
                        ' and the report stays open for Viewer to display.
                        Viewer.SelectionFormula = pSelectionFormula
                        Viewer.ReportSource = myReport
                    Case 1
                        ' In print mode the filter must be placed on the report itself, because no
                        ' viewer is involved.
                        myReport.RecordSelectionFormula = pSelectionFormula
                        'Печатаем на принтер
                        myReport.PrintToPrinter(1, True, 1, 9999)
                    Case Else
                End Select

            Catch myException As Exception
                ' Any failure in the table logon, parameter filling or output step is shown as the
                ' full exception text and is not rethrown, so the caller returns normally.
                MsgBox(myException.ToString)
            Finally
                ' In mode 0 the report is left open because Viewer still holds it as ReportSource.
                ' For every other mode it is closed and disposed here.
                If pTypePrint <> 0 Then
                    myReport.Close()
                    myReport.Dispose()
                End If
            End Try
        End Sub

        Public Shared Sub Print_Contr_Srok_IMPORT_Dogovor(ByVal pTypePrint As Integer, ByVal pSelectionFormula As String)
            Dim myReportName As New Contr_Srok_IMPORT_Dogovor
            Dim myReport As ReportDocument = myReportName
            Dim CRParameterValues As New ParameterValues
            Dim crParameterDiscreteValue As New ParameterDiscreteValue

            ' As in the first print routine, this call is outside the Try, so a logon failure
            ' propagates to the caller and skips Finally.
            myReport.SetDatabaseLogon([GLOBAL].gSQLUserName, [GLOBAL].gSQLUserPassword, [GLOBAL].gSQLServerName, _
                                        [GLOBAL].gDataBaseName)

            Dim myConnectionInfo As New ConnectionInfo
            ' Never assigned, so it holds Nothing and is passed for an empty date bound.
            Dim NullValue As DBNull

            Try
                With myConnectionInfo
                    .ServerName = [GLOBAL].gSQLServerName
                    .DatabaseName = [GLOBAL].gDataBaseName
                    .UserID = [GLOBAL].gSQLUserName
                    .Password = [GLOBAL].gSQLUserPassword
                End With

                ' Create a variable for a logon object.
                Dim mylogon As New TableLogOnInfo
                ' Create a variable for a table object.
                Dim mytable As Table

                ' Iterate through the report's tables to logon.
                For Each mytable In myReport.Database.Tables
                    ' Each table keeps its other logon settings; only the connection is replaced
                    ' before ApplyLogOnInfo writes it back.
                    mylogon = mytable.LogOnInfo
                    mylogon.ConnectionInfo = myConnectionInfo
                    mytable.ApplyLogOnInfo(mylogon)
                    ' Specify the table location.
                    mytable.Location = mytable.Name
                Next

                Dim I As Integer
                For I = 0 To myReport.DataDefinition.ParameterFields.Count() - 1
                    ' The shared collection is emptied on each pass, and only parameters with an
                    ' empty ReportName, that is, main-report ones, are filled.
                    CRParameterValues.Clear()
                    'Присоединяем к нашему объекту "Параметр" объект "Текущее значение" 
                    If Len(myReport.DataDefinition.ParameterFields(I).ReportName.Trim) = 0 Then
                        Select Case myReport.DataDefinition.ParameterFields(I).Name
                            Case "@USER_ID"
                                crParameterDiscreteValue.Value = [GLOBAL].gAppUserName
                                CRParameterValues.Add(crParameterDiscreteValue)
                                myReport.DataDefinition.ParameterFields(I).ApplyCurrentValues(CRParameterValues)
                            Case "@RESIDENT_ID"
                                crParameterDiscreteValue.Value = FrmContrSrokDogovor.RESIDENT_ID
                                CRParameterValues.Add(crParameterDiscreteValue)
                                myReport.DataDefinition.ParameterFields(I).ApplyCurrentValues(CRParameterValues)

                            Case "@DOG_ID"
                                ' This case takes the place of the @BANK_ID and @PS_ID cases of
                                ' the other routine.
                                crParameterDiscreteValue.Value = FrmContrSrokDogovor.DOG_ID
                                CRParameterValues.Add(crParameterDiscreteValue)
                                myReport.DataDefinition.ParameterFields(I).ApplyCurrentValues(CRParameterValues)
                            Case "@D_END_BEG"
                                ' A DBEG that is empty or only spaces gives NullValue. Anything
                                ' else is trimmed and formatted by
                                ' Common.FormatDateForCrystalReports.
                                If FrmContrSrokDogovor.DBEG.Trim.Length = 0 Then
                                    crParameterDiscreteValue.Value = NullValue
                                Else
                                    crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmContrSrokDogovor.DBEG.Trim)
                                End If
                                CRParameterValues.Add(crParameterDiscreteValue)
                                myReport.DataDefinition.ParameterFields(I).ApplyCurrentValues(CRParameterValues)
                            Case "@D_END_END"
                                ' The same empty-to-NullValue rule applies to DEND, independently
                                ' of DBEG.
                                If FrmContrSrokDogovor.DEND.Trim.Length = 0 Then
                                    crParameterDiscreteValue.Value = NullValue
                                Else
                                    crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmContrSrokDogovor.DEND.Trim)
                                End If
                                CRParameterValues.Add(crParameterDiscreteValue)
                                myReport.DataDefinition.ParameterFields(I).ApplyCurrentValues(CRParameterValues)

                            Case "@OST_NOTRASPRED"
                                crParameterDiscreteValue.Value = FrmContrSrokDogovor.OST_NOTRASPRED
                                CRParameterValues.Add(crParameterDiscreteValue)
                                myReport.DataDefinition.ParameterFields(I).ApplyCurrentValues(CRParameterValues)

                            Case "@DATE_END_SROK"
                                ' Always formatted, with no empty check, just as in the first
                                ' routine.
                                crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmContrSrokDogovor.DATE_END_SROK.Trim)
                                CRParameterValues.Add(crParameterDiscreteValue)
                                myReport.DataDefinition.ParameterFields(I).ApplyCurrentValues(CRParameterValues)
                        End Select
                    End If
                Next I

                ' 0 shows the report in Viewer, 1 prints it, and any other value only runs the
                ' setup before Finally closes the report.
                Select Case pTypePrint
                    Case 0
                        Viewer.SelectionFormula = pSelectionFormula
                        Viewer.ReportSource = myReport
                    Case 1
                        myReport.RecordSelectionFormula = pSelectionFormula
                        'Печатаем на принтер
                        myReport.PrintToPrinter(1, True, 1, 9999)
                    Case Else
                End Select

            Catch myException As Exception
                MsgBox(myException.ToString)
            Finally
                ' The report is kept alive only in mode 0, where Viewer still references it. In
                ' every other mode it is closed and disposed.
                If pTypePrint <> 0 Then
                    myReport.Close()
                    myReport.Dispose()
                End If
            End Try
        End Sub
    End Class
End Namespace
