' Builds Crystal Reports documents for a passport (the PS_Contract report) and its credit control
' sheet (the VBK_KREDIT and VBK_KREDIT_138I reports), then shows, prints or exports them. Each
' routine logs every report table on to the server and database held in the shared g* connection
' settings and opens subreports by name through VBK_Open. It then fills parameter fields by name
' from its arguments, global print flags and the signature fields of FrmPodpisVBK, and switches
' report sections on or off. TypePrint 0 hands the report to the shared Viewer; 1 prints it and 2
' exports it to disk, after which the report is closed. The two older entry points first ask
' VK.DefPRIZ_138_For_PS for a 138-I flag and may delegate to a 138-I routine instead.
Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Namespace VELVATIX
Partial Public Class FrmReportViewer
    Inherits System.Windows.Forms.Form

#Region " Печать ВБК Кредит "

    ''' <summary>
    ''' Chooses between the older credit sheet and the 138-I variant before building anything, so
    ''' callers can always enter here. Only one of the two reports is produced per call.
    ''' </summary>
    Public Shared Sub Print_VBK_KREDIT(ByVal TypePrint As Integer, ByVal pRESIDENT_ID As String, ByVal pPS_ID As String, ByVal pPath As String, ByVal pFilename As String)
        Dim strSelectionFormula As String = ""
        Dim strPrizident_138 As String
        Dim strD_Close As String
        Dim VBK As VBK_KREDIT
        Dim oConnectionInfo As ConnectionInfo
        Dim oTableLogOnInfo As TableLogOnInfo
        Dim oTables As Object
        Dim oTable As Table
        Dim currentValues As New ParameterValues()
        Dim discreteValue As New ParameterDiscreteValue()

        ''''
        strPrizident_138 = ""
        strD_Close = ""
        ' The flag comes back as text and is matched against the exact strings "0" and "1". CInt
        ' raises an exception if either ID argument is not numeric.
        strPrizident_138 = VK.DefPRIZ_138_For_PS(CInt(pRESIDENT_ID), CInt(pPS_ID))
        Select Case strPrizident_138
            Case "0"
                ' With flag "0", the closing date decides the layout. A passport that has a
                ' closing date keeps the older sheet. One without a closing date switches to 138-I
                ' once today reaches the fixed cut-off date, as compared through
                ' FormatDateForEqual.
                strD_Close = VK.DefD_CLOSE_For_PS(CInt(pRESIDENT_ID), CInt(pPS_ID))
                If strD_Close.Trim.Length = 0 Then
                    ' Worked case: flag "0", empty closing date, today on or after the cut-off, so
                    ' control goes to Print_VBK_KREDIT_138I and returns. If today is before the
                    ' cut-off, execution falls through to the older VBK_KREDIT report below.
                    If FormatDateForEqual("01.10.2012".Trim) <= FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                        Print_VBK_KREDIT_138I(TypePrint, pRESIDENT_ID, pPS_ID, pPath, pFilename)
                        Exit Sub
                    End If
                End If
            Case "1"
                Print_VBK_KREDIT_138I(TypePrint, pRESIDENT_ID, pPS_ID, pPath, pFilename)
                Exit Sub
            Case Else
                ' Any value other than "0" or "1", including an empty string, stops with an error
                ' message and produces no report.
                MsgError("Ошибка при определении признака идентификации ПС по 138-И.", "Сообщение об ошибке")
                Exit Sub
        End Select
        ''''

        VBK = New VBK_KREDIT
        ' The report-level logon alone is not relied on; each table also gets the same credentials
        ' explicitly in the loop below.
        VBK.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)

        oConnectionInfo = New ConnectionInfo()
        With oConnectionInfo
            .ServerName = gSQLServerName
            .DatabaseName = gDataBaseName
            .UserID = gSQLUserName
            .Password = gSQLUserPassword
        End With
        oTableLogOnInfo = New TableLogOnInfo()

        oTables = VBK.Database.Tables
        ' oTables is typed Object, so each element is late-bound into oTable. The table's own
        ' LogOnInfo replaces the instance created just above, and only its ConnectionInfo is
        ' swapped.
        For Each oTable In oTables
            oTableLogOnInfo = oTable.LogOnInfo

            oTableLogOnInfo.ConnectionInfo = oConnectionInfo
            oTable.ApplyLogOnInfo(oTableLogOnInfo)
            ' Setting Location to the bare table name makes each table resolve in the database
            ' named in the connection info rather than one stored in the report definition.
            oTable.Location = oTable.Name
        Next

        ' Eight subreports are opened by fixed name. The 138-I routine passes a ninth, so the
        ' names must stay in step with each report definition.
        VBK_Open("Subreport1", VBK)
        VBK_Open("Subreport2", VBK)
        VBK_Open("Subreport3", VBK)
        VBK_Open("Subreport4", VBK)
        VBK_Open("Subreport5", VBK)
        VBK_Open("Subreport6", VBK)
        VBK_Open("Subreport7", VBK)
        VBK_Open("Subreport8", VBK)

        ' cnt is Count - 1, so a report with no parameter fields skips the loop entirely. Fields
        ' whose names match no Case below are left untouched.
        Dim i As Integer, cnt As Integer = VBK.DataDefinition.ParameterFields.Count - 1
        For i = 0 To cnt
            ' currentValues and discreteValue are shared by every iteration, so the collection is
            ' cleared to give each field a single value.
            currentValues.Clear()

            ' Matching is by exact field name. Some names carry an "@" prefix and others do not,
            ' so a new parameter must be added with its name exactly as the report declares it.
            Select Case VBK.DataDefinition.ParameterFields(i).Name
                Case ("@RESIDENT_ID")
                    discreteValue.Value = CInt(pRESIDENT_ID)
                    currentValues.Add(discreteValue)
                    VBK.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                Case ("@PS_ID")
                    discreteValue.Value = CInt(pPS_ID)
                    currentValues.Add(discreteValue)
                    VBK.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                Case "FIO"
                    discreteValue.Value = FrmPodpisVBK.sFIOVBK.Trim
                    currentValues.Add(discreteValue)
                    VBK.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                Case "DOL"
                    discreteValue.Value = FrmPodpisVBK.sDOLVBK.Trim
                    currentValues.Add(discreteValue)
                    VBK.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                ' DATE is filled only when the signature block is printed: the form's date if
                ' given, otherwise today as dd.MM.yyyy. Without the signature block it is an empty
                ' string.
                Case "DATE"
                    If blnPrint_Podpis_VBK Then
                        If FrmPodpisVBK.sDATEVBK.Trim.Length = 0 Then
                            discreteValue.Value = Format(Date.Now, "dd.MM.yyyy")
                        Else
                            discreteValue.Value = FrmPodpisVBK.sDATEVBK.Trim
                        End If
                    Else
                        discreteValue.Value = ""
                    End If
                    currentValues.Add(discreteValue)
                    VBK.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                Case "@PRINT_NPS"
                    discreteValue.Value = blnPrint_N_PS
                    currentValues.Add(discreteValue)
                    VBK.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                Case "@PRINT_NPAGE"
                    discreteValue.Value = blnPrint_N_Page
                    currentValues.Add(discreteValue)
                    VBK.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                Case "PRINT_GR31_N_DOPSOGL"
                    discreteValue.Value = blnPrint_GR31VBK_N_DOPSOGL
                    currentValues.Add(discreteValue)
                    VBK.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)
            End Select
        Next

        ' Section35 follows the same flag as the DATE parameter, so the signature area and its
        ' date appear or disappear together.
        If blnPrint_Podpis_VBK Then
            VBK.Section35.SectionFormat.EnableSuppress = False
        Else
            VBK.Section35.SectionFormat.EnableSuppress = True
        End If

        VBK.PrintOptions.PrinterDuplex = PrinterDuplex.Simplex

        ' strSelectionFormula stays empty on every path, so no record filter is applied beyond the
        ' parameter values. TypePrint values other than 0, 1 or 2 do nothing here, yet the report
        ' is still closed below.
        Select Case TypePrint
            Case 0
                Viewer.SelectionFormula = strSelectionFormula 'Добавляем формулу фильтра для записей отчета!
                Viewer.ReportSource = VBK
            Case 1
                VBK.RecordSelectionFormula = strSelectionFormula
                ' Arguments are 1 copy, collated, pages 1 through 9999, which in practice prints
                ' the whole report.
                VBK.PrintToPrinter(1, True, 1, 9999)
            Case 2
                Dim strExportFilename As String = ""
                Dim TypeIntExport As Integer
                ' The export type is trimmed and compared case-insensitively. For example " xls "
                ' gives .xls with format 4, while "PDF" or an empty value falls to .doc with
                ' format 3.
                If StreamPrintPSandVBKType.Trim.ToUpper = "XLS" Then
                    strExportFilename = ".xls"
                    TypeIntExport = 4 ' CrExportExcel97
                Else
                    strExportFilename = ".doc"
                    TypeIntExport = 3  'CrExportWord
                End If

                VBK.RecordSelectionFormula = strSelectionFormula
                Try
                    ' The path is plain concatenation, so pPath needs its trailing separator. For
                    ' example pPath "D:\Export\" and pFilename "17" give D:\Export\VBK17.doc.
                    VBK.ExportToDisk(CType(TypeIntExport, ExportFormatType), pPath & "VBK" & pFilename & strExportFilename)
                Catch ex As Exception
                    ' Any export failure is reported with a beep and a message box; nothing is
                    ' rethrown, so the caller carries on.
                    Beep()
                    MsgBox("Недопустимый полный путь к DOC файлу. DOC файл не сформирован." & vbNewLine & _
                        "Возможно это проблема работы приложения под ОС Windows 98.", vbExclamation, "")
                End Try
        End Select

        ' In viewer mode the report stays open because Viewer still holds it as its source.
        ' Printing and export release it here.
        If TypePrint <> 0 Then
            VBK.Close()
            VBK.Dispose()
        End If
    End Sub

