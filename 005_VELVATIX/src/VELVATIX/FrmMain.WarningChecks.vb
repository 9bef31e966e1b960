Option Strict Off
Option Explicit On

Namespace VELVATIX
' The 3.4.0 members of FrmMain the list forms call: the shared PD list window, the PS combo that holds
' each PS's PRIZ_138 beside FCmbPS_ID, and the warnings checked after a list is reloaded.
Partial Public Class FrmMain

    ''' <summary>
    ''' The one PD (ПД) list window, shared like FFrmSPR_CONFIRM.
    ''' </summary>
    Public Shared FFrmPD As New FrmPD
    ''' <summary>
    ''' PRIZ_138 of each PS, item for item beside FCmbPS_ID; REFRESH.GetCurPS_PRIZ_138_From_Cmb reads it.
    ''' </summary>
    Public Shared FCmbPS_PRIZ_138 As ComboBox = New ComboBox

    ''' <summary>
    ''' Runs U_WARNING_&lt;pCode&gt; (e.g. "117_4_10", "258_2_4") for the user's participants
    ''' (pRESIDENT_ID 0 = all of them) and shows the status-bar warning when it finds documents.
    ''' Finding none leaves a warning another check set.
    ''' </summary>
    Public Shared Sub CheckWarning(ByVal pRESIDENT_ID As Integer, ByVal pCode As String)
        If Not FrmReportViewer.blnWarnAuto Then Exit Sub
        If RunWarning("U_WARNING_" & pCode.Trim, pRESIDENT_ID, FrmReportViewer.intWarnDays) > 0 Then
            FStatusBarPanel.Text = " Внимание! Есть документы с истекающим контрольным сроком представления в Банк (подробнее см. Список дел/ Предупреждения...)"
            FStatusBar.ShowPanels = True
        End If
    End Sub

    ''' <summary>
    ''' PS whose terms changed and must be re-registered (переоформление), see Print_PS_TO_PEREOF_WARNING.
    ''' </summary>
    Public Shared Sub CheckWarningPS_TO_PEREOF(ByVal pRESIDENT_ID As Integer)
        If Not FrmReportViewer.blnWarnPS_TO_PEREOFAuto Then Exit Sub
        If RunWarning("U_WARNING_PS_TO_PEREOF", pRESIDENT_ID, 0) > 0 Then
            FStatusBarPanel.Text = " Внимание! Есть Паспорта сделок, подлежащие переоформлению (подробнее см. Список дел/ Предупреждения...)"
            FStatusBar.ShowPanels = True
        End If
    End Sub

    ''' <summary>
    ''' PS whose date of completing the obligations (ДЗИО, D_END) falls within intWarnDZIODays, see
    ''' Print_PS_D_END_WARNING.
    ''' </summary>
    Public Shared Sub CheckWarningDZIO(ByVal pRESIDENT_ID As Integer)
        If Not FrmReportViewer.blnWarnDZIOAuto Then Exit Sub
        If RunWarning("U_WARNING_DZIO", pRESIDENT_ID, FrmReportViewer.intWarnDZIODays) > 0 Then
            FStatusBarPanel.Text = " Внимание! Есть Паспорта сделок с истекающей датой завершения исполнения обязательств (подробнее см. Список дел/ Предупреждения...)"
            FStatusBar.ShowPanels = True
        End If
    End Sub

    ''' <summary>
    ''' Rows the warning procedure returns, as CheckWarning() calls them; 0 after an error (reported).
    ''' </summary>
    Private Shared Function RunWarning(ByVal pProc As String, ByVal pRESIDENT_ID As Integer, ByVal pDays As Integer) As Integer
        Dim dsWarn As New DataSet
        Try
            Dim daWarn As New SqlClient.SqlDataAdapter("EXECUTE " & pProc & "  @USER_ID = @USER_ID,  @RESIDENT_ID = @RESIDENT_ID," & _
                                                       " @PS_ID = 0,  @DAYS_FOR_WARN = @DAYS_FOR_WARN", gConString)
            daWarn.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName)
            daWarn.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", pRESIDENT_ID)
            daWarn.SelectCommand.Parameters.AddWithValue("@DAYS_FOR_WARN", pDays)
            daWarn.Fill(dsWarn)
            Return dsWarn.Tables(0).Rows.Count
        Catch exp As Exception
            MsgError("Ошибка при выполнении хранимой процедуры " & pProc & "." & ControlChars.CrLf + exp.Message.ToString, "Сообщение об ошибке")
            Return 0
        Finally
            gConString.Close()
        End Try
    End Function

End Class
End Namespace
