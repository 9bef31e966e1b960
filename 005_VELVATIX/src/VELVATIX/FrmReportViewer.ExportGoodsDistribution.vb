' Builds one of two Crystal Reports documents, logs each of its tables onto the application's SQL
' Server, fills its main-report parameters from shared fields of FrmOTCHET_RASPRED, sets a heading
' formula, and then either shows it in the viewer or prints it. Those FrmOTCHET_RASPRED fields
' must be set before the call, because they are read directly. The method owns the report object
' until it is handed to FrmReportViewer.Viewer. On every other path, including an exception or an
' unknown print type, the Finally block closes and disposes it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Namespace VELVATIX
Partial Public Class FrmReportViewer
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pTypePrint 0 shows the report in the viewer, 1 prints it, and any other value only releases
    ''' it. pVidPD_Oplata True selects Raspred_EXPORT_TOV, and False selects
    ''' Raspred_EXPORT_TOV__OPLATA_PD.
    ''' </summary>
    Public Shared Sub Print_Raspred_EXPORT_TOV(ByVal pTypePrint As Integer, ByVal pVidPD_Oplata As Boolean)

        Dim myConnInfo As ConnectionInfo

        '----------------------------------------------------- 
        Dim rpt As Object
        If pVidPD_Oplata Then
            rpt = New Raspred_EXPORT_TOV
        Else
            rpt = New Raspred_EXPORT_TOV__OPLATA_PD
        End If

        '----------------------------------------------------- 
        Dim i As Integer        'объявляем переменные
        Dim paramToPass As New CrystalDecisions.Shared.ParameterValues() 'объявляем переменные
        Dim curParamFieldValue As New CrystalDecisions.Shared.ParameterDiscreteValue() 'объявляем переменные

        '-------------------------------------------------------
        rpt.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)
        '-------------------------------------------------------
        myConnInfo = New ConnectionInfo
        ' Stays False unless the viewer takes the report, so that Finally knows whether the report
        ' object may still be released.
        Dim rptShown As Boolean = False
        Try
            'Подключение к серверу
            '---------------------
            With myConnInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With
            '----------------------
            Dim myTables As Object
            Dim myTable As Table
            Dim myTableLogonInfo As TableLogOnInfo
            myTableLogonInfo = New TableLogOnInfo
            myTables = rpt.Database.Tables
            ' Each table gets the same server, database and credentials. Its Location is set to
            ' its own name, so it is read from the database it is now logged onto.
            For Each myTable In myTables
                myTableLogonInfo = myTable.LogOnInfo
                myTableLogonInfo.ConnectionInfo = myConnInfo
                myTable.ApplyLogOnInfo(myTableLogonInfo)
                myTable.Location = myTable.Name
            Next

            Dim my As Object
            With rpt
                For i = 0 To .DataDefinition.ParameterFields.Count - 1
                    paramToPass.Clear()
                    ' Only parameters with an empty ReportName are filled, which means subreport
                    ' parameters are skipped. The list is cleared on each pass so that every
                    ' parameter receives a single value. A name not matched below is left without
                    ' a value.
                    If Len(.DataDefinition.ParameterFields.Item(i).ReportName.Trim()) = 0 Then

                        my = .DataDefinition.ParameterFields.Item(i).Name

                        If my = "@USER_ID" Then
                            curParamFieldValue.Value = gAppUserName
                            paramToPass.Add(curParamFieldValue)
                            .DataDefinition.ParameterFields(i).ApplyCurrentValues(paramToPass)
                        ElseIf my = "@RESIDENT_ID" Then
                            curParamFieldValue.Value = FrmOTCHET_RASPRED.RESIDENT_ID
                            paramToPass.Add(curParamFieldValue)
                            .DataDefinition.ParameterFields(i).ApplyCurrentValues(paramToPass)
                        ElseIf my = "@DOG_ID" Then
                            curParamFieldValue.Value = FrmOTCHET_RASPRED.DOG_ID
                            paramToPass.Add(curParamFieldValue)
                            .DataDefinition.ParameterFields(i).ApplyCurrentValues(paramToPass)
                        ElseIf my = "@D_END_BEG" Then
                            ' A blank date is passed as Nothing, and a filled date is first
                            ' converted by FormatDateForCrystalReports. @D_END_END below follows
                            ' the same rule.
                            If FrmOTCHET_RASPRED.DBEG.Trim.Length = 0 Then
                                curParamFieldValue.Value = Nothing
                            Else
                                curParamFieldValue.Value = FormatDateForCrystalReports(FrmOTCHET_RASPRED.DBEG.Trim)
                            End If
                            paramToPass.Add(curParamFieldValue)
                            .DataDefinition.ParameterFields(i).ApplyCurrentValues(paramToPass)
                        ElseIf my = "@D_END_END" Then
                            If FrmOTCHET_RASPRED.DEND.Trim.Length = 0 Then
                                curParamFieldValue.Value = Nothing
                            Else
                                curParamFieldValue.Value = FormatDateForCrystalReports(FrmOTCHET_RASPRED.DEND.Trim)
                            End If
                            paramToPass.Add(curParamFieldValue)
                            .DataDefinition.ParameterFields(i).ApplyCurrentValues(paramToPass)
                        ElseIf my = "@OST_NOTRASPRED" Then
                            curParamFieldValue.Value = FrmOTCHET_RASPRED.OST_NOTRASPRED
                            paramToPass.Add(curParamFieldValue)
                            .DataDefinition.ParameterFields(i).ApplyCurrentValues(paramToPass)
                        End If
                    End If
                Next
            End With

            With rpt
                ' The text is in single quotes so that Crystal evaluates the formula as a string
                ' literal. OST_NOTRASPRED 1 or 0 replaces it, and any other value keeps this
                ' combined wording.
                .DataDefinition.FormulaFields.Item("Descr_Flags").Text = "'Распределение: с остатком и без остатка'"
                If FrmOTCHET_RASPRED.OST_NOTRASPRED = 1 Then
                    .DataDefinition.FormulaFields.Item("Descr_Flags").Text = "'Распределение: с остатком'"
                End If
                If FrmOTCHET_RASPRED.OST_NOTRASPRED = 0 Then
                    .DataDefinition.FormulaFields.Item("Descr_Flags").Text = "'Распределение: без остатка'"
                End If
            End With

            Select Case pTypePrint
                Case 0
                    FrmReportViewer.Viewer.SelectionFormula = ""
                    FrmReportViewer.Viewer.ReportSource = rpt
                    rptShown = True
                Case 1
                    ' Prints one copy, collated, from page 1 to page 9999, which covers every page
                    ' of any normal-sized report.
                    rpt.PrintToPrinter(1, True, 1, 9999)
                Case Else
                    ' Leaving here still runs Finally, so the unused report is released.
                    Exit Sub
            End Select
        Catch ex As Exception
            ' Shows the full exception text, and the report is then released in Finally because
            ' rptShown is still False.
            MsgBox(ex.ToString)
        Finally
            ' A report given to the viewer must stay open, since the viewer still reads from it.
            If Not rptShown Then
                rpt.Close()
                rpt.Dispose()
            End If
        End Try
    End Sub


End Class
End Namespace
