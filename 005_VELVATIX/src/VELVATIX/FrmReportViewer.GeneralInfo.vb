Option Strict Off
Option Explicit On

Namespace VELVATIX
Partial Public Class FrmReportViewer
	Inherits System.Windows.Forms.Form

#Region "Процедуры вывода PS договоров"
	''' <summary>
	''' Shows (pTypePrint = 0) or prints (1) the general info of one transaction passport for a
	''' resident. Any other pTypePrint value still logs on and sets parameters but outputs nothing.
	''' </summary>
	Public Shared Sub Print_PS_Contract_General_Info(ByVal pTypePrint As Integer, ByVal pRESIDENT_ID As Integer, ByVal pPS_ID As Integer)
		'Считываем параметры и значения
		Dim i As Integer
		Dim ParamName As String
		Dim OBJ_PS_REPORT As New PS_REPORT

		Dim pvCol As New CrystalDecisions.Shared.ParameterValues
		Dim dValue As New CrystalDecisions.Shared.ParameterDiscreteValue

		' Sets the logon on the main report; the loop below then applies the same connection to
		' each of its tables.
		OBJ_PS_REPORT.SetDatabaseLogon(GLOBAL.gSQLUserName, GLOBAL.gSQLUserPassword, GLOBAL.gSQLServerName, GLOBAL.gDataBaseName)

		'Set up the ConnectionInfo object
		'Into the connectioninfo object we'll pass it the server name, the database, and the user id and password if necessary
		'One connection info is all that's needed, not a connection for each table
		Dim ConInfo As New CrystalDecisions.Shared.ConnectionInfo
		Dim ti As CrystalDecisions.Shared.TableLogOnInfo
		Dim Table As CrystalDecisions.CrystalReports.Engine.Table
		Try
			With ConInfo
				.ServerName = GLOBAL.gSQLServerName
				.DatabaseName = GLOBAL.gDataBaseName
				'If you are connecting using NT security then you just leave the userid and password blank
				.UserID = GLOBAL.gSQLUserName
				.Password = GLOBAL.gSQLUserPassword
			End With

			ti = New CrystalDecisions.Shared.TableLogOnInfo

			'Next set the logon info for each table in the report document
			For Each Table In OBJ_PS_REPORT.Database.Tables
				' Starts from the table's own logon info and replaces only its connection, so the
				' table's other logon settings stay as designed.
				ti = Table.LogOnInfo
				ti.ConnectionInfo = ConInfo
				Table.ApplyLogOnInfo(ti)
				' Drops any server or database prefix saved in the report, so the table is looked
				' up by its bare name in the database given in ConInfo.
				Table.Location = Table.Name
			Next

			VBK_Open("Subreport1", OBJ_PS_REPORT)
			VBK_Open("Subreport2", OBJ_PS_REPORT)
			VBK_Open("Subreport3", OBJ_PS_REPORT)
			VBK_Open("Subreport4", OBJ_PS_REPORT)
			VBK_Open("Subreport8", OBJ_PS_REPORT)
			VBK_Open("Subreport9", OBJ_PS_REPORT)
			VBK_Open("Subreport10", OBJ_PS_REPORT)
			VBK_Open("Subreport11", OBJ_PS_REPORT)
			VBK_Open("Subreport12", OBJ_PS_REPORT)
			For i = 0 To OBJ_PS_REPORT.DataDefinition.ParameterFields.Count - 1
				' The same pvCol and dValue are reused for every parameter, so the list is cleared
				' first; without this each parameter would also receive the values applied to
				' earlier ones.
				pvCol.Clear()
				ParamName = OBJ_PS_REPORT.DataDefinition.ParameterFields(i).Name
				' Names are matched exactly and case-sensitively; report parameters not listed
				' here get no value from this code.
				If ParamName = "@USER_ID" Then
					dValue.Value = GLOBAL.gAppUserName
					pvCol.Add(dValue)
					OBJ_PS_REPORT.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvCol)
				ElseIf ParamName = "@RESIDENT_ID" Then
					dValue.Value = pRESIDENT_ID
					pvCol.Add(dValue)
					OBJ_PS_REPORT.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvCol)
				ElseIf ParamName = "@PS_ID" Then
					dValue.Value = pPS_ID
					pvCol.Add(dValue)
					OBJ_PS_REPORT.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvCol)
				End If
			Next i

			Select Case pTypePrint
				Case 0
					' Clears any record filter left on the shared viewer by an earlier report.
					Viewer.SelectionFormula = ""
					Viewer.ReportSource = OBJ_PS_REPORT
				Case 1
					' One copy, collated, pages 1 to 9999; a longer report prints only its first
					' 9999 pages.
					OBJ_PS_REPORT.PrintToPrinter(1, True, 1, 9999)
					OBJ_PS_REPORT.Close()
					OBJ_PS_REPORT.Dispose()
			End Select

		Catch ex As Exception
			' Every error ends here, including a failed logon or an unassigned Viewer; the method
			' then returns normally, so callers cannot tell success from failure.
			MsgBox(ex.Message.ToString)
		End Try
	End Sub

	Public Shared Sub Print_DOGOVOR_Contract_General_Info(ByVal pTypePrint As Integer, ByVal pRESIDENT_ID As Integer, ByVal pDOG_ID As Integer)
		'Считываем параметры и значения
		Dim i As Integer
		Dim NullValue As System.DBNull
		Dim ParamName As String
		Dim OBJ_PS_REPORT As New DOGOVOR_REPORT

		Dim pvCol As New CrystalDecisions.Shared.ParameterValues
		Dim dValue As New CrystalDecisions.Shared.ParameterDiscreteValue

		OBJ_PS_REPORT.SetDatabaseLogon(GLOBAL.gSQLUserName, GLOBAL.gSQLUserPassword, GLOBAL.gSQLServerName, GLOBAL.gDataBaseName)

		'Set up the ConnectionInfo object
		'Into the connectioninfo object we'll pass it the server name, the database, and the user id and password if necessary
		'One connection info is all that's needed, not a connection for each table
		Dim ConInfo As New CrystalDecisions.Shared.ConnectionInfo
		Dim ti As CrystalDecisions.Shared.TableLogOnInfo
		Dim Table As CrystalDecisions.CrystalReports.Engine.Table
		Try
			With ConInfo
				.ServerName = GLOBAL.gSQLServerName
				.DatabaseName = GLOBAL.gDataBaseName
				'If you are connecting using NT security then you just leave the userid and password blank
				.UserID = GLOBAL.gSQLUserName
				.Password = GLOBAL.gSQLUserPassword
			End With

			ti = New CrystalDecisions.Shared.TableLogOnInfo

			'Next set the logon info for each table in the report document
			For Each Table In OBJ_PS_REPORT.Database.Tables
				ti = Table.LogOnInfo
				ti.ConnectionInfo = ConInfo
				Table.ApplyLogOnInfo(ti)
				Table.Location = Table.Name
			Next

			VBK_Open("Subreport1", OBJ_PS_REPORT)
			VBK_Open("Subreport2", OBJ_PS_REPORT)
			VBK_Open("Subreport3", OBJ_PS_REPORT)
			VBK_Open("Subreport4", OBJ_PS_REPORT)
			VBK_Open("Subreport5", OBJ_PS_REPORT)
			For i = 0 To OBJ_PS_REPORT.DataDefinition.ParameterFields.Count - 1
				pvCol.Clear()
				ParamName = OBJ_PS_REPORT.DataDefinition.ParameterFields(i).Name
				If ParamName = "@USER_ID" Then
					dValue.Value = GLOBAL.gAppUserName
					pvCol.Add(dValue)
					OBJ_PS_REPORT.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvCol)
				ElseIf ParamName = "@RESIDENT_ID" Then
					dValue.Value = pRESIDENT_ID
					pvCol.Add(dValue)
					OBJ_PS_REPORT.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvCol)
				ElseIf ParamName = "@DOG_ID" Then
					dValue.Value = pDOG_ID
					pvCol.Add(dValue)
					OBJ_PS_REPORT.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvCol)
				ElseIf ParamName = "@DOG_NPP" Then
					' @DOG_NPP is always 0 here; callers cannot choose it.
					dValue.Value = 0
					pvCol.Add(dValue)
					OBJ_PS_REPORT.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvCol)
				ElseIf ParamName = "@VID_KONTR" Then
					dValue.Value = NullValue
					pvCol.Add(dValue)
					OBJ_PS_REPORT.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvCol)
				ElseIf ParamName = "@D_CALC" Then
					dValue.Value = NullValue
					pvCol.Add(dValue)
					OBJ_PS_REPORT.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvCol)
				End If
			Next i

			Select Case pTypePrint
				Case 0
					Viewer.SelectionFormula = ""
					Viewer.ReportSource = OBJ_PS_REPORT
				' Any pTypePrint other than 0 or 1 falls through, leaving the prepared report
				' unused.
				Case 1
					OBJ_PS_REPORT.PrintToPrinter(1, True, 1, 9999)
					OBJ_PS_REPORT.Close()
					OBJ_PS_REPORT.Dispose()
			End Select

		Catch ex As Exception
			MsgBox(ex.Message.ToString)
		End Try
	End Sub


	Public Shared Sub Print_DOGOVOR_Credit_General_Info(ByVal pTypePrint As Integer, ByVal pRESIDENT_ID As Integer, ByVal pDOG_ID As Integer)
		'Считываем параметры и значения
		Dim i As Integer
		Dim NullValue As System.DBNull
		Dim ParamName As String
		Dim OBJ_PS_REPORT As New DOGOVOR_REPORT_CREDIT

		Dim pvCol As New CrystalDecisions.Shared.ParameterValues
		Dim dValue As New CrystalDecisions.Shared.ParameterDiscreteValue

		OBJ_PS_REPORT.SetDatabaseLogon(GLOBAL.gSQLUserName, GLOBAL.gSQLUserPassword, GLOBAL.gSQLServerName, GLOBAL.gDataBaseName)

		'Set up the ConnectionInfo object
		'Into the connectioninfo object we'll pass it the server name, the database, and the user id and password if necessary
		'One connection info is all that's needed, not a connection for each table
		Dim ConInfo As New CrystalDecisions.Shared.ConnectionInfo
		Dim ti As CrystalDecisions.Shared.TableLogOnInfo
		Dim Table As CrystalDecisions.CrystalReports.Engine.Table
		Try
			With ConInfo
				.ServerName = GLOBAL.gSQLServerName
				.DatabaseName = GLOBAL.gDataBaseName
				'If you are connecting using NT security then you just leave the userid and password blank
				.UserID = GLOBAL.gSQLUserName
				.Password = GLOBAL.gSQLUserPassword
			End With

			ti = New CrystalDecisions.Shared.TableLogOnInfo

			'Next set the logon info for each table in the report document
			For Each Table In OBJ_PS_REPORT.Database.Tables
				ti = Table.LogOnInfo
				ti.ConnectionInfo = ConInfo
				Table.ApplyLogOnInfo(ti)
				Table.Location = Table.Name
			Next

			VBK_Open("Subreport1", OBJ_PS_REPORT)
			VBK_Open("Subreport2", OBJ_PS_REPORT)
			VBK_Open("Subreport3", OBJ_PS_REPORT)
			VBK_Open("Subreport4", OBJ_PS_REPORT)
			For i = 0 To OBJ_PS_REPORT.DataDefinition.ParameterFields.Count - 1
				pvCol.Clear()
				ParamName = OBJ_PS_REPORT.DataDefinition.ParameterFields(i).Name
				If ParamName = "@RESIDENT_ID" Then
					dValue.Value = pRESIDENT_ID
					pvCol.Add(dValue)
					OBJ_PS_REPORT.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvCol)
				ElseIf ParamName = "@DOG_ID" Then
					dValue.Value = pDOG_ID
					pvCol.Add(dValue)
					OBJ_PS_REPORT.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvCol)
				ElseIf ParamName = "@DOG_NPP" Then
					dValue.Value = 0
					pvCol.Add(dValue)
					OBJ_PS_REPORT.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvCol)
				ElseIf ParamName = "@VID_KONTR" Then
					dValue.Value = NullValue
					pvCol.Add(dValue)
					OBJ_PS_REPORT.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvCol)
				ElseIf ParamName = "@D_CALC" Then
					dValue.Value = NullValue
					pvCol.Add(dValue)
					OBJ_PS_REPORT.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvCol)
				End If
			Next i

			Select Case pTypePrint
				Case 0
					Viewer.SelectionFormula = ""
					Viewer.ReportSource = OBJ_PS_REPORT
				Case 1
					OBJ_PS_REPORT.PrintToPrinter(1, True, 1, 9999)
					OBJ_PS_REPORT.Close()
					OBJ_PS_REPORT.Dispose()
			End Select

		Catch ex As Exception
			MsgBox(ex.Message.ToString)
		End Try
	End Sub

	Public Shared Sub Print_PS_Credit_General_Info(ByVal pTypePrint As Integer, ByVal pRESIDENT_ID As Integer, ByVal pPS_ID As Integer)
		'Считываем параметры и значения
		Dim i As Integer
		Dim NullValue As System.DBNull
		Dim ParamName As String
		Dim OBJ_PS_REPORT As New PS_REPORT_CREDIT

		Dim pvCol As New CrystalDecisions.Shared.ParameterValues
		Dim dValue As New CrystalDecisions.Shared.ParameterDiscreteValue

		OBJ_PS_REPORT.SetDatabaseLogon(GLOBAL.gSQLUserName, GLOBAL.gSQLUserPassword, GLOBAL.gSQLServerName, GLOBAL.gDataBaseName)

		'Set up the ConnectionInfo object
		'Into the connectioninfo object we'll pass it the server name, the database, and the user id and password if necessary
		'One connection info is all that's needed, not a connection for each table
		Dim ConInfo As New CrystalDecisions.Shared.ConnectionInfo
		Dim ti As CrystalDecisions.Shared.TableLogOnInfo
		Dim Table As CrystalDecisions.CrystalReports.Engine.Table
		Try
			With ConInfo
				.ServerName = GLOBAL.gSQLServerName
				.DatabaseName = GLOBAL.gDataBaseName
				'If you are connecting using NT security then you just leave the userid and password blank
				.UserID = GLOBAL.gSQLUserName
				.Password = GLOBAL.gSQLUserPassword
			End With

			ti = New CrystalDecisions.Shared.TableLogOnInfo

			'Next set the logon info for each table in the report document
			For Each Table In OBJ_PS_REPORT.Database.Tables
				ti = Table.LogOnInfo
				ti.ConnectionInfo = ConInfo
				Table.ApplyLogOnInfo(ti)
				Table.Location = Table.Name
			Next

			VBK_Open("Subreport1", OBJ_PS_REPORT)
			VBK_Open("Subreport2", OBJ_PS_REPORT)
			VBK_Open("Subreport3", OBJ_PS_REPORT)
			VBK_Open("Subreport4", OBJ_PS_REPORT)
			VBK_Open("Subreport7", OBJ_PS_REPORT)
			VBK_Open("Subreport8", OBJ_PS_REPORT)
			VBK_Open("Subreport9", OBJ_PS_REPORT)
			For i = 0 To OBJ_PS_REPORT.DataDefinition.ParameterFields.Count - 1
				pvCol.Clear()
				ParamName = OBJ_PS_REPORT.DataDefinition.ParameterFields(i).Name
				If ParamName = "@USER_ID" Then
					dValue.Value = GLOBAL.gAppUserName
					pvCol.Add(dValue)
					OBJ_PS_REPORT.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvCol)
				ElseIf ParamName = "@RESIDENT_ID" Then
					dValue.Value = pRESIDENT_ID
					pvCol.Add(dValue)
					OBJ_PS_REPORT.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvCol)
				ElseIf ParamName = "@PS_ID" Then
					dValue.Value = pPS_ID
					pvCol.Add(dValue)
					OBJ_PS_REPORT.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvCol)
				ElseIf ParamName = "@D_CALC" Then
					dValue.Value = NullValue
					pvCol.Add(dValue)
					OBJ_PS_REPORT.DataDefinition.ParameterFields(i).ApplyCurrentValues(pvCol)
				End If
			Next i

			Select Case pTypePrint
				Case 0
					Viewer.SelectionFormula = ""
					Viewer.ReportSource = OBJ_PS_REPORT
				Case 1
					OBJ_PS_REPORT.PrintToPrinter(1, True, 1, 9999)
					OBJ_PS_REPORT.Close()
					OBJ_PS_REPORT.Dispose()
			End Select

		Catch ex As Exception
			MsgBox(ex.Message.ToString)
		End Try
	End Sub

#End Region

End Class
End Namespace
