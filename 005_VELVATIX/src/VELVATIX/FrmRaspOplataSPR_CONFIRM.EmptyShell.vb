Namespace VELVATIX
Partial Public Class FrmRaspOplataSPR_CONFIRM
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
End Namespace
