Option Strict Off
Option Explicit On
Namespace VELVATIX
''' <summary>
''' Legend of the colours ClsStyleSPR_CONFIRM / _SPR_VAL_OPR / _SPR_RUB paint the certificate and
''' PD lists in. The caller sets Flag_PD before ShowDialog: True for the PD list (FrmPD), False for
''' the certificate lists.
''' </summary>
Public Class FrmLegenda_SPR_PD

    Public Shared Flag_PD As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub FrmLegenda_SPR_PD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strDoc As String = IIf(Flag_PD, "Подтверждающий документ", "Справка")
        If Flag_PD Then
            Me.Text = "Цветовое выделение строк: Подтверждающие документы"
        Else
            Me.Text = "Цветовое выделение строк: Справки"
        End If
        ' Green follows the warning period the styles read (FrmReportViewer.intWarnDays).
        lbText1.Text = strDoc & " не представлен(а) в Банк"
        lbText2.Text = "До контрольного срока представления в Банк осталось не более " & FrmReportViewer.intWarnDays.ToString & " дн."
        lbText3.Text = "Контрольный срок представления в Банк истёк, " & strDoc.ToLower & " в Банк не представлен(а)"
        lbText4.Text = strDoc & " представлен(а) в Банк с нарушением контрольного срока"
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

End Class
End Namespace
