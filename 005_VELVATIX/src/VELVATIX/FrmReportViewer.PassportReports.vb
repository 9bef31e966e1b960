' Builds Crystal Reports documents for a passport record and for a violations listing, then shows,
' prints or exports them depending on a mode integer. Each routine creates its report object, logs
' every table on to the server and database held in [GLOBAL], fills parameter values and then
' dispatches on the mode. The passport routines also toggle report sections from shared Boolean
' flags, and their mode 2 writes a file whose folder and name come from FrmStreamPrintPSandVBK.
' Print_Credit first asks DefPRIZ_138_For_PS which layout applies and forwards to
' Print_Credit_138I when the answer is "1". Errors raised inside each routine's main Try are
' reported in a message box rather than thrown to the caller.
Imports System.IO
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms

Namespace VELVATIX
    Partial Public Class FrmReportViewer
        Inherits System.Windows.Forms.Form

#Region "PS_Contract_138I - Печать договора по 138-И"
        ''' <summary>
        ''' TypePrint selects the output: 0 displays the report in the shared Viewer, 1 prints it
        ''' and 2 exports it to disk; any other value only logs on and fills parameters before the
        ''' report is closed.
        ''' </summary>
        Public Shared Sub Print_Contract_138I(ByVal TypePrint As Integer, ByVal pRESIDENT_ID As String, _
                                      ByVal pPS_ID As String, ByVal pN_PS As String)
            Dim strSelection As String
            ' strSelection is never changed after this, so the viewer and the report receive an
            ' empty selection formula in every mode.
            strSelection = ""
            Dim CryRpt As New PS_Contract_138I
            Dim myConnectionInfo As New CrystalDecisions.Shared.ConnectionInfo
            Dim oPV As New CrystalDecisions.Shared.ParameterValues
            Dim oDPV As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim i As Integer

            ' Logon is set twice: once on the report as a whole, and again per table in the loop
            ' below, where each table gets a ConnectionInfo built from the same [GLOBAL] values.
            CryRpt.SetDatabaseLogon([GLOBAL].gSQLUserName, [GLOBAL].gSQLUserPassword, [GLOBAL].gSQLServerName, [GLOBAL].gDataBaseName)

            With myConnectionInfo
                .ServerName = [GLOBAL].gSQLServerName
                .DatabaseName = [GLOBAL].gDataBaseName
                .UserID = [GLOBAL].gSQLUserName
                .Password = [GLOBAL].gSQLUserPassword
            End With
            Dim oLogoninfo As New CrystalDecisions.Shared.TableLogOnInfo
            Dim oct As CrystalDecisions.CrystalReports.Engine.Table
            Try
                For Each oct In CryRpt.Database.Tables
                    oLogoninfo = oct.LogOnInfo
                    oLogoninfo.ConnectionInfo = myConnectionInfo
                    oct.ApplyLogOnInfo(oLogoninfo)
                    ' Resetting Location to the bare table name makes each table resolve inside
                    ' the database named in the connection info instead of any location stored in
                    ' the report.
                    oct.Location = oct.Name
                Next
                ' The shared flag blnPrint_Podpis_PS decides whether Section19 is shown: true
                ' shows it, false suppresses it.
                If blnPrint_Podpis_PS = True Then
                    CryRpt.Section19.SectionFormat.EnableSuppress = False
                Else
                    CryRpt.Section19.SectionFormat.EnableSuppress = True
                End If

                ' VBK_Open is handed each subreport name together with this report before the
                ' parameters are filled; the contract layout passes three names, the two credit
                ' layouts four and six.
                VBK_Open("Subreport1", CryRpt)
                VBK_Open("Subreport2", CryRpt)
                VBK_Open("Subreport3", CryRpt)

                ' oPV and oDPV are reused for every parameter; clearing oPV at the top of each
                ' pass keeps the value of an earlier parameter from being applied again to the
                ' next one. Parameters whose names are not listed in the Select are left
                ' untouched.
                For i = 0 To CryRpt.DataDefinition.ParameterFields.Count - 1
                    oPV.Clear()
                    Select Case CryRpt.DataDefinition.ParameterFields(i).Name
                        Case "@RESIDENT_ID"
                            ' CInt converts the string id, so "42" becomes 42; a non-numeric or
                            ' empty id throws, and the outer Catch shows the exception text.
                            oDPV.Value = CInt(pRESIDENT_ID)
                            oPV.Add(oDPV)
                            CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)
                        Case "@PS_ID"
                            oDPV.Value = CInt(pPS_ID)
                            oPV.Add(oDPV)
                            CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)
                        Case "PRINT_GR31_N_DOPSOGL"
                            ' The report parameter takes the shared Boolean
                            ' blnPrint_GR31PS_N_DOPSOGL directly as its value.
                            oDPV.Value = blnPrint_GR31PS_N_DOPSOGL
                            oPV.Add(oDPV)
                            CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)
                    End Select

                Next
                CryRpt.PrintOptions.PrinterDuplex = CrystalDecisions.Shared.PrinterDuplex.Default
                ' In mode 0 the report stays open because the viewer still reads from it; the
                ' Finally block closes it only for the other modes.
                Select Case TypePrint
                    Case Is = 0
                        Viewer.SelectionFormula = strSelection
                        Viewer.ReportSource = CryRpt
                    Case Is = 1
                        CryRpt.RecordSelectionFormula = strSelection
                        ' Prints one collated copy of pages 1 through 9999 to the report's
                        ' printer.
                        CryRpt.PrintToPrinter(1, True, 1, 9999)
                    Case Is = 2
                        Dim strFileName As String
                        Dim iFormatType As Integer
                        strFileName = ""
                        ' Only a type of XLS, ignoring case and surrounding spaces, exports to
                        ' Excel; any other value, including an empty one, produces a Word
                        ' document.
                        If StreamPrintPSandVBKType.Trim.ToUpper = "XLS" Then
                            strFileName = ".xls"
                            iFormatType = ExportFormatType.Excel
                        Else
                            strFileName = ".doc"
                            iFormatType = ExportFormatType.WordForWindows
                        End If
                        CryRpt.RecordSelectionFormula = strSelection
                        Try
                            ' The target is Path, the literal PS, FileName and the extension
                            ' joined with no separator added, so Path "Out\" with FileName "7"
                            ' gives "Out\PS7.doc"; Path therefore has to carry its own trailing
                            ' separator.
                            CryRpt.ExportToDisk(iFormatType, FrmStreamPrintPSandVBK.Path & "PS" & FrmStreamPrintPSandVBK.FileName & strFileName)
                        Catch ex As Exception
                            Beep()
                            MsgBox("Недопустимый полный путь к DOC файлу. DOC файл не сформирован." & vbNewLine & _
                            "Возможно это проблема работы приложения под ОС Windows 98. ", vbOKOnly + vbExclamation, "")
                        End Try
                End Select
            Catch ex As Exception
                MsgBox(ex.ToString())
            Finally
                ' Closing only when the mode is not 0 releases the report after print and export
                ' runs while leaving a viewed report open.
                If TypePrint <> 0 Then CryRpt.Close()
            End Try
        End Sub
#End Region

#Region "PS_Credit - Печать кредитного договора"
        ''' <summary>
        ''' Chooses between two credit layouts: DefPRIZ_138_For_PS returning "0" keeps this
        ''' routine's own layout, "1" forwards every argument to Print_Credit_138I and returns, and
        ''' any other result shows an error and produces nothing.
        ''' </summary>
        Public Shared Sub Print_Credit(ByVal TypePrint As Integer, ByVal pRESIDENT_ID As String, _
                                      ByVal pPS_ID As String, ByVal pN_PS As String)
            Dim strSelection As String
            strSelection = ""


            'Determing. if this PS idenitify according 138-I law or no
            Dim strPriz_138U As String
            strPriz_138U = ""
            ' The field is reset to empty and then replaced by the function result; the Select
            ' below treats any result other than "0" or "1" as an error.
            strPriz_138U = DefPRIZ_138_For_PS(pRESIDENT_ID, pPS_ID)

            ' This check runs before the Try, so an exception from DefPRIZ_138_For_PS reaches the
            ' caller instead of a message box.
            Select Case strPriz_138U
                Case Is = "0"

                Case Is = "1"
                    Print_Credit_138I(TypePrint, pRESIDENT_ID, pPS_ID, pN_PS)
                    Exit Sub

                Case Else
                    Common.MsgError("Ошибка при определении признака идентификации ПС по 138-И.", "Сообщение об ошибке")
                    Exit Sub

            End Select

            Dim CryRpt As New PS_Credit
            Dim myConnectionInfo As New CrystalDecisions.Shared.ConnectionInfo
            Dim oPV As New CrystalDecisions.Shared.ParameterValues
            Dim oDPV As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim i As Integer

            CryRpt.SetDatabaseLogon([GLOBAL].gSQLUserName, [GLOBAL].gSQLUserPassword, [GLOBAL].gSQLServerName, [GLOBAL].gDataBaseName)

            With myConnectionInfo
                .ServerName = [GLOBAL].gSQLServerName
                .DatabaseName = [GLOBAL].gDataBaseName
                .UserID = [GLOBAL].gSQLUserName
                .Password = [GLOBAL].gSQLUserPassword
            End With
            Dim oLogoninfo As New CrystalDecisions.Shared.TableLogOnInfo
            Dim oct As CrystalDecisions.CrystalReports.Engine.Table
            Try
                For Each oct In CryRpt.Database.Tables
                    oLogoninfo = oct.LogOnInfo
                    oLogoninfo.ConnectionInfo = myConnectionInfo
                    oct.ApplyLogOnInfo(oLogoninfo)
                    oct.Location = oct.Name
                Next
                ' Section7 and Section23 are switched together by the same shared flag.
                If blnPrint_Podpis_PS = True Then
                    CryRpt.Section7.SectionFormat.EnableSuppress = False
                    CryRpt.Section23.SectionFormat.EnableSuppress = False
                Else
                    CryRpt.Section7.SectionFormat.EnableSuppress = True
                    CryRpt.Section23.SectionFormat.EnableSuppress = True
                End If

                'начиная с 0611-12026121 юрики платят за счет промежуточного счета.
                'А на бланке пустые строки для к.счета - в П О  оказывать их.
                If blnPrintPS_1713U = True Or pN_PS.Substring(0, 4) >= "0611" Then
                    CryRpt.Section8.SectionFormat.EnableSuppress = True
                    CryRpt.Section22.SectionFormat.EnableSuppress = False
                    CryRpt.Section13.SectionFormat.EnableSuppress = True
                    CryRpt.Section17.SectionFormat.EnableSuppress = False
                Else
                    CryRpt.Section8.SectionFormat.EnableSuppress = False
                    CryRpt.Section22.SectionFormat.EnableSuppress = True
                    CryRpt.Section13.SectionFormat.EnableSuppress = False
                    CryRpt.Section17.SectionFormat.EnableSuppress = True
                End If

                VBK_Open("Subreport1", CryRpt)
                VBK_Open("Subreport2", CryRpt)
                VBK_Open("Subreport3", CryRpt)
                VBK_Open("Subreport4", CryRpt)

                For i = 0 To CryRpt.DataDefinition.ParameterFields.Count - 1
                    oPV.Clear()
                    Select Case CryRpt.DataDefinition.ParameterFields(i).Name
                        Case "@RESIDENT_ID"
                            oDPV.Value = CInt(pRESIDENT_ID)
                            oPV.Add(oDPV)
                            CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)
                        Case "@PS_ID"
                            oDPV.Value = CInt(pPS_ID)
                            oPV.Add(oDPV)
                            CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)
                        ' @PR_FORM2 is fed the constant 1 here and in the 138-I credit layout.
                        Case "@PR_FORM2"
                            oDPV.Value = 1
                            oPV.Add(oDPV)
                            CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)


                        Case "PRINT_GR31_N_DOPSOGL"
                            oDPV.Value = blnPrint_GR31PS_N_DOPSOGL
                            oPV.Add(oDPV)
                            CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)
                    End Select

                Next
                CryRpt.PrintOptions.PrinterDuplex = CrystalDecisions.Shared.PrinterDuplex.Default
                ' Mode dispatch, export file naming and the closing rule are the same as in
                ' Print_Contract_138I.
                Select Case TypePrint
                    Case Is = 0
                        Viewer.SelectionFormula = strSelection
                        Viewer.ReportSource = CryRpt
                    Case Is = 1
                        CryRpt.RecordSelectionFormula = strSelection
                        CryRpt.PrintToPrinter(1, True, 1, 9999)
                    Case Is = 2
                        Dim strFileName As String
                        Dim iFormatType As Integer
                        strFileName = ""
                        If StreamPrintPSandVBKType.Trim.ToUpper = "XLS" Then
                            strFileName = ".xls"
                            iFormatType = ExportFormatType.Excel
                        Else
                            strFileName = ".doc"
                            iFormatType = ExportFormatType.WordForWindows
                        End If
                        CryRpt.RecordSelectionFormula = strSelection
                        Try
                            CryRpt.ExportToDisk(iFormatType, FrmStreamPrintPSandVBK.Path & "PS" & FrmStreamPrintPSandVBK.FileName & strFileName)
                        Catch ex As Exception
                            Beep()
                            MsgBox("Недопустимый полный путь к DOC файлу. DOC файл не сформирован." & vbNewLine & _
                            "Возможно это проблема работы приложения под ОС Windows 98. ", vbOKOnly + vbExclamation, "")
                        End Try
                End Select
            Catch ex As Exception
                MsgBox(ex.ToString())
            Finally
                If TypePrint <> 0 Then CryRpt.Close()
            End Try
        End Sub
