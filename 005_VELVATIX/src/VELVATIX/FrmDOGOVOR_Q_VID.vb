' Asks whether to add a new contract or a supplementary agreement to an existing one, and which
' contract kind, then opens the matching editing form. It depends on FrmDOGOVOR's shared DS_DOG
' and FCombobox. Item n of FCombobox corresponds to row n-1 of DS_DOG's first table, and item 0
' stands for no contract. Before each dialog opens, the chosen options are passed through shared
' fields of the target form.
Namespace VELVATIX
Public Class FrmDOGOVOR_Q_VID
    Inherits System.Windows.Forms.Form

#Region " Код, автоматически добавленный конструктором форм Windows "

    Public Sub New()
        MyBase.New()

        'Действие, обязательное для конструктора форм Windows.
        InitializeComponent()

        'Добавьте все инициализирующие действия после вызова InitializeComponent().

    End Sub

#End Region

    ''' <summary>
    ''' The kind list is filled with category 3. A nonzero return from Vid_KontrRead stops loading.
    ''' The existing-contract option stays disabled when DS_DOG holds no contracts.
    ''' </summary>
    Private Sub FrmDOGOVOR_Q_VID_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = "Добавление Договора / дополнительного соглашения к Договору"
        lbQuestion.Text = "Выберите вид контракта (кредитного договора):"

        cmbKodContract.Items.Clear()
        If Vid_KontrRead(cmbKodContract, 3) <> 0 Then
            Exit Sub
        End If

        cmbKodContract.SelectedIndex = 0
        cmbKodContract.Focus()

        If FrmDOGOVOR.DS_DOG.Tables(0).Rows.Count <= 0 Then
            RBtOldDOG.Enabled = False
        End If
        RBtNewDOG.Checked = True

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strVidKontr As String = New Integer
        ' The kind code is the first character of the selected text, so an item starting with "5"
        ' opens the credit form.
        strVidKontr = Mid(cmbKodContract.Text, 1, 1)

        ' A supplementary agreement needs a contract selected in FrmDOGOVOR. If none is selected,
        ' the dialog closes rather than asking again.
        If RBtOldDOG.Checked = True AndAlso FrmDOGOVOR.FCombobox.SelectedIndex = 0 Then
            MsgBox("Выберите Договор, к которому Вы хотите добавить дополнительное соглашение", 48, "Добавление дополнительного соглашения к Договору")
            Me.Close()
            Exit Sub
        End If

        Dim fms As FrmDOGOVOR_Contract
        Dim fmk As FrmDOGOVOR_Credit
        Dim fmsz As FrmDOGOVOR_Contract
        ' The shared fields are set before ShowDialog so the opened form sees them. Priz_ADD_DOG
        ' True means a new contract, and False means an agreement to DOG_ID_Saved.
        Select Case strVidKontr
            Case "1", "2", "3", "4", "9"
                fms = New FrmDOGOVOR_Contract
                FrmDOGOVOR_Contract.Priz_ADD_DOG = RBtNewDOG.Checked
                FrmDOGOVOR_Contract.Priz_ADD_NPP = True
                FrmDOGOVOR_Contract.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                FrmDOGOVOR_Contract.DOG_ID_Saved = GetCurDOGOVOR_ID_From_Cmb()
                FrmDOGOVOR_Contract.strVID_DOG = strVidKontr
                fms.ShowDialog()
                fms.Dispose()

            Case "5", "6"
                fmk = New FrmDOGOVOR_Credit
                FrmDOGOVOR_Credit.Priz_ADD_DOG = RBtNewDOG.Checked
                FrmDOGOVOR_Credit.Priz_ADD_NPP = True
                FrmDOGOVOR_Credit.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                FrmDOGOVOR_Credit.DOG_ID_Saved = GetCurDOGOVOR_ID_From_Cmb()
                FrmDOGOVOR_Credit.strVID_DOG = strVidKontr
                fmk.ShowDialog()
                fmk.Dispose()

            Case "Z"
                fmsz = New FrmDOGOVOR_Contract
                FrmDOGOVOR_Contract.Priz_ADD_DOG = RBtNewDOG.Checked
                FrmDOGOVOR_Contract.Priz_ADD_NPP = True
                FrmDOGOVOR_Contract.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                FrmDOGOVOR_Contract.DOG_ID_Saved = GetCurDOGOVOR_ID_From_Cmb()
                FrmDOGOVOR_Contract.strVID_DOG = strVidKontr
                fmsz.ShowDialog()
                fmsz.Dispose()

            Case Else
                MsgError("Сообщение для программиста: невозможно определить вид контракта (кредитного договора) (FrmDOGOVOR_Q_VID.btnOK_Click)", "Сообщение об ошибке")
        End Select

        ' Reached after the child dialog closes or after an unknown kind is reported.
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub RBtNewDOG_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RBtNewDOG.CheckedChanged

        ' For an existing contract, the kind group is disabled and shows that contract's kind.
        ' FCombobox index 3 reads DS_DOG row 2, and FindString picks the first item beginning with
        ' its VID_KONTR (-1 if none).
        GBVid.Enabled = RBtNewDOG.Checked
        If RBtNewDOG.Checked = True Then
            cmbKodContract.SelectedIndex = 0
        Else
            cmbKodContract.SelectedIndex = -1
            If FrmDOGOVOR.FCombobox.SelectedIndex > 0 AndAlso FrmDOGOVOR.DS_DOG.Tables(0).Rows.Count > 0 Then
                cmbKodContract.SelectedIndex = cmbKodContract.FindString(FrmDOGOVOR.DS_DOG.Tables(0).Rows(FrmDOGOVOR.FCombobox.SelectedIndex - 1)("VID_KONTR").ToString.Trim)
            End If
        End If

    End Sub

End Class
End Namespace
