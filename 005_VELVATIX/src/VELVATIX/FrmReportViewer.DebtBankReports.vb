' Builds the debt and bank Crystal Reports documents and either shows them in Viewer or sends them
' to the printer. Each routine creates a typed report and points every report table at the global
' SQL server, database and credentials. Where the report has stored-procedure parameters, it fills
' them by name from the global user name and from shared fields of FrmPS_ZADOL or
' FrmDOGOVOR_ZADOL. It then sets header formula fields from the same values. Those forms must have
' filled their shared fields before a routine is called, and any exception is shown in a message
' box instead of being raised.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient


Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace VELVATIX
Partial Public Class FrmReportViewer
    Inherits System.Windows.Forms.Form

    '******************************************
    Public Shared Sub Print_PS_ZADOL(ByVal pTypePrint As Integer, ByVal pSelectionFormula As String)
        ' The typed report class, so DataDefinition already carries the parameter and formula
        ' fields looked up by name below.
        Dim crReportDocument As PS_ZADOL2008

        Dim I As Integer

        Dim crPV As New ParameterValues
        Dim discretevalue As New ParameterDiscreteValue

        crReportDocument = New PS_ZADOL2008
        ' SetDatabaseLogon gives credentials for the whole document, and the table loop below also
        ' sets server and database on each table, so every table reads from gSQLServerName and
        ' gDataBaseName.
        crReportDocument.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)

        Dim crConnectionInfo As New ConnectionInfo
        Try

            With crConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With
            Dim crTableLogonInfo As New TableLogOnInfo
            Dim oTable As Table
            For Each oTable In crReportDocument.Database.Tables
                crTableLogonInfo = oTable.LogOnInfo
                crTableLogonInfo.ConnectionInfo = crConnectionInfo
                oTable.ApplyLogOnInfo(crTableLogonInfo)
                ' Setting Location to the bare table name makes the table resolve against the
                ' connection just applied rather than a location stored in the report.
                oTable.Location = oTable.Name 'считываем местоположение таблицы
            Next


            For i = 0 To crReportDocument.DataDefinition.ParameterFields.Count - 1

                ' crPV is cleared each pass so only the one value for the current parameter is
                ' applied; the same discretevalue object is reused for each parameter.
                crPV.Clear()
                ' ReportName is empty for main-report parameters, so parameters that belong to
                ' subreports are skipped by this routine.
                If Len(crReportDocument.DataDefinition.ParameterFields(i).ReportName.Trim) = 0 Then
                    ' A parameter whose name matches no Case gets no current value from this code.
                    Select Case crReportDocument.DataDefinition.ParameterFields(i).Name

                        Case "@USER_ID"

                            ' The user name is trimmed before being passed.
                            discretevalue.Value = gAppUserName.Trim()
                            crPV.Add(discretevalue)
                            crReportDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(crPV)


                        Case "@RESIDENT_ID"

                            discretevalue.Value = FrmPS_ZADOL.RESIDENT_ID
                            crPV.Add(discretevalue)
                            crReportDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(crPV)


                        Case "@BANK_ID"

                            discretevalue.Value = FrmPS_ZADOL.BANK_ID
                            crPV.Add(discretevalue)
                            crReportDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(crPV)

                        Case "@VID_KONTR"

                            discretevalue.Value = FrmPS_ZADOL.VID_KONTR
                            crPV.Add(discretevalue)
                            crReportDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(crPV)

                        Case "@PS_ID"

                            discretevalue.Value = FrmPS_ZADOL.PS_ID
                            crPV.Add(discretevalue)
                            crReportDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(crPV)


                        ' A blank start bound is sent as Nothing rather than being formatted, so
                        ' the parameter is left without a date.
                        Case "@D_END_BEG"
                            If FrmPS_ZADOL.DBEG.Trim.Length = 0 Then
                                discretevalue.Value = Nothing
                            Else
                                discretevalue.Value = FormatDateForCrystalReports(FrmPS_ZADOL.DBEG.Trim)
                            End If
                            crPV.Add(discretevalue)
                            crReportDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(crPV)

                        ' Same rule as the start bound: a blank DEND becomes Nothing, and a filled
                        ' one goes through FormatDateForCrystalReports.
                        Case "@D_END_END"
                            If FrmPS_ZADOL.DEND.Trim.Length = 0 Then
                                discretevalue.Value = Nothing
                            Else
                                discretevalue.Value = FormatDateForCrystalReports(FrmPS_ZADOL.DEND.Trim)
                            End If
                            crPV.Add(discretevalue)
                            crReportDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(crPV)

                        ' Unlike the two range bounds, DSOST is always formatted, with no check
                        ' for blank text.
                        Case "@D_CALC"
                            discretevalue.Value = FormatDateForCrystalReports(FrmPS_ZADOL.DSOST.Trim)
                            crPV.Add(discretevalue)
                            crReportDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(crPV)
                        Case "@FLAG_PEREOF"
                            ' The flag is sent as text, while the header branch further down
                            ' compares it as the number 1.
                            discretevalue.Value = FrmPS_ZADOL.FLAG_PEREOF.ToString
                            crPV.Add(discretevalue)
                            crReportDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(crPV)


                    End Select
                End If
            Next

            ' The text is wrapped in single quotes so the formula field holds a Crystal string
            ' literal that prints the calculation date as entered.
            crReportDocument.DataDefinition.FormulaFields.Item("txtDATE_CALC").Text = "'Расчёты выполнены по состоянию на   " & FrmPS_ZADOL.DSOST.Trim & "'"


            ' The four branches cover every mix of blank and filled bounds; for example, DBEG
            ' filled and DEND blank takes the second branch and prints only the "from" wording
            ' with DBEG.
            If FrmPS_ZADOL.DBEG.Trim.Length = 0 And FrmPS_ZADOL.DEND.Trim.Length = 0 Then
                crReportDocument.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = ""
            ElseIf FrmPS_ZADOL.DBEG.Trim.Length > 0 And FrmPS_ZADOL.DEND.Trim.Length = 0 Then
                crReportDocument.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  c   " & FrmPS_ZADOL.DBEG.Trim & "'"
            ElseIf FrmPS_ZADOL.DBEG.Trim.Length = 0 And FrmPS_ZADOL.DEND.Trim.Length > 0 Then
                crReportDocument.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  по   " & FrmPS_ZADOL.DEND.Trim & "'"
            ElseIf FrmPS_ZADOL.DBEG.Trim.Length > 0 And FrmPS_ZADOL.DEND.Trim.Length > 0 Then
                crReportDocument.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  c   " + FrmPS_ZADOL.DBEG.Trim & "  по   " & FrmPS_ZADOL.DEND.Trim & "'"
            End If

            ' SUM_ZADOL codes 1, 2 and 3 pick the zero, positive and negative debt captions; any
            ' other value, including blank, empties the field.
            If FrmPS_ZADOL.SUM_ZADOL.Trim = "1" Then 'задолженность нулевая
                crReportDocument.DataDefinition.FormulaFields.Item("txtSUM_ZADOL").Text = "'Задолженность нулевая'"
            ElseIf FrmPS_ZADOL.SUM_ZADOL.Trim = "2" Then 'задолженность положительная
                crReportDocument.DataDefinition.FormulaFields.Item("txtSUM_ZADOL").Text = "'Задолженность положительная'"
            ElseIf FrmPS_ZADOL.SUM_ZADOL.Trim = "3" Then 'задолженность отрицательная
                crReportDocument.DataDefinition.FormulaFields.Item("txtSUM_ZADOL").Text = "'Задолженность отрицательная'"
            Else
                crReportDocument.DataDefinition.FormulaFields.Item("txtSUM_ZADOL").Text = ""

            End If
            ' A value of 1 adds an extra header line about contracts whose price currency changed;
            ' any other value clears it.
            If FrmPS_ZADOL.FLAG_PEREOF = 1 Then 'если были unit_id, по которым задолженость в разных валютах
                crReportDocument.DataDefinition.FormulaFields.Item("txtDOP_HEADER").Text = "'(ПС, у которых менялась валюта цены кредитного договора)'"
            Else
                crReportDocument.DataDefinition.FormulaFields.Item("txtDOP_HEADER").Text = ""
            End If

            ' 0 shows the report in Viewer and 1 prints it; any other value builds the report but
            ' neither shows, prints nor disposes it.
            Select Case pTypePrint
                Case 0
                    ' In view mode the selection formula is given to Viewer, not to the report
                    ' document.
                    Viewer.SelectionFormula = pSelectionFormula
                    Viewer.ReportSource = crReportDocument

                Case 1
                    crReportDocument.RecordSelectionFormula = pSelectionFormula
                    ' One copy, collated, pages 1 through 9999.
                    crReportDocument.PrintToPrinter(1, True, 1, 9999)
                    ' The document is closed and disposed only after printing; in view mode it
                    ' stays alive as Viewer's ReportSource.
                    crReportDocument.Close()
                    crReportDocument.Dispose()
            End Select

            Exit Sub
        Catch ex As Exception
            ' Any failure, including a formula field name that the report lacks, is shown as the
            ' full exception text and the routine ends.
            MsgBox(ex.ToString)
        End Try

    End Sub
    '******************************************
    '******************************************
    Public Shared Sub Print_DOGOVOR_ZADOL(ByVal pTypePrint As Integer, ByVal pSelectionFormula As String)

        ' The debt-by-contract report; its flow matches Print_PS_ZADOL but reads from
        ' FrmDOGOVOR_ZADOL and has no currency-change header.
        Dim crReportDocument As DOGOVOR_ZADOL
        Dim I As Integer
        Dim crPV As New ParameterValues
        Dim discretevalue As New ParameterDiscreteValue

        crReportDocument = New DOGOVOR_ZADOL
        ' Same logon pattern as the other routines: document-wide credentials, then per-table
        ' connection and location.
        crReportDocument.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)

        Dim crConnectionInfo As New ConnectionInfo
        Try

            With crConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With
            Dim crTableLogonInfo As New TableLogOnInfo
            Dim oTable As Table
            For Each oTable In crReportDocument.Database.Tables
                crTableLogonInfo = oTable.LogOnInfo
                crTableLogonInfo.ConnectionInfo = crConnectionInfo
                oTable.ApplyLogOnInfo(crTableLogonInfo)
                ' Location is reset to the table name so each table resolves in the database just
                ' applied.
                oTable.Location = oTable.Name 'считываем местоположение таблицы
            Next


            ' Unlike Print_PS_ZADOL, there is no ReportName check here, so any subreport parameter
            ' with one of these names is filled as well.
            For i = 0 To crReportDocument.DataDefinition.ParameterFields.Count - 1

                ' Cleared so each parameter receives exactly one discrete value.
                crPV.Clear()
                Select Case crReportDocument.DataDefinition.ParameterFields(i).Name

                    Case "@USER_ID"

                        discretevalue.Value = gAppUserName.Trim()
                        crPV.Add(discretevalue)
                        crReportDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(crPV)


                    Case "@RESIDENT_ID"

                        discretevalue.Value = FrmDOGOVOR_ZADOL.RESIDENT_ID
                        crPV.Add(discretevalue)
                        crReportDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(crPV)


                    Case "@VID_KONTR"

                        discretevalue.Value = FrmDOGOVOR_ZADOL.VID_KONTR
                        crPV.Add(discretevalue)
                        crReportDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(crPV)

                    ' DOG_ID takes the place of the bank and PS identifiers used by
                    ' Print_PS_ZADOL.
                    Case "@DOG_ID"

                        discretevalue.Value = FrmDOGOVOR_ZADOL.DOG_ID
                        crPV.Add(discretevalue)
                        crReportDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(crPV)


                    ' A blank DBEG is sent as Nothing; otherwise the trimmed text is formatted for
                    ' Crystal.
                    Case "@D_END_BEG"
                        If FrmDOGOVOR_ZADOL.DBEG.Trim.Length = 0 Then
                            discretevalue.Value = Nothing
                        Else
                            discretevalue.Value = FormatDateForCrystalReports(FrmDOGOVOR_ZADOL.DBEG.Trim)
                        End If
                        crPV.Add(discretevalue)
                        crReportDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(crPV)

                    ' The end bound follows the same blank-to-Nothing rule as the start bound.
                    Case "@D_END_END"
                        If FrmDOGOVOR_ZADOL.DEND.Trim.Length = 0 Then
                            discretevalue.Value = Nothing
                        Else
                            discretevalue.Value = FormatDateForCrystalReports(FrmDOGOVOR_ZADOL.DEND.Trim)
                        End If
                        crPV.Add(discretevalue)
                        crReportDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(crPV)

                    ' The calculation date is always formatted, with no blank check.
                    Case "@D_CALC"
                        discretevalue.Value = FormatDateForCrystalReports(FrmDOGOVOR_ZADOL.DSOST.Trim)
                        crPV.Add(discretevalue)
                        crReportDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(crPV)


                End Select
            Next

            ' Quoted so Crystal treats the formula as a string literal.
            crReportDocument.DataDefinition.FormulaFields.Item("txtDATE_CALC").Text = "'Расчёты выполнены по состоянию на   " & FrmDOGOVOR_ZADOL.DSOST.Trim & "'"


            ' Same four-way choice as in Print_PS_ZADOL: nothing, "from" only, "to" only, or both
            ' bounds.
            If FrmDOGOVOR_ZADOL.DBEG.Trim.Length = 0 And FrmDOGOVOR_ZADOL.DEND.Trim.Length = 0 Then
                crReportDocument.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = ""
            ElseIf FrmDOGOVOR_ZADOL.DBEG.Trim.Length > 0 And FrmDOGOVOR_ZADOL.DEND.Trim.Length = 0 Then
                crReportDocument.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  c   " & FrmDOGOVOR_ZADOL.DBEG.Trim & "'"
            ElseIf FrmDOGOVOR_ZADOL.DBEG.Trim.Length = 0 And FrmDOGOVOR_ZADOL.DEND.Trim.Length > 0 Then
                crReportDocument.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  по   " & FrmDOGOVOR_ZADOL.DEND.Trim & "'"
            ElseIf FrmDOGOVOR_ZADOL.DBEG.Trim.Length > 0 And FrmDOGOVOR_ZADOL.DEND.Trim.Length > 0 Then
                crReportDocument.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  c   " + FrmDOGOVOR_ZADOL.DBEG.Trim & "  по   " & FrmDOGOVOR_ZADOL.DEND.Trim & "'"
            End If

            ' Codes 1, 2 and 3 map to the zero, positive and negative debt captions; anything else
            ' leaves the field empty.
            If FrmDOGOVOR_ZADOL.SUM_ZADOL.Trim = "1" Then 'задолженность нулевая
                crReportDocument.DataDefinition.FormulaFields.Item("txtSUM_ZADOL").Text = "'Задолженность нулевая'"
            ElseIf FrmDOGOVOR_ZADOL.SUM_ZADOL.Trim = "2" Then 'задолженность положительная
                crReportDocument.DataDefinition.FormulaFields.Item("txtSUM_ZADOL").Text = "'Задолженность положительная'"
            ElseIf FrmDOGOVOR_ZADOL.SUM_ZADOL.Trim = "3" Then 'задолженность отрицательная
                crReportDocument.DataDefinition.FormulaFields.Item("txtSUM_ZADOL").Text = "'Задолженность отрицательная'"
            Else
                crReportDocument.DataDefinition.FormulaFields.Item("txtSUM_ZADOL").Text = ""

            End If

            ' 0 shows the report and 1 prints it; other values leave the built report unused.
            Select Case pTypePrint
                Case 0
                    Viewer.SelectionFormula = pSelectionFormula
                    Viewer.ReportSource = crReportDocument

                Case 1
                    crReportDocument.RecordSelectionFormula = pSelectionFormula
                    ' One copy, collated, pages 1 through 9999, then the document is closed and
                    ' disposed because no viewer holds it.
                    crReportDocument.PrintToPrinter(1, True, 1, 9999)
                    crReportDocument.Close()
                    crReportDocument.Dispose()
            End Select

            Exit Sub
        Catch ex As Exception
            ' Errors are reported to the user rather than raised to the caller.
            MsgBox(ex.ToString)
        End Try

    End Sub

    '******************************************
    Public Shared Sub Print_BANKS_REPORT()

        ' The banks report has no parameters or formula fields set here, so only the logon is
        ' applied before it is shown.
        Dim crReportDocument As BANKS_REPORT
        Dim crPV As New ParameterValues
        Dim discretevalue As New ParameterDiscreteValue

        crReportDocument = New BANKS_REPORT
        ' The same document-wide logon used by the other routines, followed by the per-table
        ' connection loop.
        crReportDocument.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)

        Dim crConnectionInfo As New ConnectionInfo
        Try

            With crConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With
            Dim crTableLogonInfo As New TableLogOnInfo
            Dim oTable As Table
            For Each oTable In crReportDocument.Database.Tables
                crTableLogonInfo = oTable.LogOnInfo
                crTableLogonInfo.ConnectionInfo = crConnectionInfo
                oTable.ApplyLogOnInfo(crTableLogonInfo)
                ' The table is re-pointed to its bare name in the logged-on database.
                oTable.Location = oTable.Name 'считываем местоположение таблицы
            Next

            ' This report is always shown in Viewer, and the empty selection formula clears any
            ' filter a previous report left on Viewer.
            Viewer.SelectionFormula = ""
            Viewer.ReportSource = crReportDocument

            Exit Sub
        Catch ex As Exception
            ' Errors are shown in a message box and the routine returns.
            MsgBox(ex.ToString)
        End Try

    End Sub

    '******************************************
    Public Shared Sub Print_SCHET_REPORT()

        ' The accounts report fills only the user parameter and is always shown in Viewer.
        Dim crReportDocument As SCHET_REPORT
        Dim I As Integer
        Dim crPV As New ParameterValues
        Dim discretevalue As New ParameterDiscreteValue

        crReportDocument = New SCHET_REPORT
        ' The same logon pattern: document-wide credentials, then per-table connection info.
        crReportDocument.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)

        Dim crConnectionInfo As New ConnectionInfo
        Try

            With crConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With
            Dim crTableLogonInfo As New TableLogOnInfo
            Dim oTable As Table
            For Each oTable In crReportDocument.Database.Tables
                crTableLogonInfo = oTable.LogOnInfo
                crTableLogonInfo.ConnectionInfo = crConnectionInfo
                oTable.ApplyLogOnInfo(crTableLogonInfo)
                ' The table is re-pointed to its bare name so it resolves against the applied
                ' connection.
                oTable.Location = oTable.Name 'считываем местоположение таблицы
            Next

            ' No ReportName check here, so a subreport parameter named @USER_ID is filled as well.
            For i = 0 To crReportDocument.DataDefinition.ParameterFields.Count - 1

                crPV.Clear()
                Select Case crReportDocument.DataDefinition.ParameterFields(i).Name
                    Case "@USER_ID"
                        ' Unlike the other routines, the user name is passed without trimming.
                        discretevalue.Value = gAppUserName
                        crPV.Add(discretevalue)
                        crReportDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(crPV)
                End Select
            Next

            ' The empty selection formula resets any filter left on Viewer by an earlier report.
            Viewer.SelectionFormula = ""
            Viewer.ReportSource = crReportDocument

            Exit Sub
        Catch ex As Exception
            ' Any exception is shown as full text and the routine ends without showing the report.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
End Namespace
