' Builds and outputs two Crystal Reports for export records: one on how service amounts were
' distributed, and one on deadline control. Each routine creates its report and points every table
' at the application's SQL Server database, using the shared login globals. It then walks the
' report's parameter definitions and fills the known ones from static fields of FrmOTCHET_RASPRED
' or FrmContrSrok. A print type of 0 hands the report to the shared Viewer and 1 sends it to the
' printer. The Finally block releases the report unless the Viewer now holds it.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports VELVATIX.TOSHARED
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Namespace VELVATIX
Partial Public Class FrmReportViewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pTypePrint 0 shows the report in Viewer and 1 prints it; any other value only builds the
    ''' report and then disposes of it. pVidPD_Oplata True selects the Raspred_EXPORT_USL layout,
    ''' and False selects Raspred_EXPORT_USL__OPLATA_PD.
    ''' </summary>
    Public Shared Sub Print_Raspred_EXPORT_USL(ByVal pTypePrint As Integer, ByVal pVidPD_Oplata As Boolean)
        'pVidPD_Oplata-основной договор ,так как вид по доп.соглашению может не совпадать со склада по основному договору
        Dim i As Integer
        Dim ParamFields As New ParameterValues
        Dim ParamField As New ParameterDiscreteValue
        ' Typed as Object because the report class is chosen at run time, so every member call on
        ' rep below is late bound and resolved only when it runs.
        Dim rep As Object
        If pVidPD_Oplata Then
            rep = New Raspred_EXPORT_USL()
        Else
            rep = New Raspred_EXPORT_USL__OPLATA_PD()
        End If

        ' Sets the login for the whole report; the per-table loop below still applies the same
        ' server, database and credentials to each table one by one.
        rep.SetDatabaseLogon(GLOBAL.gSQLUserName, GLOBAL.gSQLUserPassword, GLOBAL.gSQLServerName, GLOBAL.gDataBaseName)

        Dim myConnectionInfo As New ConnectionInfo()

        Try


            With myConnectionInfo
                .ServerName = GLOBAL.gSQLServerName
                .DatabaseName = GLOBAL.gDataBaseName
                .UserID = GLOBAL.gSQLUserName
                .Password = GLOBAL.gSQLUserPassword
            End With

            Dim myTableLogonInfo As New TableLogOnInfo()
            Dim myTables As Object = rep.Database.Tables
            Dim myTable As Table

            For Each myTable In myTables
                myTableLogonInfo = myTable.LogOnInfo
                myTableLogonInfo.ConnectionInfo = myConnectionInfo
                myTable.ApplyLogOnInfo(myTableLogonInfo)
                ' Setting Location to the table's own name makes the table resolve inside the
                ' database given in the connection info, not at the location saved in the report.
                myTable.Location = myTable.Name
            Next

            ' The same ParamField and ParamFields objects serve every parameter. ParamFields is
            ' cleared first, so each ApplyCurrentValues call gets only the single value set in
            ' that pass.
            For i = 0 To rep.DataDefinition.ParameterFields.Count - 1
                ParamFields.Clear()
                ' Only parameters with a blank ReportName are filled, which are those of the main
                ' report rather than a subreport. Names not listed in the Select Case are left
                ' untouched.
                If Len(rep.DataDefinition.ParameterFields.Item(i).ReportName.Trim) = 0 Then
                    Select Case rep.DataDefinition.ParameterFields.Item(i).Name
                        Case "@USER_ID"
                            ParamField.Value = GLOBAL.gAppUserName
                            ParamFields.Add(ParamField)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(ParamFields)
                        Case "@RESIDENT_ID"
                            ParamField.Value = FrmOTCHET_RASPRED.RESIDENT_ID
                            ParamFields.Add(ParamField)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(ParamFields)
                        Case "@DOG_ID"
                            ParamField.Value = FrmOTCHET_RASPRED.DOG_ID
                            ParamFields.Add(ParamField)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(ParamFields)
                        Case "@D_END_BEG"
                            ' A blank date string from the form is passed as Nothing instead of
                            ' being formatted; non-blank text is trimmed and then goes through
                            ' Common.FormatDateForCrystalReports.
                            If FrmOTCHET_RASPRED.DBEG.Trim.Length = 0 Then
                                ParamField.Value = Nothing
                            Else
                                ParamField.Value = Common.FormatDateForCrystalReports(FrmOTCHET_RASPRED.DBEG.Trim)
                            End If
                            ParamFields.Add(ParamField)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(ParamFields)
                        Case "@D_END_END"
                            If FrmOTCHET_RASPRED.DEND.Trim.Length = 0 Then
                                ParamField.Value = Nothing
                            Else
                                ParamField.Value = Common.FormatDateForCrystalReports(FrmOTCHET_RASPRED.DEND.Trim)
                            End If
                            ParamFields.Add(ParamField)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(ParamFields)
                        Case "@OST_NOTRASPRED"
                            ParamField.Value = FrmOTCHET_RASPRED.OST_NOTRASPRED
                            ParamFields.Add(ParamField)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(ParamFields)
                    End Select
                End If
            Next

            ' The caption defaults to covering both cases and is overwritten only when
            ' OST_NOTRASPRED is exactly 1 or 0; for example, a value of 2 leaves the default text.
            ' The single quotes make each text a string literal inside the Crystal formula.
            rep.DataDefinition.FormulaFields("Descr_Flags").Text = "'Распределение: с остатком и без остатка'"
            If FrmOTCHET_RASPRED.OST_NOTRASPRED = 1 Then
                rep.DataDefinition.FormulaFields("Descr_Flags").Text = "'Распределение: с остатком'"
            End If
            If FrmOTCHET_RASPRED.OST_NOTRASPRED = 0 Then
                rep.DataDefinition.FormulaFields("Descr_Flags").Text = "'Распределение: без остатка'"
            End If

            Select Case pTypePrint
                Case 0
                    ' Clears any selection formula left on the shared Viewer by a previous report,
                    ' so this report is shown without a leftover filter.
                    Viewer.SelectionFormula = ""
                    Viewer.ReportSource = rep
                Case 1
                    ' Prints one copy, collated, covering pages 1 through 9999.
                    rep.PrintToPrinter(1, True, 1, 9999)
            End Select

        Catch ex As Exception
            ' Any failure in logon, parameter setup or output is shown to the user as the full
            ' exception text and is not rethrown.
            MsgBox(ex.ToString())
        Finally
            ' This is a reference comparison. If the Viewer was given this report, it must stay
            ' open for display. Otherwise the report is closed and disposed here, whether it was
            ' printed, the print type was unknown, or an error came before the assignment.
            If Viewer.ReportSource IsNot rep Then
                rep.Close()
                rep.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as Print_Raspred_EXPORT_USL, but with a fixed report class, parameters
    ''' taken from FrmContrSrok, and a caller-supplied record filter in pSelectionFormula.
    ''' </summary>
    Public Shared Sub Print_Contr_Srok_EXPORT(ByVal pTypePrint As Integer, ByVal pSelectionFormula As String)
        Dim i As Integer
        Dim ParamFields As New ParameterValues
        Dim ParamField As New ParameterDiscreteValue
        Dim rep As New Contr_Srok_EXPORT()


        rep.SetDatabaseLogon(GLOBAL.gSQLUserName, GLOBAL.gSQLUserPassword, GLOBAL.gSQLServerName, GLOBAL.gDataBaseName)

        Dim myConnectionInfo As New ConnectionInfo()

        Try

            With myConnectionInfo
                .ServerName = GLOBAL.gSQLServerName
                .DatabaseName = GLOBAL.gDataBaseName
                .UserID = GLOBAL.gSQLUserName
                .Password = GLOBAL.gSQLUserPassword
            End With

            Dim myTableLogonInfo As New TableLogOnInfo()
            Dim myTables As Object = rep.Database.Tables
            Dim myTable As Table

            For Each myTable In myTables
                myTableLogonInfo = myTable.LogOnInfo
                myTableLogonInfo.ConnectionInfo = myConnectionInfo
                myTable.ApplyLogOnInfo(myTableLogonInfo)
                myTable.Location = myTable.Name
            Next

            For i = 0 To rep.DataDefinition.ParameterFields.Count - 1
                ParamFields.Clear()
                If Len(rep.DataDefinition.ParameterFields(i).ReportName.Trim) = 0 Then
                    Select Case rep.DataDefinition.ParameterFields(i).Name
                        Case "@USER_ID"
                            ParamField.Value = GLOBAL.gAppUserName
                            ParamFields.Add(ParamField)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(ParamFields)
                        Case "@RESIDENT_ID"
                            ParamField.Value = FrmContrSrok.RESIDENT_ID
                            ParamFields.Add(ParamField)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(ParamFields)
                        Case "@BANK_ID"
                            ParamField.Value = FrmContrSrok.BANK_ID
                            ParamFields.Add(ParamField)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(ParamFields)
                        Case "@PS_ID"
                            ParamField.Value = FrmContrSrok.PS_ID
                            ParamFields.Add(ParamField)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(ParamFields)
                        Case "@D_END_BEG"
                            ' An empty DBEG becomes Nothing; otherwise the trimmed text is
                            ' formatted for Crystal Reports, the same rule as for DEND below.
                            If FrmContrSrok.DBEG.Trim.Length = 0 Then
                                ParamField.Value = Nothing
                            Else
                                ParamField.Value = Common.FormatDateForCrystalReports(FrmContrSrok.DBEG.Trim)
                            End If
                            ParamFields.Add(ParamField)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(ParamFields)
                        Case "@D_END_END"
                            If FrmContrSrok.DEND.Trim.Length = 0 Then
                                ParamField.Value = Nothing
                            Else
                                ParamField.Value = Common.FormatDateForCrystalReports(FrmContrSrok.DEND.Trim)
                            End If
                            ParamFields.Add(ParamField)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(ParamFields)
                        Case "@FLAG_OPEN_PS"
                            '0-действие договора,1-вся партия открыта,2-все партии закрыты
                            ParamField.Value = FrmContrSrok.FLAG_OPEN_PS
                            ParamFields.Add(ParamField)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(ParamFields)
                        Case "@OST_NOTRASPRED"
                            ParamField.Value = FrmContrSrok.OST_NOTRASPRED
                            ParamFields.Add(ParamField)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(ParamFields)
                        ' Unlike the two range dates, DATE_END_SROK has no blank check and is
                        ' always passed through Common.FormatDateForCrystalReports.
                        Case "@DATE_END_SROK"
                            ParamField.Value = Common.FormatDateForCrystalReports(FrmContrSrok.DATE_END_SROK.Trim)
                            ParamFields.Add(ParamField)
                            rep.DataDefinition.ParameterFields(i).ApplyCurrentValues(ParamFields)
                    End Select
                End If
            Next

            Select Case pTypePrint
                Case 0
                    ' For display the filter is put on the Viewer; for printing it is set on the
                    ' report itself, because PrintToPrinter does not go through the Viewer.
                    Viewer.SelectionFormula = pSelectionFormula
                    Viewer.ReportSource = rep
                Case 1
                    rep.RecordSelectionFormula = pSelectionFormula
                    rep.PrintToPrinter(1, True, 1, 9999)
            End Select

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Same ownership rule as in Print_Raspred_EXPORT_USL: only a report not held by the
            ' Viewer is closed and disposed.
            If Viewer.ReportSource IsNot rep Then
                rep.Close()
                rep.Dispose()
            End If
        End Try
    End Sub



End Class
End Namespace
