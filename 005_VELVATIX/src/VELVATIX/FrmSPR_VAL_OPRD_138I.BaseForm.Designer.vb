Namespace VELVATIX
Partial Class FrmSPR_VAL_OPRD_138I
    Inherits System.Windows.Forms.Form

End Class
End Namespace
