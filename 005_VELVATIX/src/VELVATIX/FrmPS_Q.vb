' Asks which kind of deal passport to add and opens the matching add form. On load it fills the
' contract-kind combo. Only if that fill returns 0 does it select the first item and preselect one
' of two form variants by comparing today with a fixed cutoff. OK takes the leading digit of the
' combo text and chooses the contract or the credit form family. The radio button then picks the
' 138I or the older variant within that family, and this dialog closes afterwards.
Namespace VELVATIX
Public Class FrmPS_Q

    Private Sub FrmPS_Q_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Добавление Паспорта сделки"
        lbQuestion.Text = "Выберите тип Паспорта сделки, который Вы хотите оформить :"

        '*** заполняем комбо коды ВО 
        Dim mIz As Integer

        cmbKodContract.Items.Clear()
        ' Vid_KontrRead fills the combo and returns a status. Only 0 lets the default selection
        ' and the radio preset run; otherwise the form opens with nothing selected.
        mIz = Vid_KontrRead(cmbKodContract, 0)
        If mIz = 0 Then                   'проверяется при заполнении комбо
            cmbKodContract.SelectedIndex = 0
            cmbKodContract.Focus()

            '*** dates 09.08.2012
            If FormatDateForEqual("01.10.2012".Trim) <= FormatDateForEqual((Format(Date.Now, "dd.MM.yyyy"))) Then
                RadioBtn_138I.Checked = True
            Else
                RadioBtn_117I.Checked = True
            End If

        End If

    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim Kod As String = ""

        ' Only the first character of the combo text is the type code, so every item must start
        ' with its digit. For example, an item beginning "5." gives "5" and takes the credit
        ' branch.
        Kod = CType(Mid(cmbKodContract.Text, 1, 1), String)


        Select Case Kod

            Case "1", "2", "3", "4", "9"         '("1.Паспорт сделки по факторингу","2.Паспорт сделки-поставка","3.Паспорт сделки-авансовый платеж","4.Паспорт сделки-экспорт станков","9.Паспорт сделки для комиссионной сделки")

                If RadioBtn_138I.Checked = True Then

                    Dim frmKontract138 As New FrmPS_Contract_138I

                    ' Add mode: the resident comes from GetCurRESIDENT_ID and the record and
                    ' contract IDs are zeroed, all set through the class name before the dialog is
                    ' shown. The other three branches repeat this pattern.
                    FrmPS_Contract_138I.Priz_ADD = True                'признак добавления
                    FrmPS_Contract_138I.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                    FrmPS_Contract_138I.ID_Saved = 0
                    FrmPS_Contract_138I.DOG_ID_Saved = 0
                    FrmPS_Contract_138I.DOG_NPP_Saved = 0

                    ' The code is passed on, so one form serves several passport types.
                    FrmPS_Contract_138I.strType_PS = Kod

                    frmKontract138.ShowDialog()
                    ' ShowDialog is modal, so Dispose runs only after the user closes the child
                    ' form.
                    frmKontract138.Dispose()
                Else

                    Dim frmKontract As New FrmPS_Contract

                    FrmPS_Contract.Priz_ADD = True                'признак добавления
                    FrmPS_Contract.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                    FrmPS_Contract.ID_Saved = 0
                    FrmPS_Contract.DOG_ID_Saved = 0
                    FrmPS_Contract.DOG_NPP_Saved = 0

                    FrmPS_Contract.strType_PS = Kod

                    frmKontract.ShowDialog()
                    frmKontract.Dispose()
                End If

            Case "5", "6"         '("5.Паспорт сделки-кредит банка","6.Паспорт сделки-кредит клиента в банке")

                If RadioBtn_138I.Checked = True Then

                    Dim frmCredit138 As New FrmPS_Credit_138I

                    FrmPS_Credit_138I.Priz_ADD = True                'признак добавления
                    FrmPS_Credit_138I.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                    FrmPS_Credit_138I.ID_Saved = 0
                    FrmPS_Credit_138I.DOG_ID_Saved = 0
                    FrmPS_Credit_138I.DOG_NPP_Saved = 0

                    FrmPS_Credit_138I.strType_PS = Kod

                    frmCredit138.ShowDialog()
                    frmCredit138.Dispose()
                Else

                    Dim frmCredit As New FrmPS_Credit

                    FrmPS_Credit.Priz_ADD = True                'признак добавления
                    FrmPS_Credit.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                    FrmPS_Credit.ID_Saved = 0
                    FrmPS_Credit.DOG_ID_Saved = 0
                    FrmPS_Credit.DOG_NPP_Saved = 0

                    FrmPS_Credit.strType_PS = Kod

                    frmCredit.ShowDialog()
                    frmCredit.Dispose()
                End If

            Case Else
                ' Any other leading character, including text from an empty combo, lands here.
                MsgError("Сообщение для программиста: невозможно определить тип ПС (FrmPS_Q.btnOK_Click)", "Сообщение об ошибке")
        End Select

        ' Runs on every path, so this dialog closes whether a form was opened or an error was
        ' shown.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
End Namespace
