Partial Public Class frmQuery
    Inherits System.Windows.Forms.Form

#Region "Win Component"
#End Region

End Class
