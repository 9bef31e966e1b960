' Each routine here builds one typed Crystal Reports document, points every table at the server
' and database held in the global connection settings, fills the report's parameters by name, and
' then shows the report in the shared Viewer, prints it or exports it. The steps run in a set
' order: logon first, then subreport handling and section visibility, then parameters, then
' output. Shared state comes from the global credentials, the global print flags, the Viewer and
' the shared members of FrmStreamPrintSPR_CONFIRM. A report handed to the Viewer is left open, and
' the other output paths close it.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace VELVATIX
Partial Public Class FrmReportViewer
    Inherits System.Windows.Forms.Form

    'ОБЩИЕ ПЕРЕМЕННЫЕ


    '' Печать справок о статусе счета плательщика (СП № )
    Public Shared Sub Print_SPR_CONFIRM_STREAM_138I(ByVal pTypePrint As Integer, ByRef pOrient As String)

        ' pTypePrint 0 shows the report in the Viewer, 1 prints it and 2 exports it to a file. All
        ' parameter values and the export target come from shared members of
        ' FrmStreamPrintSPR_CONFIRM, so that form must be filled in before this is called.
        Dim repClass As SPR_CONFIRM_STREAM_138I
        repClass = New SPR_CONFIRM_STREAM_138I
        Dim SelectionFormulaValue As String

        Dim no_value As Object
        Dim param1 As ParameterDiscreteValue
        Dim sParamValues As ParameterValues
        Dim iFlag As Integer
        Dim i As Integer
        Dim sParamName As String
        Dim crLogonInfo As CrystalDecisions.Shared.TableLogOnInfo
        Dim cn As CrystalDecisions.Shared.ConnectionInfo
        Dim currTable As CrystalDecisions.CrystalReports.Engine.Table
        Dim tabTableObject As Object
        Dim ExportFormatType As Integer
        Dim sString As String

        sParamValues = New ParameterValues
        param1 = New ParameterDiscreteValue

        ' The report-wide logon is set first. The loop below then applies the same server,
        ' database and credentials to each table, so every table in the report uses one
        ' connection.
        repClass.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)
        cn = New ConnectionInfo
        With cn
            .ServerName = gSQLServerName
            .DatabaseName = gDataBaseName
            .UserID = gSQLUserName
            .Password = gSQLUserPassword
        End With
        ' This object is replaced in the loop by each table's own LogOnInfo. Only its
        ' ConnectionInfo is swapped, so the table's other logon settings stay as they are.
        crLogonInfo = New CrystalDecisions.Shared.TableLogOnInfo

        Try
            ' loop through and set connection info
            ' for each table in the report
            tabTableObject = repClass.Database.Tables
            For Each currTable In tabTableObject
                crLogonInfo = currTable.LogOnInfo
                crLogonInfo.ConnectionInfo = cn
                currTable.ApplyLogOnInfo(crLogonInfo)
                ' Setting Location to the bare table name drops any server- or database-qualified
                ' path stored in the report. The table is then found inside the database given in
                ' cn.
                currTable.Location = currTable.Name
            Next
            ' VBK_Open receives the report as an Object by reference, together with the subreport
            ' name "Subreport3". The object that comes back is cast to SPR_CONFIRM_STREAM_138I. If
            ' it is any other type, the CType throws and the outer Catch shows the exception.
            Dim no_valueX As Object = repClass
            VBK_Open("Subreport3", no_valueX)
            repClass = CType(no_valueX, SPR_CONFIRM_STREAM_138I)

            ' Section24 is shown only when blnPrint_Podpis_SPR_PD is True, and Section25 only when
            ' blnPrint_BankInfo_SPR_PD is True. Both global flags must be set before the call.
            If blnPrint_Podpis_SPR_PD = True Then
                repClass.Section24.SectionFormat.EnableSuppress = False
            Else
                repClass.Section24.SectionFormat.EnableSuppress = True
            End If

            If blnPrint_BankInfo_SPR_PD = True Then
                repClass.Section25.SectionFormat.EnableSuppress = False
            Else
                repClass.Section25.SectionFormat.EnableSuppress = True
            End If

            ' Parameters are matched by exact name, and fields not listed keep whatever values the
            ' report already holds. sParamValues is cleared on each pass while the single param1
            ' object is reused, so each matched field receives exactly one discrete value: the one
            ' just assigned.
            For iFlag = 0 To repClass.DataDefinition.ParameterFields.Count - 1
                sParamValues.Clear()
                sParamName = repClass.DataDefinition.ParameterFields(iFlag).Name
                If sParamName = "@RESIDENT_ID" Then
                    param1.Value = FrmStreamPrintSPR_CONFIRM.RESIDENT_ID
                    sParamValues.Add(param1)
                    repClass.DataDefinition.ParameterFields(iFlag).ApplyCurrentValues(sParamValues)
                ElseIf sParamName = "@BANK_ID" Then
                    param1.Value = FrmStreamPrintSPR_CONFIRM.BANK_ID
                    sParamValues.Add(param1)
                    repClass.DataDefinition.ParameterFields(iFlag).ApplyCurrentValues(sParamValues)
                ElseIf sParamName = "@PS_ID" Then
                    param1.Value = FrmStreamPrintSPR_CONFIRM.PS_ID
                    sParamValues.Add(param1)
                    repClass.DataDefinition.ParameterFields(iFlag).ApplyCurrentValues(sParamValues)
                ElseIf sParamName = "@D_PRED_C" Then
                    ' A date string that is blank after trimming passes no_value, which is never
                    ' assigned and so is Nothing. For example, " " trims to length 0. Any other
                    ' text is trimmed and converted by FormatDateForCrystalReports. The same rule
                    ' holds for D_PRED_PO, D_DOC_C and D_DOC_PO.
                    If FrmStreamPrintSPR_CONFIRM.D_PRED_C.Trim.Length = 0 Then
                        param1.Value = no_value
                    Else
                        param1.Value = FormatDateForCrystalReports(FrmStreamPrintSPR_CONFIRM.D_PRED_C.Trim)
                    End If
                    sParamValues.Add(param1)
                    repClass.DataDefinition.ParameterFields(iFlag).ApplyCurrentValues(sParamValues)

                ElseIf sParamName = "@D_PRED_PO" Then
                    If FrmStreamPrintSPR_CONFIRM.D_PRED_PO.Trim.Length = 0 Then
                        param1.Value = no_value
                    Else
                        param1.Value = FormatDateForCrystalReports(FrmStreamPrintSPR_CONFIRM.D_PRED_PO.Trim)
                    End If
                    sParamValues.Add(param1)
                    repClass.DataDefinition.ParameterFields(iFlag).ApplyCurrentValues(sParamValues)
                ElseIf sParamName = "@D_DOC_C" Then
                    If FrmStreamPrintSPR_CONFIRM.D_DOC_C.Trim.Length = 0 Then
                        param1.Value = no_value
                    Else
                        param1.Value = FormatDateForCrystalReports(FrmStreamPrintSPR_CONFIRM.D_DOC_C.Trim)
                    End If
                    sParamValues.Add(param1)
                    repClass.DataDefinition.ParameterFields(iFlag).ApplyCurrentValues(sParamValues)
                ElseIf sParamName = "@D_DOC_PO" Then
                    If FrmStreamPrintSPR_CONFIRM.D_DOC_PO.Trim.Length = 0 Then
                        param1.Value = no_value
                    Else
                        param1.Value = FormatDateForCrystalReports(FrmStreamPrintSPR_CONFIRM.D_DOC_PO.Trim)
                    End If
                    sParamValues.Add(param1)
                    repClass.DataDefinition.ParameterFields(iFlag).ApplyCurrentValues(sParamValues)
                ElseIf sParamName = "@FLAG_PROJECT" Then
                    param1.Value = FrmStreamPrintSPR_CONFIRM.FLAG_PROJECT
                    sParamValues.Add(param1)
                    repClass.DataDefinition.ParameterFields(iFlag).ApplyCurrentValues(sParamValues)
                ElseIf sParamName = "@PRIZ_138" Then
                    ' @PRIZ_138 is always the string "1" in this routine, whatever the form holds.
                    param1.Value = "1"
                    sParamValues.Add(param1)
                    repClass.DataDefinition.ParameterFields(iFlag).ApplyCurrentValues(sParamValues)
                End If

            Next iFlag

            ' Duplex is forced to simplex before any output branch runs.
            repClass.PrintOptions.PrinterDuplex = PrinterDuplex.Simplex

            ' The record selection is cleared on both the report and the Viewer, so only the
            ' parameter values limit the data.
            repClass.RecordSelectionFormula = ""
            Select Case pTypePrint
                Case 0
                    Viewer.SelectionFormula = ""
                    Viewer.ReportSource = repClass
                Case 1
                    ' The arguments ask for one copy, collated, from page 1 to page 9999. This
                    ' covers the whole report for any report up to 9999 pages.
                    repClass.PrintToPrinter(1, True, 1, 9999)
                Case 2
                    ' FileType is trimmed and upper-cased before the comparison, so "pdf " selects
                    ' PDF. Every other value, including "DOC" and an empty string, exports as
                    ' Word.
                    sString = FrmStreamPrintSPR_CONFIRM.FileType.Trim.ToUpper
                    If sString = "PDF" Then
                        ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                    ElseIf sString = "DOC" Then
                        ExportFormatType = CrystalDecisions.Shared.ExportFormatType.WordForWindows
                    Else
                        ExportFormatType = CrystalDecisions.Shared.ExportFormatType.WordForWindows
                    End If
                    Try
                        ' The target is Path and FileName joined with nothing between them, so
                        ' Path must already end with a separator. On failure, an error box names
                        ' the file and Exit Sub skips WaitFiveSeconds. The Finally block still
                        ' closes the report because pTypePrint is 2.
                        repClass.ExportToDisk(ExportFormatType, FrmStreamPrintSPR_CONFIRM.Path & FrmStreamPrintSPR_CONFIRM.FileName)
                    Catch ex As Exception
                        Beep()
                        Common.MsgError("Ощибка при формировании файла потоковой печати Справок о ПД: " & ControlChars.NewLine & FrmStreamPrintSPR_CONFIRM.Path & FrmStreamPrintSPR_CONFIRM.FileName & ControlChars.NewLine & ex.Message.ToString, "Сообщение об ошибке")
                        Exit Sub
                    End Try
            End Select
            ' This wait runs after every branch that did not fail. That includes Viewer display
            ' and any pTypePrint outside 0 to 2, which otherwise does nothing.
            Call Common.WaitFiveSeconds()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' The report stays open when it was given to the Viewer (0), because the Viewer still
            ' reads from it. It is closed after printing, after export, and for any other code.
            If pTypePrint <> 0 Then repClass.Close()
        End Try
    End Sub

    '' Разрешение к проведению
    Public Shared Sub Print_RAZRESH_OTCHET()

        ' This report is always shown in the Viewer. The only parameter it fills is @USER_ID,
        ' taken from gAppUserName.
        Dim repClass As RAZRESH_OTCHET
        repClass = New RAZRESH_OTCHET

        Dim no_value As Object
        Dim param1 As ParameterDiscreteValue
        Dim sParamValues As ParameterValues
        Dim iFlag As Integer
        Dim i As Integer
        Dim sParamName As String
        Dim crLogonInfo As CrystalDecisions.Shared.TableLogOnInfo
        Dim cn As CrystalDecisions.Shared.ConnectionInfo
        Dim currTable As CrystalDecisions.CrystalReports.Engine.Table
        Dim tabTableObject As Object

        sParamValues = New ParameterValues
        param1 = New ParameterDiscreteValue

        ' The logon sequence is the same as in Print_SPR_CONFIRM_STREAM_138I, except that the
        ' ConnectionInfo setup here sits inside the Try. An exception there is therefore reported
        ' by MsgBox rather than propagating to the caller.
        repClass.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)
        cn = New ConnectionInfo

        Try
            With cn
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With

            crLogonInfo = New CrystalDecisions.Shared.TableLogOnInfo
            ' loop through and set connection info
            ' for each table in the report
            tabTableObject = repClass.Database.Tables
            For Each currTable In tabTableObject
                crLogonInfo = currTable.LogOnInfo
                crLogonInfo.ConnectionInfo = cn
                currTable.ApplyLogOnInfo(crLogonInfo)
                currTable.Location = currTable.Name
            Next

            For iFlag = 0 To repClass.DataDefinition.ParameterFields.Count - 1
                sParamValues.Clear()
                ' Only parameters whose ReportName is empty are considered; in Crystal Reports,
                ' that marks parameters of the main report rather than of a subreport. An @USER_ID
                ' inside a subreport is left untouched.
                If Len(repClass.DataDefinition.ParameterFields(iFlag).ReportName.Trim) = 0 Then
                    sParamName = repClass.DataDefinition.ParameterFields(iFlag).Name
                    If sParamName = "@USER_ID" Then
                        param1.Value = gAppUserName
                        sParamValues.Add(param1)
                        repClass.DataDefinition.ParameterFields(iFlag).ApplyCurrentValues(sParamValues)
                    End If
                End If
            Next iFlag


            Viewer.SelectionFormula = ""
            ' The report is never closed here, because the Viewer keeps using it after this
            ' returns.
            Viewer.ReportSource = repClass

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    '' Справка сверочного печатного отчета
    Public Shared Sub Print_IN_PARTNER_REPORT()
        ' This routine only connects the tables and shows the report in the Viewer. It sets no
        ' parameter values, so the report is displayed with whatever parameter state it carries.
        Dim repClass As IN_PARTNER_REPORT
        repClass = New IN_PARTNER_REPORT

        Dim no_value As Object
        Dim param1 As ParameterDiscreteValue
        Dim sParamValues As ParameterValues
        Dim crLogonInfo As CrystalDecisions.Shared.TableLogOnInfo
        Dim cn As CrystalDecisions.Shared.ConnectionInfo
        Dim currTable As CrystalDecisions.CrystalReports.Engine.Table
        Dim tabTableObject As Object

        sParamValues = New ParameterValues
        param1 = New ParameterDiscreteValue

        repClass.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)
        cn = New ConnectionInfo

        Try
            With cn
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With

            crLogonInfo = New CrystalDecisions.Shared.TableLogOnInfo
            ' loop through and set connection info
            ' for each table in the report
            tabTableObject = repClass.Database.Tables
            For Each currTable In tabTableObject
                crLogonInfo = currTable.LogOnInfo
                crLogonInfo.ConnectionInfo = cn
                currTable.ApplyLogOnInfo(crLogonInfo)
                currTable.Location = currTable.Name
            Next


            Viewer.SelectionFormula = ""
            Viewer.ReportSource = repClass

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ' Печать справки по расчетам
    Public Shared Sub Print_SPR_RUB(ByVal pTypePrint As Integer, ByVal pSPR_ID As Integer, ByVal pRESIDENT_ID As Integer)

        ' The parameters come directly from the arguments. pTypePrint 0 shows the report in the
        ' Viewer and 1 prints it; any other value produces no output, though the routine still
        ' waits and skips closing.
        Dim repClass As SPR_RUB
        repClass = New SPR_RUB
        Dim SelectionFormulaValue As String

        Dim no_value As Object
        Dim param1 As ParameterDiscreteValue
        Dim sParamValues As ParameterValues
        Dim iFlag As Integer
        Dim i As Integer
        Dim sParamName As String

        Dim crLogonInfo As CrystalDecisions.Shared.TableLogOnInfo
        Dim cn As CrystalDecisions.Shared.ConnectionInfo
        Dim currTable As CrystalDecisions.CrystalReports.Engine.Table
        Dim tabTableObject As Object

        sParamValues = New ParameterValues
        param1 = New ParameterDiscreteValue

        repClass.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)
        cn = New ConnectionInfo
        With cn
            .ServerName = gSQLServerName
            .DatabaseName = gDataBaseName
            .UserID = gSQLUserName
            .Password = gSQLUserPassword
        End With
        crLogonInfo = New CrystalDecisions.Shared.TableLogOnInfo

        Try
            ' loop through and set connection info
            ' for each table in the report
            tabTableObject = repClass.Database.Tables
            For Each currTable In tabTableObject
                crLogonInfo = currTable.LogOnInfo
                crLogonInfo.ConnectionInfo = cn
                currTable.ApplyLogOnInfo(crLogonInfo)
                currTable.Location = currTable.Name
            Next

            ' Same handoff as in the confirmation routine, with "Subreport1". The returned object
            ' must still be an SPR_RUB, or the cast throws into the Catch below.
            Dim no_valueX As Object = repClass
            VBK_Open("Subreport1", no_valueX)
            repClass = CType(no_valueX, SPR_RUB)

            ' Section7 is visible only when the global flag blnPrint_Podpis_SPR_PVRF is True.
            If blnPrint_Podpis_SPR_PVRF = True Then
                repClass.Section7.SectionFormat.EnableSuppress = False
            Else
                repClass.Section7.SectionFormat.EnableSuppress = True
            End If


            ' Only @RESIDENT_ID and @SPR_ID are filled, each with the Integer argument unchanged.
            ' For example, pSPR_ID = 42 sets @SPR_ID to 42. Any other parameter keeps its stored
            ' value.
            For iFlag = 0 To repClass.DataDefinition.ParameterFields.Count - 1
                sParamValues.Clear()

                sParamName = repClass.DataDefinition.ParameterFields(iFlag).Name
                If sParamName = "@RESIDENT_ID" Then
                    param1.Value = pRESIDENT_ID
                    sParamValues.Add(param1)
                    repClass.DataDefinition.ParameterFields(iFlag).ApplyCurrentValues(sParamValues)
                ElseIf sParamName = "@SPR_ID" Then
                    param1.Value = pSPR_ID
                    sParamValues.Add(param1)
                    repClass.DataDefinition.ParameterFields(iFlag).ApplyCurrentValues(sParamValues)
                End If
            Next iFlag

            repClass.PrintOptions.PrinterDuplex = PrinterDuplex.Simplex

            Select Case pTypePrint
                Case 0
                    Viewer.SelectionFormula = ""
                    Viewer.ReportSource = repClass
                Case 1
                    ' Same printer call as above: one copy, collated, pages 1 to 9999.
                    repClass.PrintToPrinter(1, True, 1, 9999)
            End Select
            Call Common.WaitFiveSeconds()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Only the printed report (1) is closed. With 0, the report must stay open for the
            ' Viewer.
            If pTypePrint = 1 Then repClass.Close()
        End Try
    End Sub

End Class
End Namespace
