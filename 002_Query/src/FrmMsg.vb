' Message form whose Load handler is present but does nothing.
Partial Public Class FrmMsg

    Private Sub FrmMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
