Namespace LANMERIA
Partial Class FrmOplataD
    Inherits System.Windows.Forms.Form

End Class
End Namespace
