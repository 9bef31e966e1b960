Option Strict Off
Option Explicit On
Namespace VELVATIX
''' <summary>
''' Modal legend of the colours the list's grid style paints its rows in (menu "Цвет" / "Легенда").
''' </summary>
Public Class FrmLegendaFiles

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

End Class
End Namespace
