' Builds one of two Crystal report classes and points every table at the SQL Server database named
' by the global connection settings. It then fills the report's parameters from the current
' application user and from shared values on FrmOTCHET_RASPRED, so those values must be set before
' the call. It also sets a description formula and either hands the report to the shared Viewer or
' prints it.
Option Strict Off
Option Explicit On

Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace VELVATIX
Partial Public Class FrmReportViewer
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' pTypePrint 0 shows the report in Viewer and 1 prints it. Any other value outputs nothing but
    ''' still closes the report. pVidOplata_PD picks which report class is built.
    ''' </summary>
    Public Shared Sub Print_Raspred_IMPORT_TOV(ByVal pTypePrint As Integer, ByVal pVidOplata_PD As Boolean)
        Dim oRpt As Object
        Dim crParams As New CrystalDecisions.Shared.ParameterValues
        Dim crParamDef As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim NullValue As DBNull
        Dim i As Integer
        Dim crTableLogOnInfo As New CrystalDecisions.Shared.TableLogOnInfo
        Dim txtCr As Object
        Dim ConnectionInfo1 As New CrystalDecisions.Shared.ConnectionInfo 'Setup a connection info object
        Dim tbl As CrystalDecisions.CrystalReports.Engine.Table
        Dim tbls As Object

        ' True builds Raspred_IMPORT_TOV and False builds Raspred_IMPORT_TOV__PD_OPLATA. Both are
        ' then used through the late-bound Object oRpt.
        If pVidOplata_PD Then
            oRpt = New Raspred_IMPORT_TOV
        Else
            oRpt = New Raspred_IMPORT_TOV__PD_OPLATA
        End If

        ' The report-level logon is set first, and the loop below then applies the same
        ' credentials to each table separately.
        oRpt.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)
        Try
            'Supply the necessary info to the connection info object
            With ConnectionInfo1
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With

            'Link the report to the table
            tbls = oRpt.Database.Tables
            For Each tbl In tbls
                crTableLogOnInfo = tbl.LogOnInfo
                crTableLogOnInfo.ConnectionInfo = ConnectionInfo1   'Connection info object is passed to the table's 
                'connection object
                tbl.ApplyLogOnInfo(crTableLogOnInfo)
                tbl.Location = tbl.Name         'Links the table back to the database. tbl.Name is the original 
                'table name defined in Crystal
            Next

            'Populate Parameter Fields
            For i = 0 To oRpt.DataDefinition.ParameterFields.Count - 1
                ' crParams and crParamDef are reused for every field. Clearing crParams keeps each
                ' ApplyCurrentValues call to the single value set in this pass.
                crParams.Clear()

                ' Only fields with an empty ReportName are filled, which are the main report's own
                ' parameters. Fields whose names match none of the branches below are left unset.
                If Len(oRpt.DataDefinition.ParameterFields.Item(i).ReportName.Trim()) = 0 Then
                    'Set the parameter name and value you are going to use
                    txtCr = oRpt.DataDefinition.ParameterFields.Item(i).Name
                    If txtCr = "@USER_ID" Then
                        crParamDef.Value = gAppUserName
                        crParams.Add(crParamDef)

                        'Apply the ParameterFieldDefinitions to the Report                    
                        oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(crParams)

                    ElseIf txtCr = "@RESIDENT_ID" Then
                        crParamDef.Value = FrmOTCHET_RASPRED.RESIDENT_ID
                        crParams.Add(crParamDef)

                        'Apply the ParameterFieldDefinitions to the Report                    
                        oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(crParams)

                    ElseIf txtCr = "@DOG_ID" Then
                        crParamDef.Value = FrmOTCHET_RASPRED.DOG_ID
                        crParams.Add(crParamDef)

                        'Apply the ParameterFieldDefinitions to the Report                    
                        oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(crParams)

                    ElseIf txtCr = "@D_END_BEG" Then
                        ' A blank or whitespace-only DBEG sends NullValue instead of a formatted
                        ' date, so the start of the range is left open. The same rule applies to
                        ' DEND below.
                        If FrmOTCHET_RASPRED.DBEG.Trim().Length = 0 Then
                            crParamDef.Value = NullValue
                        Else
                            crParamDef.Value = Common.FormatDateForCrystalReports(FrmOTCHET_RASPRED.DBEG.Trim)
                        End If
                        crParams.Add(crParamDef)
                        'Apply the ParameterFieldDefinitions to the Report                    
                        oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(crParams)

                    ElseIf txtCr = "@D_END_END" Then
                        If FrmOTCHET_RASPRED.DEND.Trim().Length = 0 Then
                            crParamDef.Value = NullValue
                        Else
                            crParamDef.Value = Common.FormatDateForCrystalReports(FrmOTCHET_RASPRED.DEND.Trim)
                        End If
                        crParams.Add(crParamDef)
                        'Apply the ParameterFieldDefinitions to the Report                    
                        oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(crParams)

                    ElseIf txtCr = "@OST_NOTRASPRED" Then
                        crParamDef.Value = FrmOTCHET_RASPRED.OST_NOTRASPRED
                        crParams.Add(crParamDef)
                        'Apply the ParameterFieldDefinitions to the Report                    
                        oRpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(crParams)

                    End If
                End If
            Next i
            ' The formula text is a quoted literal, so Descr_Flags shows a fixed string. The
            ' default text is kept when OST_NOTRASPRED is neither 1 nor 0. The value 1 replaces it
            ' with the first alternative text and 0 with the second.
            oRpt.DataDefinition.FormulaFields("Descr_Flags").Text = "'Распределение: с остатком и без остатка'"
            If FrmOTCHET_RASPRED.OST_NOTRASPRED = 1 Then
                oRpt.DataDefinition.FormulaFields("Descr_Flags").Text = "'Распределение: с остатком'"
            End If
            If FrmOTCHET_RASPRED.OST_NOTRASPRED = 0 Then
                oRpt.DataDefinition.FormulaFields("Descr_Flags").Text = "'Распределение: без остатка'"
            End If

            'Output the report
            Select Case pTypePrint
                Case 0
                    ' Clearing SelectionFormula keeps any earlier filter on the shared Viewer from
                    ' hiding records of this report.
                    Viewer.SelectionFormula = ""
                    Viewer.ReportSource = oRpt
                Case 1
                    ' Prints one copy, collated, covering pages 1 through 9999.
                    oRpt.PrintToPrinter(1, True, 1, 9999)
            End Select

        Catch ex As System.Exception
            ' Any failure while binding, setting parameters or printing is shown as the full
            ' exception text, and the method then returns normally.
            MsgBox(ex.ToString)
        Finally
            ' A report shown on screen stays open because Viewer still uses it. It is closed and
            ' disposed only when pTypePrint is not 0.
            If pTypePrint <> 0 Then
                oRpt.Close()
                oRpt.Dispose()
            End If
        End Try

    End Sub

End Class
End Namespace