#End Region

#Region "PS_Credit_138I - Печать кредитного договора по 138-И"
        Public Shared Sub Print_Credit_138I(ByVal TypePrint As Integer, ByVal pRESIDENT_ID As String, _
                                      ByVal pPS_ID As String, ByVal pN_PS As String)
            Dim strSelection As String
            strSelection = ""
            Dim CryRpt As New PS_Credit_138I
            Dim myConnectionInfo As New CrystalDecisions.Shared.ConnectionInfo
            Dim oPV As New CrystalDecisions.Shared.ParameterValues
            Dim oDPV As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim i As Integer

            CryRpt.SetDatabaseLogon([GLOBAL].gSQLUserName, [GLOBAL].gSQLUserPassword, [GLOBAL].gSQLServerName, [GLOBAL].gDataBaseName)

            With myConnectionInfo
                .ServerName = [GLOBAL].gSQLServerName
                .DatabaseName = [GLOBAL].gDataBaseName
                .UserID = [GLOBAL].gSQLUserName
                .Password = [GLOBAL].gSQLUserPassword
            End With
            Dim oLogoninfo As New CrystalDecisions.Shared.TableLogOnInfo
            Dim oct As CrystalDecisions.CrystalReports.Engine.Table
            Try
                For Each oct In CryRpt.Database.Tables
                    oLogoninfo = oct.LogOnInfo
                    oLogoninfo.ConnectionInfo = myConnectionInfo
                    oct.ApplyLogOnInfo(oLogoninfo)
                    oct.Location = oct.Name
                Next
                If blnPrint_Podpis_PS = True Then
                    CryRpt.Section19.SectionFormat.EnableSuppress = False
                Else
                    CryRpt.Section19.SectionFormat.EnableSuppress = True
                End If

                VBK_Open("Subreport1", CryRpt)
                VBK_Open("Subreport2", CryRpt)
                VBK_Open("Subreport3", CryRpt)
                VBK_Open("Subreport4", CryRpt)
                VBK_Open("Subreport5", CryRpt)
                VBK_Open("Subreport6", CryRpt)

                For i = 0 To CryRpt.DataDefinition.ParameterFields.Count - 1
                    oPV.Clear()
                    Select Case CryRpt.DataDefinition.ParameterFields(i).Name
                        Case "@RESIDENT_ID"
                            oDPV.Value = CInt(pRESIDENT_ID)
                            oPV.Add(oDPV)
                            CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)
                        Case "@PS_ID"
                            oDPV.Value = CInt(pPS_ID)
                            oPV.Add(oDPV)
                            CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)
                        Case "@PR_FORM2"
                            oDPV.Value = 1
                            oPV.Add(oDPV)
                            CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)


                        Case "PRINT_GR31_N_DOPSOGL"
                            oDPV.Value = blnPrint_GR31PS_N_DOPSOGL
                            oPV.Add(oDPV)
                            CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)
                    End Select

                Next
                CryRpt.PrintOptions.PrinterDuplex = CrystalDecisions.Shared.PrinterDuplex.Default
                Select Case TypePrint
                    Case Is = 0
                        Viewer.SelectionFormula = strSelection
                        Viewer.ReportSource = CryRpt
                    Case Is = 1
                        CryRpt.RecordSelectionFormula = strSelection
                        CryRpt.PrintToPrinter(1, True, 1, 9999)
                    Case Is = 2
                        Dim strFileName As String
                        Dim iFormatType As Integer
                        strFileName = ""
                        If StreamPrintPSandVBKType.Trim.ToUpper = "XLS" Then
                            strFileName = ".xls"
                            iFormatType = ExportFormatType.Excel
                        Else
                            strFileName = ".doc"
                            iFormatType = ExportFormatType.WordForWindows
                        End If
                        CryRpt.RecordSelectionFormula = strSelection
                        Try
                            CryRpt.ExportToDisk(iFormatType, FrmStreamPrintPSandVBK.Path & "PS" & FrmStreamPrintPSandVBK.FileName & strFileName)
                        Catch ex As Exception
                            Beep()
                            MsgBox("Недопустимый полный путь к DOC файлу. DOC файл не сформирован." & vbNewLine & _
                            "Возможно это проблема работы приложения под ОС Windows 98. ", vbOKOnly + vbExclamation, "")
                        End Try
                End Select
            Catch ex As Exception
                MsgBox(ex.ToString())
            Finally
                If TypePrint <> 0 Then CryRpt.Close()
            End Try
        End Sub
