' Menu handlers of the main form for contracts and credits. Two of them open the operation tuning
' dialog modally, each passing a different settings key in Tag. One opens the contract list
' through RunFrmDOGOVOR, the filter items each forward to a matching SetFiltr_ method on
' FrmDOGOVOR, and the last shows the commission distribution report as a modal dialog.
Imports Microsoft.Win32
Imports TSConsts
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Namespace VELVATIX
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Private Sub MnuTunerVIDOPForKontrakt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunerVIDOPForKontrakt.Click
        'Параметры настроек по операциям под "KODOP_FOR_KONTRAKT"
        Dim FTuner As New FrmTunerVIDOP
        ' The same tuning form serves both contracts and credits; the Tag string, set before
        ' ShowDialog, is the only thing that tells the two calls apart.
        FTuner.Tag = "KODOP_FOR_KONTRAKT"
        FTuner.ShowDialog()
    End Sub

    Private Sub MnuTunerVIDOPForKredit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunerVIDOPForKredit.Click
        'Параметры настроек по операциям под "KODOP_FOR_KREDIT"
        Dim FTuner As New FrmTunerVIDOP
        FTuner.Tag = "KODOP_FOR_KREDIT"
        FTuner.ShowDialog()
    End Sub

    Private Sub MnuDOGOVOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDOGOVOR.Click
        RunFrmDOGOVOR()
    End Sub

    Private Sub MnFiltrDOGOVOR_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_All.Click
        ' Each filter item calls straight through with no arguments, so the filter's conditions
        ' come from the called FrmDOGOVOR method alone.
        FrmDOGOVOR.SetFiltr_All()
    End Sub

    Private Sub MnFiltrDOGOVOR_CurPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_CurPS.Click
        FrmDOGOVOR.SetFiltr_CurPS()
    End Sub

    Private Sub MnFiltrDOGOVOR_PoPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_PoPS.Click
        FrmDOGOVOR.SetFiltr_PoPS()
    End Sub

    Private Sub MnFiltrDOGOVOR_BezPS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_BezPS.Click
        FrmDOGOVOR.SetFiltr_BezPS()
    End Sub

    Private Sub MnFiltrDOGOVOR_CurPartner_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_CurPartner.Click
        FrmDOGOVOR.SetFiltr_CurPartner()
    End Sub

    Private Sub MnFiltrDOGOVOR_Contract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_Contract.Click
        FrmDOGOVOR.SetFiltr_Contract()
    End Sub

    Private Sub MnFiltrDOGOVOR_Credit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_Credit.Click
        FrmDOGOVOR.SetFiltr_Credit()
    End Sub

    Private Sub MnFiltrDOGOVOR_CurPSplus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrDOGOVOR_CurPSplus.Click
        FrmDOGOVOR.SetFiltr_CurPSplus()
    End Sub


    Private Sub MnuLRRaspred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuLRRaspred.Click
        ' показать Отчет "Распределение комиссии по платежным поручениям"
        Dim FReport As New FrmOTCHET_RASPRED
        ' ShowDialog keeps the main form blocked until the report window closes.
        FReport.ShowDialog()
    End Sub


End Class
End Namespace
