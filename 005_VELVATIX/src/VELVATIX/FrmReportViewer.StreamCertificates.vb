' Builds a Crystal Reports certificate in one of two layouts, points its tables at the
' application's SQL Server connection, and fills the report's parameters from values held on
' FrmStreamPrintSPR_CONFIRM. It then shows the report in the viewer, prints it or exports it to a
' file. The caller must set that form's IDs, date strings, FileType, Path and FileName first.
' mReportObject is typed As Object, so with Option Strict Off members such as Section20 and
' Database are resolved at run time.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace VELVATIX
Partial Public Class FrmReportViewer
	Inherits System.Windows.Forms.Form

    '************************************************
    'Печать потоковых отчетов
    'Печать - Справки о периодах участия плательщика в реализации инвестиционных проектов
    '************************************************
    Public Shared Sub Print_SPR_CONFIRM_STREAM(ByVal pTypePrint As Integer, ByRef pOrient As String)

        Dim crConnectionInfo As ConnectionInfo
        Dim mReportObject As Object

        ' Only "P" selects the portrait class. Any other value, including an empty string, gives
        ' the other layout. pOrient is passed ByRef but is never changed here.
        If pOrient = "P" Then
            mReportObject = New VELVATIX.SPR_CONFIRM_STREAM_PORT
        Else
            mReportObject = New VELVATIX.SPR_CONFIRM_STREAM
        End If

        Dim ReportExportFormat As ExportFormatType
        Dim Crtableobjects As Object
        Dim Crtableobject As Table
        Dim i As Integer
        Dim DNULL As System.DBNull
        Dim objParamValues As New ParameterValues
        Dim objParamValue As New ParameterDiscreteValue

        With mReportObject
            ' This sets report-level credentials. The loop below also applies the same server,
            ' database and login to each table individually.
            .SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)
        End With

        crConnectionInfo = New ConnectionInfo
        With crConnectionInfo

            .ServerName = gSQLServerName
            .DatabaseName = gDataBaseName
            .UserID = gSQLUserName
            .Password = gSQLUserPassword

        End With

        Dim tableLogonInfo As New TableLogOnInfo
        Dim blnShownInViewer As Boolean = False

        Try
            Crtableobjects = mReportObject.Database.Tables

            ' Each table gets the shared crConnectionInfo. Its Location is then reset to its bare
            ' Name, so the table is looked up by name on the connected database.
            For Each Crtableobject In Crtableobjects
                tableLogonInfo = Crtableobject.LogOnInfo
                tableLogonInfo.ConnectionInfo = crConnectionInfo
                Crtableobject.ApplyLogOnInfo(tableLogonInfo)
                Crtableobject.Location = Crtableobject.Name
            Next


            ' The global flag decides whether Section20 is shown. Both report classes must expose
            ' a Section20, or the late-bound call throws and the outer Catch handles it.
            If blnPrint_Podpis_SPR_PD = True Then
                mReportObject.Section20.SectionFormat.EnableSuppress = False
            Else
                mReportObject.Section20.SectionFormat.EnableSuppress = True
            End If

            ' Each parameter is matched by name, and names not listed below are left without a
            ' value. The single objParamValue instance is reused, and objParamValues is cleared on
            ' every pass so that each field receives exactly one value.
            For i = 0 To mReportObject.DataDefinition.ParameterFields.Count - 1
                objParamValues.Clear()
                Select Case mReportObject.DataDefinition.ParameterFields.Item(i).Name
                    Case "@RESIDENT_ID"
                        objParamValue.Value = FrmStreamPrintSPR_CONFIRM.RESIDENT_ID
                        objParamValues.Add(objParamValue)
                        mReportObject.DataDefinition.ParameterFields(i).ApplyCurrentValues(objParamValues)
                    Case "@BANK_ID"
                        objParamValue.Value = FrmStreamPrintSPR_CONFIRM.BANK_ID
                        objParamValues.Add(objParamValue)
                        mReportObject.DataDefinition.ParameterFields(i).ApplyCurrentValues(objParamValues)
                    Case "@PS_ID"
                        objParamValue.Value = FrmStreamPrintSPR_CONFIRM.PS_ID
                        objParamValues.Add(objParamValue)
                        mReportObject.DataDefinition.ParameterFields(i).ApplyCurrentValues(objParamValues)
                    Case "@D_PRED_C"
                        ' The date strings are trimmed before the test. For example, "   " trims
                        ' to length 0 and sends DNULL, while a non-empty string is converted by
                        ' FormatDateForCrystalReports.
                        If FrmStreamPrintSPR_CONFIRM.D_PRED_C.Trim.Length = 0 Then
                            objParamValue.Value = DNULL
                        Else
                            objParamValue.Value = FormatDateForCrystalReports(FrmStreamPrintSPR_CONFIRM.D_PRED_C.Trim)
                        End If
                        objParamValues.Add(objParamValue)
                        mReportObject.DataDefinition.ParameterFields(i).ApplyCurrentValues(objParamValues)
                    Case "@D_PRED_PO"
                        If FrmStreamPrintSPR_CONFIRM.D_PRED_PO.Trim.Length = 0 Then
                            objParamValue.Value = DNULL
                        Else
                            objParamValue.Value = FormatDateForCrystalReports(FrmStreamPrintSPR_CONFIRM.D_PRED_PO.Trim)
                        End If
                        objParamValues.Add(objParamValue)
                        mReportObject.DataDefinition.ParameterFields(i).ApplyCurrentValues(objParamValues)
                    Case "@D_DOC_C"
                        If FrmStreamPrintSPR_CONFIRM.D_DOC_C.Trim.Length = 0 Then
                            objParamValue.Value = DNULL
                        Else
                            objParamValue.Value = FormatDateForCrystalReports(FrmStreamPrintSPR_CONFIRM.D_DOC_C.Trim)
                        End If
                        objParamValues.Add(objParamValue)
                        mReportObject.DataDefinition.ParameterFields(i).ApplyCurrentValues(objParamValues)
                    Case "@D_DOC_PO"
                        If FrmStreamPrintSPR_CONFIRM.D_DOC_PO.Trim.Length = 0 Then
                            objParamValue.Value = DNULL
                        Else
                            objParamValue.Value = FormatDateForCrystalReports(FrmStreamPrintSPR_CONFIRM.D_DOC_PO.Trim)
                        End If
                        objParamValues.Add(objParamValue)
                        mReportObject.DataDefinition.ParameterFields(i).ApplyCurrentValues(objParamValues)
                    Case "@FLAG_PROJECT"
                        objParamValue.Value = FrmStreamPrintSPR_CONFIRM.FLAG_PROJECT
                        objParamValues.Add(objParamValue)
                        mReportObject.DataDefinition.ParameterFields(i).ApplyCurrentValues(objParamValues)
                    Case "@PRIZ_138"
                        ' @PRIZ_138 is always sent as the string "0", whatever the form holds.
                        objParamValue.Value = "0"
                        objParamValues.Add(objParamValue)
                        mReportObject.DataDefinition.ParameterFields(i).ApplyCurrentValues(objParamValues)

                End Select
            Next

            mReportObject.PrintOptions.PrinterDuplex = PrinterDuplex.Default

            ' The selection formula is cleared so no filter saved in the report design restricts
            ' the rows.
            mReportObject.RecordSelectionFormula = ""

            ' A pTypePrint value that matches none of the cases outputs nothing, but the wait and
            ' the cleanup in Finally still run.
            Select Case pTypePrint
                Case PrintType.ToScreen
                    FrmReportViewer.Viewer.SelectionFormula = ""
                    FrmReportViewer.Viewer.ReportSource = mReportObject
                    ' Setting this flag keeps Finally from closing and disposing the report while
                    ' the viewer is displaying it.
                    blnShownInViewer = True
                Case PrintType.ToPrinter
                    ' Prints one copy, collated, of pages 1 through 9999.
                    mReportObject.PrintToPrinter(1, True, 1, 9999)
                Case PrintType.ToFile
                    ' "PDF" gives PDF, and any other value gives Word. For example, " pdf " trims
                    ' and uppercases to "PDF", while "XLS" falls to Case Else.
                    Select Case FrmStreamPrintSPR_CONFIRM.FileType.Trim.ToUpper
                        Case "PDF"
                            ReportExportFormat = ExportFormatType.PortableDocFormat
                        Case "DOC"
                            ReportExportFormat = ExportFormatType.WordForWindows
                        Case Else
                            ReportExportFormat = ExportFormatType.WordForWindows
                    End Select
                    Try
                        ' Path and FileName are joined without inserting a separator, so Path must
                        ' already end with one.
                        mReportObject.ExportToDisk(ReportExportFormat, FrmStreamPrintSPR_CONFIRM.Path & FrmStreamPrintSPR_CONFIRM.FileName)
                    Catch ex As Exception
                        Beep()
                        MsgError("Ощибка при формировании файла потоковой печати Справок о ПД: " & Chr(13) & Chr(10) & FrmStreamPrintSPR_CONFIRM.Path & FrmStreamPrintSPR_CONFIRM.FileName & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
                        ' Exit Sub skips WaitFiveSeconds, but Finally still runs and releases the
                        ' report.
                        Exit Sub
                    End Try
            End Select
            ' This wait runs after every branch that does not fail, including the on-screen case.
            WaitFiveSeconds()

        Catch exc As Exception
            ' Any other failure shows the full exception text. The report object is still released
            ' in Finally.
            MsgBox(exc.ToString)
        Finally
            If Not blnShownInViewer Then
                mReportObject.Close()
                mReportObject.Dispose()
            End If
        End Try
    End Sub

End Class
End Namespace
