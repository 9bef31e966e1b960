Partial Public Class FrmTuner
    Inherits System.Windows.Forms.Form


End Class