#End Region

        ''' <summary>
        ''' Parameters and the period dates come from shared values on FrmViol rather than from
        ''' arguments; pTypePrint 0 shows the report in Viewer, 1 prints and closes it, and any
        ''' other value leaves it filled but neither shown nor closed.
        ''' </summary>
        Public Shared Sub Print_Viol_117_1_3(ByVal pTypePrint As Integer)
            Dim CryRpt As New Viol_117_1_3
            Dim myConnectionInfo As New CrystalDecisions.Shared.ConnectionInfo
            Dim oPV As New CrystalDecisions.Shared.ParameterValues
            Dim oDPV As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim i As Integer

            ' Unlike the passport routines, this logon call sits outside the Try, so a failure
            ' here is not caught locally.
            CryRpt.SetDatabaseLogon([GLOBAL].gSQLUserName, [GLOBAL].gSQLUserPassword, [GLOBAL].gSQLServerName, [GLOBAL].gDataBaseName)

            Try
                With myConnectionInfo
                    .ServerName = [GLOBAL].gSQLServerName
                    .DatabaseName = [GLOBAL].gDataBaseName
                    .UserID = [GLOBAL].gSQLUserName
                    .Password = [GLOBAL].gSQLUserPassword
                End With
                Dim oLogoninfo As New CrystalDecisions.Shared.TableLogOnInfo
                Dim oct As CrystalDecisions.CrystalReports.Engine.Table
                For Each oct In CryRpt.Database.Tables
                    oLogoninfo = oct.LogOnInfo
                    oLogoninfo.ConnectionInfo = myConnectionInfo
                    oct.ApplyLogOnInfo(oLogoninfo)
                    oct.Location = oct.Name
                Next


                For i = 0 To CryRpt.DataDefinition.ParameterFields.Count - 1
                    oPV.Clear()
                    ' A parameter whose ReportName is empty belongs to the main report; subreport
                    ' parameters with the same names are skipped, so only the main report's copies
                    ' receive these values.
                    If Len(CryRpt.DataDefinition.ParameterFields(i).ReportName.Trim) = 0 Then
                        Select Case CryRpt.DataDefinition.ParameterFields(i).Name
                            Case "@USER_ID"
                                ' @USER_ID receives the application user name from [GLOBAL], not
                                ' the SQL login.
                                oDPV.Value = [GLOBAL].gAppUserName
                                oPV.Add(oDPV)
                                CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)

                            Case "@D_BEGIN"
                                ' @D_BEGIN and @D_END receive the period bounds held on FrmViol,
                                ' which must be set before this routine runs.
                                oDPV.Value = FrmViol.DBEG
                                oPV.Add(oDPV)
                                CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)
                            Case "@D_END"
                                oDPV.Value = FrmViol.DEND
                                oPV.Add(oDPV)
                                CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)

                            Case "@RESIDENT_ID"
                                oDPV.Value = FrmViol.Viol_RESIDENT_ID
                                oPV.Add(oDPV)
                                CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)
                            Case "@PS_ID"
                                oDPV.Value = FrmViol.Viol_PS_ID
                                oPV.Add(oDPV)
                                CryRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(oPV)

                        End Select
                    End If
                Next
                ' Formula text is a Crystal expression, so each date is wrapped in single quotes
                ' to make a string literal in day.month.year form with two-digit day and month.
                CryRpt.DataDefinition.FormulaFields("DATE_S").Text = "'" + Format(FrmViol.DBEG, "dd.MM.yyyy") + "'"
                CryRpt.DataDefinition.FormulaFields("DATE_PO").Text = "'" + Format(FrmViol.DEND, "dd.MM.yyyy") + "'"
                Select Case pTypePrint
                    Case Is = 0
                        ' The selection formula is cleared so that a filter left on the shared
                        ' Viewer by an earlier report is replaced.
                        Viewer.SelectionFormula = ""
                        Viewer.ReportSource = CryRpt
                    Case Is = 1
                        ' Only the printing path closes the report here; there is no Finally, so
                        ' an exception during printing leaves it open.
                        CryRpt.PrintToPrinter(1, True, 1, 9999)
                        CryRpt.Close()
                End Select
            Catch ex As Exception
                MsgBox(ex.ToString())
            End Try
        End Sub

    End Class
End Namespace
