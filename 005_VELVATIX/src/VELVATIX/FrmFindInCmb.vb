' Asks for a search string and reports the search direction through DialogResult: OK means down,
' Cancel means up, Abort means exit. The trimmed text goes back in the shared StringForSearch,
' which also prefills the box on load, so the caller must check DialogResult before using it.
Option Strict On
Option Explicit On 
Namespace VELVATIX
Public Class FrmFindInCmb

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'Вызов требуется для конструктора форм Windows Forms.
        InitializeComponent()

        'Добавьте весь код инициализации после вызова InitializeComponent
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        ' Abort is used here because Cancel already means searching upward.
        Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.Close()

    End Sub
    Private Sub btnFindDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDown.Click

        ' Whitespace-only text counts as empty, and the dialog stays open with DialogResult unset.
        If Len(Trim(tbFindText.Text)) = 0 Then
            MsgBox("Контекст поиска не указан.", vbOKOnly Or vbInformation, Me.Text)
            tbFindText.Focus()
            Exit Sub
        End If

        StringForSearch = tbFindText.Text.Trim 'Текст для поиска (Глобальная переменная)
        ' Setting DialogResult closes a modal dialog, so no Close call is needed.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub
    Private Sub btnFindUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindUp.Click

        If Len(Trim(tbFindText.Text)) = 0 Then
            MsgBox("Контекст поиска не указан.", vbOKOnly Or vbInformation, Me.Text)
            tbFindText.Focus()
            Exit Sub
        End If

        StringForSearch = tbFindText.Text.Trim 'Текст для поиска (Глобальная переменная)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub
    Private Sub FrmFindInCmb_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' On reopening, the box shows the text stored by the last find.
        tbFindText.Text = StringForSearch

    End Sub
#End Region

End Class
End Namespace
