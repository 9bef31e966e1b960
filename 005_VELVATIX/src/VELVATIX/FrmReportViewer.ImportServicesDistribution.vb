' Builds the import-services distribution report, connects it to the database from the shared
' login globals, fills its parameters and heading text, and then shows it in the viewer or sends
' it to the printer. Control runs in one pass: pick the report class, log on every table, set the
' main-report parameters by name, set the heading formula, then dispatch on the print mode.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports VELVATIX.GLOBAL_HELPER
Imports VELVATIX.FrmOTCHET_RASPRED


Namespace VELVATIX
Partial Public Class FrmReportViewer
    Inherits System.Windows.Forms.Form



    Public Shared Sub Print_Raspred_IMPORT_USL(ByVal pTypePrint As Integer, ByVal pVidOplata_PD As Boolean)
        Dim objConnectionInfo As ConnectionInfo

        ' Declared as Object, so all report calls below are late-bound, which lets either report
        ' class share the same code.
        Dim LocalReport As Object
        ' The flag picks one of two report classes: True builds Raspred_IMPORT_USL and False
        ' builds Raspred_IMPORT_USL__PD_OPLATA.
        If (pVidOplata_PD = True) Then
            LocalReport = New VELVATIX.Raspred_IMPORT_USL
        Else
            LocalReport = New VELVATIX.Raspred_IMPORT_USL__PD_OPLATA
        End If

        Dim idx As Integer
        Dim ParameterValues As New CrystalDecisions.Shared.ParameterValues
        Dim CurrentParameterValue As New ParameterDiscreteValue

        LocalReport.SetDatabaseLogon([GLOBAL].gSQLUserName, [GLOBAL].gSQLUserPassword, _
                            [GLOBAL].gSQLServerName, [GLOBAL].gDataBaseName)

        objConnectionInfo = New ConnectionInfo

        Try
            With objConnectionInfo
                .ServerName = [GLOBAL].gSQLServerName
                .DatabaseName = [GLOBAL].gDataBaseName
                .UserID = [GLOBAL].gSQLUserName
                .Password = [GLOBAL].gSQLUserPassword
            End With

            Dim objLogonInfo As CrystalDecisions.Shared.TableLogOnInfo

            objLogonInfo = New TableLogOnInfo
            Dim objT As Object = LocalReport.Database.Tables

            ' Each table gets the same connection. Setting Location to the bare table name drops
            ' any qualifier stored in the report, so the table resolves in the configured
            ' database.
            For Each current_table As CrystalDecisions.CrystalReports.Engine.Table In objT

                objLogonInfo = current_table.LogOnInfo
                objLogonInfo.ConnectionInfo = objConnectionInfo
                current_table.ApplyLogOnInfo(objLogonInfo)
                current_table.Location = current_table.Name

            Next

            For idx = 0 To LocalReport.DataDefinition.ParameterFields.Count - 1
                ParameterValues.Clear()

                ' Only parameters with a blank ReportName are filled; these are the main report's
                ' own parameters, so subreport parameters are skipped. A parameter whose name
                ' matches no case gets no value here.
                If (Len(LocalReport.DataDefinition.ParameterFields.Item(idx).ReportName.Trim()) = 0) Then

                    Select Case LocalReport.DataDefinition.ParameterFields.Item(idx).Name
                        Case "@USER_ID"
                            CurrentParameterValue.Value = [GLOBAL].gAppUserName
                            ParameterValues.Add(CurrentParameterValue)
                            LocalReport.DataDefinition.ParameterFields(idx).ApplyCurrentValues(ParameterValues)
                        Case "@RESIDENT_ID"
                            CurrentParameterValue.Value = RESIDENT_ID
                            ParameterValues.Add(CurrentParameterValue)
                            LocalReport.DataDefinition.ParameterFields(idx).ApplyCurrentValues(ParameterValues)
                        Case "@DOG_ID"
                            CurrentParameterValue.Value = DOG_ID
                            ParameterValues.Add(CurrentParameterValue)
                            LocalReport.DataDefinition.ParameterFields(idx).ApplyCurrentValues(ParameterValues)

                        Case "@D_END_BEG"
                            ' An empty or all-space date string is passed as Nothing, so the
                            ' parameter gets no date. Otherwise the trimmed text is converted by
                            ' Common.FormatDateForCrystalReports.
                            If (DBEG.Trim().Length = 0) Then
                                CurrentParameterValue.Value = Nothing
                            Else
                                CurrentParameterValue.Value = Common.FormatDateForCrystalReports(DBEG.Trim())
                            End If
                            ParameterValues.Add(CurrentParameterValue)
                            LocalReport.DataDefinition.ParameterFields(idx).ApplyCurrentValues(ParameterValues)

                        Case "@D_END_END"

                            If (DEND.Trim().Length = 0) Then
                                CurrentParameterValue.Value = Nothing
                            Else
                                CurrentParameterValue.Value = Common.FormatDateForCrystalReports(DEND.Trim())
                            End If
                            ParameterValues.Add(CurrentParameterValue)
                            LocalReport.DataDefinition.ParameterFields(idx).ApplyCurrentValues(ParameterValues)

                        Case "@OST_NOTRASPRED"
                            CurrentParameterValue.Value = OST_NOTRASPRED
                            ParameterValues.Add(CurrentParameterValue)
                            LocalReport.DataDefinition.ParameterFields(idx).ApplyCurrentValues(ParameterValues)


                    End Select

                End If

            Next


            ' This default heading stays for any OST_NOTRASPRED value other than 0 or 1. For
            ' example, 1 gives "with remainder", 0 gives "without remainder", and 2 keeps "with
            ' and without remainder".
            LocalReport.DataDefinition.FormulaFields("Descr_Flags").Text = "'Распределение: с остатком и без остатка'"


            If (OST_NOTRASPRED = 1) Then
                LocalReport.DataDefinition.FormulaFields("Descr_Flags").Text = "'Распределение: с остатком'"
            End If

            If (OST_NOTRASPRED = 0) Then
                LocalReport.DataDefinition.FormulaFields("Descr_Flags").Text = "'Распределение: без остатка'"
            End If

            ' Mode 0 hands the report to the viewer and mode 1 prints it. Any other value builds
            ' the report and does nothing with it.
            Select Case pTypePrint
                Case 0   'просмотр отчёта 
                    Viewer.SelectionFormula = ""
                    Viewer.ReportSource = LocalReport

                Case 1   'печать на принтере 
                    ' Prints one collated copy of pages 1 through 9999, which in practice covers
                    ' every page.
                    LocalReport.PrintToPrinter(1, True, 1, 9999)
                Case Else

            End Select

        Catch ex As Exception
            ' The full exception text is shown to the user, and the Finally block still runs
            ' afterwards.
            MsgBox(ex.ToString())
        Finally
            ' Only the viewer keeps the report after this method returns.
            If (pTypePrint <> 0) Then
                ' The report is closed and disposed only when it was not handed to the viewer,
                ' because the viewer needs the open report to display it.
                LocalReport.Close()
                LocalReport.Dispose()
            End If
        End Try
    End Sub


End Class
End Namespace
