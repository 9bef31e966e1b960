Namespace VELVATIX
Public Class FrmSPR_CONFIRM_Q

    ''' <summary>
    ''' Clears the add and delete flags left over from an earlier run of this dialog, so the entry
    ''' windows start from a known state.
    ''' </summary>
    Private Sub FrmSPR_CONFIRM_Q_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Установка исходных значений при вызове формы
        FrmSPR_CONFIRMD.Priz_ADD_Spr = False
        FrmSPR_CONFIRMD.Priz_ADD_Opr = False
        FrmSPR_CONFIRMD_138I.Priz_ADD_Spr = False
        FrmSPR_CONFIRMD_138I.Priz_ADD_Opr = False
        FrmSPR_CONFIRMD.Priz_DEL_Spr = False
        FrmSPR_CONFIRMD.Priz_DEL_Opr = False
        lbQuestion.Text = "Вы хотите" & vbCrLf & "добавить новую Справку о подтверждающих документах или" & vbCrLf & "добавить подтверждающий документ в текущую Справку о ПД" & vbCrLf & "?"
        ' Для добавления подтверждающего документа нужно выбрать Справку, в которую будет
        ' вноситься СПД, поэтому определяем возможность такого добавления
        If FrmSPR_CONFIRM.DS_SPR.Tables(0).Rows.Count <= 0 Then
            ' Adding a document needs an existing certificate, so the button is disabled when the
            ' certificate list is empty.
            cmdDOC.Enabled = False
        End If

        ' Установка признака формы: по 258П или по 138-И
        If FormatDateForEqual("01.10.2012".Trim) <= FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
            ' Effective on or after 01.10.2012 the 138-I form is preselected; earlier dates
            ' preselect 258-P.
            RadioBtn_138I.Checked = True
        Else
            RadioBtn_258P.Checked = True
        End If
        ' Runs after the date check and overrides it: without a contract from the combo box only
        ' 138-I is allowed.
        If IsCurPS_Contract_From_Cmb() = False Then
            RadioBtn_138I.Checked = True
            RadioBtn_258P.Enabled = False
        End If

    End Sub

    Private Sub cmdSPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSPR.Click
        If RadioBtn_138I.Checked Then   ' Оформление Справки по 138-И
            Dim oFrm As New FrmSPR_CONFIRMD_138I
            ' В режиме ввода Справки разрешаем начальную и оконечную операцию выставления СПД
            FrmSPR_CONFIRMD_138I.Priz_ADD_Spr = True
            FrmSPR_CONFIRMD_138I.Priz_ADD_Opr = True
            ' Сохраняем параметры вызова до ввода СПД
            FrmSPR_CONFIRMD_138I.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
            ' A new certificate has no document or certificate yet, so both saved IDs are 0.
            FrmSPR_CONFIRMD_138I.PD_ID_Saved = 0
            FrmSPR_CONFIRMD_138I.PS_ID_Saved = GetCurPS_ID_From_Cmb()
            FrmSPR_CONFIRMD_138I.SPR_ID_Saved = 0
            ' The call parameters must be set before this call, which blocks until the entry
            ' window closes.
            oFrm.ShowDialog()
            oFrm.Dispose()
            Me.Close()
        Else                            ' Оформление Справки по 258-П
            Dim oFrm As New FrmSPR_CONFIRMD
            ' В режиме ввода Справки разрешаем начальную и оконечную операцию выставления СПД
            FrmSPR_CONFIRMD.Priz_ADD_Spr = True
            FrmSPR_CONFIRMD.Priz_ADD_Opr = True
            ' Сохраняем параметры вызова до ввода СПД
            FrmSPR_CONFIRMD.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
            FrmSPR_CONFIRMD.PD_ID_Saved = 0
            FrmSPR_CONFIRMD.PS_ID_Saved = GetCurPS_ID_From_Cmb()
            FrmSPR_CONFIRMD.SPR_ID_Saved = 0
            oFrm.ShowDialog()
            oFrm.Dispose()
            Me.Close()
        End If

    End Sub

    Private Sub cmdDOC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDOC.Click
        ' Для добавления подтверждающего документа нужно выбрать Справку, в которую будет
        ' вноситься СПД, поэтому проверяем, выбрана ли в Справка вообще
        If FrmSPR_CONFIRM.FCombobox.SelectedIndex <= 0 Then
            MsgBox("Выберите Справку, в которую Вы хотите добавить подтверждающий документ", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "Добавление подтверждающего документа")
            Me.Close()
            Exit Sub
        End If
        ' Определяем признак оформления Справки по 138-И
        Dim PRIZ_138_SPR_CONF As String = GetCurSPR_CONFIRM_PRIZ_138_From_Cmb()

        ' The form comes from the selected certificate's stored flag, not from the radio buttons.
        If PRIZ_138_SPR_CONF = "1" Then
            Dim oFrm As New FrmSPR_CONFIRMD_138I
            ' В режиме добавления ПД в Справку разрешаем только оконечную операцию выставления СПД
            FrmSPR_CONFIRMD_138I.Priz_ADD_Spr = False
            FrmSPR_CONFIRMD_138I.Priz_ADD_Opr = True
            ' Сохраняем параметры вызова до ввода СПД
            FrmSPR_CONFIRMD_138I.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
            FrmSPR_CONFIRMD_138I.PD_ID_Saved = 0
            FrmSPR_CONFIRMD_138I.PS_ID_Saved = GetCurPS_ID_From_Cmb()
            FrmSPR_CONFIRMD_138I.SPR_ID_Saved = GetCurSPR_CONFIRM_ID_From_Cmb()
            oFrm.ShowDialog()
            oFrm.Dispose()
            Me.Close()
        ElseIf PRIZ_138_SPR_CONF = "0" Then
            Dim oFrm As New FrmSPR_CONFIRMD
            ' В режиме добавления ПД в Справку разрешаем только оконечную операцию выставления СПД
            FrmSPR_CONFIRMD.Priz_ADD_Spr = False
            FrmSPR_CONFIRMD.Priz_ADD_Opr = True
            ' Сохраняем параметры вызова до ввода СПД
            FrmSPR_CONFIRMD.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
            FrmSPR_CONFIRMD.PD_ID_Saved = 0
            FrmSPR_CONFIRMD.PS_ID_Saved = GetCurPS_ID_From_Cmb()
            FrmSPR_CONFIRMD.SPR_ID_Saved = GetCurSPR_CONFIRM_ID_From_Cmb()
            oFrm.ShowDialog()
            oFrm.Dispose()
            Me.Close()
        ElseIf PRIZ_138_SPR_CONF = "" Then
            ' On an empty or unknown flag the dialog stays open and no entry window is shown.
            MsgError("Не определён признак оформления СПД по 138-И", "Сообщение для программиста")
        Else
            MsgError("Неверный признак оформления СПД по 138-И", "Сообщение для программиста")
        End If

    End Sub

    ''' <summary>
    ''' The button has zero size; it is reached through Esc as the form's CancelButton.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
End Namespace
