' Builds Crystal Reports on contract deadlines and either previews them in the shared Viewer or
' prints them at once. Each of the three report methods follows the same path: log the report onto
' the SQL Server database named by the g-prefixed globals, point every table at that login, fill
' the main-report parameters from shared values of a filter form, then hand the report to the
' Viewer or to the printer along with a selection formula. Print_Contr_Srok_EXPORT_Dogovor reads
' FrmContrSrokDogovor. The two D_OZHID methods read the same FrmContrD_OZHID values and differ
' only in the report class they create. Those form values and the globals are read at call time,
' so they must be set before a call. print_test instead binds a report object to a DataSet loaded
' from fixed XML files.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmReportViewer
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

#Region "Contract"

    ''' <summary>
    ''' Prepares the Contr_Srok_EXPORT_Dogovor report from the filter values in FrmContrSrokDogovor.
    ''' pTypePrint picks preview (0) or direct print (1), and pSelectionFormula becomes the record
    ''' selection formula in either mode. Errors raised inside the Try appear in a message box
    ''' instead of reaching the caller.
    ''' </summary>
    Public Shared Sub Print_Contr_Srok_EXPORT_Dogovor(ByVal pTypePrint As Integer, _
                                            ByVal pSelectionFormula As String)
        Dim oRpt As New Contr_Srok_EXPORT_Dogovor
        Dim v_ParameterValues As New ParameterValues
        Dim v_ParameterDiscreteValue As New ParameterDiscreteValue
        Dim i As Integer
        ' Declared but never assigned, so it holds Nothing; it is the value an empty date filter
        ' sends to the report.
        Dim v_DBNull As DBNull

        ' Runs before the Try, so a failure here reaches the caller rather than the message box,
        ' and the Finally cleanup is not reached.
        oRpt.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)

        Dim myConnectionInfo As New ConnectionInfo
        Try
            With myConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With

            Dim myTableLogOnInfo As New TableLogOnInfo
            ' Also applies the login table by table, so every table in the report's Database
            ' collection uses the server, database and credentials from the globals.
            For Each myTable As Table In oRpt.Database.Tables
                myTableLogOnInfo = myTable.LogOnInfo
                myTableLogOnInfo.ConnectionInfo = myConnectionInfo
                myTable.ApplyLogOnInfo(myTableLogOnInfo)
                ' Setting Location to the bare table name makes the table resolve inside the
                ' database just logged on to, instead of any location stored in the report.
                myTable.Location = myTable.Name
            Next

            ' v_ParameterValues is cleared on each pass, so a parameter receives only the one
            ' value added for it. The single v_ParameterDiscreteValue object is reused and
            ' overwritten for each parameter.
            For i = 0 To oRpt.DataDefinition.ParameterFields.Count - 1
                v_ParameterValues.Clear()
                ' A blank ReportName marks a parameter of the main report. Parameters with a
                ' ReportName set belong to subreports and are skipped.
                If Len(oRpt.DataDefinition.ParameterFields(i).ReportName.Trim()) = 0 Then
                    ' Parameters whose names match no Case keep whatever current values the report
                    ' already has.
                    Select Case oRpt.DataDefinition.ParameterFields(i).Name()
                        Case "@USER_ID"
                            ' Takes gAppUserName, not the SQL login gSQLUserName that was used for
                            ' the database connection.
                            v_ParameterDiscreteValue.Value = gAppUserName
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        Case "@RESIDENT_ID"
                            v_ParameterDiscreteValue.Value = FrmContrSrokDogovor.RESIDENT_ID
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        Case "@DOG_ID"
                            v_ParameterDiscreteValue.Value = FrmContrSrokDogovor.DOG_ID
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        Case "@D_END_BEG"
                            ' The trimmed text decides the case: a DBEG of three spaces trims to
                            ' length 0 and sends v_DBNull. Any other text is trimmed and then
                            ' converted by Common.FormatDateForCrystalReports.
                            If FrmContrSrokDogovor.DBEG.Trim().Length() = 0 Then
                                v_ParameterDiscreteValue.Value = v_DBNull
                            Else
                                v_ParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmContrSrokDogovor.DBEG.Trim())
                            End If
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        Case "@D_END_END"
                            If FrmContrSrokDogovor.DEND.Trim().Length() = 0 Then
                                v_ParameterDiscreteValue.Value = v_DBNull
                            Else
                                v_ParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmContrSrokDogovor.DEND.Trim())
                            End If
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        Case "@OST_NOTRASPRED"
                            v_ParameterDiscreteValue.Value = FrmContrSrokDogovor.OST_NOTRASPRED
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        Case "@DATE_END_SROK"
                            ' Unlike the range bounds above, DATE_END_SROK gets no empty check;
                            ' its trimmed text goes to Common.FormatDateForCrystalReports whatever
                            ' it holds.
                            v_ParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmContrSrokDogovor.DATE_END_SROK.Trim())
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                    End Select
                End If
            Next
            ' Only 0 and 1 do anything. With 2, the report is neither shown nor printed, and the
            ' Finally block disposes it because it never became the Viewer's source.
            Select Case pTypePrint
                Case 0
                    'preview
                    Viewer.SelectionFormula = pSelectionFormula
                    ' ReportSource is assigned only after the logins, the parameters and the
                    ' selection formula are in place, so the Viewer opens a fully prepared report.
                    Viewer.ReportSource = oRpt
                Case 1
                    'print
                    oRpt.RecordSelectionFormula = pSelectionFormula
                    ' Prints one collated copy of pages 1 through 9999.
                    oRpt.PrintToPrinter(1, True, 1, 9999)
            End Select

        Catch Excep As Exception
            ' Shows the full exception text, stack trace included, and the method then returns
            ' normally. A null Viewer in preview mode also ends up here, because the first Viewer
            ' access throws.
            MsgBox(Excep.ToString)
        Finally
            ' Keeps the report open only when it is now the Viewer's ReportSource, that is, after
            ' a successful preview. After printing, after an error, or with an unknown pTypePrint,
            ' the report is closed and disposed. OrElse keeps the second test from touching a null
            ' Viewer.
            If Viewer Is Nothing OrElse Viewer.ReportSource IsNot oRpt Then
                oRpt.Close()
                oRpt.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as Print_Contr_Srok_EXPORT_Dogovor, but it creates Contr_D_OZHID_SPR_CONFIRM and
    ''' fills its parameters from FrmContrD_OZHID, which adds a second date range and a PRIZ_NARUSH
    ''' value.
    ''' </summary>
    Public Shared Sub Print_Contr_D_OZHID_PD(ByVal pTypePrint As Integer, _
                                              ByVal pSelectionFormula As String)
        Dim oRpt As New Contr_D_OZHID_SPR_CONFIRM
        Dim v_ParameterValues As New ParameterValues
        Dim v_ParameterDiscreteValue As New ParameterDiscreteValue
        Dim i As Integer
        Dim v_DBNull As DBNull

        oRpt.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)

        Dim myConnectionInfo As New ConnectionInfo
        Try
            With myConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With

            Dim myTableLogOnInfo As New TableLogOnInfo
            For Each myTable As Table In oRpt.Database.Tables
                myTableLogOnInfo = myTable.LogOnInfo
                myTableLogOnInfo.ConnectionInfo = myConnectionInfo
                myTable.ApplyLogOnInfo(myTableLogOnInfo)
                myTable.Location = myTable.Name
            Next

            For i = 0 To oRpt.DataDefinition.ParameterFields.Count - 1
                v_ParameterValues.Clear()
                If Len(oRpt.DataDefinition.ParameterFields(i).ReportName.Trim()) = 0 Then
                    Select Case oRpt.DataDefinition.ParameterFields(i).Name()
                        Case "@USER_ID"
                            v_ParameterDiscreteValue.Value = gAppUserName
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        Case "@RESIDENT_ID"
                            v_ParameterDiscreteValue.Value = FrmContrD_OZHID.RESIDENT_ID
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        Case "@DOG_ID"
                            v_ParameterDiscreteValue.Value = FrmContrD_OZHID.DOG_ID
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        Case "@D_END_BEG"
                            If FrmContrD_OZHID.D_END_BEG.Trim().Length() = 0 Then
                                v_ParameterDiscreteValue.Value = v_DBNull
                            Else
                                v_ParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmContrD_OZHID.D_END_BEG.Trim())
                            End If
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        Case "@D_END_END"
                            If FrmContrD_OZHID.D_END_END.Trim().Length() = 0 Then
                                v_ParameterDiscreteValue.Value = v_DBNull
                            Else
                                v_ParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmContrD_OZHID.D_END_END.Trim())
                            End If
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        ' The D_OZHID range follows the D_END rule: trimmed empty text sends
                        ' v_DBNull, and anything else is formatted for Crystal Reports.
                        Case "@D_OZHID_BEG"
                            If FrmContrD_OZHID.D_OZHID_BEG.Trim().Length() = 0 Then
                                v_ParameterDiscreteValue.Value = v_DBNull
                            Else
                                v_ParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmContrD_OZHID.D_OZHID_BEG.Trim())
                            End If
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        Case "@D_OZHID_END"
                            If FrmContrD_OZHID.D_OZHID_END.Trim().Length() = 0 Then
                                v_ParameterDiscreteValue.Value = v_DBNull
                            Else
                                v_ParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmContrD_OZHID.D_OZHID_END.Trim())
                            End If
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        ' Passed as it stands, with no trimming or empty check, so its type and
                        ' content come straight from FrmContrD_OZHID.
                        Case "@PRIZ_NARUSH"
                            v_ParameterDiscreteValue.Value = FrmContrD_OZHID.PRIZ_NARUSH
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                    End Select
                End If
            Next
            ' Preview leaves the report alive for the Viewer; printing is followed by closing and
            ' disposal in the Finally block.
            Select Case pTypePrint
                Case 0
                    'preview
                    Viewer.SelectionFormula = pSelectionFormula
                    Viewer.ReportSource = oRpt
                Case 1
                    'print
                    oRpt.RecordSelectionFormula = pSelectionFormula
                    oRpt.PrintToPrinter(1, True, 1, 9999)
            End Select

        Catch Excep As Exception
            MsgBox(Excep.ToString)
        Finally
            If Viewer Is Nothing OrElse Viewer.ReportSource IsNot oRpt Then
                oRpt.Close()
                oRpt.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same parameter mapping as Print_Contr_D_OZHID_PD and reads the same FrmContrD_OZHID
    ''' values, but builds the Contr_D_OZHID_OPLATA report. A change to one mapping has to be copied
    ''' to the other to keep both reports filtered alike.
    ''' </summary>
    Public Shared Sub Print_Contr_D_OZHID_OPLATA(ByVal pTypePrint As Integer, _
                                             ByVal pSelectionFormula As String)
        Dim oRpt As New Contr_D_OZHID_OPLATA
        Dim v_ParameterValues As New ParameterValues
        Dim v_ParameterDiscreteValue As New ParameterDiscreteValue
        Dim i As Integer
        Dim v_DBNull As DBNull

        oRpt.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)

        Dim myConnectionInfo As New ConnectionInfo
        Try
            With myConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With

            Dim myTableLogOnInfo As New TableLogOnInfo
            For Each myTable As Table In oRpt.Database.Tables
                myTableLogOnInfo = myTable.LogOnInfo
                myTableLogOnInfo.ConnectionInfo = myConnectionInfo
                myTable.ApplyLogOnInfo(myTableLogOnInfo)
                myTable.Location = myTable.Name
            Next

            For i = 0 To oRpt.DataDefinition.ParameterFields.Count - 1
                v_ParameterValues.Clear()
                ' As in the other methods, only main-report parameters are filled; subreport
                ' parameters keep their stored values.
                If Len(oRpt.DataDefinition.ParameterFields(i).ReportName.Trim()) = 0 Then
                    Select Case oRpt.DataDefinition.ParameterFields(i).Name()
                        Case "@USER_ID"
                            v_ParameterDiscreteValue.Value = gAppUserName
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        Case "@RESIDENT_ID"
                            v_ParameterDiscreteValue.Value = FrmContrD_OZHID.RESIDENT_ID
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        Case "@DOG_ID"
                            v_ParameterDiscreteValue.Value = FrmContrD_OZHID.DOG_ID
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        Case "@D_END_BEG"
                            If FrmContrD_OZHID.D_END_BEG.Trim().Length() = 0 Then
                                v_ParameterDiscreteValue.Value = v_DBNull
                            Else
                                v_ParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmContrD_OZHID.D_END_BEG.Trim())
                            End If
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        Case "@D_END_END"
                            If FrmContrD_OZHID.D_END_END.Trim().Length() = 0 Then
                                v_ParameterDiscreteValue.Value = v_DBNull
                            Else
                                v_ParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmContrD_OZHID.D_END_END.Trim())
                            End If
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        Case "@D_OZHID_BEG"
                            If FrmContrD_OZHID.D_OZHID_BEG.Trim().Length() = 0 Then
                                v_ParameterDiscreteValue.Value = v_DBNull
                            Else
                                v_ParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmContrD_OZHID.D_OZHID_BEG.Trim())
                            End If
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        Case "@D_OZHID_END"
                            If FrmContrD_OZHID.D_OZHID_END.Trim().Length() = 0 Then
                                v_ParameterDiscreteValue.Value = v_DBNull
                            Else
                                v_ParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmContrD_OZHID.D_OZHID_END.Trim())
                            End If
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                        Case "@PRIZ_NARUSH"
                            v_ParameterDiscreteValue.Value = FrmContrD_OZHID.PRIZ_NARUSH
                            v_ParameterValues.Add(v_ParameterDiscreteValue)
                            oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(v_ParameterValues)
                    End Select
                End If
            Next
            Select Case pTypePrint
                Case 0
                    'preview
                    Viewer.SelectionFormula = pSelectionFormula
                    Viewer.ReportSource = oRpt
                Case 1
                    'print
                    oRpt.RecordSelectionFormula = pSelectionFormula
                    oRpt.PrintToPrinter(1, True, 1, 9999)
            End Select

        Catch Excep As Exception
            MsgBox(Excep.ToString)
        Finally
            ' Only the object created in this call is managed here. A report that was already in
            ' the Viewer before this preview is not closed by this block.
            If Viewer Is Nothing OrElse Viewer.ReportSource IsNot oRpt Then
                oRpt.Close()
                oRpt.Dispose()
            End If
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Binds crpForm to data read from XML files at fixed paths and places it in the Viewer for
    ''' preview. crpForm is typed Object, so SetDataSource is resolved at run time. Nothing here
    ''' catches errors, so a missing file, a bad schema or an object without SetDataSource reaches
    ''' the caller.
    ''' </summary>
    Public Shared Sub print_test(ByVal crpForm As Object)
        Dim dsReportDatas As New DataSet

        ' The schema is read first so that the tables and column types exist before ReadXml loads
        ' the rows into them.
        dsReportDatas.ReadXmlSchema("d:\b.oub.s")
        dsReportDatas.ReadXml("d:\b.oub")
        crpForm.SetDataSource(dsReportDatas)
        ' Unlike the report methods above, this one never closes or disposes the report object; it
        ' stays with the Viewer.
        Viewer.ReportSource = crpForm
    End Sub

End Class
End Namespace
