Namespace VELVATIX
Partial Class FrmSPR_RUBD
    Inherits System.Windows.Forms.Form


End Class
End Namespace
