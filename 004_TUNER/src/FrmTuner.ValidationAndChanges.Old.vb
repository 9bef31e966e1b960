' Validates the participant details entered on the tuner form and tracks unsaved edits. Each
' watched text box's TextChanged handler sets the shared Flag_Changes flag and, when a grid row is
' current, recolours that box. On exit, ExitAppl checks Flag_Changes. With no edits it disposes
' the form; otherwise Check_Flag_Changes asks whether to save and calls EditResident or
' AddResident, depending on whether FGrid has a current row. CheckResidentRekv returns True only
' after every field check passes, and it stops at the first failure with a beep, a message and
' focus on the offending box.
Partial Public Class FrmTuner
    Inherits System.Windows.Forms.Form
#Region " Объявления переменных "
#End Region

#Region " Проверка резидентных реквизитов "
    ''' <summary>
    ''' The result starts as False and becomes True only at the very end, so any early Exit Function
    ''' reports failure. Checks run in a fixed order and the first failure wins. Lengths are
    ''' measured after Trim, so surrounding spaces never count.
    ''' </summary>
    Private Function CheckResidentRekv() As Boolean
        CheckResidentRekv = False
        If tbNameR.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует наименование Участника ВЭД.", MsgBoxStyle.Exclamation, Me.Text)
            tbNameR.Focus()
            Exit Function
        End If
        If Not TxtOGRN.Text.Trim.Length = 0 Then
            ' Only the length is tested, not the characters. For example, 13 or 15 characters
            ' pass, while 14 characters fail both comparisons and are rejected.
            If Not (TxtOGRN.Text.Trim.Length = 13) And Not (TxtOGRN.Text.Trim.Length = 15) Then
                Beep()
                MsgBox("ОГРН Участника ВЭД указан не полностью." & vbCrLf & _
                       "ОГРН Участника ВЭД должен быть 13 или 15 символов.", _
                       MsgBoxStyle.Exclamation, Me.Text)
                TxtOGRN.Focus()
                Exit Function
            End If
        End If
        ' Works with the next check: the registry date is required when OGRN is given, and OGRN is
        ' required when the date is given, so both must be filled or both left empty.
        If TxtOGRN.Text.Trim.Length > 0 And TxtDGR.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Дата внесения записи в государственный реестр.", MsgBoxStyle.Exclamation, Me.Text)
            TxtDGR.Focus()
            Exit Function
        End If
        If TxtOGRN.Text.Trim.Length = 0 And TxtDGR.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует основной государственный регистрационный номер.", MsgBoxStyle.Exclamation, Me.Text)
            TxtOGRN.Focus()
            Exit Function
        End If
        If TxtINN.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Идентификационный номер налогоплательщика (ИНН).", MsgBoxStyle.Exclamation, Me.Text)
            TxtINN.Focus()
            Exit Function
        End If
        ' By this point INN is known to be non-empty, so only the length rule applies: 10 or 12
        ' characters pass, and 11 is rejected.
        If Not TxtINN.Text.Trim.Length = 0 Then
            If Not (TxtINN.Text.Trim.Length = 10) And Not (TxtINN.Text.Trim.Length = 12) Then
                Beep()
                MsgBox("Идентификационный номер налогоплательщика (ИНН) указан не полностью." & vbCrLf & _
                       "ИНН должен быть 10 или 12 символов.", _
                       MsgBoxStyle.Exclamation, Me.Text)
                TxtINN.Focus()
                Exit Function
            End If
        End If

        ' The key is required only when gChkType, compared in upper case, is not "D". With "d" or
        ' "D", both this block and the CheckKey call below are skipped. Each of the four parts
        ' must be exactly 5 characters after trimming.
        If UCase(gChkType) <> "D" Then
            If tbKey1.Text.Trim.Length <> 5 Then
                Beep()
                MsgBox("Заполните ключ программного средства.", MsgBoxStyle.Information, Me.Text)
                tbKey1.Focus()
                Exit Function
            End If

            If tbKey2.Text.Trim.Length <> 5 Then
                Beep()
                MsgBox("Заполните ключ программного средства.", MsgBoxStyle.Information, Me.Text)
                tbKey2.Focus()
                Exit Function
            End If

            If tbKey3.Text.Trim.Length <> 5 Then
                Beep()
                MsgBox("Заполните ключ программного средства.", MsgBoxStyle.Information, Me.Text)
                tbKey3.Focus()
                Exit Function
            End If

            If tbKey4.Text.Trim.Length <> 5 Then
                Beep()
                MsgBox("Заполните ключ программного средства.", MsgBoxStyle.Information, Me.Text)
                tbKey4.Focus()
                Exit Function
            End If
        End If

        ' ===================================================
        '{берем ключ программного средства}
        If UCase(gChkType) <> "D" Then
            ' The four 5-character parts are joined into one 20-character string and passed to
            ' CheckKey together with the trimmed INN. As a result, a key accepted for one INN can
            ' fail once the INN is edited. Focus returns to the first key box because the failing
            ' part is not known.
            If Not CheckKey(tbKey1.Text.Trim & tbKey2.Text.Trim & tbKey3.Text.Trim & tbKey4.Text.Trim, TxtINN.Text.Trim) Then
                Beep()
                MsgBox("Неправильное значение Ключа программного средства.", MsgBoxStyle.Exclamation, Me.Text)
                tbKey1.Focus()
                Exit Function
            End If
        End If
        '-------------------------------------------------------------------
        CheckResidentRekv = True
    End Function
#End Region

#Region " Отрисовка грида "
    ''' <summary>
    ''' On every repaint of grdBANKS, the current row of FGrid is selected again so it stays
    ''' highlighted. With no current row (index -1), nothing is selected.
    ''' </summary>
    Private Sub grdBANKS_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles grdBANKS.Paint
        ' {выделяем нужную строку грида и переходим на нее}
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
        ' -------------------------------------------------
    End Sub
#End Region

#Region " Проверка признака изменения "
    ''' <summary>
    ''' Does something only while Flag_Changes is set. Switching to tabBankRekvizit first shows the
    ''' user the fields the question is about.
    ''' </summary>
    Private Sub Check_Flag_Changes()
        If Flag_Changes Then
            '{запрос на сохранение изменений }
            tabTuner.SelectedTab = tabBankRekvizit
            Dim retval As Integer
            ' DefaultButton2 makes Cancel the default button, so pressing Enter discards the
            ' changes rather than saving them.
            retval = MsgBox("Сохранить изменения реквизитов Участника ВЭД?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Сообщение")
            Select Case retval
                ' MsgBox returns 1 for OK. A current grid row means an existing record is being
                ' edited, and index -1 means the form holds a new record to add. The form is not
                ' disposed in this branch.
                Case 1 'подтверждение                  
                    ' {определяем текущую строку}            
                    If FGrid.CurrentRowIndex >= 0 Then
                        EditResident()
                        Exit Sub
                    Else
                        AddResident()
                        Exit Sub
                    End If
                ' Cancel, or closing the message box, disposes the form without saving.
                Case Else 'отмена                     
                    Me.Dispose()
                    Exit Sub
            End Select
        End If
    End Sub
#End Region

#Region " Cобытия - реакции на изменение реквизитов валютного счета  "
    ''' <summary>
    ''' TextChanged also fires when code assigns Text, so a programmatic assignment marks the form
    ''' as changed just as typing does.
    ''' </summary>
    Private Sub tbNameR_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNameR.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub
#End Region

#Region " выход из приложения  "
    ''' <summary>
    ''' The single path for leaving the form: with no pending edits it disposes at once, otherwise
    ''' the save prompt decides whether the form is disposed.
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
#End Region

    Private Sub tbKey1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKey1.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub tbKey2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKey2.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub tbKey3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKey3.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub tbKey4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKey4.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub tbNAMER_S_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNAMER_S.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtCity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCity.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtHouse_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtHouse.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtKorpus_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKorpus.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtOffice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtOffice.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtPRIM_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPRIM.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtPunkt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPunkt.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtRegion_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtRegion.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtStreet_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtStreet.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    Private Sub TxtSub_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSub.TextChanged
        Flag_Changes = True
        SetRedColorForTextbox(sender)
    End Sub

    ''' <summary>
    ''' Highlighting applies only when a grid row is current, that is, while an existing record is
    ''' edited; boxes of a new record keep their colour. Sender is accessed late-bound, so any
    ''' control with a ForeColor property works.
    ''' </summary>
    Private Sub SetRedColorForTextbox(ByVal sender As Object)
        If FGrid.CurrentRowIndex >= 0 Then
            CType(sender, Object).ForeColor = System.Drawing.Color.Firebrick
            LbFirebrick.Visible = True
        End If
    End Sub

End Class
