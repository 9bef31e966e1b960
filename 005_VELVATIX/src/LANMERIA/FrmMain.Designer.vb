Namespace LANMERIA
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents CnttMnuPerenos As System.Windows.Forms.ContextMenu
    Friend WithEvents New_SPR_VAL_OPR As System.Windows.Forms.MenuItem
    Friend WithEvents NEW_SPR_RUB As System.Windows.Forms.MenuItem
    Friend WithEvents EXIST_SPR_VAL_OPR As System.Windows.Forms.MenuItem
    Friend WithEvents EXIST_SPR_RUB As System.Windows.Forms.MenuItem
    Friend WithEvents SPR_VAL_OPR As System.Windows.Forms.MenuItem
    Friend WithEvents SPR_RUB As System.Windows.Forms.MenuItem
    Friend WithEvents OPLATA As System.Windows.Forms.MenuItem

    Friend WithEvents ToolBarKREDIT As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnuVBK_Kredits As System.Windows.Forms.MenuItem
    Friend WithEvents MnuVBK_Contracts_Print As System.Windows.Forms.MenuItem
    Friend WithEvents MnuOBESPECH As System.Windows.Forms.MenuItem
    Friend WithEvents MenuKREDIT As System.Windows.Forms.MenuItem
    Friend WithEvents MnuVBK_Kredits_Print As System.Windows.Forms.MenuItem
    Friend WithEvents MnuISPOLNEN As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarISPOLNEN As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnuServis As System.Windows.Forms.MenuItem
    Friend WithEvents MnuCalcDate As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTuning As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorTuning As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignPSYes As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignPSNo As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorTunningOff As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorTunningOn As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignVBK As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignVBKYes As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignVBKNo As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignVBKConfirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintKolontitul As System.Windows.Forms.MenuItem
    Friend WithEvents MnuClearTuning As System.Windows.Forms.MenuItem
    Friend WithEvents MnuStreamPrint As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignSPR_VO As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignSPR_PD As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignSPR_PVRF As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignSPR_VO_Yes As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignSPR_VO_No As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignSPR_PD_Yes As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignSPR_PD_No As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignSPR_PVRF_Yes As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignSPR_PVRF_No As System.Windows.Forms.MenuItem
    Friend WithEvents MnuIN_PART As System.Windows.Forms.MenuItem
    Friend WithEvents MnuIN_PART_BANKS As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintPS As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintPS1713 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintPS117 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem

End Class
End Namespace
