' Builds a confirmation report for one subscriber record and either previews or prints it. The
' subscriber's registration number and its identification flag pick one of three report classes.
' The report is held late-bound as Object, so one code path can set up any of them. The steps run
' in a fixed order: database logon for the report and each table, subreport setup, section
' visibility from shared flags, parameter values matched by name, then output to the form's viewer
' or the printer.
Option Strict Off
Option Explicit On 

Namespace VELVATIX
Partial Public Class FrmReportViewer
	Inherits System.Windows.Forms.Form
	
  Public Shared Sub Print_SPR_CONFIRM(ByVal pTypePrint As Integer, ByVal pSPR_ID As Integer, ByVal pPS_ID As Integer, ByVal pRESIDENT_ID As Integer)
    Dim pRegNb As String = ""
    Dim pPRIZ_138 As String = ""

    'получаем регномер подписчика
    pRegNb = DefREGNB_For_PS(pRESIDENT_ID, pPS_ID)

    'получаем признак (138 или 138-И) применявшийся при идентификации СПД
    pPRIZ_138 = DefPRIZ_138_For_SPR_CONFIRM(pRESIDENT_ID, pPS_ID, pSPR_ID)

    'получаем соответствующий отчет
    Dim rpt As Object
    ' An unknown flag shows an error and leaves before any connection is made. "0" picks a variant
    ' by registration number, and "1" picks the 138-И layout.
    Select Case pPRIZ_138
      Case "0"
        If pRegNb = "2594/0000" Or pRegNb = "3255/0009" Then
          rpt = New SPR_CONFIRM_25940000
        Else
          rpt = New SPR_CONFIRM
        End If
      Case "1"
        rpt = New SPR_CONFIRM_138I
      Case Else
        Common.MsgError("Ошибка при определении признака идентификации СПД по 138-И.", "Сообщение об ошибке")
        Exit Sub
    End Select

    Dim myDiscreteValue As CrystalDecisions.Shared.ParameterDiscreteValue
    Dim myParameterValues As CrystalDecisions.Shared.ParameterValues
    myParameterValues = New CrystalDecisions.Shared.ParameterValues
    myDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue

    'устанавливаем подключение 
    rpt.SetDatabaseLogon([GLOBAL].gSQLUserName, [GLOBAL].gSQLUserPassword, [GLOBAL].gSQLServerName, [GLOBAL].gDataBaseName)

    Dim myConnectionInfo As New CrystalDecisions.Shared.ConnectionInfo
    With myConnectionInfo
      .ServerName = [GLOBAL].gSQLServerName
      .DatabaseName = [GLOBAL].gDataBaseName
      .UserID = [GLOBAL].gSQLUserName
      .Password = [GLOBAL].gSQLUserPassword
    End With

    'устанавливаем подключение для таблиц 
    Dim myTableLogOnInfo As New CrystalDecisions.Shared.TableLogOnInfo
    Try
      Dim myTables As Object = rpt.Database.Tables
      For Each myTable As CrystalDecisions.CrystalReports.Engine.Table In myTables
        myTableLogOnInfo = myTable.LogOnInfo
        myTableLogOnInfo.ConnectionInfo = myConnectionInfo
        myTable.ApplyLogOnInfo(myTableLogOnInfo)

        ' Resets each table's location to its bare name, so its queries run against the database
        ' just logged on rather than one stored in the report.
        myTable.Location = myTable.Name
      Next

      'устанавливаем настройки для подотчетов
      FrmReportViewer.VBK_Open("Subreport1", rpt)
      ' Only the 138-И layout has its second subreport configured.
      If pPRIZ_138 = "1" Then
        FrmReportViewer.VBK_Open("Subreport2", rpt)
      End If


      If blnPrint_Podpis_SPR_PD = True Then
        'подписываем отчет Контролер ЗРУ и Советник руководителя
        rpt.Section7.SectionFormat.EnableSuppress = False
      Else
        rpt.Section7.SectionFormat.EnableSuppress = True
      End If
      'Проверяем на необходимость печати реквизитов организации принимающей оплату
      If pPRIZ_138 = "1" Then
        If FrmReportViewer.blnPrint_BankInfo_SPR_PD = True Then
          rpt.Section9.SectionFormat.EnableSuppress = False
        Else
          rpt.Section9.SectionFormat.EnableSuppress = True
        End If
        ' Section15 is shown only for this one registration number. Section9 and Section15 are
        ' touched only in the 138-И layout.
        If pRegNb = "3016/0000" Then
          rpt.Section15.SectionFormat.EnableSuppress = False
        Else
          rpt.Section15.SectionFormat.EnableSuppress = True
        End If

      End If


      For i As Integer = 0 To rpt.DataDefinition.ParameterFields.Count - 1

        ' One value object is reused for every parameter, so clearing the collection on each pass
        ' keeps a parameter from also getting values meant for an earlier one. Parameters with
        ' other names keep whatever the report already holds.
        myParameterValues.Clear()

        Select Case rpt.DataDefinition.ParameterFields.Item(i).Name
          Case "@RESIDENT_ID"
            myDiscreteValue.Value = pRESIDENT_ID
            myParameterValues.Add(myDiscreteValue)
            rpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(myParameterValues)
          Case "@PS_ID"
            myDiscreteValue.Value = pPS_ID
            myParameterValues.Add(myDiscreteValue)
            rpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(myParameterValues)
          Case "@SPR_ID"
            myDiscreteValue.Value = pSPR_ID
            myParameterValues.Add(myDiscreteValue)
            rpt.DataDefinition.ParameterFields(i).ApplyCurrentValues(myParameterValues)

        End Select
      Next

      'устанавливаем настройки для печати на принтер

      rpt.PrintOptions.PrinterDuplex = CrystalDecisions.Shared.PrinterDuplex.Simplex
      ' A value of 0 previews in the shared viewer and 1 prints. Any other value does neither, yet
      ' the call still waits.
      Select Case pTypePrint
        Case 0
          Viewer.SelectionFormula = ""
          Viewer.ReportSource = rpt
        Case 1
          ' Prints one collated copy of pages 1 to 9999, which in practice is the whole report.
          rpt.PrintToPrinter(1, True, 1, 9999)
      End Select
      '***** минимальная задержка в 5 секунд для того, чтобы успел закончиться процесс построения запросов на сервере при печати
      Common.WaitFiveSeconds()
      ' Only a printed report is closed and released. A previewed one must stay alive as the
      ' viewer's source.
      If pTypePrint = 1 Then
        rpt.Close()
        rpt.Dispose()
      End If

    Catch ex As Exception
      ' Any failure during setup or output shows the full exception text and ends the call.
      MsgBox(ex.ToString)
    End Try


  End Sub
	
End Class
End Namespace
