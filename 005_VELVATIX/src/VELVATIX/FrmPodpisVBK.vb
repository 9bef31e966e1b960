Option Strict Off
Option Explicit On
Namespace VELVATIX
''' <summary>
''' Asks, before a VBK is printed with the bank's signature (VK.ConfirmPodpisVBK), who signs it:
''' name, position and date. FrmReportViewer passes sFIOVBK/sDOLVBK/sDATEVBK to the report's FIO,
''' DOL and DATE parameters (an empty date prints today's). Name and position are kept in the SET
''' file, [VK] FIOVBK / DOLVBK (ReadCCFEASET reads them back, SaveAndExit writes them on exit).
''' </summary>
Public Class FrmPodpisVBK

    Public Shared sFIOVBK As String = ""
    Public Shared sDOLVBK As String = ""
    Public Shared sDATEVBK As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub FrmPodpisVBK_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tbFIOVBK.Text = sFIOVBK.Trim
        tbDOLVBK.Text = sDOLVBK.Trim
        tbDATEVBK.Text = sDATEVBK.Trim
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ' An empty date is allowed: the report then prints today's date.
        If tbDATEVBK.Text.Trim.Length <> 0 AndAlso Not CheckDate(tbDATEVBK.Text.Trim) Then
            Beep()
            MsgBox("Некорректное значение даты.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            tbDATEVBK.Focus()
            Exit Sub
        End If
        sFIOVBK = tbFIOVBK.Text.Trim
        sDOLVBK = tbDOLVBK.Text.Trim
        sDATEVBK = tbDATEVBK.Text.Trim
        Try
            SetPrivateIni("VK", "FIOVBK", sFIOVBK, gCCFEASETFileName)
            SetPrivateIni("VK", "DOLVBK", sDOLVBK, gCCFEASETFileName)
        Catch ex As Exception
            MsgBox("Ошибка записи информации в файл " & vbCrLf & gCCFEASETFileName & vbCrLf & ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Сообщение об ошибке")
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub tbDATEVBK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDATEVBK.TextChanged
        FiltrInputDate(tbDATEVBK)
    End Sub

    Private Sub tbDATEVBK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDATEVBK.LostFocus
        FormatInputDate(tbDATEVBK)
    End Sub

End Class
End Namespace
