Namespace VELVATIX
' "Закрыть" of the sending window (its CancelButton): closes it.
Partial Public Class FrmUnload

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
End Namespace
