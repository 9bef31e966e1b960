' Builds and outputs two turnover reports, one fed by FrmDOGOVOR_OBOROT_CONTRACT and one by
' FrmDOGOVOR_OBOROT_CREDIT, as shared members of the report viewer form. Both routines run the
' same steps in the same order. Each creates the Crystal report and logs it on to the SQL Server
' named by the global g* settings. It then repoints every table at that connection and fills the
' stored parameters by name from the source form's shared fields. Next it writes caption formulas,
' and finally it either hands the report to the viewer or prints it. The report object is closed
' and disposed on every path except when the viewer has taken it.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Namespace VELVATIX
Partial Public Class FrmReportViewer
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' pTypePrint 0 shows the report in the viewer and 1 sends it to the printer. Any other value
    ''' fills the report and then disposes it with no output. pSelectionFormula is a Crystal record
    ''' selection formula, used in both modes. Errors after the logon step end in a message box and
    ''' are not passed to the caller.
    ''' </summary>
    Public Shared Sub Print_DOGOVOR_OBOROT_CONTRACT(ByVal pTypePrint As Integer, ByVal pSelectionFormula As String)
        Dim report As New DOGOVOR_OBOROT_CONTRACT
        Dim connectionInfo As New ConnectionInfo
        Dim i As Integer
        Dim paramValues As New ParameterValues
        ' One discrete value object is reused for every parameter. paramValues is cleared before
        ' each parameter, so each parameter receives exactly one value.
        Dim paramDVal As New ParameterDiscreteValue
        ' Never assigned. It is passed in place of a date when the matching filter string is
        ' blank.
        Dim nmy_clear As DBNull
        ' Set only when the viewer takes the report. The Finally block checks it and skips
        ' disposal so the displayed report stays usable.
        Dim shown As Boolean = False

        ' The Finally block below is not reached from here, so a logon failure closes and disposes
        ' the report itself before rethrowing. Unlike later errors, this one propagates to the
        ' caller.
        Try
            report.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)
        Catch
            report.Close()
            report.Dispose()
            Throw
        End Try

        ' **************************************************
        ' Передаем параметры в печатные формы 
        ' **************************************************
        Try

            ' Установка параметров для конкретного отчета

            With connectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With

            Dim CrTables As Tables
            CrTables = report.Database.Tables

            Dim CrLogOnInfo As New TableLogOnInfo

            Dim aTable As Table
            ' Each table's logon info is replaced with the shared connection, and its Location is
            ' reset to its own name. The report then reads from the configured server and database
            ' rather than those saved in the report file.
            For Each aTable In CrTables
                CrLogOnInfo = aTable.LogOnInfo
                CrLogOnInfo.ConnectionInfo = connectionInfo
                aTable.ApplyLogOnInfo(CrLogOnInfo)
                aTable.Location = aTable.Name
            Next

            With report.DataDefinition.ParameterFields

                ' Устанавливаем параметры
                For i = 0 To .Count - 1

                    ' Parameters whose names match no Case below are left untouched and keep
                    ' whatever value the report definition holds.
                    paramValues.Clear()

                    Select Case .Item(i).Name()

                        Case "@USER_ID"
                            paramDVal.Value = gAppUserName.Trim
                            paramValues.Add(paramDVal)
                            .Item(i).ApplyCurrentValues(paramValues)

                        Case "@RESIDENT_ID"
                            ' IDs and the counterparty kind are read straight from shared fields
                            ' of the filter form, so that form must have filled them before this
                            ' runs.
                            paramDVal.Value = FrmDOGOVOR_OBOROT_CONTRACT.RESIDENT_ID
                            paramValues.Add(paramDVal)
                            .Item(i).ApplyCurrentValues(paramValues)

                        Case "@PARTNER_ID"
                            paramDVal.Value = FrmDOGOVOR_OBOROT_CONTRACT.PARTNER_ID
                            paramValues.Add(paramDVal)
                            .Item(i).ApplyCurrentValues(paramValues)

                        Case "@VID_KONTR"
                            paramDVal.Value = FrmDOGOVOR_OBOROT_CONTRACT.VID_KONTR
                            paramValues.Add(paramDVal)
                            .Item(i).ApplyCurrentValues(paramValues)

                        Case "@DOG_ID"
                            paramDVal.Value = FrmDOGOVOR_OBOROT_CONTRACT.DOG_ID
                            paramValues.Add(paramDVal)
                            .Item(i).ApplyCurrentValues(paramValues)

                        Case "@D_END_BEG"
                            ' A blank bound passes nmy_clear so the date range stays open on that
                            ' side. Otherwise the trimmed text goes through
                            ' FormatDateForCrystalReports.
                            If FrmDOGOVOR_OBOROT_CONTRACT.DBEG.Trim.Length = 0 Then
                                paramDVal.Value = nmy_clear
                            Else
                                paramDVal.Value = FormatDateForCrystalReports(FrmDOGOVOR_OBOROT_CONTRACT.DBEG.Trim)
                            End If
                            paramValues.Add(paramDVal)
                            .Item(i).ApplyCurrentValues(paramValues)

                        Case "@D_END_END"
                            If FrmDOGOVOR_OBOROT_CONTRACT.DEND.Trim.Length = 0 Then
                                paramDVal.Value = nmy_clear
                            Else
                                paramDVal.Value = FormatDateForCrystalReports(FrmDOGOVOR_OBOROT_CONTRACT.DEND.Trim)
                            End If
                            paramValues.Add(paramDVal)
                            .Item(i).ApplyCurrentValues(paramValues)

                        Case "@D_CALC"
                            ' Unlike the range bounds, the calculation date has no blank check, so
                            ' DSOST must hold text that FormatDateForCrystalReports accepts.
                            paramDVal.Value = FormatDateForCrystalReports(FrmDOGOVOR_OBOROT_CONTRACT.DSOST.Trim)
                            paramValues.Add(paramDVal)
                            .Item(i).ApplyCurrentValues(paramValues)

                    End Select

                Next

            End With
            ' Устанавливаем текстовые поля

            report.DataDefinition.FormulaFields.Item("txtDATE_CALC").Text = "'Расчёты выполнены по состоянию на   " & FrmDOGOVOR_OBOROT_CONTRACT.DSOST.Trim & "'"
            ' Formula text is wrapped in single quotes so Crystal evaluates it as a string
            ' literal. Both bounds blank gives an empty caption, only DBEG gives "c DBEG", only
            ' DEND gives "по DEND", and both give "c DBEG по DEND".
            If FrmDOGOVOR_OBOROT_CONTRACT.DBEG.Trim.Length = 0 And FrmDOGOVOR_OBOROT_CONTRACT.DEND.Trim.Length = 0 Then
                report.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = ""
            ElseIf FrmDOGOVOR_OBOROT_CONTRACT.DBEG.Trim.Length > 0 And FrmDOGOVOR_OBOROT_CONTRACT.DEND.Trim.Length = 0 Then
                report.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  c   " & FrmDOGOVOR_OBOROT_CONTRACT.DBEG.Trim & "'"
            ElseIf FrmDOGOVOR_OBOROT_CONTRACT.DBEG.Trim.Length = 0 And FrmDOGOVOR_OBOROT_CONTRACT.DEND.Trim.Length > 0 Then
                report.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  по   " & FrmDOGOVOR_OBOROT_CONTRACT.DEND.Trim & "'"
            ElseIf FrmDOGOVOR_OBOROT_CONTRACT.DBEG.Trim.Length > 0 And FrmDOGOVOR_OBOROT_CONTRACT.DEND.Trim.Length > 0 Then
                report.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  c   " & FrmDOGOVOR_OBOROT_CONTRACT.DBEG.Trim & "  по   " & FrmDOGOVOR_OBOROT_CONTRACT.DEND.Trim & "'"
            End If
            ' The turnover code maps 1 to the zero-turnover label, 2 to positive and 3 to
            ' negative. Any other value, blank included, clears the caption.
            If FrmDOGOVOR_OBOROT_CONTRACT.SUM_OBOROT_CONTRACT.Trim = "1" Then
                report.DataDefinition.FormulaFields.Item("txtSUM_OBOROT").Text = "'Расчёт оборотов нулевой'"
            ElseIf FrmDOGOVOR_OBOROT_CONTRACT.SUM_OBOROT_CONTRACT.Trim = "2" Then
                report.DataDefinition.FormulaFields.Item("txtSUM_OBOROT").Text = "'Расчёт оборотов положительный'"
            ElseIf FrmDOGOVOR_OBOROT_CONTRACT.SUM_OBOROT_CONTRACT.Trim = "3" Then
                report.DataDefinition.FormulaFields.Item("txtSUM_OBOROT").Text = "'Расчёт оборотов отрицательный'"
            Else
                report.DataDefinition.FormulaFields.Item("txtSUM_OBOROT").Text = ""
            End If

            ' The selection formula goes to the viewer in mode 0 and onto the report itself in
            ' mode 1. Any other mode falls through to disposal.
            Select Case pTypePrint

                Case 0
                    ' The report must outlive this method while the viewer displays it, which is
                    ' why shown is set afterwards.
                    FrmReportViewer.Viewer.SelectionFormula = pSelectionFormula
                    FrmReportViewer.Viewer.ReportSource = report
                    shown = True

                Case 1
                    report.RecordSelectionFormula = pSelectionFormula
                    ' Prints one collated copy of pages 1 to 9999.
                    report.PrintToPrinter(CInt(1), True, CInt(1), CInt(9999))

            End Select

        Catch ex As Exception
            ' Shows the full exception text, stack trace included.
            MsgBox(ex.ToString)
        Finally
            ' Reached after printing, after an unknown mode and after an error. Only a report
            ' handed to the viewer is left open.
            If Not shown Then
                report.Close()
                report.Dispose()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Follows Print_DOGOVOR_OBOROT_CONTRACT step for step, but builds DOGOVOR_OBOROT_CREDIT and
    ''' takes every input from FrmDOGOVOR_OBOROT_CREDIT. The turnover code is read from
    ''' SUM_OBOROT_CREDIT. Modes, the selection formula and error handling behave the same.
    ''' </summary>
    Public Shared Sub Print_DOGOVOR_OBOROT_CREDIT(ByVal pTypePrint As Integer, ByVal pSelectionFormula As String)
        Dim report As New DOGOVOR_OBOROT_CREDIT
        Dim connectionInfo As New ConnectionInfo
        Dim i As Integer
        Dim paramValues As New ParameterValues
        Dim paramDVal As New ParameterDiscreteValue
        Dim nmy_clear As DBNull
        Dim shown As Boolean = False

        Try
            ' If logon fails, the report is disposed here and the exception reaches the caller.
            report.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)
        Catch
            report.Close()
            report.Dispose()
            Throw
        End Try

        ' **************************************************
        ' Передаем параметры в печатные формы 
        ' **************************************************
        Try

            ' Установка параметров для конкретного отчета

            With connectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With

            Dim CrTables As Tables
            CrTables = report.Database.Tables

            Dim CrLogOnInfo As New TableLogOnInfo

            Dim aTable As Table
            ' Without this loop the tables would keep the connection stored in the report file
            ' instead of the global server and database.
            For Each aTable In CrTables
                CrLogOnInfo = aTable.LogOnInfo
                CrLogOnInfo.ConnectionInfo = connectionInfo
                aTable.ApplyLogOnInfo(CrLogOnInfo)
                aTable.Location = aTable.Name
            Next

            With report.DataDefinition.ParameterFields

                ' Устанавливаем параметры
                For i = 0 To .Count - 1

                    ' Clearing first keeps values from the previous parameter out of this one.
                    paramValues.Clear()

                    Select Case .Item(i).Name()

                        Case "@USER_ID"
                            paramDVal.Value = gAppUserName.Trim
                            paramValues.Add(paramDVal)
                            .Item(i).ApplyCurrentValues(paramValues)

                        Case "@RESIDENT_ID"
                            ' These shared fields of FrmDOGOVOR_OBOROT_CREDIT must already be
                            ' filled when this is called.
                            paramDVal.Value = FrmDOGOVOR_OBOROT_CREDIT.RESIDENT_ID
                            paramValues.Add(paramDVal)
                            .Item(i).ApplyCurrentValues(paramValues)

                        Case "@PARTNER_ID"
                            paramDVal.Value = FrmDOGOVOR_OBOROT_CREDIT.PARTNER_ID
                            paramValues.Add(paramDVal)
                            .Item(i).ApplyCurrentValues(paramValues)

                        Case "@VID_KONTR"
                            paramDVal.Value = FrmDOGOVOR_OBOROT_CREDIT.VID_KONTR
                            paramValues.Add(paramDVal)
                            .Item(i).ApplyCurrentValues(paramValues)

                        Case "@DOG_ID"
                            paramDVal.Value = FrmDOGOVOR_OBOROT_CREDIT.DOG_ID
                            paramValues.Add(paramDVal)
                            .Item(i).ApplyCurrentValues(paramValues)

                        Case "@D_END_BEG"
                            ' An empty start bound sends nmy_clear instead of a formatted date.
                            If FrmDOGOVOR_OBOROT_CREDIT.DBEG.Trim.Length = 0 Then
                                paramDVal.Value = nmy_clear
                            Else
                                paramDVal.Value = FormatDateForCrystalReports(FrmDOGOVOR_OBOROT_CREDIT.DBEG.Trim)
                            End If
                            paramValues.Add(paramDVal)
                            .Item(i).ApplyCurrentValues(paramValues)

                        Case "@D_END_END"
                            If FrmDOGOVOR_OBOROT_CREDIT.DEND.Trim.Length = 0 Then
                                paramDVal.Value = nmy_clear
                            Else
                                paramDVal.Value = FormatDateForCrystalReports(FrmDOGOVOR_OBOROT_CREDIT.DEND.Trim)
                            End If
                            paramValues.Add(paramDVal)
                            .Item(i).ApplyCurrentValues(paramValues)

                        Case "@D_CALC"
                            ' DSOST is formatted unconditionally, so a blank calculation date
                            ' reaches FormatDateForCrystalReports as is.
                            paramDVal.Value = FormatDateForCrystalReports(FrmDOGOVOR_OBOROT_CREDIT.DSOST.Trim)
                            paramValues.Add(paramDVal)
                            .Item(i).ApplyCurrentValues(paramValues)

                    End Select

                Next

            End With
            ' Устанавливаем текстовые поля

            report.DataDefinition.FormulaFields.Item("txtDATE_CALC").Text = "'Расчёты выполнены по состоянию на   " & FrmDOGOVOR_OBOROT_CREDIT.DSOST.Trim & "'"
            ' Exactly one branch matches, because the four conditions cover every blank or filled
            ' pairing of DBEG and DEND.
            If FrmDOGOVOR_OBOROT_CREDIT.DBEG.Trim.Length = 0 And FrmDOGOVOR_OBOROT_CREDIT.DEND.Trim.Length = 0 Then
                report.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = ""
            ElseIf FrmDOGOVOR_OBOROT_CREDIT.DBEG.Trim.Length > 0 And FrmDOGOVOR_OBOROT_CREDIT.DEND.Trim.Length = 0 Then
                report.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  c   " & FrmDOGOVOR_OBOROT_CREDIT.DBEG.Trim & "'"
            ElseIf FrmDOGOVOR_OBOROT_CREDIT.DBEG.Trim.Length = 0 And FrmDOGOVOR_OBOROT_CREDIT.DEND.Trim.Length > 0 Then
                report.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  по   " & FrmDOGOVOR_OBOROT_CREDIT.DEND.Trim & "'"
            ElseIf FrmDOGOVOR_OBOROT_CREDIT.DBEG.Trim.Length > 0 And FrmDOGOVOR_OBOROT_CREDIT.DEND.Trim.Length > 0 Then
                report.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  c   " & FrmDOGOVOR_OBOROT_CREDIT.DBEG.Trim & "  по   " & FrmDOGOVOR_OBOROT_CREDIT.DEND.Trim & "'"
            End If
            ' Codes 1, 2 and 3 pick the zero, positive or negative label, and anything else leaves
            ' txtSUM_OBOROT empty.
            If FrmDOGOVOR_OBOROT_CREDIT.SUM_OBOROT_CREDIT.Trim = "1" Then
                report.DataDefinition.FormulaFields.Item("txtSUM_OBOROT").Text = "'Расчёт оборотов нулевой'"
            ElseIf FrmDOGOVOR_OBOROT_CREDIT.SUM_OBOROT_CREDIT.Trim = "2" Then
                report.DataDefinition.FormulaFields.Item("txtSUM_OBOROT").Text = "'Расчёт оборотов положительный'"
            ElseIf FrmDOGOVOR_OBOROT_CREDIT.SUM_OBOROT_CREDIT.Trim = "3" Then
                report.DataDefinition.FormulaFields.Item("txtSUM_OBOROT").Text = "'Расчёт оборотов отрицательный'"
            Else
                report.DataDefinition.FormulaFields.Item("txtSUM_OBOROT").Text = ""
            End If

            Select Case pTypePrint

                Case 0
                    FrmReportViewer.Viewer.SelectionFormula = pSelectionFormula
                    ' The viewer now holds the report, and shown stops the Finally block from
                    ' disposing it.
                    FrmReportViewer.Viewer.ReportSource = report
                    shown = True

                Case 1
                    report.RecordSelectionFormula = pSelectionFormula
                    ' Prints one collated copy of pages 1 to 9999 without showing the viewer.
                    report.PrintToPrinter(CInt(1), True, CInt(1), CInt(9999))

            End Select

        Catch ex As Exception
            ' The exception is swallowed after display, so the caller continues as if the call
            ' returned normally.
            MsgBox(ex.ToString)
        Finally
            ' Only an undisplayed report is released here. A displayed one stays attached to the
            ' viewer.
            If Not shown Then
                report.Close()
                report.Dispose()
            End If
        End Try

    End Sub
End Class
End Namespace
