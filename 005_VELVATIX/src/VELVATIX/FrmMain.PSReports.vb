Namespace VELVATIX
' The Отчёты menu items of the PS reports: balance of settlements (main and extra form) and principal debt
' by PS, opened as MnuPS_REPORT_Click opens FrmPS_REPORT.
Partial Public Class FrmMain

    Private Sub MnuRep_PS_SALDO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_PS_SALDO.Click
        Dim FRepSaldo As New FrmPS_SALDO
        FRepSaldo.ShowDialog()
    End Sub

    Private Sub MnuRep_PS_SALDO_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_PS_SALDO_2.Click
        Dim FRepSaldo2 As New FrmPS_SALDO_2
        FRepSaldo2.ShowDialog()
    End Sub

    Private Sub MnuRep_PS_ZADOL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRep_PS_ZADOL.Click
        Dim FRepZadol As New FrmPS_ZADOL
        FRepZadol.ShowDialog()
    End Sub

End Class
End Namespace
