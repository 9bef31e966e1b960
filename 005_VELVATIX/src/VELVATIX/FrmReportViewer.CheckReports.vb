Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace VELVATIX
Partial Public Class FrmReportViewer
    Inherits System.Windows.Forms.Form

#Region " CODE for Print Check "

    ''' <summary>
    ''' The compliance-check reports FrmCheck opens. Each takes the period, resident and passport
    ''' chosen on FrmCheck; pTypePrint 0 shows the report in Viewer and 1 prints it.
    ''' </summary>
    Public Shared Sub Print_Check_117_1_3(ByVal pTypePrint As Integer)
        ' Each public entry builds a fresh instance of one report type and passes it to
        ' Print_Check, so adding another check report only needs another two-line wrapper like
        ' these.
        Print_Check(pTypePrint, New Check_117_1_3)
    End Sub

    Public Shared Sub Print_Check_173_21_2(ByVal pTypePrint As Integer)
        Print_Check(pTypePrint, New Check_173_21_2)
    End Sub

    Public Shared Sub Print_Check_258_2_4_Export(ByVal pTypePrint As Integer)
        Print_Check(pTypePrint, New Check_258_2_4_EXPORT)
    End Sub

    Public Shared Sub Print_Check_258_2_4_Import(ByVal pTypePrint As Integer)
        Print_Check(pTypePrint, New Check_258_2_4_IMPORT)
    End Sub

    Public Shared Sub Print_Check_258_2_4_Uslugi(ByVal pTypePrint As Integer)
        Print_Check(pTypePrint, New Check_258_2_4_USLUGI)
    End Sub

    Public Shared Sub Print_Check_258_2_7(ByVal pTypePrint As Integer)
        Print_Check(pTypePrint, New Check_258_2_7)
    End Sub

    ''' <summary>
    ''' Same steps as Print_Viol_117_1_3, with the filters held in FrmCheck.
    ''' </summary>
    Private Shared Sub Print_Check(ByVal pTypePrint As Integer, ByVal CryRpt As ReportDocument)
        Dim myConnectionInfo As New ConnectionInfo
        Dim oPV As New ParameterValues
        Dim oDPV As New ParameterDiscreteValue
        Dim i As Integer

        ' This call sits outside the Try, so an exception raised here reaches the caller instead
        ' of the message box.
        CryRpt.SetDatabaseLogon([GLOBAL].gSQLUserName, [GLOBAL].gSQLUserPassword, [GLOBAL].gSQLServerName, [GLOBAL].gDataBaseName)

        Try
            With myConnectionInfo
                .ServerName = [GLOBAL].gSQLServerName
                .DatabaseName = [GLOBAL].gDataBaseName
                .UserID = [GLOBAL].gSQLUserName
                .Password = [GLOBAL].gSQLUserPassword
            End With
            Dim oLogoninfo As New TableLogOnInfo
            Dim oct As Table
            ' Every table gets the application's connection, and setting Location to the bare
            ' table name points it at the object of that name in the connected database rather
            ' than the location saved in the report.
            For Each oct In CryRpt.Database.Tables
                oLogoninfo = oct.LogOnInfo
                oLogoninfo.ConnectionInfo = myConnectionInfo
                oct.ApplyLogOnInfo(oLogoninfo)
                oct.Location = oct.Name
            Next

            ' Parameters are matched by exact name, and any parameter not listed below is left
            ' without a value.
            For i = 0 To CryRpt.DataDefinition.ParameterFields.Count - 1
                ' oPV and oDPV are reused for every parameter, so the list is cleared first to
                ' keep a parameter from receiving earlier values.
                oPV.Clear()
                ' An empty ReportName marks a main-report parameter, so subreport parameters are
                ' skipped.
                If Len(CryRpt.DataDefinition.ParameterFields(i).ReportName.Trim) = 0 Then
                    Select Case CryRpt.DataDefinition.ParameterFields(i).Name
                        Case "@USER_ID"
                            oDPV.Value = [GLOBAL].gAppUserName
                            oPV.Add(oDPV)
                            CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)
                        Case "@D_BEGIN"
                            ' The period bounds are passed straight from FrmCheck, without the
                            ' blank check or FormatDateForCrystalReports used for the contract
                            ' report dates.
                            oDPV.Value = FrmCheck.DBEG
                            oPV.Add(oDPV)
                            CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)
                        Case "@D_END"
                            oDPV.Value = FrmCheck.DEND
                            oPV.Add(oDPV)
                            CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)
                        Case "@RESIDENT_ID"
                            oDPV.Value = FrmCheck.Check_RESIDENT_ID
                            oPV.Add(oDPV)
                            CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)
                        Case "@PS_ID"
                            oDPV.Value = FrmCheck.Check_PS_ID
                            oPV.Add(oDPV)
                            CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)
                    End Select
                End If
            Next

            ' Values other than 0 and 1 build the report and then do nothing with it.
            Select Case pTypePrint
                Case Is = 0
                    ' Clearing the formula drops any selection left on the shared Viewer by an
                    ' earlier report.
                    Viewer.SelectionFormula = ""
                    ' Preview needs Viewer to have been created; if it is Nothing, the exception
                    ' goes to the message box below.
                    Viewer.ReportSource = CryRpt
                Case Is = 1
                    ' One collated copy of pages 1 to 9999.
                    CryRpt.PrintToPrinter(1, True, 1, 9999)
                    ' Unlike Print_SPR_CONFIRM, the report is closed at once, with no wait after
                    ' printing.
                    CryRpt.Close()
            End Select
        Catch ex As Exception
            ' Any error inside the Try is shown as the full exception text, and the caller is not
            ' told that the report failed.
            MsgBox(ex.ToString())
        End Try
    End Sub

#End Region

End Class
End Namespace
