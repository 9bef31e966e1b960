' Builds the currency-control reports for duplicate matches, repatriation performance and resident
' banks, then either previews or prints them. Each Shared method creates its typed report object
' and gives every table the connection settings from GLOBAL. It then fills the report's @-prefixed
' parameters from the application user name and from Shared values that callers or the selection
' forms set beforehand. A mode argument picks the ending: 0 hands the report to the Shared Viewer,
' and 1 prints it at once and closes it. No other state is kept between calls, so the form values
' must be set before the matching Print method runs.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace VELVATIX
Partial Public Class FrmReportViewer
    Inherits System.Windows.Forms.Form
    '============================================================================================================
    ' ВАЛЮТНЫЙ КОНТРОЛЬ
    '============================================================================================================



    '============================================================================================================
    ' Печать отчета "Совпадение по РНН"
    '============================================================================================================
    Public Shared Sub Print_SPR_CONFIRM_DOUBLE(ByVal pTypePrint As Integer)

        ' A new report instance is created on every call, so parameter values from an earlier run
        ' never carry over.
        Dim sr As New SPR_CONFIRM_DOUBLE
        Dim indx As Integer

        ' One ParameterValues list and one discrete value are reused for every parameter in the
        ' loop below.
        Dim paramValues As New ParameterValues
        Dim disParamValue As New ParameterDiscreteValue

        ' This call sits outside the Try, so a logon failure here reaches the caller instead of
        ' the message box.
        sr.SetDatabaseLogon(GLOBAL.gSQLUserName, GLOBAL.gSQLUserPassword, GLOBAL.gSQLServerName, GLOBAL.gDataBaseName)

        Dim ci As New ConnectionInfo

        Try
            With ci
                .ServerName = GLOBAL.gSQLServerName
                .DatabaseName = GLOBAL.gDataBaseName
                .UserID = GLOBAL.gSQLUserName
                .Password = GLOBAL.gSQLUserPassword
            End With

            ' Each table gets the same ConnectionInfo, so the report reads from the server and
            ' database in GLOBAL rather than the ones saved in the report file.
            Dim tbLogon As New TableLogOnInfo
            For Each t As Table In sr.Database.Tables
                tbLogon = t.LogOnInfo
                tbLogon.ConnectionInfo = ci
                t.ApplyLogOnInfo(tbLogon)
                ' Setting Location to the table's bare name makes the table resolve inside the
                ' newly applied database instead of a qualified location stored at design time.
                t.Location = t.Name
            Next
            For indx = 0 To sr.DataDefinition.ParameterFields.Count - 1
                ' The list is emptied for each field so that ApplyCurrentValues receives exactly
                ' one value, not the values gathered for earlier fields.
                paramValues.Clear()
                ' Only fields whose ReportName is blank or whitespace are filled here, and any
                ' field that carries a report name keeps its own value.
                If Len(sr.DataDefinition.ParameterFields(indx).ReportName.Trim) = 0 Then
                    ' Parameters are matched by exact name, and names not listed here, including a
                    ' differently cased one, are skipped without error.
                    Select Case sr.DataDefinition.ParameterFields(indx).Name
                        Case "@USER_ID"
                            disParamValue.Value = GLOBAL.gAppUserName
                            paramValues.Add(disParamValue)
                            sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                        Case "@RESIDENT_ID"
                            ' The resident and passport ids come from Shared members of the
                            ' duplicate-check form, so that form has to fill them before this
                            ' method is called.
                            disParamValue.Value = FrmSPR_CONFIRM_DOUBLE.SPR_CONFIRM_DOUBLE_RESIDENT_ID
                            paramValues.Add(disParamValue)
                            sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                        Case "@PS_ID"
                            disParamValue.Value = FrmSPR_CONFIRM_DOUBLE.SPR_CONFIRM_DOUBLE_PS_ID
                            paramValues.Add(disParamValue)
                            sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                    End Select
                End If
            Next

            ' Any mode other than 0 or 1 builds the report but neither shows nor prints it.
            Select Case pTypePrint
                Case 0
                    ' The viewer's filter is cleared so that a selection formula left by a
                    ' previously viewed report does not narrow this one.
                    Viewer.SelectionFormula = ""
                    Viewer.ReportSource = sr
                Case 1
                    ' The arguments ask for one collated copy of pages 1 to 9999, which in
                    ' practice is the whole report.
                    sr.PrintToPrinter(1, True, 1, 9999)
                    ' The report is closed only after direct printing, because in preview mode the
                    ' viewer still uses it.
                    sr.Close()
            End Select
        Catch exc As Exception
            ' Errors after the logon call end here, and the full exception text is shown to the
            ' user instead of being rethrown.
            MsgBox(exc.ToString)
        End Try
    End Sub
    '============================================================================================================
    ' Печать отчета "Совпадение по номеру ГТД"
    '============================================================================================================
    Public Shared Sub Print_SPR_CONFIRM_DOUBLE_GTD(ByVal pTypePrint As Integer)

        ' Handles the same logon and mode steps as the resident-number report, and also passes
        ' four match flags and sets a caption formula.
        Dim sr As New SPR_CONFIRM_DOUBLE_GTD
        Dim indx As Integer
        Dim str_Flags As String
        Dim paramValues As New ParameterValues
        Dim disParamValue As New ParameterDiscreteValue

        sr.SetDatabaseLogon(GLOBAL.gSQLUserName, GLOBAL.gSQLUserPassword, GLOBAL.gSQLServerName, GLOBAL.gDataBaseName)

        Dim ci As New ConnectionInfo

        Try
            With ci
                .ServerName = GLOBAL.gSQLServerName
                .DatabaseName = GLOBAL.gDataBaseName
                .UserID = GLOBAL.gSQLUserName
                .Password = GLOBAL.gSQLUserPassword
            End With

            Dim tbLogon As New TableLogOnInfo
            For Each t As Table In sr.Database.Tables
                tbLogon = t.LogOnInfo
                tbLogon.ConnectionInfo = ci
                t.ApplyLogOnInfo(tbLogon)
                t.Location = t.Name
            Next
            ' Unlike the resident-number report, there is no ReportName check here, so every
            ' parameter field with a matching name is filled.
            For indx = 0 To sr.DataDefinition.ParameterFields.Count - 1
                paramValues.Clear()
                Select Case sr.DataDefinition.ParameterFields(indx).Name
                    Case "@USER_ID"
                        disParamValue.Value = GLOBAL.gAppUserName
                        paramValues.Add(disParamValue)
                        sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                    Case "@RESIDENT_ID"
                        disParamValue.Value = FrmSPR_CONFIRM_DOUBLE_GTD.SPR_CONFIRM_DOUBLE_GTD_RESIDENT_ID
                        paramValues.Add(disParamValue)
                        sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                    Case "@PS_ID"
                        disParamValue.Value = FrmSPR_CONFIRM_DOUBLE_GTD.SPR_CONFIRM_DOUBLE_GTD_PS_ID
                        paramValues.Add(disParamValue)
                        sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                    Case "@FLAG_KODD"
                        disParamValue.Value = FrmSPR_CONFIRM_DOUBLE_GTD.SPR_CONFIRM_DOUBLE_GTD_FLAG_KODD
                        paramValues.Add(disParamValue)
                        sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                    Case "@FLAG_SUMK"
                        disParamValue.Value = FrmSPR_CONFIRM_DOUBLE_GTD.SPR_CONFIRM_DOUBLE_GTD_FLAG_SUMK
                        paramValues.Add(disParamValue)
                        sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                    Case "@FLAG_D_DOC"
                        disParamValue.Value = FrmSPR_CONFIRM_DOUBLE_GTD.SPR_CONFIRM_DOUBLE_GTD_FLAG_D_DOC
                        paramValues.Add(disParamValue)
                        sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                    ' FLAG_DIF_PS is passed to the report, but the caption built below does not
                    ' mention it.
                    Case "@FLAG_DIF_PS"
                        disParamValue.Value = FrmSPR_CONFIRM_DOUBLE_GTD.SPR_CONFIRM_DOUBLE_GTD_FLAG_DIF_PS
                        paramValues.Add(disParamValue)
                        sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                End Select
            Next

            ' The caption lists the chosen match criteria. For example, KODD=1, SUMK=0 and D_DOC=1
            ' give "Совпадение по номеру ГТД, по коду вида документа, по дате документа". A flag
            ' counts only when it equals exactly 1.
            str_Flags = "Совпадение по номеру ГТД"
            If FrmSPR_CONFIRM_DOUBLE_GTD.SPR_CONFIRM_DOUBLE_GTD_FLAG_KODD = 1 Then
                str_Flags = str_Flags & ", по коду вида документа"
            End If
            If FrmSPR_CONFIRM_DOUBLE_GTD.SPR_CONFIRM_DOUBLE_GTD_FLAG_SUMK = 1 Then
                str_Flags = str_Flags & ", по сумме документа"
            End If
            If FrmSPR_CONFIRM_DOUBLE_GTD.SPR_CONFIRM_DOUBLE_GTD_FLAG_D_DOC = 1 Then
                str_Flags = str_Flags & ", по дате документа"
            End If
            ' The caption is wrapped in single quotes so the report treats it as a string literal
            ' in the formula, not as formula code.
            sr.DataDefinition.FormulaFields("Descr_Flags").Text = "'" & str_Flags & "'"

            ' The flags and caption are set before this branch, so preview and print show the same
            ' heading.
            Select Case pTypePrint
                Case 0
                    Viewer.SelectionFormula = ""
                    Viewer.ReportSource = sr
                Case 1
                    sr.PrintToPrinter(1, True, 1, 9999)
                    sr.Close()
            End Select
        Catch exc As Exception
            MsgBox(exc.ToString)
        End Try
    End Sub
    '============================================================================================================
    ' Печать отчета "Совпадение по номеру ГТД ДЛЯ РАЗНЫХ ПАСПОРТОВ СДЕЛОК"
    '============================================================================================================
    Public Shared Sub Print_SPR_CONFIRM_DOUBLE_GTD_DIF_PS(ByVal pTypePrint As Integer)

        ' Uses a separate report class but takes every parameter from the Shared members of the
        ' same GTD duplicate-check form as the previous method.
        Dim sr As New SPR_CONFIRM_DOUBLE_GTD_DIF_PS
        Dim indx As Integer
        Dim str_Flags As String
        Dim paramValues As New ParameterValues
        Dim disParamValue As New ParameterDiscreteValue

        sr.SetDatabaseLogon(GLOBAL.gSQLUserName, GLOBAL.gSQLUserPassword, GLOBAL.gSQLServerName, GLOBAL.gDataBaseName)

        Dim ci As New ConnectionInfo

        Try
            With ci
                .ServerName = GLOBAL.gSQLServerName
                .DatabaseName = GLOBAL.gDataBaseName
                .UserID = GLOBAL.gSQLUserName
                .Password = GLOBAL.gSQLUserPassword
            End With

            Dim tbLogon As New TableLogOnInfo
            For Each t As Table In sr.Database.Tables
                tbLogon = t.LogOnInfo
                tbLogon.ConnectionInfo = ci
                t.ApplyLogOnInfo(tbLogon)
                t.Location = t.Name
            Next
            For indx = 0 To sr.DataDefinition.ParameterFields.Count - 1
                paramValues.Clear()
                Select Case sr.DataDefinition.ParameterFields(indx).Name
                    Case "@USER_ID"
                        disParamValue.Value = GLOBAL.gAppUserName
                        paramValues.Add(disParamValue)
                        sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                    Case "@RESIDENT_ID"
                        ' The resident, passport and flag values are read from
                        ' FrmSPR_CONFIRM_DOUBLE_GTD, not from a form of their own, so both GTD
                        ' reports depend on that form's current selections.
                        disParamValue.Value = FrmSPR_CONFIRM_DOUBLE_GTD.SPR_CONFIRM_DOUBLE_GTD_RESIDENT_ID
                        paramValues.Add(disParamValue)
                        sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                    Case "@PS_ID"
                        disParamValue.Value = FrmSPR_CONFIRM_DOUBLE_GTD.SPR_CONFIRM_DOUBLE_GTD_PS_ID
                        paramValues.Add(disParamValue)
                        sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                    Case "@FLAG_KODD"
                        disParamValue.Value = FrmSPR_CONFIRM_DOUBLE_GTD.SPR_CONFIRM_DOUBLE_GTD_FLAG_KODD
                        paramValues.Add(disParamValue)
                        sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                    Case "@FLAG_SUMK"
                        disParamValue.Value = FrmSPR_CONFIRM_DOUBLE_GTD.SPR_CONFIRM_DOUBLE_GTD_FLAG_SUMK
                        paramValues.Add(disParamValue)
                        sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                    Case "@FLAG_D_DOC"
                        disParamValue.Value = FrmSPR_CONFIRM_DOUBLE_GTD.SPR_CONFIRM_DOUBLE_GTD_FLAG_D_DOC
                        paramValues.Add(disParamValue)
                        sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                    Case "@FLAG_DIF_PS"
                        disParamValue.Value = FrmSPR_CONFIRM_DOUBLE_GTD.SPR_CONFIRM_DOUBLE_GTD_FLAG_DIF_PS
                        paramValues.Add(disParamValue)
                        sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                End Select
            Next

            ' The base caption names documents entered for different deal passports, and the same
            ' flag rules as before add the criteria.
            str_Flags = "ГТД, введённые для разных Паспортов сделок. Совпадение по номеру ГТД"
            If FrmSPR_CONFIRM_DOUBLE_GTD.SPR_CONFIRM_DOUBLE_GTD_FLAG_KODD = 1 Then
                str_Flags = str_Flags & ", по коду вида документа"
            End If
            If FrmSPR_CONFIRM_DOUBLE_GTD.SPR_CONFIRM_DOUBLE_GTD_FLAG_SUMK = 1 Then
                ' The wording here says the sum is in the currency of the contract price, which
                ' differs from the other GTD report's sum text.
                str_Flags = str_Flags & ", по сумме документа в валюте цены контракта"
            End If
            If FrmSPR_CONFIRM_DOUBLE_GTD.SPR_CONFIRM_DOUBLE_GTD_FLAG_D_DOC = 1 Then
                str_Flags = str_Flags & ", по дате документа"
            End If
            ' The caption is applied before the mode branch, so the Descr_Flags formula must exist
            ' in this report or the lookup throws and the catch shows the error.
            sr.DataDefinition.FormulaFields("Descr_Flags").Text = "'" & str_Flags & "'"

            Select Case pTypePrint
                Case 0
                    Viewer.SelectionFormula = ""
                    Viewer.ReportSource = sr
                Case 1
                    sr.PrintToPrinter(1, True, 1, 9999)
                    sr.Close()
            End Select
        Catch exc As Exception
            MsgBox(exc.ToString)
        End Try
    End Sub
    '============================================================================================================
    ' ИСПОЛНЕНИЕ РЕПАТРИАЦИИ
    '============================================================================================================
    Public Shared Sub Print_ISPOLNEN_OTCHET(ByVal TypePrint As Integer, ByVal strSelectionFormula As String)

        ' The caller passes the record filter in as a string, and no parameters are filled for
        ' this report.
        Dim cr As New ISPOLNEN_OTCHET
        Dim ci As New ConnectionInfo

        ' This logon call and the ConnectionInfo setup below run before the Try, so exceptions
        ' from them are not caught here.
        cr.SetDatabaseLogon(GLOBAL.gSQLUserName, GLOBAL.gSQLUserPassword, GLOBAL.gSQLServerName, GLOBAL.gDataBaseName)

        With ci
            .ServerName = GLOBAL.gSQLServerName
            .DatabaseName = GLOBAL.gDataBaseName
            .UserID = GLOBAL.gSQLUserName
            .Password = GLOBAL.gSQLUserPassword
        End With

        ' переопределение строки источника данных для отображения на сервере
        Dim tbLogon As New TableLogOnInfo
        Try
            Dim ptbls As Object
            ' The table collection is held in an Object variable, and the For Each loop casts each
            ' element to Table at run time.
            ptbls = cr.Database.Tables
            For Each t As Table In ptbls
                tbLogon = t.LogOnInfo
                tbLogon.ConnectionInfo = ci
                t.ApplyLogOnInfo(tbLogon)
                t.Location = t.Name
            Next
            ' As in the other methods, 0 previews and 1 prints, and any other value does nothing.
            Select Case TypePrint
                Case 0
                    ' For preview the filter is given to the viewer, and the report's own
                    ' RecordSelectionFormula is left as it is.
                    Viewer.SelectionFormula = strSelectionFormula
                    Viewer.ReportSource = cr
                Case 1
                    ' For direct printing there is no viewer, so the filter is written into the
                    ' report itself before printing.
                    cr.RecordSelectionFormula = strSelectionFormula
                    cr.PrintToPrinter(1, True, 1, 9999)
                    cr.Close()
            End Select
        Catch err As Exception
            ' The message names this method before the exception text, which helps tell its errors
            ' apart from the other reports' errors.
            MsgBox("Error on Print_ISPOLNEN_OTCHET: " & err.ToString)
        End Try
    End Sub
    '============================================================================================================
    ' Печать отчета "Список банков-резидентов с которыми заключены субагентские соглашения"
    '============================================================================================================
    Public Shared Sub Print_SPR_RUB_OTCHET(ByVal pTypePrint As Integer, ByVal pSelectionFormula As String, ByVal pRESIDENT_ID As Integer)

        ' The resident id comes in as an argument here, unlike the duplicate reports, which read
        ' it from form members.
        Dim sr As New SPR_RUB_OTCHET
        Dim indx As Integer

        Dim paramValues As New ParameterValues
        Dim disParamValue As New ParameterDiscreteValue

        sr.SetDatabaseLogon(GLOBAL.gSQLUserName, GLOBAL.gSQLUserPassword, GLOBAL.gSQLServerName, GLOBAL.gDataBaseName)

        Dim ci As New ConnectionInfo

        Try
            With ci
                .ServerName = GLOBAL.gSQLServerName
                .DatabaseName = GLOBAL.gDataBaseName
                .UserID = GLOBAL.gSQLUserName
                .Password = GLOBAL.gSQLUserPassword
            End With

            Dim tbLogon As New TableLogOnInfo
            For Each t As Table In sr.Database.Tables
                tbLogon = t.LogOnInfo
                tbLogon.ConnectionInfo = ci
                t.ApplyLogOnInfo(tbLogon)
                t.Location = t.Name
            Next
            For indx = 0 To sr.DataDefinition.ParameterFields.Count - 1
                paramValues.Clear()
                Select Case sr.DataDefinition.ParameterFields(indx).Name
                    Case "@USER_ID"
                        disParamValue.Value = GLOBAL.gAppUserName
                        paramValues.Add(disParamValue)
                        sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                    Case "@RESIDENT_ID"
                        ' The Integer argument is passed through unchanged, so a caller value of 0
                        ' is sent to the report as 0.
                        disParamValue.Value = pRESIDENT_ID
                        paramValues.Add(disParamValue)
                        sr.DataDefinition.ParameterFields(indx).ApplyCurrentValues(paramValues)
                End Select
            Next

            ' The filter is placed the same way as in the repatriation report: on the viewer for
            ' preview and on the report for printing.
            Select Case pTypePrint
                Case 0
                    Viewer.SelectionFormula = pSelectionFormula
                    Viewer.ReportSource = sr
                Case 1
                    ' Setting RecordSelectionFormula to an empty string leaves the printed report
                    ' unfiltered apart from the resident parameter.
                    sr.RecordSelectionFormula = pSelectionFormula
                    sr.PrintToPrinter(1, True, 1, 9999)
                    sr.Close()
            End Select
        Catch exc As Exception
            ' Failures during table logon, parameter filling or printing all end here and are
            ' shown to the user as a message box.
            MsgBox(exc.ToString)
        End Try
    End Sub

End Class
End Namespace
