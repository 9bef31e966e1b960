' Builds, fills and outputs three balance reports for the report viewer form. Each shared method
' creates its own report document and points every table at the SQL Server connection held in
' GLOBAL. It copies filter values from the static members of a matching filter form (FrmPS_SALDO,
' FrmDOGOVOR_SALDO or FrmDOGOVOR_SALDO_2) into the report's parameters and writes header captions
' into formula fields. It then either hands the document to Viewer for preview or prints it
' directly. The filter form's members must already hold the user's choices before a method is
' called, because they are read here at call time.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports CrystalDecisions.Windows.Forms


Namespace VELVATIX
Partial Public Class FrmReportViewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares the PS_SALDO report from FrmPS_SALDO's values. pTypePrint 0 binds it to Viewer with
    ''' pSelectionFormula as the viewer's selection formula. 1 puts the same formula on the document
    ''' and prints it. Any other value only fills the document and then disposes it. Errors are
    ''' shown in a message box and not rethrown, so the caller gets no signal that the report
    ''' failed.
    ''' </summary>
    Public Shared Sub Print_PS_SALDO(ByVal pTypePrint As Integer, ByVal pSelectionFormula As String)
        Dim myReportDocument As New PS_SALDO
        ' One values collection and one discrete value object are reused for every parameter. The
        ' collection is cleared at the start of each loop pass so a field receives only the value
        ' added in that pass.
        Dim crParameterValues As New CrystalDecisions.Shared.ParameterValues
        Dim crParameterDiscreteValue As New CrystalDecisions.Shared.ParameterDiscreteValue

        ' Sets credentials for the whole document first. The per-table loop below then applies the
        ' same server, database and user to each table individually.
        myReportDocument.SetDatabaseLogon(GLOBAL.gSQLUserName, GLOBAL.gSQLUserPassword, GLOBAL.gSQLServerName, GLOBAL.gDataBaseName)
        Dim crConnectionInfo As New ConnectionInfo
        ' Declared without assignment. The empty-date cases put this variable into the parameter
        ' in place of a formatted date.
        Dim vNull As DBNull

        Dim myTables As Tables
        Dim crTable As Table
        Dim crtableLogoninfo As TableLogOnInfo

        Try
            With crConnectionInfo
                .ServerName = GLOBAL.gSQLServerName
                .DatabaseName = GLOBAL.gDataBaseName
                .UserID = GLOBAL.gSQLUserName
                .Password = GLOBAL.gSQLUserPassword
            End With

            crtableLogoninfo = New CrystalDecisions.Shared.TableLogOnInfo
            myTables = myReportDocument.Database.Tables

            ' Each table gets its logon info replaced by the shared connection info. Without this,
            ' a table keeps whatever server and database were stored with the report.
            For Each crTable In myTables
                crtableLogoninfo = crTable.LogOnInfo
                crtableLogoninfo.ConnectionInfo = crConnectionInfo
                crTable.ApplyLogOnInfo(crtableLogoninfo)
                ' Replaces the stored location with the bare table name, so each table is resolved
                ' in the database given above rather than under a qualified path saved in the
                ' report.
                crTable.Location = crTable.Name
            Next

            Dim iCount1 As Integer
            ' Walks the parameters by index. A report parameter whose name is not listed below
            ' keeps whatever value it already has. A listed name the report does not define is
            ' simply never reached.
            For iCount1 = 0 To myReportDocument.DataDefinition.ParameterFields.Count - 1
                'Put Each ParameterField values in crParameterValues
                crParameterValues.Clear()
                ' ReportName is blank only for main-report parameters. Parameters belonging to
                ' subreports are therefore skipped here, even when their names match a case below.
                If Len(myReportDocument.DataDefinition.ParameterFields(iCount1).ReportName.Trim) = 0 Then
                    ' Обычные параметры
                    Select Case myReportDocument.DataDefinition.ParameterFields(iCount1).Name
                        Case "@USER_ID"
                            ' The user name is trimmed, so leading or trailing spaces in
                            ' GLOBAL.gAppUserName are not passed to the report.
                            crParameterDiscreteValue.Value = GLOBAL.gAppUserName.Trim()
                            crParameterValues.Add(crParameterDiscreteValue)
                            myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                        Case "@RESIDENT_ID"
                            ' The id values are passed exactly as read from FrmPS_SALDO, with no
                            ' trimming or empty check, unlike the dates below.
                            crParameterDiscreteValue.Value = FrmPS_SALDO.RESIDENT_ID
                            crParameterValues.Add(crParameterDiscreteValue)
                            myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                        Case "@BANK_ID"
                            crParameterDiscreteValue.Value = FrmPS_SALDO.BANK_ID
                            crParameterValues.Add(crParameterDiscreteValue)
                            myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                        Case "@VID_KONTR"
                            crParameterDiscreteValue.Value = FrmPS_SALDO.VID_KONTR
                            crParameterValues.Add(crParameterDiscreteValue)
                            myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                        Case "@PS_ID"
                            crParameterDiscreteValue.Value = FrmPS_SALDO.PS_ID
                            crParameterValues.Add(crParameterDiscreteValue)
                            myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                            ' dataoptions
                        Case "@D_END_BEG"
                            ' A blank or whitespace-only start date sends vNull. Otherwise the
                            ' trimmed text goes through Common.FormatDateForCrystalReports first.
                            If FrmPS_SALDO.DBEG.Trim.Length = 0 Then
                                crParameterDiscreteValue.Value = vNull
                            Else
                                crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmPS_SALDO.DBEG.Trim())
                            End If
                            crParameterValues.Add(crParameterDiscreteValue)
                            myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                        Case "@D_END_END"
                            ' Same rule for the end of the range: whitespace-only text counts as
                            ' empty and sends vNull.
                            If FrmPS_SALDO.DEND.Trim.Length = 0 Then
                                crParameterDiscreteValue.Value = vNull
                            Else
                                crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmPS_SALDO.DEND.Trim())
                            End If
                            crParameterValues.Add(crParameterDiscreteValue)
                            myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                        Case "@D_CALC"
                            ' Unlike the two range dates, DSOST has no empty check, so even a
                            ' blank value is handed to the formatter.
                            crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmPS_SALDO.DSOST.Trim())
                            crParameterValues.Add(crParameterDiscreteValue)
                            myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                    End Select
                End If
            Next iCount1

            ' Formula text must be a Crystal string literal, hence the single quotes around the
            ' caption. The date is inserted as typed, not passed through the formatter.
            myReportDocument.DataDefinition.FormulaFields("txtDATE_CALC").Text = "'Расчёты выполнены по состоянию на   " & FrmPS_SALDO.DSOST.Trim() & "'"
            ' Picks the range caption from which bounds are filled. Neither filled gives an empty
            ' caption. Only DBEG gives the 'c' (from) form, and only DEND gives the 'по' (to)
            ' form. Both filled give 'c … по …'. For example, DBEG filled with DEND blank takes
            ' the second branch. The four branches cover every combination, so exactly one runs.
            If (FrmPS_SALDO.DBEG.Trim.Length = 0) And (FrmPS_SALDO.DEND.Trim.Length = 0) Then
                myReportDocument.DataDefinition.FormulaFields("txtDATE_END_S_PO").Text = "''"
            ElseIf (FrmPS_SALDO.DBEG.Trim.Length > 0) And (FrmPS_SALDO.DEND.Trim.Length = 0) Then
                myReportDocument.DataDefinition.FormulaFields("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  c   " & FrmPS_SALDO.DBEG.Trim() & "'"
            ElseIf (FrmPS_SALDO.DBEG.Trim.Length = 0) And (FrmPS_SALDO.DEND.Trim.Length > 0) Then
                myReportDocument.DataDefinition.FormulaFields("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  по   " & FrmPS_SALDO.DEND.Trim() & "'"
            ElseIf (FrmPS_SALDO.DBEG.Trim.Length > 0) And (FrmPS_SALDO.DEND.Trim.Length > 0) Then
                myReportDocument.DataDefinition.FormulaFields("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  c   " & FrmPS_SALDO.DBEG.Trim() & "  по   " & FrmPS_SALDO.DEND.Trim() & "'"
            End If

            ' SUM_SALDO codes map to captions: "1" means a zero balance, "2" positive and "3"
            ' negative. Any other text, blank included, sets an empty caption.
            If FrmPS_SALDO.SUM_SALDO.Trim() = "1" Then
                myReportDocument.DataDefinition.FormulaFields("txtSUM_SALDO").Text = "'Сальдо расчётов нулевое'"
            ElseIf FrmPS_SALDO.SUM_SALDO.Trim() = "2" Then
                myReportDocument.DataDefinition.FormulaFields("txtSUM_SALDO").Text = "'Сальдо расчётов положительное'"
            ElseIf FrmPS_SALDO.SUM_SALDO.Trim() = "3" Then
                myReportDocument.DataDefinition.FormulaFields("txtSUM_SALDO").Text = "'Сальдо расчётов отрицательное'"
            Else
                myReportDocument.DataDefinition.FormulaFields("txtSUM_SALDO").Text = "''"
            End If


            ' In mode 0 the filter goes to Viewer.SelectionFormula and the document becomes the
            ' viewer's source. In mode 1 the filter is set on the document itself before printing.
            Select Case pTypePrint
                Case 0
                    Viewer.SelectionFormula = pSelectionFormula
                    Viewer.ReportSource = myReportDocument
                Case 1
                    myReportDocument.RecordSelectionFormula = pSelectionFormula
                    ' Prints one collated copy of pages 1 through 9999.
                    myReportDocument.PrintToPrinter(1, True, 1, 9999)
                Case Else
            End Select

        Catch ex As Exception
            ' The full exception text, stack trace included, is shown to the user. Execution then
            ' continues into Finally.
            MsgBox(ex.ToString)
        Finally
            ' The document stays open only when it has just become Viewer's source. It is closed
            ' and disposed in mode 1, in any other mode, or when mode 0 failed before the
            ' assignment. This way the viewer is not left holding a disposed document.
            If pTypePrint <> 0 OrElse Viewer.ReportSource IsNot myReportDocument Then
                myReportDocument.Close()
                myReportDocument.Dispose()
            End If
        End Try
    End Sub

    Public Shared Sub Print_DOGOVOR_SALDO(ByVal pTypePrint As Integer, ByVal pSelectionFormula As String)
        Dim myReportDocument As New DOGOVOR_SALDO
        Dim crParameterValues As New CrystalDecisions.Shared.ParameterValues
        Dim crParameterDiscreteValue As New CrystalDecisions.Shared.ParameterDiscreteValue

        ' Document-wide logon comes first here too; the table loop below repeats the same
        ' credentials per table.
        myReportDocument.SetDatabaseLogon(GLOBAL.gSQLUserName, GLOBAL.gSQLUserPassword, GLOBAL.gSQLServerName, GLOBAL.gDataBaseName)
        Dim crConnectionInfo As New ConnectionInfo
        Dim vNull As DBNull

        Dim myTables As Tables
        Dim crTable As Table
        Dim crtableLogoninfo As TableLogOnInfo

        Try
            With crConnectionInfo
                .ServerName = GLOBAL.gSQLServerName
                .DatabaseName = GLOBAL.gDataBaseName
                .UserID = GLOBAL.gSQLUserName
                .Password = GLOBAL.gSQLUserPassword
            End With

            crtableLogoninfo = New CrystalDecisions.Shared.TableLogOnInfo
            myTables = myReportDocument.Database.Tables

            For Each crTable In myTables
                crtableLogoninfo = crTable.LogOnInfo
                crtableLogoninfo.ConnectionInfo = crConnectionInfo
                crTable.ApplyLogOnInfo(crtableLogoninfo)
                ' Bare table name as location, so each table resolves in the database from GLOBAL.
                crTable.Location = crTable.Name
            Next

            Dim iCount1 As Integer
            For iCount1 = 0 To myReportDocument.DataDefinition.ParameterFields.Count - 1
                'Put Each ParameterField values in crParameterValues
                crParameterValues.Clear()
                ' With no ReportName check, a subreport parameter whose name matches one of these
                ' cases is set as well, not only the main report's.
                Select Case myReportDocument.DataDefinition.ParameterFields(iCount1).Name
                    Case "@USER_ID"
                        crParameterDiscreteValue.Value = GLOBAL.gAppUserName.Trim()
                        crParameterValues.Add(crParameterDiscreteValue)
                        myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                    Case "@RESIDENT_ID"
                        crParameterDiscreteValue.Value = FrmDOGOVOR_SALDO.RESIDENT_ID
                        crParameterValues.Add(crParameterDiscreteValue)
                        myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                    Case "@PARTNER_ID"
                        ' @PARTNER_ID always receives vNull in this report; no partner value is
                        ' read from FrmDOGOVOR_SALDO.
                        crParameterDiscreteValue.Value = vNull
                        crParameterValues.Add(crParameterDiscreteValue)
                        myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                    Case "@VID_KONTR"
                        crParameterDiscreteValue.Value = FrmDOGOVOR_SALDO.VID_KONTR
                        crParameterValues.Add(crParameterDiscreteValue)
                        myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                    Case "@DOG_ID"
                        ' The contract id is passed untrimmed and unchecked, as read from the
                        ' form.
                        crParameterDiscreteValue.Value = FrmDOGOVOR_SALDO.DOG_ID
                        crParameterValues.Add(crParameterDiscreteValue)
                        myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                        ' dataoptions
                    Case "@D_END_BEG"
                        ' Blank or whitespace-only DBEG sends vNull; otherwise the trimmed text is
                        ' formatted.
                        If FrmDOGOVOR_SALDO.DBEG.Trim.Length = 0 Then
                            crParameterDiscreteValue.Value = vNull
                        Else
                            crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmDOGOVOR_SALDO.DBEG.Trim())
                        End If
                        crParameterValues.Add(crParameterDiscreteValue)
                        myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                    Case "@D_END_END"
                        If FrmDOGOVOR_SALDO.DEND.Trim.Length = 0 Then
                            crParameterDiscreteValue.Value = vNull
                        Else
                            crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmDOGOVOR_SALDO.DEND.Trim())
                        End If
                        crParameterValues.Add(crParameterDiscreteValue)
                        myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                    Case "@D_CALC"
                        ' DSOST is always formatted, even when blank, because it has no empty
                        ' branch.
                        crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmDOGOVOR_SALDO.DSOST.Trim())
                        crParameterValues.Add(crParameterDiscreteValue)
                        myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                End Select
            Next iCount1

            myReportDocument.DataDefinition.FormulaFields("txtDATE_CALC").Text = "'Расчёты выполнены по состоянию на   " & FrmDOGOVOR_SALDO.DSOST.Trim() & "'"
            ' Same four-way caption choice as in Print_PS_SALDO: neither bound, only DBEG, only
            ' DEND, or both.
            If (FrmDOGOVOR_SALDO.DBEG.Trim.Length = 0) And (FrmDOGOVOR_SALDO.DEND.Trim.Length = 0) Then
                myReportDocument.DataDefinition.FormulaFields("txtDATE_END_S_PO").Text = "''"
            ElseIf (FrmDOGOVOR_SALDO.DBEG.Trim.Length > 0) And (FrmDOGOVOR_SALDO.DEND.Trim.Length = 0) Then
                myReportDocument.DataDefinition.FormulaFields("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  c   " & FrmDOGOVOR_SALDO.DBEG.Trim() & "'"
            ElseIf (FrmDOGOVOR_SALDO.DBEG.Trim.Length = 0) And (FrmDOGOVOR_SALDO.DEND.Trim.Length > 0) Then
                myReportDocument.DataDefinition.FormulaFields("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  по   " & FrmDOGOVOR_SALDO.DEND.Trim() & "'"
            ElseIf (FrmDOGOVOR_SALDO.DBEG.Trim.Length > 0) And (FrmDOGOVOR_SALDO.DEND.Trim.Length > 0) Then
                myReportDocument.DataDefinition.FormulaFields("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  c   " & FrmDOGOVOR_SALDO.DBEG.Trim() & "  по   " & FrmDOGOVOR_SALDO.DEND.Trim() & "'"
            End If

            ' Codes "1", "2" and "3" select the zero, positive and negative balance captions;
            ' anything else gives an empty caption.
            If FrmDOGOVOR_SALDO.SUM_SALDO.Trim() = "1" Then
                myReportDocument.DataDefinition.FormulaFields("txtSUM_SALDO").Text = "'Сальдо расчётов нулевое'"
            ElseIf FrmDOGOVOR_SALDO.SUM_SALDO.Trim() = "2" Then
                myReportDocument.DataDefinition.FormulaFields("txtSUM_SALDO").Text = "'Сальдо расчётов положительное'"
            ElseIf FrmDOGOVOR_SALDO.SUM_SALDO.Trim() = "3" Then
                myReportDocument.DataDefinition.FormulaFields("txtSUM_SALDO").Text = "'Сальдо расчётов отрицательное'"
            Else
                myReportDocument.DataDefinition.FormulaFields("txtSUM_SALDO").Text = "''"
            End If


            ' Mode 0 previews through Viewer, mode 1 prints, and any other value produces no
            ' output.
            Select Case pTypePrint
                Case 0
                    Viewer.SelectionFormula = pSelectionFormula
                    Viewer.ReportSource = myReportDocument
                Case 1
                    myReportDocument.RecordSelectionFormula = pSelectionFormula
                    myReportDocument.PrintToPrinter(1, True, 1, 9999)
                Case Else
            End Select

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Kept alive only when Viewer now shows this document; otherwise it is closed and
            ' disposed, including after an exception.
            If pTypePrint <> 0 OrElse Viewer.ReportSource IsNot myReportDocument Then
                myReportDocument.Close()
                myReportDocument.Dispose()
            End If
        End Try
    End Sub

    Public Shared Sub Print_DOGOVOR_SALDO_2(ByVal pTypePrint As Integer, ByVal pSelectionFormula As String)
        Dim myReportDocument As New DOGOVOR_SALDO_2
        Dim crParameterValues As New CrystalDecisions.Shared.ParameterValues
        Dim crParameterDiscreteValue As New CrystalDecisions.Shared.ParameterDiscreteValue

        ' Document logon first, then the per-table connection below, as in the other two methods.
        myReportDocument.SetDatabaseLogon(GLOBAL.gSQLUserName, GLOBAL.gSQLUserPassword, GLOBAL.gSQLServerName, GLOBAL.gDataBaseName)
        Dim crConnectionInfo As New ConnectionInfo
        Dim vNull As DBNull

        Dim myTables As Tables
        Dim crTable As Table
        Dim crtableLogoninfo As TableLogOnInfo

        Try
            With crConnectionInfo
                .ServerName = GLOBAL.gSQLServerName
                .DatabaseName = GLOBAL.gDataBaseName
                .UserID = GLOBAL.gSQLUserName
                .Password = GLOBAL.gSQLUserPassword
            End With

            crtableLogoninfo = New CrystalDecisions.Shared.TableLogOnInfo
            myTables = myReportDocument.Database.Tables

            For Each crTable In myTables
                crtableLogoninfo = crTable.LogOnInfo
                crtableLogoninfo.ConnectionInfo = crConnectionInfo
                crTable.ApplyLogOnInfo(crtableLogoninfo)
                ' Bare table name as location, so lookups use the database from GLOBAL rather than
                ' a path saved in the report.
                crTable.Location = crTable.Name
            Next

            Dim iCount1 As Integer
            For iCount1 = 0 To myReportDocument.DataDefinition.ParameterFields.Count - 1
                'Put Each ParameterField values in crParameterValues
                crParameterValues.Clear()
                ' Like Print_DOGOVOR_SALDO, this loop has no ReportName filter, so matching
                ' subreport parameters are filled too.
                Select Case myReportDocument.DataDefinition.ParameterFields(iCount1).Name
                    Case "@USER_ID"
                        crParameterDiscreteValue.Value = GLOBAL.gAppUserName.Trim()
                        crParameterValues.Add(crParameterDiscreteValue)
                        myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                    Case "@RESIDENT_ID"
                        crParameterDiscreteValue.Value = FrmDOGOVOR_SALDO_2.RESIDENT_ID
                        crParameterValues.Add(crParameterDiscreteValue)
                        myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                    Case "@PARTNER_ID"
                        ' The partner id comes from the form as is. An empty or missing partner is
                        ' not turned into vNull here, unlike in Print_DOGOVOR_SALDO.
                        crParameterDiscreteValue.Value = FrmDOGOVOR_SALDO_2.PARTNER_ID
                        crParameterValues.Add(crParameterDiscreteValue)
                        myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                    Case "@VID_KONTR"
                        crParameterDiscreteValue.Value = FrmDOGOVOR_SALDO_2.VID_KONTR
                        crParameterValues.Add(crParameterDiscreteValue)
                        myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                    Case "@DOG_ID"
                        crParameterDiscreteValue.Value = FrmDOGOVOR_SALDO_2.DOG_ID
                        crParameterValues.Add(crParameterDiscreteValue)
                        myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                        ' dataoptions
                    Case "@D_END_BEG"
                        ' Empty or whitespace-only bounds send vNull; filled ones go through
                        ' Common.FormatDateForCrystalReports.
                        If FrmDOGOVOR_SALDO_2.DBEG.Trim.Length = 0 Then
                            crParameterDiscreteValue.Value = vNull
                        Else
                            crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmDOGOVOR_SALDO_2.DBEG.Trim())
                        End If
                        crParameterValues.Add(crParameterDiscreteValue)
                        myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                    Case "@D_END_END"
                        If FrmDOGOVOR_SALDO_2.DEND.Trim.Length = 0 Then
                            crParameterDiscreteValue.Value = vNull
                        Else
                            crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmDOGOVOR_SALDO_2.DEND.Trim())
                        End If
                        crParameterValues.Add(crParameterDiscreteValue)
                        myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                    Case "@D_CALC"
                        ' The calculation date is formatted without an empty check, as in the
                        ' other methods.
                        crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmDOGOVOR_SALDO_2.DSOST.Trim())
                        crParameterValues.Add(crParameterDiscreteValue)
                        myReportDocument.DataDefinition.ParameterFields(iCount1).ApplyCurrentValues(crParameterValues)
                End Select
            Next iCount1

            myReportDocument.DataDefinition.FormulaFields("txtDATE_CALC").Text = "'Расчёты выполнены по состоянию на   " & FrmDOGOVOR_SALDO_2.DSOST.Trim() & "'"
            ' Caption choice follows which of DBEG and DEND are filled; the four branches cover
            ' every combination.
            If (FrmDOGOVOR_SALDO_2.DBEG.Trim.Length = 0) And (FrmDOGOVOR_SALDO_2.DEND.Trim.Length = 0) Then
                myReportDocument.DataDefinition.FormulaFields("txtDATE_END_S_PO").Text = "''"
            ElseIf (FrmDOGOVOR_SALDO_2.DBEG.Trim.Length > 0) And (FrmDOGOVOR_SALDO_2.DEND.Trim.Length = 0) Then
                myReportDocument.DataDefinition.FormulaFields("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  c   " & FrmDOGOVOR_SALDO_2.DBEG.Trim() & "'"
            ElseIf (FrmDOGOVOR_SALDO_2.DBEG.Trim.Length = 0) And (FrmDOGOVOR_SALDO_2.DEND.Trim.Length > 0) Then
                myReportDocument.DataDefinition.FormulaFields("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  по   " & FrmDOGOVOR_SALDO_2.DEND.Trim() & "'"
            ElseIf (FrmDOGOVOR_SALDO_2.DBEG.Trim.Length > 0) And (FrmDOGOVOR_SALDO_2.DEND.Trim.Length > 0) Then
                myReportDocument.DataDefinition.FormulaFields("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  c   " & FrmDOGOVOR_SALDO_2.DBEG.Trim() & "  по   " & FrmDOGOVOR_SALDO_2.DEND.Trim() & "'"
            End If

            ' Balance-sign caption from SUM_SALDO; unrecognised codes leave the caption empty.
            If FrmDOGOVOR_SALDO_2.SUM_SALDO.Trim() = "1" Then
                myReportDocument.DataDefinition.FormulaFields("txtSUM_SALDO").Text = "'Сальдо расчётов нулевое'"
            ElseIf FrmDOGOVOR_SALDO_2.SUM_SALDO.Trim() = "2" Then
                myReportDocument.DataDefinition.FormulaFields("txtSUM_SALDO").Text = "'Сальдо расчётов положительное'"
            ElseIf FrmDOGOVOR_SALDO_2.SUM_SALDO.Trim() = "3" Then
                myReportDocument.DataDefinition.FormulaFields("txtSUM_SALDO").Text = "'Сальдо расчётов отрицательное'"
            Else
                myReportDocument.DataDefinition.FormulaFields("txtSUM_SALDO").Text = "''"
            End If


            ' pSelectionFormula goes to the viewer in mode 0 and onto the document in mode 1;
            ' other modes ignore it.
            Select Case pTypePrint
                Case 0
                    Viewer.SelectionFormula = pSelectionFormula
                    Viewer.ReportSource = myReportDocument
                Case 1
                    myReportDocument.RecordSelectionFormula = pSelectionFormula
                    myReportDocument.PrintToPrinter(1, True, 1, 9999)
                Case Else
            End Select

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Disposal rule shared with the other methods: only a document that Viewer is now
            ' showing survives this block.
            If pTypePrint <> 0 OrElse Viewer.ReportSource IsNot myReportDocument Then
                myReportDocument.Close()
                myReportDocument.Dispose()
            End If
        End Try
    End Sub

End Class
End Namespace
