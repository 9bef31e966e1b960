' Builds Crystal Reports documents for passport warning lists, a single passport description, a
' currency operations certificate and a passport report, and sends each either to the shared
' report viewer or straight to a printer. Every method follows the same order: set the database
' logon from the global SQL settings, repoint each table, fill the named stored-procedure
' parameters it knows about, then hand the report to FrmReportViewer.Viewer or print it. The
' methods that take pTypePrint share its meaning: 0 shows the report in the viewer and 1 prints
' it. Errors inside the Try blocks are shown in a message box and are not rethrown.
Option Strict Off
Option Explicit On
Imports VELVATIX.GLOBAL
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Namespace VELVATIX
Partial Public Class FrmReportViewer
    Inherits System.Windows.Forms.Form

    Public Shared Sub Print_PS_TO_PEREOF_WARNING()
        Dim myReport As New PS_TO_PEREOF_WARNING
        Dim mySections As CrystalDecisions.CrystalReports.Engine.Sections
        Dim mySection As CrystalDecisions.CrystalReports.Engine.Section
        Dim myReportObject As ReportObject
        Dim myConnectionInfo As CrystalDecisions.Shared.ConnectionInfo
        Dim myParameterFields As CrystalDecisions.Shared.ParameterFields
        Dim myParameterField As CrystalDecisions.Shared.ParameterField
        Dim myValues As New CrystalDecisions.Shared.ParameterValues
        Dim myDiscreteValue As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim tableLogonInfo As CrystalDecisions.Shared.TableLogOnInfo
        Dim myTable As CrystalDecisions.CrystalReports.Engine.Table
        Dim i As Integer

        Dim err_code As String

        ' Logon is set once for the whole report here and again for each table in the loop below,
        ' both from the same global server, database and credentials.
        myReport.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)

        myConnectionInfo = New CrystalDecisions.Shared.ConnectionInfo()

        Try
            With myConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With

            tableLogonInfo = New CrystalDecisions.Shared.TableLogOnInfo

            ' Each table gets the shared connection info and has its Location reset to its bare
            ' name, so it is found in the database just logged on to.
            For Each myTable In myReport.Database.Tables
                tableLogonInfo = myTable.LogOnInfo
                tableLogonInfo.ConnectionInfo = myConnectionInfo

                myTable.ApplyLogOnInfo(tableLogonInfo)
                myTable.Location = myTable.Name
            Next

            For i = 0 To myReport.DataDefinition.ParameterFields.Count - 1

                ' The values collection is cleared on every pass, so each parameter receives only
                ' the single value added in that pass; names not matched keep whatever the report
                ' already holds.
                myValues.Clear()
                err_code = myReport.DataDefinition.ParameterFields(i).Name

                If err_code = "@USER_ID" Then
                    myDiscreteValue.Value = gAppUserName.Trim
                    myValues.Add(myDiscreteValue)
                    myReport.DataDefinition.ParameterFields(i).ApplyCurrentValues(myValues)
                End If
            Next

            ' The viewer is shared by all methods here, so its selection formula is blanked to
            ' drop one left by a report shown earlier.
            FrmReportViewer.Viewer.SelectionFormula = ""
            FrmReportViewer.Viewer.ReportSource = myReport

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the end-of-term warning list for the viewer, filling the user name and the warning
    ''' day count taken from the global intWarnDZIODays.
    ''' </summary>
    Public Shared Sub Print_PS_D_END_WARNING()
        Dim myReport As New PS_D_END_WARNING
        Dim mySections As CrystalDecisions.CrystalReports.Engine.Sections
        Dim mySection As CrystalDecisions.CrystalReports.Engine.Section
        Dim myReportObject As ReportObject
        Dim myConnectionInfo As CrystalDecisions.Shared.ConnectionInfo
        Dim myParameterFields As CrystalDecisions.Shared.ParameterFields
        Dim myParameterField As CrystalDecisions.Shared.ParameterField
        Dim myValues As New CrystalDecisions.Shared.ParameterValues
        Dim myDiscreteValue As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim tableLogonInfo As CrystalDecisions.Shared.TableLogOnInfo
        Dim myTable As CrystalDecisions.CrystalReports.Engine.Table
        Dim i As Integer

        Dim err_code As String

        myReport.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)

        myConnectionInfo = New CrystalDecisions.Shared.ConnectionInfo()

        Try
            With myConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With

            tableLogonInfo = New CrystalDecisions.Shared.TableLogOnInfo

            For Each myTable In myReport.Database.Tables
                tableLogonInfo = myTable.LogOnInfo
                tableLogonInfo.ConnectionInfo = myConnectionInfo

                myTable.ApplyLogOnInfo(tableLogonInfo)
                myTable.Location = myTable.Name
            Next

            For i = 0 To myReport.DataDefinition.ParameterFields.Count - 1

                myValues.Clear()
                ' Only parameters whose ReportName is blank are filled; parameters that belong to
                ' a subreport carry that subreport's name there and are skipped.
                If Len(myReport.DataDefinition.ParameterFields(i).ReportName.Trim) = 0 Then
                    err_code = myReport.DataDefinition.ParameterFields(i).Name

                    If err_code = "@USER_ID" Then
                        myDiscreteValue.Value = gAppUserName.Trim
                        myValues.Add(myDiscreteValue)
                        myReport.DataDefinition.ParameterFields(i).ApplyCurrentValues(myValues)
                    ElseIf err_code = "@DAYS_FOR_WARN" Then
                        myDiscreteValue.Value = intWarnDZIODays
                        myValues.Add(myDiscreteValue)
                        myReport.DataDefinition.ParameterFields(i).ApplyCurrentValues(myValues)
                    End If
                End If
            Next

            FrmReportViewer.Viewer.SelectionFormula = ""
            FrmReportViewer.Viewer.ReportSource = myReport

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the passport description for one resident and passport; both ids arrive as strings
    ''' and are converted with CInt.
    ''' </summary>
    Public Shared Sub Print_OPIS(ByVal pTypePrint As Integer, ByVal pRESIDENT_ID As String, ByVal pPS_ID As String)
        Dim myReport As New OPIS
        Dim mySections As CrystalDecisions.CrystalReports.Engine.Sections
        Dim mySection As CrystalDecisions.CrystalReports.Engine.Section
        Dim myReportObject As ReportObject
        Dim myConnectionInfo As CrystalDecisions.Shared.ConnectionInfo
        Dim myParameterFields As CrystalDecisions.Shared.ParameterFields
        Dim myParameterField As CrystalDecisions.Shared.ParameterField
        Dim myValues As New CrystalDecisions.Shared.ParameterValues
        Dim myDiscreteValue As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim tableLogonInfo As CrystalDecisions.Shared.TableLogOnInfo
        Dim myTable As CrystalDecisions.CrystalReports.Engine.Table
        Dim i As Integer

        Dim err_code As String

        myReport.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)

        ' Connection info is prepared before the Try here, so only the table and parameter steps
        ' are covered by the error handler.
        myConnectionInfo = New CrystalDecisions.Shared.ConnectionInfo()
        With myConnectionInfo
            .ServerName = gSQLServerName
            .DatabaseName = gDataBaseName
            .UserID = gSQLUserName
            .Password = gSQLUserPassword
        End With

        tableLogonInfo = New CrystalDecisions.Shared.TableLogOnInfo

        Try

            For Each myTable In myReport.Database.Tables
                tableLogonInfo = myTable.LogOnInfo
                tableLogonInfo.ConnectionInfo = myConnectionInfo

                myTable.ApplyLogOnInfo(tableLogonInfo)
                myTable.Location = myTable.Name
            Next

            For i = 0 To myReport.DataDefinition.ParameterFields.Count - 1

                myValues.Clear()
                err_code = myReport.DataDefinition.ParameterFields(i).Name

                If err_code = "@RESIDENT_ID" Then
                    ' A non-numeric id makes CInt throw; the exception is caught below and shown
                    ' as a message, so nothing is displayed or printed.
                    myDiscreteValue.Value = CInt(pRESIDENT_ID)
                    myValues.Add(myDiscreteValue)
                    myReport.DataDefinition.ParameterFields(i).ApplyCurrentValues(myValues)
                ElseIf err_code = "@PS_ID" Then
                    myDiscreteValue.Value = CInt(pPS_ID)
                    myValues.Add(myDiscreteValue)
                    myReport.DataDefinition.ParameterFields(i).ApplyCurrentValues(myValues)
                End If
            Next

            ' A pTypePrint value other than 0 or 1 matches no case, so the report is built but
            ' neither shown nor closed.
            Select Case pTypePrint
                Case 0
                    FrmReportViewer.Viewer.SelectionFormula = ""
                    FrmReportViewer.Viewer.ReportSource = myReport

                Case 1
                    ' Prints one copy, collated, over pages 1 to 9999, which covers the whole
                    ' report; the report is closed straight after because no viewer holds it.
                    myReport.PrintToPrinter(1, True, 1, 9999)
                    myReport.Close()

            End Select

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the currency operations certificate, choosing between two report classes by the flag
    ''' from DefPRIZ_138_For_SPR_VAL_OPR and adjusting sections by that flag, the registration
    ''' number and two global print options.
    ''' </summary>
    Public Shared Sub Print_SPR_VAL_OPR(ByVal pTypePrint As Integer, ByVal pSPR_ID As Integer, ByVal pRESIDENT_ID As Integer)
        Dim strRegNb As String = ""
        ' The registration number is read before the report is chosen; it is only used later to
        ' decide whether Section15 is shown.
        strRegNb = DefREGNB_For_SPR_VAL_OPR(pRESIDENT_ID, pSPR_ID)

        ' This conversion runs outside the Try, so a flag that CInt cannot convert throws to the
        ' caller instead of reaching the message box.
        Dim intGDE As Integer = CInt(DefPRIZ_138_For_SPR_VAL_OPR(pRESIDENT_ID, pSPR_ID))
        ' Declared As Object so either report class fits; with Option Strict Off every member used
        ' below, including Section7, Section9 and Section15, is resolved late at run time.
        Dim myReport As Object
        ' The integer is compared with string cases, which Option Strict Off converts: a flag of 1
        ' selects SPR_VAL_OPR_138I, 0 selects SPR_VAL_OPR, and any other value such as 2 shows an
        ' error and leaves.
        Select Case intGDE
            Case "0"
                myReport = New SPR_VAL_OPR
            Case "1"
                myReport = New SPR_VAL_OPR_138I
            Case Else
                MsgError("Ошибка при определении признака идентификации СВО по 138-И.", "Сообщение об ошибке")
                Exit Sub
        End Select


        Dim myConnectionInfo As ConnectionInfo
        Dim mySections As Sections
        Dim mySection As Section
        Dim myReportObject As ReportObject
        Dim myParameterFields As ParameterFields
        Dim myParameterField As ParameterField
        Dim myValues As New ParameterValues
        Dim myDiscreteValue As New ParameterDiscreteValue
        Dim tableLogonInfo As TableLogOnInfo
        Dim myTable As Table



        Dim i As Integer


        Dim err_code As Object

        myReport.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)

        myConnectionInfo = New ConnectionInfo()
        With myConnectionInfo
            .ServerName = gSQLServerName
            .DatabaseName = gDataBaseName
            .UserID = gSQLUserName
            .Password = gSQLUserPassword
        End With

        tableLogonInfo = New TableLogOnInfo

        Try


            For Each myTable In myReport.Database.Tables
                tableLogonInfo = myTable.LogOnInfo
                tableLogonInfo.ConnectionInfo = myConnectionInfo

                myTable.ApplyLogOnInfo(tableLogonInfo)
                myTable.Location = myTable.Name
            Next

            ' VBK_Open is always called for Subreport1, and for Subreport3 only in the 138I
            ' variant.
            VBK_Open("Subreport1", myReport)

            If intGDE = "1" Then
                VBK_Open("Subreport3", myReport)
            End If

            ' Section7 is shown only when blnPrint_Podpis_SPR_VO is set and hidden otherwise; this
            ' applies to both variants.
            If blnPrint_Podpis_SPR_VO = True Then
                myReport.Section7.SectionFormat.EnableSuppress = False
            Else
                myReport.Section7.SectionFormat.EnableSuppress = True
            End If

            ' Section9 and Section15 are set only for the 138I variant; for the plain variant
            ' their suppression stays as the report defines it.
            If intGDE = "1" Then
                If blnPrint_BankInfo_SPR_VO = True Then
                    myReport.Section9.SectionFormat.EnableSuppress = False
                Else
                    myReport.Section9.SectionFormat.EnableSuppress = True
                End If
                ' Section15 is shown only for that exact registration number string; any other
                ' value, including an empty one, hides it.
                If strRegNb = "3016/0000" Then
                    myReport.Section15.SectionFormat.EnableSuppress = False
                Else
                    myReport.Section15.SectionFormat.EnableSuppress = True
                End If
            End If


            For i = 0 To myReport.DataDefinition.ParameterFields.Count - 1

                myValues.Clear()
                ' err_code is an Object here, so the comparisons below are late-bound string
                ' comparisons under Option Strict Off.
                err_code = myReport.DataDefinition.ParameterFields.Item(i).Name

                If err_code = "@RESIDENT_ID" Then
                    myDiscreteValue.Value = pRESIDENT_ID
                    myValues.Add(myDiscreteValue)
                    myReport.DataDefinition.ParameterFields(i).ApplyCurrentValues(myValues)
                ElseIf err_code = "@SPR_ID" Then
                    myDiscreteValue.Value = pSPR_ID
                    myValues.Add(myDiscreteValue)
                    myReport.DataDefinition.ParameterFields(i).ApplyCurrentValues(myValues)
                End If
            Next


            ' Forces single-sided printing, set before either branch, so it also holds if the
            ' report is printed from the viewer.
            myReport.PrintOptions.PrinterDuplex = PrinterDuplex.Simplex

            Select Case pTypePrint
                Case 0
                    FrmReportViewer.Viewer.SelectionFormula = ""
                    FrmReportViewer.Viewer.ReportSource = myReport

                Case 1
                    myReport.PrintToPrinter(1, True, 1, 9999)

            End Select

            ' WaitFiveSeconds runs in both modes, but the report is closed only after direct
            ' printing; in viewer mode it stays open as the viewer's source.
            WaitFiveSeconds()
            If pTypePrint = 1 Then myReport.Close()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the passport report for a resident and bank, filtered by the caller's selection
    ''' formula; the user name is passed as given, without trimming.
    ''' </summary>
    Public Shared Sub Print_PS_OTCHET(ByVal pTypePrint As Integer, pSelectionFormula As String, ByVal pRESIDENT_ID As Integer, ByVal pBANK_ID As Integer)
        Dim myReport As New PS_OTCHET
        Dim mySections As CrystalDecisions.CrystalReports.Engine.Sections
        Dim mySection As CrystalDecisions.CrystalReports.Engine.Section
        Dim myReportObject As ReportObject
        Dim myConnectionInfo As CrystalDecisions.Shared.ConnectionInfo
        Dim myParameterFields As CrystalDecisions.Shared.ParameterFields
        Dim myParameterField As CrystalDecisions.Shared.ParameterField
        Dim myValues As New CrystalDecisions.Shared.ParameterValues
        Dim myDiscreteValue As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim tableLogonInfo As CrystalDecisions.Shared.TableLogOnInfo
        Dim myTable As CrystalDecisions.CrystalReports.Engine.Table
        Dim i As Integer

        Dim err_code As String

        myReport.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)

        myConnectionInfo = New CrystalDecisions.Shared.ConnectionInfo()

        Try
            With myConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With

            tableLogonInfo = New CrystalDecisions.Shared.TableLogOnInfo

            For Each myTable In myReport.Database.Tables
                tableLogonInfo = myTable.LogOnInfo
                tableLogonInfo.ConnectionInfo = myConnectionInfo

                myTable.ApplyLogOnInfo(tableLogonInfo)
                myTable.Location = myTable.Name
            Next

            For i = 0 To myReport.DataDefinition.ParameterFields.Count - 1

                myValues.Clear()
                err_code = myReport.DataDefinition.ParameterFields(i).Name

                If err_code = "@USER_ID" Then
                    myDiscreteValue.Value = gAppUserName
                    myValues.Add(myDiscreteValue)
                    myReport.DataDefinition.ParameterFields(i).ApplyCurrentValues(myValues)
                ElseIf err_code = "@RESIDENT_ID" Then
                    myDiscreteValue.Value = pRESIDENT_ID
                    myValues.Add(myDiscreteValue)
                    myReport.DataDefinition.ParameterFields(i).ApplyCurrentValues(myValues)
                ElseIf err_code = "@BANK_ID" Then
                    myDiscreteValue.Value = pBANK_ID
                    myValues.Add(myDiscreteValue)
                    myReport.DataDefinition.ParameterFields(i).ApplyCurrentValues(myValues)
                End If
            Next

            ' The selection formula goes to the viewer when the report is displayed, but onto the
            ' report itself when printing, because no viewer is involved then; any pTypePrint
            ' other than 0 or 1 does neither.
            Select Case pTypePrint
                Case 0
                    FrmReportViewer.Viewer.SelectionFormula = pSelectionFormula
                    FrmReportViewer.Viewer.ReportSource = myReport

                Case 1
                    myReport.RecordSelectionFormula = pSelectionFormula
                    myReport.PrintToPrinter(1, True, 1, 9999)
                    myReport.Close()

            End Select

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
End Namespace