#End Region

#Region " Печать ВБК Кредит по 138-И "

    Public Shared Sub Print_VBK_KREDIT_138I(ByVal TypePrint As Integer, ByVal pRESIDENT_ID As String, ByVal pPS_ID As String, ByVal pPath As String, ByVal pFilename As String)
        Dim strSelectionFormula As String = ""
        Dim VBK_138I As VBK_KREDIT_138I
        Dim oConnectionInfo As ConnectionInfo
        Dim oTableLogOnInfo As TableLogOnInfo
        Dim oTables As Object
        Dim oTable As Table
        Dim currentValues As New ParameterValues()
        Dim discreteValue As New ParameterDiscreteValue()

        VBK_138I = New VBK_KREDIT_138I
        VBK_138I.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)

        oConnectionInfo = New ConnectionInfo()
        With oConnectionInfo
            .ServerName = gSQLServerName
            .DatabaseName = gDataBaseName
            .UserID = gSQLUserName
            .Password = gSQLUserPassword
        End With
        oTableLogOnInfo = New TableLogOnInfo()

        oTables = VBK_138I.Database.Tables
        For Each oTable In oTables
            oTableLogOnInfo = oTable.LogOnInfo

            oTableLogOnInfo.ConnectionInfo = oConnectionInfo
            oTable.ApplyLogOnInfo(oTableLogOnInfo)
            oTable.Location = oTable.Name
        Next

        VBK_Open("Subreport1", VBK_138I)
        VBK_Open("Subreport2", VBK_138I)
        VBK_Open("Subreport3", VBK_138I)
        VBK_Open("Subreport4", VBK_138I)
        VBK_Open("Subreport5", VBK_138I)
        VBK_Open("Subreport6", VBK_138I)
        VBK_Open("Subreport7", VBK_138I)
        VBK_Open("Subreport8", VBK_138I)
        VBK_Open("Subreport9", VBK_138I)

        Dim i As Integer, cnt As Integer = VBK_138I.DataDefinition.ParameterFields.Count - 1
        For i = 0 To cnt
            currentValues.Clear()

            Select Case VBK_138I.DataDefinition.ParameterFields(i).Name
                Case ("@USER_ID")
                    discreteValue.Value = gAppUserName
                    currentValues.Add(discreteValue)
                    VBK_138I.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                Case ("@RESIDENT_ID")
                    discreteValue.Value = CInt(pRESIDENT_ID)
                    currentValues.Add(discreteValue)
                    VBK_138I.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                Case ("@PS_ID")
                    discreteValue.Value = CInt(pPS_ID)
                    currentValues.Add(discreteValue)
                    VBK_138I.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                Case "@PR_FORM2"
                    ' @PR_FORM2 is always set to 1 in this routine, whatever the passport.
                    discreteValue.Value = 1
                    currentValues.Add(discreteValue)
                    VBK_138I.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                Case "FIO"
                    discreteValue.Value = FrmPodpisVBK.sFIOVBK.Trim
                    currentValues.Add(discreteValue)
                    VBK_138I.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                Case "DOL"
                    discreteValue.Value = FrmPodpisVBK.sDOLVBK.Trim
                    currentValues.Add(discreteValue)
                    VBK_138I.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                Case "DATE"
                    If blnPrint_Podpis_VBK Then
                        If FrmPodpisVBK.sDATEVBK.Trim.Length = 0 Then
                            discreteValue.Value = Format(Date.Now, "dd.MM.yyyy")
                        Else
                            discreteValue.Value = FrmPodpisVBK.sDATEVBK.Trim
                        End If
                    Else
                        discreteValue.Value = ""
                    End If
                    currentValues.Add(discreteValue)
                    VBK_138I.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                Case "@PRINT_NPS"
                    discreteValue.Value = blnPrint_N_PS
                    currentValues.Add(discreteValue)
                    VBK_138I.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                Case "@PRINT_NPAGE"
                    discreteValue.Value = blnPrint_N_Page
                    currentValues.Add(discreteValue)
                    VBK_138I.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                Case "PRINT_GR31_N_DOPSOGL"
                    discreteValue.Value = blnPrint_GR31VBK_N_DOPSOGL
                    currentValues.Add(discreteValue)
                    VBK_138I.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)
            End Select
        Next

        If blnPrint_Podpis_VBK Then
            VBK_138I.Section35.SectionFormat.EnableSuppress = False
        Else
            VBK_138I.Section35.SectionFormat.EnableSuppress = True
        End If

        VBK_138I.PrintOptions.PrinterDuplex = PrinterDuplex.Simplex

        Select Case TypePrint
            Case 0
                Viewer.SelectionFormula = strSelectionFormula 'Добавляем формулу фильтра для записей отчета!
                Viewer.ReportSource = VBK_138I
            Case 1
                VBK_138I.RecordSelectionFormula = strSelectionFormula
                VBK_138I.PrintToPrinter(1, True, 1, 9999)
            Case 2
                Dim strExportFilename As String = ""
                Dim TypeIntExport As Integer
                If StreamPrintPSandVBKType.Trim.ToUpper = "XLS" Then
                    strExportFilename = ".xls"
                    TypeIntExport = 4 ' CrExportExcel97
                Else
                    strExportFilename = ".doc"
                    TypeIntExport = 3  'CrExportWord
                End If

                VBK_138I.RecordSelectionFormula = strSelectionFormula
                Try
                    VBK_138I.ExportToDisk(CType(TypeIntExport, ExportFormatType), pPath & "VBK" & pFilename & strExportFilename)
                Catch ex As Exception
                    Beep()
                    MsgBox("Недопустимый полный путь к DOC файлу. DOC файл не сформирован." & vbNewLine & _
                        "Возможно это проблема работы приложения под ОС Windows 98.", vbExclamation, "")
                End Try
        End Select

        If TypePrint <> 0 Then
            VBK_138I.Close()
            VBK_138I.Dispose()
        End If
    End Sub

