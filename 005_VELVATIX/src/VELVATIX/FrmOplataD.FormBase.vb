Namespace VELVATIX
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form
End Class
End Namespace
