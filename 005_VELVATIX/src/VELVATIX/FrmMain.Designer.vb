Namespace VELVATIX
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents MnuRep_ListOplata2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_SPR_VAL_OPR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_CONFIRM_SPR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_CONFIRM_DOC As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_RUB_SPR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_END_RAZRESH As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_SRP_CONFIRM_DOUBLE As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_SRP_CONFIRM_DOUBLE_GTD As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_PS_SALDO As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_PS_ZADOL As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_PS_REPORT As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLRPS_TO_CLOSE As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarRaspred As System.Windows.Forms.ToolBarButton
    Friend WithEvents CnttMnuRaspred As System.Windows.Forms.ContextMenu
    Friend WithEvents RasprOplata_SPR_CONFIRM As System.Windows.Forms.MenuItem
    Friend WithEvents RasprSPR_CONFIRM_Oplata As System.Windows.Forms.MenuItem
    Friend WithEvents RasprOplata_Oplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_RaspredPD As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_RaspredVozv As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_CONFIRM_RaspredOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSystemCalendar As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_ListBanks As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_ListSchet As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_VAL_OPR_Warn As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_VAL_OPR_Viol As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerWarn As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerWarn5 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerWarn10 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerWarn15 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_CONFIRM_Warn As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_CONFIRM_Viol As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_RUB_Warn As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_RUB_Viol As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLRContractSrok As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLRWarn As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLRViol As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAрр_Query As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAрр_NSI As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAрр_Tuning As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAрр_Admin As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarSeparator As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarAppQuery As System.Windows.Forms.ToolBarButton
End Class
End Namespace