#End Region

#Region " Печать ГК за 30.04.1998 Кредит "

    ''' <summary>
    ''' Routing here depends only on the 138-I flag. Unlike the credit sheet, there is no
    ''' closing-date or cut-off-date rule: "0" continues with PS_Contract and "1" delegates to
    ''' Print_Contract_138I.
    ''' </summary>
    Public Shared Sub Print_Contract(ByVal TypePrint As Integer, ByVal pRESIDENT_ID As String, ByVal pPS_ID As String, ByVal pN_PS As String)
        Dim strSelectionFormula As String = ""
        Dim strPrizident_138 As String
        Dim PS_Contract As PS_Contract
        Dim oConnectionInfo As ConnectionInfo
        Dim oTableLogOnInfo As TableLogOnInfo
        Dim oTables As Object
        Dim oTable As Table
        Dim i As Integer
        Dim cnt As Integer
        Dim currentValues As New ParameterValues()
        Dim discreteValue As New ParameterDiscreteValue()

        ''''
        strPrizident_138 = ""
        strPrizident_138 = VK.DefPRIZ_138_For_PS(CInt(pRESIDENT_ID), CInt(pPS_ID))
        Select Case strPrizident_138
            Case "0"
                '  Продолжаем работу 
            Case "1"
                Print_Contract_138I(TypePrint, pRESIDENT_ID, pPS_ID, pN_PS)
                Exit Sub
            Case Else
                MsgError("Ошибка при определении признака идентификации ПС по 138-И.", "Сообщение об ошибке")
                Exit Sub
        End Select
        ''''

        PS_Contract = New PS_Contract
        PS_Contract.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)

        oConnectionInfo = New ConnectionInfo()
        With oConnectionInfo
            .ServerName = gSQLServerName
            .DatabaseName = gDataBaseName
            .UserID = gSQLUserName
            .Password = gSQLUserPassword
        End With
        oTableLogOnInfo = New TableLogOnInfo()

        ' The whole build sits in one Try, so any failure, including table logon, shows the full
        ' exception text. The Finally still closes the report when not in viewer mode.
        Try
            oTables = PS_Contract.Database.Tables
            For Each oTable In oTables
                oTableLogOnInfo = oTable.LogOnInfo
                oTableLogOnInfo.ConnectionInfo = oConnectionInfo
                oTable.ApplyLogOnInfo(oTableLogOnInfo)
                oTable.Location = oTable.Name
            Next

            ' Or evaluates both sides, so pN_PS must have at least four characters even when
            ' blnPrintPS_1713U is set. A shorter value throws and is caught below. The prefix is
            ' compared as text: "0712" >= "0611" selects the newer layout, while "0509" selects
            ' the older one.
            If blnPrintPS_1713U Or pN_PS.Substring(0, 4) >= "0611" Then
                ' In the newer layout, section 8 is hidden, section 15 replaces section 13,
                ' section 21 is shown, and sections 17, 22 and 24 start out visible.
                PS_Contract.Section8.SectionFormat.EnableSuppress = True   '2
                PS_Contract.Section15.SectionFormat.EnableSuppress = False  '3
                PS_Contract.Section13.SectionFormat.EnableSuppress = True    '3

                PS_Contract.Section21.SectionFormat.EnableSuppress = False  '4

                PS_Contract.Section17.SectionFormat.EnableSuppress = False
                PS_Contract.Section22.SectionFormat.EnableSuppress = False
                PS_Contract.Section24.SectionFormat.EnableSuppress = False

                ' Sections 6 and 19 carry the signature block in this layout and follow
                ' blnPrint_Podpis_PS.
                If blnPrint_Podpis_PS Then
                    PS_Contract.Section6.SectionFormat.EnableSuppress = False
                    PS_Contract.Section19.SectionFormat.EnableSuppress = False
                Else
                    PS_Contract.Section6.SectionFormat.EnableSuppress = True
                    PS_Contract.Section19.SectionFormat.EnableSuppress = True
                End If

                ' This check runs after the signature choice on purpose. When VK.Check_PS_List2 is
                ' false, sections 17, 22, 24 and 19 are hidden even if signature printing was
                ' requested.
                If Not VK.Check_PS_List2(CInt(pRESIDENT_ID), CInt(pPS_ID)) Then
                    PS_Contract.Section17.SectionFormat.EnableSuppress = True
                    PS_Contract.Section22.SectionFormat.EnableSuppress = True
                    PS_Contract.Section24.SectionFormat.EnableSuppress = True
                    PS_Contract.Section19.SectionFormat.EnableSuppress = True
                End If
            Else
                ' The older layout mirrors the newer one: sections 8 and 13 are shown, sections 15
                ' and 21 are hidden, and sections 17, 22, 24 and 19 are hidden regardless of the
                ' flags.
                PS_Contract.Section8.SectionFormat.EnableSuppress = False  '2
                PS_Contract.Section15.SectionFormat.EnableSuppress = True   '3
                PS_Contract.Section13.SectionFormat.EnableSuppress = False  '3

                PS_Contract.Section21.SectionFormat.EnableSuppress = True   '4

                PS_Contract.Section17.SectionFormat.EnableSuppress = True
                PS_Contract.Section22.SectionFormat.EnableSuppress = True
                PS_Contract.Section24.SectionFormat.EnableSuppress = True
                PS_Contract.Section19.SectionFormat.EnableSuppress = True

                ' Only section 6 follows the signature flag in the older layout.
                If blnPrint_Podpis_PS Then
                    PS_Contract.Section6.SectionFormat.EnableSuppress = False
                Else
                    PS_Contract.Section6.SectionFormat.EnableSuppress = True
                End If
            End If

            ' This report has a single subreport, opened after the section settings are made.
            VBK_Open("Subreport1", PS_Contract)

            cnt = PS_Contract.DataDefinition.ParameterFields.Count - 1
            For i = 0 To cnt
                currentValues.Clear()
                Select Case PS_Contract.DataDefinition.ParameterFields(i).Name
                    Case ("@RESIDENT_ID")
                        discreteValue.Value = CInt(pRESIDENT_ID)
                        currentValues.Add(discreteValue)
                        PS_Contract.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                    Case ("@PS_ID")
                        discreteValue.Value = CInt(pPS_ID)
                        currentValues.Add(discreteValue)
                        PS_Contract.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                    ' The passport uses its own flag, blnPrint_GR31PS_N_DOPSOGL, rather than the
                    ' credit sheet's blnPrint_GR31VBK_N_DOPSOGL.
                    Case "PRINT_GR31_N_DOPSOGL"
                        discreteValue.Value = blnPrint_GR31PS_N_DOPSOGL
                        currentValues.Add(discreteValue)
                        PS_Contract.DataDefinition.ParameterFields(i).ApplyCurrentValues(currentValues)

                End Select
            Next

            PS_Contract.PrintOptions.PrinterDuplex = PrinterDuplex.Simplex

            Select Case TypePrint
                Case 0
                    Viewer.SelectionFormula = strSelectionFormula 'Добавляем формулу фильтра для записей отчета!
                    Viewer.ReportSource = PS_Contract
                Case 1
                    PS_Contract.RecordSelectionFormula = strSelectionFormula
                    PS_Contract.PrintToPrinter(1, True, 1, 9999)
                Case 2
                    Dim strExportFilename As String = ""
                    Dim TypeIntExport As Integer
                    If StreamPrintPSandVBKType.Trim.ToUpper = "XLS" Then
                        strExportFilename = ".xls"
                        TypeIntExport = 4 ' CrExportExcel97
                    Else
                        strExportFilename = ".doc"
                        TypeIntExport = 3  'CrExportWord
                    End If

                    PS_Contract.RecordSelectionFormula = strSelectionFormula
                    Try
                        ' The export path is taken from FrmStreamPrintPSandVBK.Path and FileName
                        ' with a "PS" prefix. This routine has no path or file name arguments.
                        PS_Contract.ExportToDisk(CType(TypeIntExport, ExportFormatType), FrmStreamPrintPSandVBK.Path & "PS" & FrmStreamPrintPSandVBK.FileName & strExportFilename)
                    Catch ex As Exception
                        Beep()
                        MsgBox("Недопустимый полный путь к DOC файлу. DOC файл не сформирован." & vbNewLine & _
                          "Возможно это проблема работы приложения под ОС Windows 98. ", vbExclamation, "")
                    End Try
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' PS_Contract is created before the Try, so it exists here. It is closed but not
            ' disposed, unlike the credit sheet reports.
            If TypePrint <> 0 Then PS_Contract.Close()
        End Try
    End Sub

#End Region

End Class
End Namespace
