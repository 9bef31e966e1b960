' Validates the currency-operation certificate form field by field in a fixed order and stops at
' the first problem, beeping, showing a message, switching to the right tab and focusing the
' offending control. Check returns True only if every rule passes. A few rules only warn and let
' the user choose to continue with OK. The shared flags Parent_Form, Priz_ADD_Spr and Priz_ADD_Opr
' decide which control holds the certificate number and how one prompt is worded. The date text
' boxes are also filtered as the user types and formatted when they lose focus.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Data.SqlClient
Namespace VELVATIX
Partial Public Class FrmSPR_VAL_OPRD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when control reaches the end. Each failed rule, or a Cancel on a warning,
    ''' leaves through Exit Function with the default False. Rules run top to bottom, so later
    ''' checks can rely on earlier ones: for example, the number fields have already been parsed by
    ''' the time the cross-rate rules use CDbl on them.
    ''' </summary>
    Private Function Check() As Boolean
        ' The default result is False, so every Exit Function below reports failure without
        ' setting the result again.
        Check = False

        Dim temp_int As Integer
        Dim temp_str As String = ""
        Dim temp_str1 As String

        ' Declared as Object so one path can handle either the combo box or the text box. Text and
        ' Focus are then resolved late-bound at run time.
        Dim temp_Obj As Object

        ' When adding an operation to an existing certificate from FrmOplata, the number is picked
        ' in cmbNumberSpravki. In every other mode it is typed into tbNumberSpravki.
        If Parent_Form = "FrmOplata" And Priz_ADD_Spr = False And Priz_ADD_Opr = True Then
            temp_Obj = cmbNumberSpravki
        Else
            temp_Obj = tbNumberSpravki
        End If

        If Len(Trim(temp_Obj.Text)) = 0 Then
            Beep()
            MsgBox("Отсутствует номер справки о валютных операциях.", vbExclamation + vbOKOnly, Me.Text)
            temp_Obj.Focus()
            Exit Function
        Else
            Try
                ' Non-numeric text makes CInt throw, which lands in the Catch. Fractional text is
                ' rounded rather than rejected, so "2.5" becomes 2 and passes. Zero and negative
                ' numbers are rejected explicitly.
                temp_int = CInt(temp_Obj.Text.Trim)
                If temp_int <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение номера справки.", vbExclamation + vbOKOnly, Me.Text)
                    temp_Obj.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение номера справки", vbExclamation + vbOKOnly, Me.Text)
                temp_Obj.Focus()
                Exit Function
            End Try
        End If

        If tbD_PRED.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Некорректное значение даты.", vbExclamation + vbOKOnly, Me.Text)
            tbD_PRED.Focus()
            Exit Function
        Else
            ' A future fill date is only a warning: OK continues with the remaining checks, and
            ' anything else returns focus to the date. Both sides go through FormatDateForEqual so
            ' that the comparison follows date order rather than the dd.MM.yyyy text.
            If FormatDateForEqual(tbD_PRED.Text.Trim) > FormatDateForEqual(Format(DateTime.Now, "dd.MM.yyyy")) Then
                temp_int = MsgBox("Дата справки превышает текущую дату." & vbCrLf & vbCrLf & _
                                  "Продолжить выполнение операции?", _
                                  vbExclamation + vbOKCancel, _
                                  "Предупреждающее сообщение")
                If temp_int <> vbOK Then
                    tbD_PRED.Focus()
                    Exit Function
                End If
            End If
            ' This lower bound, and the upper bound below, are hard stops. The fill date must fall
            ' on or after 15.06.2004 and strictly before 01.10.2012.
            If FormatDateForEqual(tbD_PRED.Text.Trim) < "20040615" Then
                Beep()
                MsgBox("Дата справки меньше 15.06.2004 .", vbExclamation + vbOKOnly, Me.Text)
                tbD_PRED.Focus()
                Exit Function
            End If
            If FormatDateForEqual(tbD_PRED.Text.Trim) >= FormatDateForEqual("01.10.2012") Then
                Beep()
                MsgBox("Дата СВО по форме 117-И должна быть меньше 01.10.2012 - даты вступления в силу 138-И.", vbExclamation + vbOKOnly, Me.Text)
                tbD_PRED.Focus()
                Exit Function
            End If
        End If

        ' The bank submission date is optional. When it is filled in, it must not be in the
        ' future, must not precede the fill date, and must be before 01.10.2012.
        If tbD_PRED_BANK.Text.Trim.Length > 0 Then
            If FormatDateForEqual(tbD_PRED_BANK.Text.Trim) > FormatDateForEqual(Format(DateTime.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата представления справки в Банк превышает текущую дату.", vbExclamation + vbOKOnly, Me.Text)
                tbD_PRED_BANK.Focus()
                Exit Function
            End If
            ' Using tbD_PRED here is safe because the empty fill date was already rejected above.
            If FormatDateForEqual(tbD_PRED_BANK.Text.Trim) < FormatDateForEqual(tbD_PRED.Text.Trim) Then
                Beep()
                MsgBox("Дата заполнения справки превышает дату представления справки в Банк.", vbExclamation + vbOKOnly, Me.Text)
                tbD_PRED_BANK.Focus()
                Exit Function
            End If
            If FormatDateForEqual(tbD_PRED_BANK.Text.Trim) >= FormatDateForEqual("01.10.2012") Then
                Beep()
                MsgBox("Дата представления в Банк СВО по форме 117-И должна быть меньше 01.10.2012 - даты вступления в силу 138-И.", vbExclamation + vbOKOnly, Me.Text)
                tbD_PRED_BANK.Focus()
                Exit Function
            End If
        End If

        If cmbBanks.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Уполномоченный Банк.", vbExclamation + vbOKOnly, Me.Text)
            cmbBanks.Focus()
            Exit Function
        End If

        ' The payment order number follows the same rule as the certificate number: it must be
        ' present, convert with CInt, and be greater than zero.
        If tbNPP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует номер п/п.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbNPP.Focus()
            Exit Function
        Else
            Try
                temp_int = CInt(tbNPP.Text.Trim)
                If temp_int <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение номера п/п", vbExclamation + vbOKOnly, Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    tbNPP.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение номера п/п", vbExclamation + vbOKOnly, Me.Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbNPP.Focus()
                Exit Function
            End Try
        End If

        If cmbKODOP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код вида валютной операции.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPageGeneral
            cmbKODOP.Focus()
            Exit Function
        End If

        ' Always true at this point, because an empty operation code has just been rejected.
        If cmbKODOP.Text.Trim.Length > 0 Then
            temp_str = ""
            ' FindStringExact returns -1 when the typed code matches no item in the drop-down
            ' list. This is a warning only, so the user can keep a code that is not in the list.
            If cmbKODOP.FindStringExact(cmbKODOP.Text.Trim) < 0 Then
                temp_str = "Код вида валютной операции отсутствует в Перечне валютных и иных операций резидентов и нерезидентов."
                ' The wording depends only on the 20th character of a 22-character cmbPS value.
                ' Digits 1–4 and 9 pick one variant and 5–6 pick another. Any other length or
                ' character keeps the generic text. For example, a 22-character value whose 20th
                ' character is "6" gets the second variant.
                If cmbPS.Text.Length = 22 Then
                    temp_str1 = cmbPS.Text.Substring(19, 1)
                    If temp_str1 = "1" OrElse temp_str1 = "2" OrElse temp_str1 = "3" OrElse temp_str1 = "4" OrElse temp_str1 = "9" Then
                        temp_str = "Код вида валютной операции отсутствует в Перечне валютных и иных операций резидентов и нерезидентов или" & vbCrLf _
                        & "для указанного кода вида валютной операции снят признак использования в Справках по ПС (контракты)."
                    ElseIf temp_str1 = "5" OrElse temp_str1 = "6" Then
                        temp_str = "Код вида валютной операции отсутствует в Перечне валютных и иных операций резидентов и нерезидентов или" & vbCrLf _
                        & "для указанного кода вида валютной операции снят признак использования в Справках по ПС (кредитные договоры)."
                    End If
                End If

                temp_int = MsgBox(temp_str + vbCrLf + vbCrLf + _
                                  "Продолжить выполнение операции?", _
                                  vbExclamation + vbOKCancel, _
                                  "Предупреждающее сообщение")
                If temp_int <> vbOK Then
                    TabControl1.SelectedTab = TabPageGeneral
                    cmbKODOP.Focus()
                    Exit Function
                End If
            End If
        End If

        ' The account number and the payment direction are mandatory. The direction's first
        ' character decides which date rules apply further down.
        If cmbNumSchet.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует номер счёта.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPageGeneral
            cmbNumSchet.Focus()
            Exit Function
        End If

        If cmbDIRECTION.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует направление платежа.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPageGeneral
            cmbDIRECTION.Focus()
            Exit Function
        End If

        ' Rejecting an empty operation date here means the date comparisons below never receive
        ' empty text.
        If tbD_SPR.Text.Trim = "" Then
            Beep()
            MsgBox("Некорректное значение даты.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbD_SPR.Focus()
            Exit Function
        End If

        ' Only a direction whose first character is "1" must have an operation date no later than
        ' the fill date and not in the future. Other directions skip both rules but still face the
        ' cutoff below.
        If Mid(cmbDIRECTION.Text.Trim, 1, 1) = "1" Then
            If FormatDateForEqual(tbD_SPR.Text.Trim) > FormatDateForEqual(tbD_PRED.Text.Trim) Then
                Beep()
                MsgBox("Дата зачисления превышает дату заполнения справки.", vbExclamation + vbOKOnly, Me.Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbD_SPR.Focus()
                Exit Function
            End If

            If FormatDateForEqual(tbD_SPR.Text.Trim) > FormatDateForEqual(Format(DateTime.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата превышает текущую дату.", vbExclamation + vbOKOnly, Me.Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbD_SPR.Focus()
                Exit Function
            End If
         End If

        ' Unlike the two rules above, this cutoff applies to every direction.
        If FormatDateForEqual(tbD_SPR.Text.Trim) >= FormatDateForEqual("01.10.2012") Then
            Beep()
            MsgBox("Дата валютной операции должна быть меньше 01.10.2012 - даты вступления в силу 138-И.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbD_SPR.Focus()
            Exit Function
        End If

        If cmbVALP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты платежа.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPageGeneral
            cmbVALP.Focus()
            Exit Function
        End If

        ' A mismatch between the account currency and the payment currency is only a question. The
        ' account currency is optional, so nothing is asked when it is empty.
        If tbKodValwSchet.Text.Trim.Length > 0 And cmbVALP.Text.Trim.Length > 0 Then
            If tbKodValwSchet.Text.Trim <> cmbVALP.Text.Trim Then
                ' The prompt's ending reflects the mode: adding both certificate and operation,
                ' adding an operation to an existing certificate, or correcting an operation.
                If Priz_ADD_Spr = True And Priz_ADD_Opr = True Then
                    temp_str = "Продолжить добавление Справки о валютных операциях"
                ElseIf Priz_ADD_Spr = False And Priz_ADD_Opr = True Then
                    temp_str = "Продолжить добавление валютной операции"
                Else
                    temp_str = "Продолжить коррекцию валютной операции"
                End If
                ' vbDefaultButton2 makes Cancel the default button, so pressing Enter stops the
                ' save. Only an explicit Cancel aborts, because the check compares the result with
                ' vbCancel.
                temp_int = MsgBox("Код валюты платежа не соответствует коду валюты счёта." & vbCrLf & _
                                  temp_str + " ?", _
                                  vbQuestion + vbDefaultButton2 + vbOKCancel, _
                                  Me.Text)
                If temp_int = vbCancel Then
                    TabControl1.SelectedTab = TabPageGeneral
                    cmbVALP.Focus()
                    Exit Function
                End If
            End If
        End If

        If tbSUMP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует сумма платежа.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbSUMP.Focus()
            Exit Function
        Else
            Try
                ' CDbl parses with the current culture's number format. Text that will not convert
                ' throws and is caught. Zero or a negative amount is rejected. The
                ' contract-currency amount and the cross rate below follow the same pattern.
                If CDbl(tbSUMP.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", vbExclamation + vbOKOnly, Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    tbSUMP.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение суммы.", vbExclamation + vbOKOnly, Me.Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbSUMP.Focus()
                Exit Function
            End Try
        End If
        ' The reservation application number and date must be filled in together or both left
        ' empty. Each direction is checked separately so that focus goes to whichever one is
        ' missing.
        If tbD_ZA.Text.Trim.Length > 0 AndAlso tbN_ZA.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует номер заявления о резервировании.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbN_ZA.Focus()
            Exit Function
        End If
        If tbN_ZA.Text.Trim.Length > 0 AndAlso tbD_ZA.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует дата заявления о резервировании.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbD_ZA.Focus()
            Exit Function
        End If

        If cmbVALK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты цены контракта.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPageGeneral
            cmbVALK.Focus()
            Exit Function
        End If

        If tbSUMK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует сумма платежа в валюте цены контракта.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbSUMK.Focus()
            Exit Function
        Else
            Try
                If CDbl(tbSUMK.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", vbExclamation + vbOKOnly, Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    tbSUMK.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение суммы.", vbExclamation + vbOKOnly, Me.Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbSUMK.Focus()
                Exit Function
            End Try
        End If

        If tbKKURS.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Не заполнен Кросс-курс.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbKKURS.Focus()
            Exit Function
        Else
            Try
                If CDbl(tbKKURS.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение Кросс-курса.", vbExclamation + vbOKOnly, Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    tbKKURS.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение Кросс-курса.", vbExclamation + vbOKOnly, Me.Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbKKURS.Focus()
                Exit Function
            End Try
        End If

        ' Cross-rate consistency: when the payment and contract currencies are the same, the rate
        ' must be exactly 1, and when they differ, it must not be 1. The CDbl calls cannot throw
        ' here because the text was already parsed above.
        If cmbVALP.Text.Trim = cmbVALK.Text.Trim And CDbl(tbKKURS.Text) <> 1 Then
            Beep()
            MsgBox("Некорректное значение Кросс-курса. " + vbCrLf + _
            "Кросс-курс должен быть = 1 т.к. код валюты платежа и код валюты цены контракта совпадают.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbKKURS.Focus()
            Exit Function
        End If

        If cmbVALP.Text.Trim <> cmbVALK.Text.Trim And CDbl(tbKKURS.Text) = 1 Then
            Beep()
            MsgBox("Некорректное значение Кросс-курса. " + vbCrLf + _
            "Кросс-курс не должен быть = 1 т.к. код валюты платежа и код валюты цены контракта не совпадают.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbKKURS.Focus()
            Exit Function
        End If

        ' With equal amounts the rate must be 1. For example, payment 100 and contract amount 100
        ' at rate 1.25 fails here. Different currencies at rate 1 never reach this point, because
        ' the check above already stopped them.
        If CDbl(tbSUMK.Text.Trim) = CDbl(tbSUMP.Text.Trim) And CDbl(tbKKURS.Text) <> 1 Then
            Beep()
            MsgBox("Одинаковые значения Суммы платежа и Суммы в валюте цены контракта при разных валютах и Кросс-курсе <> 1.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbSUMK.Focus()
            Exit Function
        End If

        ' Same currencies at rate 1 require equal amounts. For example, payment 100 and contract
        ' amount 99 in one currency fails here, while 100 and 100 passes.
        If CDbl(tbSUMK.Text.Trim) <> CDbl(tbSUMP.Text.Trim) And CDbl(tbKKURS.Text) = 1 And Trim(cmbVALP.Text) = Trim(cmbVALK.Text) Then
            Beep()
            MsgBox("Разные значения Суммы платежа и Суммы в валюте цены контракта при одинаковых валютах и Кросс-курсе = 1.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbSUMK.Focus()
            Exit Function
        End If

        ' Each signatory's name and position must be given together or both left empty. The same
        ' pair rule is applied to the first signature, the second signature and the bank's
        ' signatory, and failures switch to TabPagePodpisi.
        If cmbFIOUpolnomR1.Text.Trim.Length > 0 And tbDOLUpolnomR1.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует должность Уполномоченного лица Участника ВЭД с правом первой подписи.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPagePodpisi
            tbDOLUpolnomR1.Focus()
            Exit Function
        End If

        If cmbFIOUpolnomR1.Text.Trim.Length = 0 And tbDOLUpolnomR1.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует Ф.И.О. Уполномоченного лица Участника ВЭД с правом первой подписи.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPagePodpisi
            cmbFIOUpolnomR1.Focus()
            Exit Function
        End If

        If cmbFIOUpolnomR2.Text.Trim.Length > 0 And tbDOLUpolnomR2.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует должность Уполномоченного лица Участника ВЭД с правом второй подписи.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPagePodpisi
            tbDOLUpolnomR2.Focus()
            Exit Function
        End If

        If cmbFIOUpolnomR2.Text.Trim.Length = 0 And tbDOLUpolnomR2.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует Ф.И.О. Уполномоченного лица Участника ВЭД с правом второй подписи.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPagePodpisi
            cmbFIOUpolnomR2.Focus()
            Exit Function
        End If

        If cmbFIOUpolnomB.Text.Trim.Length > 0 And tbDOLUpolnomB.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует должность Уполномоченного лица Банка.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPagePodpisi
            tbDOLUpolnomB.Focus()
            Exit Function
        End If

        If cmbFIOUpolnomB.Text.Trim.Length = 0 And tbDOLUpolnomB.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует Ф.И.О. Уполномоченного лица Банка.", vbExclamation + vbOKOnly, Me.Text)
            TabControl1.SelectedTab = TabPagePodpisi
            cmbFIOUpolnomB.Focus()
            Exit Function
        End If

        ' Reached only when every rule has passed and every warning has been accepted.
        Check = True
    End Function


    ''' <summary>
    ''' Runs FiltrInputDate on every change, so the date box is filtered while the user types.
    ''' </summary>
    Private Sub tbD_PRED_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED.TextChanged
        Call FiltrInputDate(tbD_PRED)
    End Sub

    ''' <summary>
    ''' Runs FormatInputDate once the user leaves the box, after the per-keystroke filtering.
    ''' </summary>
    Private Sub tbD_PRED_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED.LostFocus
        Call FormatInputDate(tbD_PRED)
    End Sub

    ''' <summary>
    ''' The reservation application date gets the same per-change filtering as the fill date.
    ''' </summary>
    Private Sub tbD_ZA_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_ZA.TextChanged
        Call FiltrInputDate(tbD_ZA)
    End Sub

End Class
End Namespace
