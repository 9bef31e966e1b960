' Validates and wires keyboard handling for the certificate form; `Check` walks the header fields,
' the General tab and the Signatures tab in a fixed order and returns True only if every rule
' passes or every warning is accepted. Each hard failure beeps (most do), shows a message, moves
' focus to the offending field, switching tabs when needed, and stops at the first problem.
' Warnings use an OK/Cancel box instead. The event handlers below send date and sum boxes through
' the shared filter and format helpers. They chain Enter presses between fields and fill the
' cross-rate and contract-currency sum from the rouble sum.
Imports CrystalDecisions.CrystalReports.Engine
Imports VELVATIX.FrmReglStrList
Imports VELVATIX.FrmReglStrEdit

Namespace VELVATIX
Partial Public Class FrmSPR_RUBD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the form may be saved; callers should treat False as already reported
    ''' to the user, since every failing branch has shown its own message and moved focus.
    ''' </summary>
    Private Function Check() As Boolean

        ' Set to False up front so that every Exit Function below returns False without assigning
        ' the result again.
        Check = False

        ' Declared as Object so it can hold either the combo box or the text box, with .Text and
        ' .Focus resolved at run time.
        Dim ctrlNumber As System.Object

        ' The number is read from the combo box only for this exact combination of parent form and
        ' the two add flags; every other case uses the text box.
        If Parent_Form = "FrmOplata" And Priz_ADD_Spr = False And Priz_ADD_Opr = True Then
            ctrlNumber = Me.cmbNumberSpravki
        Else
            ctrlNumber = Me.tbNumberSpravki
        End If

        '---- Номер справки ----
        If Len(Trim(ctrlNumber.Text)) = 0 Then
            Beep()
            MsgBox("Отсутствует номер справки.", MsgBoxStyle.Exclamation, Me.Text)
            ctrlNumber.Focus()
            Exit Function
        Else
            ' A non-numeric number makes CType throw, and the Catch gives the same message as a
            ' zero or negative value, so both cases look identical to the user.
            Try
                If CType(ctrlNumber.Text.Trim, Integer) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение номера справки.", MsgBoxStyle.Exclamation, Me.Text)
                    ctrlNumber.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение номера справки.", MsgBoxStyle.Exclamation, Me.Text)
                ctrlNumber.Focus()
                Exit Function
            End Try
        End If

        '---- Дата справки ----
        If Me.tbD_PRED.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Некорректное значение даты.", MsgBoxStyle.Exclamation, Me.Text)
            Me.tbD_PRED.Focus()
            Exit Function
        ElseIf Common.FormatDateForEqual(Me.tbD_PRED.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
            Dim Result As Integer
            Result = MsgBox("Дата справки превышает текущую дату." & vbCrLf & vbCrLf & _
                    "Продолжить выполнение операции?", (MsgBoxStyle.Information + MsgBoxStyle.OKCancel), "Предупреждающее сообщение")
            If Result <> MsgBoxResult.Ok Then
                Me.tbD_PRED.Focus()
                Exit Function
            End If
        End If

        ' This range check runs even after a future-date warning was accepted. Dates below the
        ' first bound are rejected, and so is anything equal to or after the second bound, so the
        ' accepted range includes its lower end and excludes its upper end.
        If Common.FormatDateForEqual(Me.tbD_PRED.Text.Trim) < "20040601" Then
            Beep()
            MsgBox("Дата справки меньше 01.06.2004 .", MsgBoxStyle.Exclamation, Me.Text)
            Me.tbD_PRED.Focus()
            Exit Function
        ElseIf Common.FormatDateForEqual(Me.tbD_PRED.Text.Trim) >= Common.FormatDateForEqual("01.10.2012") Then
            Beep()
            MsgBox("Дата справки должна быть меньше 01.10.2012 - даты вступления в силу 138-И." & vbCrLf & _
                vbCrLf & "Для учёта поступлений ваюты РФ необходимо оформлять Справку о валютных операциях " & _
                "по форме 138-И.", MsgBoxStyle.Exclamation, Me.Text)
            Me.tbD_PRED.Focus()
            Exit Function
        End If

        '---- Дата справки в Банке ----
        If Me.tbD_PRED_BANK.Text.Trim.Length > 0 Then

            ' Unlike the filling date, a bank date after today is a hard error with no option to
            ' continue.
            If Common.FormatDateForEqual(Me.tbD_PRED_BANK.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата представления справки в Банк превышает текущую дату.", MsgBoxStyle.Exclamation, Me.Text)
                Me.tbD_PRED_BANK.Focus()
                Exit Function
            End If

            ' Only a bank date strictly earlier than the filling date is rejected; the same day
            ' passes.
            If Common.FormatDateForEqual(Me.tbD_PRED_BANK.Text.Trim) < Common.FormatDateForEqual(Me.tbD_PRED.Text.Trim) Then
                Beep()
                MsgBox("Дата заполнения справки превышает дату представления справки в Банк.", MsgBoxStyle.Exclamation, Me.Text)
                Me.tbD_PRED_BANK.Focus()
                Exit Function
            End If

        End If


        '---- Уполномоченный Банк ----
        If Me.cmbBanks.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Уполномоченный Банк.", MsgBoxStyle.Exclamation, Me.Text)
            Me.cmbBanks.Focus()
            Exit Function
        End If

        '---- Номер п/п ----
        If Me.tbNPP.Text.Trim.Length > 0 Then
            Try
                If CType(Me.tbNPP.Text.Trim, Integer) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение номера п/п", MsgBoxStyle.Exclamation, Me.Text)
                    ' The General tab is selected before Focus so the target control is on the
                    ' visible page.
                    Me.TabControl1.SelectedTab = TabPageGeneral
                    Me.tbNPP.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение номера п/п", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                Me.tbNPP.Focus()
                Exit Function
            End Try
        Else
            Beep()
            MsgBox("Отсутствует номер п/п.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            Me.tbNPP.Focus()
            Exit Function
        End If

        '---- Номер счёта ----
        If Me.cmbNumSchet.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует номер счёта.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            Me.cmbNumSchet.Focus()
            Exit Function
        End If

        '---- Дата зачисления из 4 блока ----
        If Me.tbD_ZACH.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Некорректное значение даты.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            Me.tbD_ZACH.Focus()
            Exit Function
        ElseIf Common.FormatDateForEqual(Me.tbD_ZACH.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
            Beep()
            MsgBox("Дата превышает текущую дату.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            Me.tbD_ZACH.Focus()
            Exit Function
        ElseIf Common.FormatDateForEqual(Me.tbD_ZACH.Text.Trim) > Common.FormatDateForEqual(Me.tbD_PRED.Text.Trim) Then
            Beep()
            MsgBox("Дата зачисления превышает дату заполнения справки.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            Me.tbD_ZACH.Focus()
            Exit Function
        End If

        '---- Код валютной операции из 4 блока ----
        If Me.cmbKODOP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код вида валютной операции.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            Me.cmbKODOP.Focus()
            Exit Function
        End If

        ' Always true here, because an empty code has already exited above, so the lookup below
        ' always runs.
        If Me.cmbKODOP.Text.Trim.Length > 0 Then
            Dim PricSoob As String = ""
            ' FindStringExact searches the combo's items for an exact, case-insensitive match and
            ' returns -1 when none exists. A code typed by hand that is not in the list therefore
            ' triggers the warning.
            Dim pos As Integer = Me.cmbKODOP.FindStringExact(Me.cmbKODOP.Text.Trim)
            If pos < 0 Then

                ' Base wording, used unless the certificate number in cmbPS selects one of the
                ' longer variants below.
                PricSoob = "Код вида валютной операции отсутствует в Перечне валютных и иных операций резидентов и нерезидентов."

                Dim Result As Integer, sss As String
                ' Only a text of exactly 22 characters is inspected. The character at index 19,
                ' the twentieth, chooses the wording: 1, 2, 3, 4 or 9 gives the contracts variant,
                ' 5 or 6 the credit-agreements variant, and any other character keeps the base
                ' text.
                If Me.cmbPS.Text.Length = 22 Then 'на случай, если код вида валютной операции не указали
                    sss = Me.cmbPS.Text.Substring(19, 1)
                    If sss = "1" OrElse sss = "2" OrElse sss = "3" OrElse sss = "4" OrElse sss = "9" Then
                        PricSoob = "Код вида валютной операции отсутствует в Перечне валютных и иных операций резидентов и нерезидентов или" & vbCrLf & _
                                        "для указанного кода вида валютной операции снят признак использования в Справках по ПС (контракты)."
                    ElseIf sss = "5" OrElse sss = "6" Then
                        PricSoob = "Код вида валютной операции отсутствует в Перечне валютных и иных операций резидентов и нерезидентов или" & vbCrLf & _
                                       "для указанного кода вида валютной операции снят признак использования в Справках по ПС (кредитные договоры)."
                    End If
                End If

                ' An unknown code is a warning, not an error: OK continues validation with the
                ' code as typed, and Cancel returns False with focus on the code.
                Result = MsgBox(PricSoob & vbCrLf & vbCrLf & _
                    "Продолжить выполнение операции?", (MsgBoxStyle.Information + MsgBoxStyle.OKCancel), "Предупреждающее сообщение")
                If Result <> MsgBoxResult.Ok Then
                    Me.TabControl1.SelectedTab = TabPageGeneral
                    Me.cmbKODOP.Focus()
                    Exit Function
                End If
            End If
        End If

        '---- Сумма платежа в рублях из 4 блока ----
        If Me.tbSUM_RUB.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует сумма платежа в рублях.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            Me.tbSUM_RUB.Focus()
            Exit Function
        Else
            ' The rouble sum must convert to a Double greater than zero; both a zero and an
            ' unparsable value give the same message.
            Try
                If CType(Me.tbSUM_RUB.Text, Double) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation, Me.Text)
                    Me.TabControl1.SelectedTab = TabPageGeneral
                    Me.tbSUM_RUB.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                ' The Catch path shows the message without the Beep used by the other failure
                ' paths.
                MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                Me.tbSUM_RUB.Focus()
                Exit Function
            End Try
        End If

        '---- № ПС из 4 блока ----
        If Me.cmbPS.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует № ПС.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            Me.cmbPS.Focus()
            Exit Function
        End If

        '---- Код ВАЛЮТЫ ЦЕНЫ КОНТРАКТА из 4 блока ----
        If Me.cmbVALK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты цены контракта.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            Me.cmbVALK.Focus()
            Exit Function
        End If

        '---- Сумма в валюте ЦЕНЫ КОНТРАКТА из 4 блока ----
        If Me.tbSUMK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует сумма платежа в валюте цены контракта.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            Me.tbSUMK.Focus()
            Exit Function
        Else
            ' Same rule as the rouble sum: present, numeric and strictly positive.
            Try
                If CType(Me.tbSUMK.Text, Double) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation, Me.Text)
                    Me.TabControl1.SelectedTab = TabPageGeneral
                    Me.tbSUMK.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                Me.tbSUMK.Focus()
                Exit Function
            End Try
        End If

        '---- Кросс-курс из 4 блока ----
        If Me.tbKKURS.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Не заполнен Кросс-курс.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            Me.tbKKURS.Focus()
            Exit Function
        Else
            ' The cross-rate must also be present, numeric and positive before the consistency
            ' rules below are applied. Those rules convert it again, which is only reached after
            ' this parse succeeded.
            Try
                If CType(Me.tbKKURS.Text, Double) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation, Me.Text)
                    Me.TabControl1.SelectedTab = TabPageGeneral
                    Me.tbKKURS.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                Me.tbKKURS.Focus()
                Exit Function
            End Try

            ' With contract currency "643" the rate must be exactly 1. For example, a rate of 1.5
            ' is rejected here.
            If Me.cmbVALK.Text.Trim = "643" And CType(Me.tbKKURS.Text, Double) <> 1 Then
                Beep()
                MsgBox("Некорректное значение Кросс-курса. " & vbCrLf & _
                       "Кросс-курс должен быть = 1 т.к. код валюты платежа и код валюты цены контракта совпадают.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                Me.tbKKURS.Focus()
                Exit Function
            End If

            ' The mirror rule: any other currency code with a rate of exactly 1 is rejected.
            If Me.cmbVALK.Text.Trim <> "643" And CType(Me.tbKKURS.Text, Double) = 1 Then
                Beep()
                MsgBox("Некорректное значение Кросс-курса. " & vbCrLf & _
                       "Кросс-курс не должен быть = 1 т.к. код валюты платежа и код валюты цены контракта не совпадают.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                Me.tbKKURS.Focus()
                Exit Function
            End If

            ' Equal sums with a rate other than 1 are rejected. For example, 100 roubles, 100 in
            ' contract currency and a rate of 0.5 fail, with focus on the contract sum.
            If CType(Me.tbSUMK.Text.Trim, Double) = CType(Me.tbSUM_RUB.Text.Trim, Double) And CType(Me.tbKKURS.Text, Double) <> 1 Then
                Beep()
                MsgBox("Одинаковые значения Суммы платежа в рублях и Суммы в валюте цены контракта при разных валютах и Кросс-курсе <> 1.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                Me.tbSUMK.Focus()
                Exit Function
            End If

            ' Different sums with rate 1 and currency "643" are rejected. For example, 100 and 90
            ' fail. Because of the earlier rules, this only catches sums left unequal after
            ' editing.
            If CType(Me.tbSUMK.Text.Trim, Double) <> CType(Me.tbSUM_RUB.Text.Trim, Double) And CType(Me.tbKKURS.Text, Double) = 1 And Trim(Me.cmbVALK.Text) = "643" Then
                Beep()
                MsgBox("Разные значения Суммы платежа в рублях и Суммы в валюте цены контракта при одинаковых валютах и Кросс-курсе = 1.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                Me.tbSUMK.Focus()
                Exit Function
            End If

        End If

        '---- Уполномоченные лица ----

        '---- Участник ВЭД ----
        '---- первая подпись ----

        If Me.cmbFIOUpolnomR1.Text.Trim.Length > 0 And Me.tbDOLUpolnomR1.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует должность Уполномоченного лица Участника ВЭД с правом первой подписи.", MsgBoxStyle.Exclamation, Me.Text)
            ' Signature fields live on a separate tab, so that tab is brought forward before
            ' focusing.
            Me.TabControl1.SelectedTab = TabPagePodpisi
            Me.tbDOLUpolnomR1.Focus()
            Exit Function
        End If

        If Me.cmbFIOUpolnomR1.Text.Trim.Length = 0 And Me.tbDOLUpolnomR1.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует Ф.И.О. Уполномоченного лица Участника ВЭД с правом первой подписи.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabControl1.SelectedTab = TabPagePodpisi
            Me.cmbFIOUpolnomR1.Focus()
            Exit Function
        End If

        '---- вторая подпись ----

        If Me.cmbFIOUpolnomR2.Text.Trim.Length > 0 And Me.tbDOLUpolnomR2.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует должность Уполномоченного лица Участника ВЭД с правом второй подписи.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabControl1.SelectedTab = TabPagePodpisi
            Me.tbDOLUpolnomR2.Focus()
            Exit Function
        End If

        If Me.cmbFIOUpolnomR2.Text.Trim.Length = 0 And Me.tbDOLUpolnomR2.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует Ф.И.О. Уполномоченного лица Участника ВЭД с правом второй подписи.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabControl1.SelectedTab = TabPagePodpisi
            Me.cmbFIOUpolnomR2.Focus()
            Exit Function
        End If

        '---- Уполномоченное лицо Банка ----

        If Me.cmbFIOUpolnomB.Text.Trim.Length > 0 And Me.tbDOLUpolnomB.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует должность Уполномоченного лица Банка.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabControl1.SelectedTab = TabPagePodpisi
            Me.tbDOLUpolnomB.Focus()
            Exit Function
        End If

        If Me.cmbFIOUpolnomB.Text.Trim.Length = 0 And Me.tbDOLUpolnomB.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует Ф.И.О. Уполномоченного лица Банка.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabControl1.SelectedTab = TabPagePodpisi
            Me.cmbFIOUpolnomB.Focus()
            Exit Function
        End If


        ' Reached only when every check passed or every warning was confirmed with OK.
        Check = True

    End Function

    ''' <summary>
    ''' Enter moves from the certificate number to the filling date, the start of a fixed Enter
    ''' chain through the header fields.
    ''' </summary>
    Private Sub tbNumberSpravki_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNumberSpravki.KeyDown

        If e.KeyCode = Keys.Enter Then
            Me.tbD_PRED.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Each edit of the filling date is passed to FiltrInputDate, and leaving the box passes it to
    ''' FormatInputDate. Check later reads the resulting text.
    ''' </summary>
    Private Sub tbD_PRED_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED.TextChanged

        FiltrInputDate(Me.tbD_PRED)

    End Sub

    Private Sub tbD_PRED_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED.LostFocus

        FormatInputDate(Me.tbD_PRED)

    End Sub

    Private Sub tbD_PRED_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PRED.KeyDown

        ' Enter on the filling date moves to the bank submission date.
        If e.KeyCode = Keys.Enter Then
            Me.tbD_PRED_BANK.Focus()
        End If

    End Sub

    Private Sub cmbNumSchet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNumSchet.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Marking the key as handled stops further processing of Enter by the control.
            ' SelectNextControl then moves forward in tab order, including nested containers and
            ' wrapping at the end.
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

    Private Sub tbNPP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNPP.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Same tab-order step as the account number box, so these two fields follow the form's
            ' tab order rather than a fixed target.
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

    Private Sub tbD_ZACH_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_ZACH.GotFocus

        ' Clearing the selection on entry leaves the caret in place instead of the whole date
        ' being selected.
        Me.tbD_ZACH.SelectionLength = 0

    End Sub

    Private Sub tbD_ZACH_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_ZACH.TextChanged

        ' The crediting date goes through the same filter on edit and formatter on exit as the
        ' filling date.
        FiltrInputDate(Me.tbD_ZACH)

    End Sub

    Private Sub tbD_ZACH_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_ZACH.LostFocus

        FormatInputDate(Me.tbD_ZACH)

    End Sub

    Private Sub tbD_ZACH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_ZACH.KeyDown

        ' Enter continues the General tab chain: crediting date, operation code, rouble sum,
        ' certificate number, currency.
        If e.KeyCode = Keys.Enter Then
            Me.cmbKODOP.Focus()
        End If

    End Sub

    Private Sub cmbKODOP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODOP.KeyDown

        If e.KeyCode = Keys.Enter Then
            Me.tbSUM_RUB.Focus()
        End If

    End Sub

    Private Sub tbSUM_RUB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_RUB.TextChanged

        ' Typing in the rouble sum is passed to FiltrInputSum, and leaving the box runs
        ' FormatInputSum before the derived fields are computed.
        FiltrInputSum(Me.tbSUM_RUB)

    End Sub

    Private Sub tbSUM_RUB_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_RUB.LostFocus

        ' The sum is formatted first, so the derived values below are computed from the formatted
        ' text.
        FormatInputSum(Me.tbSUM_RUB)

        'Если код вид валюты платежа
        If Me.cmbVALK.Text.Trim = "643" And Me.tbSUM_RUB.Text.Trim.Length > 0 Then
            '1.Подставляется кросс-курс, равный 1.00
            Me.tbKKURS.Text = CDec("1").ToString("N8")
            '2.Подставляется сумма платежа в единицах валюты цены контракта, равная сумме платежа в рублях
            Me.tbSUMK.Text = Me.tbSUM_RUB.Text

            'Если заполнена сумма платежа в валюте
        ElseIf Me.tbSUM_RUB.Text.Trim.Length > 0 And Me.tbSUMK.Text.Trim.Length > 0 Then

            ' Guards the division below: a zero or negative rouble sum sets the rate to zero
            ' instead of dividing.
            If CDec(Me.tbSUM_RUB.Text.Trim) > 0 Then

                'Кросс-курс = Сумма платежа в валюте цены сделки / Cумма платежа в рублях.
                Me.tbKKURS.Text = (CDec(Me.tbSUMK.Text) / CDec(Me.tbSUM_RUB.Text)).ToString("N8")

            Else
                Me.tbKKURS.Text = CDec("0").ToString("N8")
            End If
        End If

    End Sub

    Private Sub tbSUM_RUB_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_RUB.GotFocus

        ' Same caret behaviour as the crediting date, so an existing sum is not selected on entry.
        Me.tbSUM_RUB.SelectionLength = 0

    End Sub

    Private Sub tbSUM_RUB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUM_RUB.KeyDown

        If e.KeyCode = Keys.Enter Then
            Me.cmbPS.Focus()
        End If

    End Sub

    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown

        If e.KeyCode = Keys.Enter Then
            Me.cmbVALK.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Bound through Handles to tbSUMK, so edits to the contract-currency sum get the same sum
    ''' filter as the rouble sum.
    ''' </summary>
    Private Sub tbSUM_VALK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged

        FiltrInputSum(Me.tbSUMK)

    End Sub

End Class
End Namespace
