Namespace VELVATIX
Partial Public Class FrmRaspSPR_CONFIRMOplata
    Inherits System.Windows.Forms.Form

End Class
End Namespace
