' Handles editing and validation of the participant's details: name, registration number and date,
' tax number, type, address, note and program key. Every TextChanged handler sets the shared
' Flag_Changes flag and calls SetRedColorForTextbox, which highlights the edited control only
' while a grid row is current. The date and number boxes first pass their text through Common
' filters. Enter in several fields moves focus forward. CheckResidentRekv runs its checks in a
' fixed order and stops at the first failure. ExitAppl and Check_Flag_Changes use Flag_Changes to
' offer saving, choosing EditResident or AddResident by whether a grid row is current.
Partial Public Class FrmTuner
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' The whole date is formatted by Common.FormatInputDate only when focus leaves the box, while
    ''' TextChanged just filters the text as it is typed.
    ''' </summary>
    Private Sub TxtDGR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDGR.LostFocus
        Common.FormatInputDate(Me.TxtDGR)
    End Sub

    Private Sub TxtDGR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDGR.TextChanged
        ' If the filter rewrites Text, this handler runs again; setting the flag and the colour a
        ' second time changes nothing further.
        Common.FiltrInputDate(Me.TxtDGR)
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtINN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtINN.GotFocus
        ' Clears any selection made on entry, so the first keystroke does not overwrite the
        ' existing number.
        Me.TxtINN.SelectionLength = 0
    End Sub

    Private Sub TxtINN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtINN.KeyDown
        ' Enter is consumed and focus moves to the next tab stop: forward, tab stops only, into
        ' nested containers, wrapping past the last control.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub TxtINN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtINN.TextChanged
        Common.FiltrInputNumber(Me.TxtINN)
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtKPP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKPP.GotFocus
        Me.TxtKPP.SelectionLength = 0
    End Sub

    Private Sub TxtKPP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKPP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub TxtKPP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKPP.TextChanged
        Common.FiltrInputNumber(Me.TxtKPP)
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtPRIM_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPRIM.GotFocus
        Me.TxtPRIM.SelectionLength = 0
    End Sub

    Private Sub TxtPRIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtPRIM.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only if every check passes; on the first failure it beeps, shows a message,
    ''' focuses the field at fault and exits with the False set at the start.
    ''' </summary>
    Private Function CheckResidentRekv() As Boolean

        CheckResidentRekv = False

        'Проверка наименование Участника ВЭД
        If tbNameR.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует наименование Участника ВЭД.", MsgBoxStyle.Exclamation, Me.Text)
            tbNameR.Focus()
            Exit Function
        End If

        'ОГРН Участника ВЭД
        If TxtOGRN.Text.Trim.Length <> 0 Then
            ' The registration number is optional, but if present it must be 13 or 15 characters
            ' after trimming; for example, 14 characters is rejected.
            If TxtOGRN.Text.Trim.Length <> 13 And TxtOGRN.Text.Trim.Length <> 15 Then
                Beep()
                MsgBox("ОГРН Участника ВЭД указан не полностью." & vbCrLf & _
                       "ОГРН Участника ВЭД должен быть 13 или 15 символов.", MsgBoxStyle.Exclamation, Me.Text)
                TxtOGRN.Focus()
                Exit Function
            End If
        End If

        ' The registration number and its date must be both filled or both empty; a number with no
        ' date asks for the date, and a date with no number asks for the number.
        If TxtOGRN.Text.Trim.Length > 0 And TxtDGR.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Дата внесения записи в государственный реестр.", MsgBoxStyle.Exclamation, Me.Text)
            TxtDGR.Focus()
            Exit Function
        ElseIf TxtOGRN.Text.Trim.Length = 0 And TxtDGR.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует основной государственный регистрационный номер.", MsgBoxStyle.Exclamation, Me.Text)
            TxtOGRN.Focus()
            Exit Function
        End If

        'ИНН
        If TxtINN.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Идентификационный номер налогоплательщика (ИНН).", MsgBoxStyle.Exclamation, Me.Text)
            TxtINN.Focus()
            Exit Function
        End If

        If TxtINN.Text.Trim.Length <> 0 Then
            ' The tax number is mandatory and must be 10 or 12 characters after trimming.
            If TxtINN.Text.Trim.Length <> 10 And TxtINN.Text.Trim.Length <> 12 Then
                Beep()
                MsgBox("Идентификационный номер налогоплательщика (ИНН) указан не полностью." & vbCrLf & _
                       "ИНН должен быть 10 или 12 символов.", MsgBoxStyle.Exclamation, Me.Text)
                TxtINN.Focus()
                Exit Function
            End If
        End If

        'ТИП участника ВЭД
        If cmbTYPE.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Тип Участника ВЭД.", MsgBoxStyle.Exclamation, Me.Text)
            cmbTYPE.Focus()
            Exit Function
        End If
        'Проверка ключа
        If UCase(constant.gChkType) <> "D" Then
            ' Unless constant.gChkType is "D" in either case, each of the four key boxes must hold
            ' exactly 5 characters. They are checked from tbKey1 to tbKey4, so focus lands on the
            ' first incomplete one.
            If tbKey1.Text.Trim.Length <> 5 Then
                Beep()
                MsgBox("Заполните ключ программного средства.", MsgBoxStyle.Information, Me.Text)
                tbKey1.Focus()
                Exit Function
            Else
                If tbKey2.Text.Trim.Length <> 5 Then
                    Beep()
                    MsgBox("Заполните ключ программного средства.", MsgBoxStyle.Information, Me.Text)
                    tbKey2.Focus()
                    Exit Function
                Else
                    If tbKey3.Text.Trim.Length <> 5 Then
                        Beep()
                        MsgBox("Заполните ключ программного средства.", MsgBoxStyle.Information, Me.Text)
                        tbKey3.Focus()
                        Exit Function
                    Else
                        If tbKey4.Text.Trim.Length <> 5 Then
                            Beep()
                            MsgBox("Заполните ключ программного средства.", MsgBoxStyle.Information, Me.Text)
                            tbKey4.Focus()
                            Exit Function
                        End If
                    End If
                End If
            End If
        End If

        'Проверка правильности заполнения Ключа
        If UCase(constant.gChkType) <> "D" Then
            Dim s As String
            ' The four 5-character parts are joined into one 20-character key. It is checked by
            ' tuner.CheckKey together with the trimmed tax number, and a rejected key sends focus
            ' back to the first box.
            s = tbKey1.Text.Trim + tbKey2.Text.Trim + tbKey3.Text.Trim + tbKey4.Text.Trim

            If Not tuner.CheckKey(s, TxtINN.Text.Trim) Then
                Beep()
                MsgBox("Неправильное значение Ключа программного средства.", MsgBoxStyle.Exclamation, Me.Text)
                tbKey1.Focus()
                Exit Function
            End If
        End If

        ' Reached only when no earlier check has exited.
        CheckResidentRekv = True

    End Function

    Private Sub grdBANKS_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles grdBANKS.Paint
        ' Re-selects the current row on each repaint so it stays highlighted; a negative index
        ' means there is no current row, and nothing is selected.
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If

    End Sub

    ''' <summary>
    ''' Switches to the bank details tab before asking. OK saves through EditResident when a grid
    ''' row is current, otherwise through AddResident. Any other answer disposes the form and
    ''' discards the edits.
    ''' </summary>
    Private Sub Check_Flag_Changes()

        If Flag_Changes Then
            tabTuner.SelectedTab = tabBankRekvizit
            Dim i As Int32
            ' DefaultButton2 makes Cancel the default, so pressing Enter on the prompt does not
            ' save.
            i = MsgBox("Сохранить изменения реквизитов Участника ВЭД?", MsgBoxStyle.OKCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Сообщение")

            Select Case i
                Case MsgBoxResult.Ok
                    If FGrid.CurrentRowIndex >= 0 Then
                        EditResident()
                    Else
                        AddResident()
                    End If
                Case Else
                    Me.Dispose()
            End Select
        End If

    End Sub


    Private Sub tbNameR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNameR.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub


    ''' <summary>
    ''' Disposes the form at once when nothing has changed; otherwise Check_Flag_Changes decides,
    ''' and it disposes only when saving is declined.
    ''' </summary>
    Private Sub ExitAppl()
        If Flag_Changes Then
            Check_Flag_Changes()
        Else
            Me.Dispose()
        End If
    End Sub

    Private Sub FrmTuner_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

    End Sub

    Private Sub tbKey1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKey1.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub tbKey2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKey2.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub


    Private Sub tbKey3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKey3.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub


    Private Sub tbKey4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKey4.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub tbNAMER_S_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNAMER_S.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtCity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCity.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtHouse_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHouse.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtKorpus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKorpus.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtOffice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtOffice.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtPRIM_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPRIM.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtPunkt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPunkt.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)

    End Sub

    Private Sub TxtRegion_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRegion.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtStreet_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtStreet.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtSub_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSub.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    ''' <summary>
    ''' Colours the sender Firebrick and shows LbFirebrick only while a grid row is current. The
    ''' sender is late-bound, so this works for the type combo box as well as for text boxes.
    ''' Nothing here resets the colour.
    ''' </summary>
    Private Sub SetRedColorForTextbox(ByVal sender As Object)
        If FGrid.CurrentRowIndex >= 0 Then
            sender.ForeColor = Color.Firebrick
            LbFirebrick.Visible = True
        End If

    End Sub

    Private Sub cmbTYPE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTYPE.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Choosing a type counts as a change, just like a text edit.
    ''' </summary>
    Private Sub cmbTYPE_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTYPE.SelectedIndexChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

End Class
