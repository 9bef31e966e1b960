' Shows, prints or exports the VBK contract report through Crystal Reports, using one of two
' layouts. Print_VBK1_KONTRAKT uses VK lookups to choose the layout. It either builds VBK_1 itself
' or hands off to Print_VBK1_KONTRAKT_138I. Both methods log every report table on with the global
' SQL credentials and fill report parameters from the shared flags and the FrmPodpisVBK signature
' fields. They then send the document to the shared Viewer, the printer or a file, depending on
' TypePrint. Documents shown on screen stay open until CloseReportSource releases them, either
' when the next report replaces them or when the form is disposed.
Namespace VELVATIX
Partial Class FrmReportViewer
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Runs only the designer setup; the shared print methods below do not need a form instance.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Besides the designer components, this closes and disposes the report bound to the embedded
    ''' viewer, because on-screen reports are left open by the print methods.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            CloseReportSource(CrystalReportViewer3)
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Designer container. It may be Nothing when no components were added, hence the check in
    ''' Dispose.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Given print options in InitializeComponent but never bound to the viewer in the shown code;
    ''' the print methods build their own report documents.
    ''' </summary>
    Friend WithEvents reportDocument1 As CrystalDecisions.CrystalReports.Engine.ReportDocument
    ''' <summary>
    ''' Embedded viewer, docked to fill the form; the Load handler publishes it through the shared
    ''' Viewer field.
    ''' </summary>
    Friend WithEvents CrystalReportViewer3 As CrystalDecisions.Windows.Forms.CrystalReportViewer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmReportViewer))
        Me.reportDocument1 = New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Me.CrystalReportViewer3 = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.SuspendLayout()
        '
        'reportDocument1
        '
        Me.reportDocument1.PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.DefaultPaperOrientation
        Me.reportDocument1.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.DefaultPaperSize
        Me.reportDocument1.PrintOptions.PaperSource = CrystalDecisions.Shared.PaperSource.Upper
        Me.reportDocument1.PrintOptions.PrinterDuplex = CrystalDecisions.Shared.PrinterDuplex.Default
        '
        'CrystalReportViewer3
        '
        Me.CrystalReportViewer3.ActiveViewIndex = -1
        Me.CrystalReportViewer3.DisplayGroupTree = False
        Me.CrystalReportViewer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CrystalReportViewer3.Location = New System.Drawing.Point(0, 0)
        Me.CrystalReportViewer3.Name = "CrystalReportViewer3"
        Me.CrystalReportViewer3.ReportSource = Nothing
        Me.CrystalReportViewer3.ShowCloseButton = False
        Me.CrystalReportViewer3.ShowGroupTreeButton = False
        Me.CrystalReportViewer3.ShowRefreshButton = False
        Me.CrystalReportViewer3.ShowTextSearchButton = False
        Me.CrystalReportViewer3.Size = New System.Drawing.Size(780, 421)
        Me.CrystalReportViewer3.TabIndex = 0
        '
        'FrmReportViewer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(780, 421)
        Me.Controls.Add(Me.CrystalReportViewer3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmReportViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

#End Region

    ''' <summary>
    ''' Shared target for TypePrint 0. It starts as a standalone viewer that is not on any form.
    ''' Each loaded FrmReportViewer replaces it with its own control, so on-screen reports go to the
    ''' most recently loaded form.
    ''' </summary>
    Public Shared Viewer As New CrystalDecisions.Windows.Forms.CrystalReportViewer

    ''' <summary>
    ''' Class-wide print settings shared by all callers. blnPrint_Podpis_VBK drives both the DATE
    ''' parameter and the visibility of the signature section in both print methods.
    ''' </summary>
    Public Shared blnPrint_Podpis_PS As Boolean = True
    Public Shared blnPrint_Podpis_VBK As Boolean = True
    Public Shared blnConfirm_Podpis_VBK As Boolean = True

    Public Shared blnPrint_Podpis_SPR_VO As Boolean = True
    Public Shared blnPrint_Podpis_SPR_PD As Boolean = True
    Public Shared blnPrint_Podpis_SPR_PVRF As Boolean = True

    Public Shared blnPrint_BankInfo_SPR_VO As Boolean = True
    Public Shared blnPrint_BankInfo_SPR_PD As Boolean = True

    Public Shared blnPrint_N_Page As Boolean = True
    Public Shared blnPrint_N_PS As Boolean = True
    Public Shared blnPrintPS_1713U As Boolean = True

    Public Shared blnWarnAuto As Boolean = True
    Public Shared blnWarnDZIOAuto As Boolean = True
    Public Shared blnWarnPS_TO_PEREOFAuto As Boolean = True
    Public Shared intWarnDays As Integer = 15
    Public Shared intWarnDZIODays As Integer = 45
    Public Shared blnPrint_GR31PS_N_DOPSOGL As Boolean = False
    ''' <summary>
    ''' Passed to the PRINT_GR31_N_DOPSOGL parameter of both VBK layouts.
    ''' </summary>
    Public Shared blnPrint_GR31VBK_N_DOPSOGL As Boolean = True
    ''' <summary>
    ''' Export switch for TypePrint 2. Only "XLS", compared after Trim and ToUpper, selects the .xls
    ''' extension; any other value selects .doc.
    ''' </summary>
    Public Shared StreamPrintPSandVBKType As String = ""

    ''' <summary>
    ''' From the time this runs, shared print calls with TypePrint 0 bind to this form's viewer.
    ''' </summary>
    Private Sub FrmReportViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Viewer = CrystalReportViewer3
    End Sub

    ''' <summary>
    ''' Detaches the source before Close and Dispose, so the viewer never points at a closed
    ''' document. A Nothing viewer, or a source that is not a ReportDocument, is left as it is.
    ''' </summary>
    Private Shared Sub CloseReportSource(ByVal v As CrystalDecisions.Windows.Forms.CrystalReportViewer)
        If v Is Nothing Then Exit Sub
        Dim doc As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(v.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
        If doc IsNot Nothing Then
            v.ReportSource = Nothing
            doc.Close()
            doc.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' TypePrint 0 shows the report in Viewer, 1 prints it and 2 exports it to pPathToFile.
    ''' pRESIDENT_ID and pPS_ID must be numeric strings, because CInt throws on anything else.
    ''' </summary>
    Public Shared Sub Print_VBK1_KONTRAKT(ByVal TypePrint As Integer, _
                                         ByVal pRESIDENT_ID As String, ByVal pPS_ID As String, _
                                         ByVal pPathToFile As String, ByVal pFileName As String)

        Dim repDocument As VBK_1
        Dim tables As Object
        Dim table As CrystalDecisions.CrystalReports.Engine.Table
        Dim crConnectionInfo As CrystalDecisions.Shared.ConnectionInfo
        Dim crTableLogonInfo As CrystalDecisions.Shared.TableLogOnInfo
        Dim PpPs As Integer
        Dim SelectionFormula As String = ""

        Dim Dmm As String
        Dim Dzz As String = ""
        Dim Dpp As String = ""

        '======================================================================================	
        'Находим признак идентификации ПС по 138-И	
        Dpp = VK.DefPRIZ_138_For_PS(CInt(pRESIDENT_ID), CInt(pPS_ID))

        ' "1" always goes to the 138-I variant. "0" goes there only when VK.DefD_CLOSE_For_PS
        ' returns a blank close date and today is on or after the fixed cutoff; otherwise it falls
        ' through to VBK_1. Any other flag shows an error and prints nothing. Example: flag "0"
        ' with a non-blank close date prints the VBK_1 layout.
        Select Case Dpp
            Case "0"
                'Находим дату закрытия ИП ПС		
                Dzz = VK.DefD_CLOSE_For_PS(CInt(pRESIDENT_ID), CInt(pPS_ID))

                If Dzz.Trim.Length = 0 Then
                    ' не идентифицирована
                    If Common.FormatDateForEqual("01.10.2012".Trim) <= Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                        Print_VBK1_KONTRAKT_138I(TypePrint, pRESIDENT_ID, pPS_ID, pPathToFile, pFileName)
                        Exit Sub
                    End If
                End If
            Case "1"
                Print_VBK1_KONTRAKT_138I(TypePrint, pRESIDENT_ID, pPS_ID, pPathToFile, pFileName)
                Exit Sub
            Case Else
                Call Common.MsgError("Ошибка при определении признака идентификации ПС по 138-И.", _
                                        "Сообщение об ошибке")
                Exit Sub
        End Select

        ' Legacy layout, reached only with flag "0" when the routing above did not exit.
        repDocument = New VBK_1

        Dim paramFileds As CrystalDecisions.Shared.ParameterValues
        Dim paramField As CrystalDecisions.Shared.ParameterDiscreteValue

        Dmm = ""

        ' Open CRForms
        paramFileds = New CrystalDecisions.Shared.ParameterValues
        ' One discrete value and one value collection are reused for every parameter below. The
        ' loop clears the collection on each pass, so exactly one value is applied per matched
        ' field.
        paramField = New CrystalDecisions.Shared.ParameterDiscreteValue


        ' БД
        repDocument.SetDatabaseLogon([GLOBAL].gSQLUserName, [GLOBAL].gSQLUserPassword, [GLOBAL].gSQLServerName, [GLOBAL].gDataBaseName)

        ' The same global credentials given to SetDatabaseLogon are applied again to each table
        ' through its LogOnInfo.
        crConnectionInfo = New CrystalDecisions.Shared.ConnectionInfo
        With crConnectionInfo
            .ServerName = [GLOBAL].gSQLServerName
            .DatabaseName = [GLOBAL].gDataBaseName
            .UserID = [GLOBAL].gSQLUserName
            .Password = [GLOBAL].gSQLUserPassword
        End With


        crTableLogonInfo = New CrystalDecisions.Shared.TableLogOnInfo
        tables = repDocument.Database.Tables
        For Each table In tables
            crTableLogonInfo = table.LogOnInfo
            crTableLogonInfo.ConnectionInfo = crConnectionInfo
            table.ApplyLogOnInfo(crTableLogonInfo)
            ' Setting Location to the table's own Name makes each table resolve by its bare name
            ' in the database just logged on to, instead of a location stored in the report.
            table.Location = table.Name
        Next

        'определение подотчетов
        VBK_Open("Subreport2", repDocument)
        VBK_Open("Subreport3", repDocument)
        VBK_Open("Subreport4", repDocument)
        VBK_Open("Subreport5", repDocument)
        VBK_Open("Subreport6", repDocument)
        VBK_Open("Subreport7", repDocument)
        VBK_Open("Subreport8", repDocument)
        VBK_Open("Subreport9", repDocument)
        VBK_Open("Subreport10", repDocument)
        VBK_Open("Subreport11", repDocument)
        VBK_Open("Subreport12", repDocument)
        VBK_Open("Subreport13", repDocument)
        VBK_Open("Subreport14", repDocument)

        Dim i As Integer

        'Основные параметры ПС
        Call VK.Def_D_PS(Dmm, pRESIDENT_ID, pPS_ID)

        ' The five note sections are first made visible. They are hidden below only when Dmm holds
        ' a PS date on or after the fixed cutoff; if Dmm is still empty after VK.Def_D_PS, the
        ' notes stay visible.
        repDocument.Section23.SectionFormat.EnableSuppress = False      'Примечание 1
        repDocument.Section25.SectionFormat.EnableSuppress = False      'Примечание 2
        repDocument.Section27.SectionFormat.EnableSuppress = False      'Примечание 3
        repDocument.Section29.SectionFormat.EnableSuppress = False      'Примечание 4
        repDocument.Section31.SectionFormat.EnableSuppress = False      'Примечание 5

        If Dmm.Trim.Length > 0 AndAlso Common.FormatDateForEqual(Dmm) >= Common.FormatDateForEqual("28.10.2008") Then
            repDocument.Section23.SectionFormat.EnableSuppress = True       'Примечание 1
            repDocument.Section25.SectionFormat.EnableSuppress = True       'Примечание 2
            repDocument.Section27.SectionFormat.EnableSuppress = True       'Примечание 3
            repDocument.Section29.SectionFormat.EnableSuppress = True       'Примечание 4
            repDocument.Section31.SectionFormat.EnableSuppress = True       'Примечание 5
        End If

        PpPs = 0
        ' Visits every parameter field by index and fills only those whose names match a case;
        ' fields with other names keep whatever values they already have.
        For i = PpPs To repDocument.DataDefinition.ParameterFields.Count - 1
            paramFileds.Clear()
            With repDocument.DataDefinition.ParameterFields
                Dim paramFiled As String = .Item(i).Name
                Select Case paramFiled
                    Case "@RESIDENT_ID"                         ' Код резидента
                        paramField.Value = CInt(pRESIDENT_ID)
                        paramFileds.Add(paramField)
                        repDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(paramFileds)
                    Case "@PS_ID"                               ' Код ПС
                        paramField.Value = CInt(pPS_ID)
                        paramFileds.Add(paramField)
                        repDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(paramFileds)
                    Case "FIO"                                  ' фио в подписи
                        paramField.Value = FrmPodpisVBK.sFIOVBK.Trim
                        paramFileds.Add(paramField)
                        repDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(paramFileds)
                    Case "DOL"                                  ' должность в подписи
                        paramField.Value = FrmPodpisVBK.sDOLVBK.Trim
                        paramFileds.Add(paramField)
                        repDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(paramFileds)
                    ' With signature printing on, a blank sDATEVBK falls back to today's date as
                    ' dd.MM.yyyy. With it off, the date is blanked. Example: sDATEVBK of "  " with
                    ' blnPrint_Podpis_VBK True gives today's date.
                    Case "DATE"
                        If blnPrint_Podpis_VBK = True Then
                            If FrmPodpisVBK.sDATEVBK.Trim.Length = 0 Then
                                paramField.Value = Format(Date.Now, "dd.MM.yyyy")
                            Else
                                paramField.Value = FrmPodpisVBK.sDATEVBK.Trim
                            End If
                        Else
                            paramField.Value = ""
                        End If
                        paramFileds.Add(paramField)
                        repDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(paramFileds)
                    Case "@PRINT_NPS"                   'признак печати № ПС
                        paramField.Value = blnPrint_N_PS
                        paramFileds.Add(paramField)
                        repDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(paramFileds)
                    Case "@PRINT_NPAGE"                 'признак печати нумерации страниц
                        paramField.Value = blnPrint_N_Page
                        paramFileds.Add(paramField)
                        repDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(paramFileds)
                    Case "PRINT_GR31_N_DOPSOGL"        'признак печати номеров доп. соглашений в графе 31
                        paramField.Value = blnPrint_GR31VBK_N_DOPSOGL
                        paramFileds.Add(paramField)
                        repDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(paramFileds)
                End Select
            End With
        Next


        ' Section35 is shown or hidden by the same flag that blanks the DATE parameter.
        If (blnPrint_Podpis_VBK = True) Then
            repDocument.Section35.SectionFormat.EnableSuppress = False
        Else
            repDocument.Section35.SectionFormat.EnableSuppress = True
        End If

        ' Close CRForms

        repDocument.PrintOptions.PrinterDuplex = CrystalDecisions.Shared.PrinterDuplex.Simplex

        ' TypePrint 0 releases whatever the shared Viewer showed before and binds this document, 1
        ' prints one collated copy of pages 1 to 9999, and 2 exports. Any other value produces no
        ' output but still reaches the cleanup below.
        Select Case TypePrint
            Case 0
                Viewer.SelectionFormula = SelectionFormula
                CloseReportSource(Viewer)
                Viewer.ReportSource = repDocument
            Case 1
                repDocument.RecordSelectionFormula = SelectionFormula
                repDocument.PrintToPrinter(1, True, 1, 9999)
            Case 2
                Dim TypeDoc As String
                Dim StreamTypeDoc As Integer

                TypeDoc = ""
                If StreamPrintPSandVBKType.Trim.ToUpper = "XLS" Then
                    TypeDoc = ".xls"
                    StreamTypeDoc = 4
                Else
                    TypeDoc = ".doc"
                    StreamTypeDoc = 3
                End If
                repDocument.RecordSelectionFormula = SelectionFormula

                Try
                    ' The file name joins the path, "VBK", the caller's name and the extension
                    ' with no separator added, so pPathToFile must end with one. Example: path
                    ' "out\" and name "7" give out\VBK7.doc.
                    repDocument.ExportToDisk(CType(StreamTypeDoc, CrystalDecisions.[Shared].ExportFormatType), pPathToFile + "VBK" + pFileName + TypeDoc)
                Catch ex As Exception               '  Недопустимый полный путь
                    ' Any export exception is reported with a message box and not rethrown.
                    ' Execution continues to the cleanup below.
                    Beep()
                    MsgBox("Недопустимый полный путь к DOC файлу. DOC файл не сформирован." & vbCrLf & "Возможно это проблема работы приложения под ОС Windows 98.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "")
                End Try

        End Select

        ' Printed or exported documents are released here. A document shown in the viewer
        ' (TypePrint 0) must stay open; CloseReportSource releases it on replacement or when the
        ' form is disposed.
        If TypePrint <> 0 Then
            repDocument.Close()
            repDocument.Dispose()
        End If

    End Sub

    Public Shared Sub Print_VBK1_KONTRAKT_138I(ByVal TypePrint As Integer, _
                                    ByVal pRESIDENT_ID As String, ByVal pPS_ID As String, _
                                    ByVal pPathToFile As String, ByVal pFileName As String)

        Dim repDocument As VBK_1_138I
        Dim PpPs As Integer
        Dim SelectionFormula As String = ""
        Dim Dmm As String

        repDocument = New VBK_1_138I

        Dmm = ""

        ' Open CRForms
        Dim paramFileds As New CrystalDecisions.Shared.ParameterValues
        Dim paramField As New CrystalDecisions.Shared.ParameterDiscreteValue


        ' БД
        repDocument.SetDatabaseLogon([GLOBAL].gSQLUserName, [GLOBAL].gSQLUserPassword, [GLOBAL].gSQLServerName, [GLOBAL].gDataBaseName)

        Dim crConnectionInfo1 As New CrystalDecisions.Shared.ConnectionInfo
        With crConnectionInfo1
            .ServerName = [GLOBAL].gSQLServerName
            .DatabaseName = [GLOBAL].gDataBaseName
            .UserID = [GLOBAL].gSQLUserName
            .Password = [GLOBAL].gSQLUserPassword
        End With


        Dim crTableLogonInfo1 As New CrystalDecisions.Shared.TableLogOnInfo
        Dim tables1 As Object
        Dim table1 As CrystalDecisions.CrystalReports.Engine.Table
        tables1 = repDocument.Database.Tables
        For Each table1 In tables1
            crTableLogonInfo1 = table1.LogOnInfo
            crTableLogonInfo1.ConnectionInfo = crConnectionInfo1
            table1.ApplyLogOnInfo(crTableLogonInfo1)
            table1.Location = table1.Name
        Next

        'определение подотчетов
        VBK_Open("Subreport1", repDocument)
        VBK_Open("Subreport2", repDocument)
        VBK_Open("Subreport3", repDocument)
        VBK_Open("Subreport4", repDocument)
        VBK_Open("Subreport5", repDocument)
        VBK_Open("Subreport7", repDocument)
        VBK_Open("Subreport8", repDocument)
        VBK_Open("Subreport9", repDocument)

        Dim i As Integer

        PpPs = 0
        ' Fills parameters by name as in the legacy method, with @USER_ID added and taken from
        ' [GLOBAL].gAppUserName.
        For i = PpPs To repDocument.DataDefinition.ParameterFields.Count - 1
            paramFileds.Clear()
            With repDocument.DataDefinition.ParameterFields
                Dim paramFiled As String = .Item(i).Name
                Select Case paramFiled
                    Case "@USER_ID"
                        paramField.Value = [GLOBAL].gAppUserName
                        paramFileds.Add(paramField)
                        repDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(paramFileds)
                    Case "@RESIDENT_ID"
                        paramField.Value = CInt(pRESIDENT_ID)
                        paramFileds.Add(paramField)
                        repDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(paramFileds)
                    Case "@PS_ID"                               ' Код ПС
                        paramField.Value = CInt(pPS_ID)
                        paramFileds.Add(paramField)
                        repDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(paramFileds)
                    Case "FIO"                                  ' фио в подписи
                        paramField.Value = FrmPodpisVBK.sFIOVBK.Trim
                        paramFileds.Add(paramField)
                        repDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(paramFileds)
                    Case "DOL"                                  ' должность в подписи
                        paramField.Value = FrmPodpisVBK.sDOLVBK.Trim
                        paramFileds.Add(paramField)
                        repDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(paramFileds)
                    Case "DATE"
                        If blnPrint_Podpis_VBK = True Then
                            If FrmPodpisVBK.sDATEVBK.Trim.Length = 0 Then
                                paramField.Value = Format(Date.Now, "dd.MM.yyyy")
                            Else
                                paramField.Value = FrmPodpisVBK.sDATEVBK.Trim
                            End If
                        Else
                            paramField.Value = ""
                        End If
                        paramFileds.Add(paramField)
                        repDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(paramFileds)
                    Case "@PRINT_NPS"                   'признак печати № ПС
                        paramField.Value = blnPrint_N_PS
                        paramFileds.Add(paramField)
                        repDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(paramFileds)
                    Case "@PRINT_NPAGE"                 'признак печати нумерации страниц
                        paramField.Value = blnPrint_N_Page
                        paramFileds.Add(paramField)
                        repDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(paramFileds)
                    Case "PRINT_GR31_N_DOPSOGL"        'признак печати номеров доп. соглашений в графе 31
                        paramField.Value = blnPrint_GR31VBK_N_DOPSOGL
                        paramFileds.Add(paramField)
                        repDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(paramFileds)
                End Select
            End With
        Next

        ' Section19 follows blnPrint_Podpis_VBK here, as Section35 does in the legacy layout.
        If (blnPrint_Podpis_VBK = True) Then
            repDocument.Section19.SectionFormat.EnableSuppress = False
        Else
            repDocument.Section19.SectionFormat.EnableSuppress = True
        End If

        ' Close CRForms


        repDocument.PrintOptions.PrinterDuplex = CrystalDecisions.Shared.PrinterDuplex.Simplex
        ' The output branches match Print_VBK1_KONTRAKT, including the .xls/.doc choice and the
        ' "VBK" prefix. Both layouts therefore export to the same file name for the same
        ' arguments.
        Select Case TypePrint
            Case 0
                Viewer.SelectionFormula = SelectionFormula
                CloseReportSource(Viewer)
                Viewer.ReportSource = repDocument
            Case 1
                repDocument.RecordSelectionFormula = SelectionFormula
                repDocument.PrintToPrinter(1, True, 1, 9999)
            Case 2
                Dim TypeDoc As String
                Dim StreamTypeDoc As Integer

                TypeDoc = ""
                If StreamPrintPSandVBKType.Trim.ToUpper = "XLS" Then
                    TypeDoc = ".xls"
                    StreamTypeDoc = 4
                Else
                    TypeDoc = ".doc"
                    StreamTypeDoc = 3
                End If
                repDocument.RecordSelectionFormula = SelectionFormula

                Try
                    repDocument.ExportToDisk(CType(StreamTypeDoc, CrystalDecisions.[Shared].ExportFormatType), pPathToFile + "VBK" + pFileName + TypeDoc)
                Catch ex As Exception               '  Недопустимый полный путь
                    Beep()
                    MsgBox("Недопустимый полный путь к DOC файлу. DOC файл не сформирован." & vbCrLf & "Возможно это проблема работы приложения под ОС Windows 98.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "")
                End Try

        End Select

        ' As in the legacy method, only non-viewer output is closed here; the document left in the
        ' viewer is released later by CloseReportSource.
        If TypePrint <> 0 Then
            repDocument.Close()
            repDocument.Dispose()
        End If

    End Sub

End Class
End Namespace
