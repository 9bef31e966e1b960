' Builds four Crystal Reports documents and either shows each one in the shared Viewer or sends it
' straight to the printer. Every method follows the same order: create the typed report, log the
' report and each of its tables on to the SQL server named by the global connection settings, fill
' parameter fields by matching their names, then branch on pTypePrint. Parameter values come from
' the method arguments, from gAppUserName, or from members of FrmPS_SALDO_2 and
' FrmOTCHET_CONFIRM_DOC, so the caller must set those members before calling. An exception raised
' inside a method's Try block is caught and shown to the user in a message box.
Option Strict Off
Option Explicit On

Imports System
Imports Microsoft.VisualBasic
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Math

Namespace VELVATIX
Partial Public Class FrmReportViewer
    Inherits System.Windows.Forms.Form


    '======================================================================================================================================================================
    Public Shared Sub Print_PS_SALDO_2(ByVal pTypePrint As Integer, ByVal pSelectionFormula As String)


        ' pTypePrint 0 previews the report and 1 prints it. pSelectionFormula is a Crystal record
        ' selection formula, applied to the viewer or to the report depending on the branch. Every
        ' filter value except the user name is read from FrmPS_SALDO_2, so that form's members
        ' must be filled first. Creating the report and the report-wide logon happen before the
        ' Try, so a failure there reaches the caller instead of the message box.
        Dim Report1 As PS_SALDO_2
        Report1 = New PS_SALDO_2
        'очистка всех данных
        Dim crParameterDiscreteValue As CrystalDecisions.Shared.ParameterDiscreteValue
        ' One ParameterValues collection and one discrete value object serve every parameter. The
        ' loop clears the collection before each parameter, so a field never receives the previous
        ' parameter's value alongside its own.
        Dim crParameterValues As New CrystalDecisions.Shared.ParameterValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        ' This applies the global SQL credentials to the report as a whole. The table loop below
        ' also attaches server and database to each table individually.
        Report1.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)
        'Этот ConnectionInfo подходят  для отчётов без подотчётов
        Dim pConnectionInfo As New CrystalDecisions.Shared.ConnectionInfo

        'Дальше - Настраиваем параметры Отчета
        'Устанавливаем настройки для каждой таблицы отчёта
        Dim MyTableLogOnInfo As CrystalDecisions.Shared.TableLogOnInfo
        Dim vv As CrystalDecisions.CrystalReports.Engine.Table
        Dim ts As Object
        Dim kk As Integer

        Try

            ' The same ConnectionInfo is attached to every table, so all of them read from
            ' gSQLServerName and gDataBaseName whatever server the report was designed against.
            With pConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With
            MyTableLogOnInfo = New CrystalDecisions.Shared.TableLogOnInfo()
            ' ts is declared as Object, so under Option Strict Off the For Each is late bound and
            ' each element is cast to Table.
            ts = Report1.Database.Tables
            For Each vv In ts
                ' Starting from the table's own LogOnInfo keeps its other settings and replaces
                ' only the connection part.
                MyTableLogOnInfo = vv.LogOnInfo
                MyTableLogOnInfo.ConnectionInfo = pConnectionInfo
                vv.ApplyLogOnInfo(MyTableLogOnInfo)
                ' Setting Location to the bare table name drops any location stored in the report,
                ' so the table is resolved through the connection just applied.
                vv.Location = vv.Name
            Next
            '--------------------------------------------------------------
            Dim kk1 As Integer

            Dim msgValue As String

            ' NullNULL is never assigned, so it holds Nothing. Empty date filters below pass that
            ' value to the report.
            Dim NullNULL As System.DBNull

            '----------


            For kk = 0 To Report1.DataDefinition.ParameterFields.Count - 1
                crParameterValues.Clear()

                ' A main-report parameter has an empty ReportName, while a subreport parameter
                ' carries its subreport's name. Only parameters with kk1 = 0, which belong to the
                ' main report, are filled here.
                kk1 = Len(Report1.DataDefinition.ParameterFields.Item(kk).ReportName.Trim) '- это используется чтобы выявить отчёт
                If kk1 = 0 Then

                    ' Parameters are matched by their full name including the @ prefix. A
                    ' parameter with any name not listed below keeps whatever value it already
                    ' has.
                    msgValue = Report1.DataDefinition.ParameterFields(kk).Name

                    If msgValue = "@USER_ID" Then
                        ' The user name is trimmed here, but the other methods in this class pass
                        ' it untrimmed.
                        crParameterDiscreteValue.Value = gAppUserName.Trim
                        crParameterValues.Add(crParameterDiscreteValue)
                        Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                    ElseIf msgValue = "@RESIDENT_ID" Then
                        ' RESIDENT_ID, PARTNER_ID, BANK_ID, VID_KONTR and PS_ID go to the report
                        ' as they stand, with no empty check, so whatever FrmPS_SALDO_2 holds is
                        ' used.
                        crParameterDiscreteValue.Value = FrmPS_SALDO_2.RESIDENT_ID
                        crParameterValues.Add(crParameterDiscreteValue)
                        Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                    ElseIf msgValue = "@PARTNER_ID" Then
                        crParameterDiscreteValue.Value = FrmPS_SALDO_2.PARTNER_ID
                        crParameterValues.Add(crParameterDiscreteValue)
                        Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                    ElseIf msgValue = "@BANK_ID" Then
                        crParameterDiscreteValue.Value = FrmPS_SALDO_2.BANK_ID
                        crParameterValues.Add(crParameterDiscreteValue)
                        Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                    ElseIf msgValue = "@VID_KONTR" Then
                        crParameterDiscreteValue.Value = FrmPS_SALDO_2.VID_KONTR
                        crParameterValues.Add(crParameterDiscreteValue)
                        Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                    ElseIf msgValue = "@PS_ID" Then
                        crParameterDiscreteValue.Value = FrmPS_SALDO_2.PS_ID
                        crParameterValues.Add(crParameterDiscreteValue)
                        Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                    ElseIf msgValue = "@D_END_BEG" Then
                        ' An empty start date sends NullNULL instead of calling
                        ' FormatDateForCrystalReports on an empty string. Otherwise the trimmed
                        ' text is converted to the form the report expects.
                        If FrmPS_SALDO_2.DBEG.Trim.Length = 0 Then
                            crParameterDiscreteValue.Value = NullNULL
                        Else
                            crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmPS_SALDO_2.DBEG.Trim)
                        End If
                        crParameterValues.Add(crParameterDiscreteValue)
                        Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                    ElseIf msgValue = "@D_END_END" Then
                        ' The end date follows the same rule as the start date: an empty DEND
                        ' gives NullNULL.
                        If FrmPS_SALDO_2.DEND.Trim.Length = 0 Then
                            crParameterDiscreteValue.Value = NullNULL
                        Else
                            crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmPS_SALDO_2.DEND.Trim)
                        End If
                        crParameterValues.Add(crParameterDiscreteValue)
                        Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                    ElseIf msgValue = "@D_CALC" Then
                        ' Unlike DBEG and DEND, DSOST has no empty check, so it always goes
                        ' through FormatDateForCrystalReports.
                        crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmPS_SALDO_2.DSOST.Trim)
                        crParameterValues.Add(crParameterDiscreteValue)
                        Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                    End If
                End If
            Next

            ' The formula text is wrapped in single quotes so Crystal reads it as a string
            ' literal. The caption shows DSOST as typed, not the formatted value sent to @D_CALC.
            Report1.DataDefinition.FormulaFields.Item("txtDATE_CALC").Text = "'Расчёты выполнены по состоянию на   " & FrmPS_SALDO_2.DSOST.Trim & "'"
            ' The four branches cover every combination of empty and non-empty DBEG and DEND. Both
            ' empty clears the caption, only DBEG gives a "from" caption, only DEND gives a "to"
            ' caption, and both together give a "from … to" caption.
            If FrmPS_SALDO_2.DBEG.Trim.Length = 0 And FrmPS_SALDO_2.DEND.Trim.Length = 0 Then
                Report1.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = ""

            ElseIf FrmPS_SALDO_2.DBEG.Trim.Length > 0 And FrmPS_SALDO_2.DEND.Trim.Length = 0 Then
                Report1.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  c   " & FrmPS_SALDO_2.DBEG.Trim & "'"

            ElseIf FrmPS_SALDO_2.DBEG.Trim.Length = 0 And FrmPS_SALDO_2.DEND.Trim.Length > 0 Then
                Report1.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  по   " & FrmPS_SALDO_2.DEND.Trim & "'"

            ElseIf FrmPS_SALDO_2.DBEG.Trim.Length > 0 And FrmPS_SALDO_2.DEND.Trim.Length > 0 Then
                Report1.DataDefinition.FormulaFields.Item("txtDATE_END_S_PO").Text = "'Дата завершения исполнения обязательств  c   " & FrmPS_SALDO_2.DBEG.Trim & "  по   " & FrmPS_SALDO_2.DEND.Trim & "'"

            End If
            ' SUM_SALDO is a code string: "1" selects the zero-balance caption, "2" the positive
            ' one and "3" the negative one. Anything else, including an empty string, clears the
            ' caption. For example, " 2 " trims to "2" and gives the positive-balance line.
            If FrmPS_SALDO_2.SUM_SALDO.Trim = "1" Then
                Report1.DataDefinition.FormulaFields.Item("txtSUM_SALDO").Text = "'Сальдо расчётов нулевое'"
            ElseIf FrmPS_SALDO_2.SUM_SALDO.Trim = "2" Then
                Report1.DataDefinition.FormulaFields.Item("txtSUM_SALDO").Text = "'Сальдо расчётов положительное'"
            ElseIf FrmPS_SALDO_2.SUM_SALDO.Trim = "3" Then
                Report1.DataDefinition.FormulaFields.Item("txtSUM_SALDO").Text = "'Сальдо расчётов отрицательное'"
            Else
                Report1.DataDefinition.FormulaFields.Item("txtSUM_SALDO").Text = ""
            End If


            ' Only 0 and 1 are handled, so any other pTypePrint builds the report and then does
            ' nothing with it. For preview, the selection formula goes to the viewer and the
            ' report stays open because the viewer now holds it. For printing, the formula is set
            ' on the report itself.
            Select Case pTypePrint
                Case 0 'Предварительный просмотр 
                    Viewer.SelectionFormula = pSelectionFormula
                    Viewer.ReportSource = Report1

                Case 1 'печать
                    Report1.RecordSelectionFormula = pSelectionFormula
                    ' Prints one collated copy of pages 1 through 9999, then closes and disposes
                    ' the report, since only this local variable refers to it.
                    Report1.PrintToPrinter(1, True, 1, 9999)
                    Report1.Close()
                    Report1.Dispose()
            End Select

        Catch ex As Exception

            ' ex.ToString shows the exception type, message and stack trace. The method then
            ' returns without rethrowing, so the caller gets no sign that the report failed.
            MsgBox(ex.ToString)
        End Try


    End Sub

    '======================================================================================================================================================================
    Public Shared Sub Print_SPR_VAL_OPR_OTCHET(ByVal pTypePrint As Integer, ByVal pSelectionFormula As String, ByVal pRESIDENT_ID As Integer)

        ' Same flow as Print_PS_SALDO_2, but with only two parameters, and the resident id comes
        ' from the argument rather than a form. pTypePrint and pSelectionFormula have the same
        ' meaning as there.
        Dim Report1 As SPR_VAL_OPR_OTCHET
        Report1 = New SPR_VAL_OPR_OTCHET
        'очистка всех данных
        Dim crParameterDiscreteValue As CrystalDecisions.Shared.ParameterDiscreteValue
        Dim crParameterValues As New CrystalDecisions.Shared.ParameterValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        ' Report-wide logon happens before the Try, so a failure here is not turned into a message
        ' box.
        Report1.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)
        'Этот ConnectionInfo подходят  для отчётов без подотчётов
        Dim pConnectionInfo As New CrystalDecisions.Shared.ConnectionInfo

        'Дальше - Настраиваем параметры Отчета
        'Устанавливаем настройки для каждой таблицы отчёта
        Dim MyTableLogOnInfo As CrystalDecisions.Shared.TableLogOnInfo
        Dim vv As CrystalDecisions.CrystalReports.Engine.Table
        Dim ts As Object
        Dim kk As Integer

        Try

            With pConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With
            MyTableLogOnInfo = New CrystalDecisions.Shared.TableLogOnInfo()
            ts = Report1.Database.Tables
            ' Each table gets the shared ConnectionInfo and is relocated to its bare name, exactly
            ' as in Print_PS_SALDO_2.
            For Each vv In ts
                MyTableLogOnInfo = vv.LogOnInfo
                MyTableLogOnInfo.ConnectionInfo = pConnectionInfo
                vv.ApplyLogOnInfo(MyTableLogOnInfo)
                vv.Location = vv.Name
            Next
            '--------------------------------------------------------------

            Dim msgValue As String

            '----------


            For kk = 0 To Report1.DataDefinition.ParameterFields.Count - 1
                crParameterValues.Clear()

                ' This loop does not check ReportName, so any parameter field named @USER_ID or
                ' @RESIDENT_ID in the collection is filled, whichever report it belongs to.
                msgValue = Report1.DataDefinition.ParameterFields(kk).Name

                If msgValue = "@USER_ID" Then
                    ' gAppUserName is passed untrimmed here, unlike in Print_PS_SALDO_2.
                    crParameterDiscreteValue.Value = gAppUserName
                    crParameterValues.Add(crParameterDiscreteValue)
                    Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                ElseIf msgValue = "@RESIDENT_ID" Then
                    ' pRESIDENT_ID is an Integer, so there is no empty case and the value goes to
                    ' the report as given.
                    crParameterDiscreteValue.Value = pRESIDENT_ID
                    crParameterValues.Add(crParameterDiscreteValue)
                    Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                End If
            Next

            ' The selection formula is applied only after all parameters are set. Preview hands
            ' the open report to the viewer, while printing closes and disposes it afterwards.
            Select Case pTypePrint
                Case 0 'Предварительный просмотр 
                    Viewer.SelectionFormula = pSelectionFormula
                    Viewer.ReportSource = Report1

                Case 1 'печать
                    Report1.RecordSelectionFormula = pSelectionFormula
                    ' Prints one collated copy of pages 1 to 9999.
                    Report1.PrintToPrinter(1, True, 1, 9999)
                    Report1.Close()
                    Report1.Dispose()
            End Select

        Catch ex As Exception

            ' The error is shown to the user and the method returns without telling the caller.
            MsgBox(ex.ToString)
        End Try
    End Sub
    '======================================================================================================================================================================
    Public Shared Sub Print_SPR_CONFIRM_OTCHET(ByVal pTypePrint As Integer, ByVal pSelectionFormula As String, ByVal pRESIDENT_ID As Integer)

        ' This body matches Print_SPR_VAL_OPR_OTCHET line for line apart from the report type it
        ' creates, so a change to parameter handling in one usually belongs in both.
        Dim Report1 As SPR_CONFIRM_OTCHET
        Report1 = New SPR_CONFIRM_OTCHET
        'очистка всех данных
        Dim crParameterDiscreteValue As CrystalDecisions.Shared.ParameterDiscreteValue
        Dim crParameterValues As New CrystalDecisions.Shared.ParameterValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        ' Report-wide logon with the global credentials runs outside the Try.
        Report1.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)
        'Этот ConnectionInfo подходят  для отчётов без подотчётов
        Dim pConnectionInfo As New CrystalDecisions.Shared.ConnectionInfo

        'Дальше - Настраиваем параметры Отчета
        'Устанавливаем настройки для каждой таблицы отчёта
        Dim MyTableLogOnInfo As CrystalDecisions.Shared.TableLogOnInfo
        Dim vv As CrystalDecisions.CrystalReports.Engine.Table
        Dim ts As Object
        Dim kk As Integer

        Try

            With pConnectionInfo
                .ServerName = gSQLServerName
                .DatabaseName = gDataBaseName
                .UserID = gSQLUserName
                .Password = gSQLUserPassword
            End With
            MyTableLogOnInfo = New CrystalDecisions.Shared.TableLogOnInfo()
            ts = Report1.Database.Tables
            ' The per-table logon loop is the same as in the other methods.
            For Each vv In ts
                MyTableLogOnInfo = vv.LogOnInfo
                MyTableLogOnInfo.ConnectionInfo = pConnectionInfo
                vv.ApplyLogOnInfo(MyTableLogOnInfo)
                vv.Location = vv.Name
            Next
            '--------------------------------------------------------------

            Dim msgValue As String

            '----------


            For kk = 0 To Report1.DataDefinition.ParameterFields.Count - 1
                crParameterValues.Clear()

                msgValue = Report1.DataDefinition.ParameterFields(kk).Name

                ' Only @USER_ID and @RESIDENT_ID are filled, matched by name without a ReportName
                ' check.
                If msgValue = "@USER_ID" Then
                    crParameterDiscreteValue.Value = gAppUserName
                    crParameterValues.Add(crParameterDiscreteValue)
                    Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                ElseIf msgValue = "@RESIDENT_ID" Then
                    ' The integer argument is passed directly, so no empty-value branch is needed.
                    crParameterDiscreteValue.Value = pRESIDENT_ID
                    crParameterValues.Add(crParameterDiscreteValue)
                    Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                End If
            Next

            ' With pTypePrint 0 the viewer owns the report afterwards; with 1 the report is
            ' printed and released here.
            Select Case pTypePrint
                Case 0 'Предварительный просмотр 
                    Viewer.SelectionFormula = pSelectionFormula
                    Viewer.ReportSource = Report1

                Case 1 'печать
                    Report1.RecordSelectionFormula = pSelectionFormula
                    ' Printing uses one collated copy of pages 1 to 9999, followed by Close and
                    ' Dispose.
                    Report1.PrintToPrinter(1, True, 1, 9999)
                    Report1.Close()
                    Report1.Dispose()
            End Select

        Catch ex As Exception

            ' Any exception from logon, parameters or printing ends here as a message box.
            MsgBox(ex.ToString)
        End Try


    End Sub
    '======================================================================================================================================================================
    Public Shared Sub Print_CONFIRM_DOC_OTCHET(ByVal pTypePrint As Integer)

        ' Takes no selection formula, so all filtering comes from parameters read from the
        ' ...ForRep string members of FrmOTCHET_CONFIRM_DOC, which must be set first. Report
        ' creation, logon and ConnectionInfo setup all run before the Try.
        Dim Report1 As CONFIRM_DOC_OTCHET
        Report1 = New CONFIRM_DOC_OTCHET
        'очистка всех данных
        Dim crParameterDiscreteValue As CrystalDecisions.Shared.ParameterDiscreteValue
        Dim crParameterValues As New CrystalDecisions.Shared.ParameterValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        ' This applies the global SQL credentials to the report as a whole before the per-table
        ' loop.
        Report1.SetDatabaseLogon(gSQLUserName, gSQLUserPassword, gSQLServerName, gDataBaseName)
        'Этот ConnectionInfo подходят  для отчётов без подотчётов
        Dim pConnectionInfo As New CrystalDecisions.Shared.ConnectionInfo
        ' Here the ConnectionInfo is filled before the Try, but it is used only inside the table
        ' loop below.
        With pConnectionInfo
            .ServerName = gSQLServerName
            .DatabaseName = gDataBaseName
            .UserID = gSQLUserName
            .Password = gSQLUserPassword
        End With

        'Дальше - Настраиваем параметры Отчета
        'Устанавливаем настройки для каждой таблицы отчёта
        Dim MyTableLogOnInfo As CrystalDecisions.Shared.TableLogOnInfo
        Dim vv As CrystalDecisions.CrystalReports.Engine.Table
        Dim ts As Object
        Dim kk As Integer

        MyTableLogOnInfo = New CrystalDecisions.Shared.TableLogOnInfo()
        Try

            ts = Report1.Database.Tables
            ' The main report's tables are relocated to the shared connection before the subreport
            ' is handled.
            For Each vv In ts
                MyTableLogOnInfo = vv.LogOnInfo
                MyTableLogOnInfo.ConnectionInfo = pConnectionInfo
                vv.ApplyLogOnInfo(MyTableLogOnInfo)
                vv.Location = vv.Name
            Next
            '--------------------------------------------------------------
            SUBREPORT_Open("Subreport1", Report1)
            '--------------------------------------------------------------

            Dim msgValue As String

            ' NullNULL is never assigned, so it holds Nothing and is used as the value for empty
            ' filters.
            Dim NullNULL As System.DBNull

            ' Unlike Print_PS_SALDO_2, this loop ignores ReportName, so parameter fields are
            ' matched by name alone.
            For kk = 0 To Report1.DataDefinition.ParameterFields.Count - 1
                crParameterValues.Clear()

                msgValue = Report1.DataDefinition.ParameterFields(kk).Name

                If msgValue = "@USER_ID" Then
                    crParameterDiscreteValue.Value = gAppUserName
                    crParameterValues.Add(crParameterDiscreteValue)
                    Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                ElseIf msgValue = "@RESIDENT_ID" Then
                    ' Numeric filters follow one rule: empty text gives NullNULL, otherwise CInt
                    ' parses the trimmed text. A non-numeric value such as "12a" makes CInt throw,
                    ' the Catch shows a message box, and no report is shown or printed.
                    If FrmOTCHET_CONFIRM_DOC.RESIDENT_IDForRep.Trim.Length = 0 Then
                        crParameterDiscreteValue.Value = NullNULL
                    Else
                        crParameterDiscreteValue.Value = CInt(FrmOTCHET_CONFIRM_DOC.RESIDENT_IDForRep.Trim)
                    End If
                    crParameterValues.Add(crParameterDiscreteValue)
                    Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                ElseIf msgValue = "@TYPE_DOG" Then
                    ' Text filters (TYPE_DOG, KODD, VALP and DIRECTION) pass the trimmed string,
                    ' or NullNULL when it is empty.
                    If FrmOTCHET_CONFIRM_DOC.TYPE_DOGForRep.Trim.Length = 0 Then
                        crParameterDiscreteValue.Value = NullNULL
                    Else
                        crParameterDiscreteValue.Value = FrmOTCHET_CONFIRM_DOC.TYPE_DOGForRep.Trim
                    End If
                    crParameterValues.Add(crParameterDiscreteValue)
                    Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                ElseIf msgValue = "@DOG_ID" Then
                    If FrmOTCHET_CONFIRM_DOC.DOG_IDForRep.Trim.Length = 0 Then
                        crParameterDiscreteValue.Value = NullNULL
                    Else
                        ' The contract id uses the same empty-or-CInt rule as the resident id.
                        crParameterDiscreteValue.Value = CInt(FrmOTCHET_CONFIRM_DOC.DOG_IDForRep.Trim)
                    End If
                    crParameterValues.Add(crParameterDiscreteValue)
                    Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                ElseIf msgValue = "@BANK_ID" Then
                    If FrmOTCHET_CONFIRM_DOC.BANK_IDForRep.Trim.Length = 0 Then
                        crParameterDiscreteValue.Value = NullNULL
                    Else
                        crParameterDiscreteValue.Value = CInt(FrmOTCHET_CONFIRM_DOC.BANK_IDForRep.Trim)
                    End If
                    crParameterValues.Add(crParameterDiscreteValue)
                    Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                ElseIf msgValue = "@PS_ID" Then
                    If FrmOTCHET_CONFIRM_DOC.PS_IDForRep.Trim.Length = 0 Then
                        crParameterDiscreteValue.Value = NullNULL
                    Else
                        crParameterDiscreteValue.Value = CInt(FrmOTCHET_CONFIRM_DOC.PS_IDForRep.Trim)
                    End If
                    crParameterValues.Add(crParameterDiscreteValue)
                    Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                ElseIf msgValue = "@KODD" Then
                    If FrmOTCHET_CONFIRM_DOC.KODDForRep.Trim.Length = 0 Then
                        crParameterDiscreteValue.Value = NullNULL
                    Else
                        crParameterDiscreteValue.Value = FrmOTCHET_CONFIRM_DOC.KODDForRep.Trim
                    End If
                    crParameterValues.Add(crParameterDiscreteValue)
                    Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                ElseIf msgValue = "@D_DOC_S" Then
                    ' Date bounds are passed through Common.FormatDateForCrystalReports only when
                    ' present; an empty bound goes as NullNULL.
                    If FrmOTCHET_CONFIRM_DOC.D_DOC_SForRep.Trim.Length = 0 Then
                        crParameterDiscreteValue.Value = NullNULL
                    Else
                        crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmOTCHET_CONFIRM_DOC.D_DOC_SForRep.Trim)
                    End If
                    crParameterValues.Add(crParameterDiscreteValue)
                    Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                ElseIf msgValue = "@D_DOC_PO" Then
                    If FrmOTCHET_CONFIRM_DOC.D_DOC_POForRep.Trim.Length = 0 Then
                        crParameterDiscreteValue.Value = NullNULL
                    Else
                        crParameterDiscreteValue.Value = Common.FormatDateForCrystalReports(FrmOTCHET_CONFIRM_DOC.D_DOC_POForRep.Trim)
                    End If
                    crParameterValues.Add(crParameterDiscreteValue)
                    Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                ElseIf msgValue = "@VALP" Then
                    If FrmOTCHET_CONFIRM_DOC.VALPForRep.Trim.Length = 0 Then
                        crParameterDiscreteValue.Value = NullNULL
                    Else
                        crParameterDiscreteValue.Value = FrmOTCHET_CONFIRM_DOC.VALPForRep.Trim
                    End If
                    crParameterValues.Add(crParameterDiscreteValue)
                    Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                ElseIf msgValue = "@DIRECTION" Then
                    If FrmOTCHET_CONFIRM_DOC.DIRECTIONForRep.Trim.Length = 0 Then
                        crParameterDiscreteValue.Value = NullNULL
                    Else
                        crParameterDiscreteValue.Value = FrmOTCHET_CONFIRM_DOC.DIRECTIONForRep.Trim
                    End If
                    crParameterValues.Add(crParameterDiscreteValue)
                    Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                ElseIf msgValue = "@FLAG_PD_ALL" Then
                    ' The two flags default to 0 rather than NullNULL when empty, so these
                    ' parameters always receive an integer. For example, "1" becomes 1 through
                    ' CInt and "" becomes 0.
                    If FrmOTCHET_CONFIRM_DOC.FLAG_PD_ALLForRep.Trim.Length = 0 Then
                        crParameterDiscreteValue.Value = 0
                    Else
                        crParameterDiscreteValue.Value = CInt(FrmOTCHET_CONFIRM_DOC.FLAG_PD_ALLForRep.Trim)
                    End If
                    crParameterValues.Add(crParameterDiscreteValue)
                    Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                ElseIf msgValue = "@FLAG_PD_SPR" Then
                    If FrmOTCHET_CONFIRM_DOC.FLAG_PD_SPRForRep.Trim.Length = 0 Then
                        crParameterDiscreteValue.Value = 0
                    Else
                        crParameterDiscreteValue.Value = CInt(FrmOTCHET_CONFIRM_DOC.FLAG_PD_SPRForRep.Trim)
                    End If
                    crParameterValues.Add(crParameterDiscreteValue)
                    Report1.DataDefinition.ParameterFields(kk).ApplyCurrentValues(crParameterValues)

                End If

            Next

            ' The shared viewer's selection formula is reset to empty, so a formula left by an
            ' earlier preview does not filter this report.
            Select Case pTypePrint
                Case 0 'Предварительный просмотр 
                    Viewer.SelectionFormula = ""
                    Viewer.ReportSource = Report1

                Case 1 'печать
                    ' No RecordSelectionFormula is set before printing, so the printed rows are
                    ' limited only by the parameters.
                    Report1.PrintToPrinter(1, True, 1, 9999)
                    Report1.Close()
                    Report1.Dispose()
            End Select

        Catch ex As Exception

            ' The full exception text is shown to the user, and the method returns normally.
            MsgBox(ex.ToString)
        End Try
    End Sub
    '======================================================================================================================================================================
End Class
End Namespace
