' Validates and resets the data-entry form for one confirming document that is being placed in a
' certificate. Check walks the fields in a fixed order, and on the first rule that fails it beeps,
' shows a warning box, brings the right tab page and control forward, and returns False; it
' returns True only when every rule passes. Whether the certificate number and date are checked at
' all depends on the shared form state Priz_ADD_Spr, Priz_ADD_Opr and SPR_ID_Saved. ClsFields
' readies the form for the next document: it locks the certificate header, advances the sequence
' number and, when Priz_Clear_Fields is set, empties the document fields.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports LANMERIA.Common

Namespace VELVATIX
Partial Public Class FrmSPR_CONFIRMD
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer "

    ''' <summary>
    ''' Because the fields are checked one after another and the first failure leaves the function,
    ''' the user sees one problem at a time, and a later rule never runs while an earlier one fails.
    ''' Several later rules also compare fields that earlier rules have already accepted.
    ''' </summary>
    Private Function Check() As Boolean
        ' Every failing branch relies on this preset value. Most leave with Exit Function, and
        ' three branches in the closing ElseIf chain simply run on to End Function, so the caller
        ' still gets False.
        Check = False
        ' A document outside any certificate (corrected with certificate number 0) has no certificate number or
        ' date to check.
        Dim blnInSPR As Boolean = Priz_ADD_Spr Or Priz_ADD_Opr Or SPR_ID_Saved > 0
        ' проверка номера справки 
        If Not blnInSPR Then
        ElseIf tbNumberSpravki.Text.Trim.Length = 0 Then
            ' Style 48 is MsgBoxStyle.Exclamation, and every warning in this method uses the same
            ' beep, box and focus pattern.
            Beep()
            MsgBox("Отсутствует номер справки о подтверждающих документах.", 48, Me.Text)
            tbNumberSpravki.Focus()
            Exit Function
        Else
            Try
                ' CInt throws on text that is not a number or that falls outside the Integer
                ' range, and the Catch turns that into the same warning. Fractional text that does
                ' parse is rounded, not rejected, and zero or a negative number such as "-3" fails
                ' the test below.
                Dim NUMSPR As Integer = CInt(tbNumberSpravki.Text.Trim)
                If NUMSPR <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение номера справки.", 48, Me.Text)
                    tbNumberSpravki.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение номера справки", 48, Me.Text)
                tbNumberSpravki.Focus()
                Exit Function
            End Try
        End If
        ' проверка даты заполнения справки 
        If Not blnInSPR Then
        ElseIf tbD_PRED.Text.Trim.Length = 0 Then
            ' The fill date is required only inside a certificate. When blnInSPR is False, no date
            ' rule is applied to it here.
            Beep()
            MsgBox("Некорректное значение даты.", 48, Me.Text)
            tbD_PRED.Focus()
            Exit Function
        ElseIf FormatDateForEqual(Me.tbD_PRED.Text.Trim) > FormatDateForEqual(Format(Now, "dd.MM.yyyy")) Then
            ' Today's date is formatted as dd.MM.yyyy so that both sides pass through
            ' FormatDateForEqual the same way. The test is strict, so today itself is accepted.
            Beep()
            MsgBox("Дата справки превышает текущую дату.", 48, Me.Text)
            tbD_PRED.Focus()
            Exit Function
            ' по заявке 456 от 31.07.2008 добавлен контроль даты заполнения справки (не ранее введения восстановления справок - 15.06.2004)
        ElseIf FormatDateForEqual(Me.tbD_PRED.Text.Trim) < "20040615" Then
            ' The lower bound is compared against the literal "20040615" and does not go through
            ' FormatDateForEqual, so the rule depends on that function's result ordering the same
            ' way as the literal. For example, 14.06.2004 is rejected and 15.06.2004 passes.
            Beep()
            MsgBox("Дата справки меньше 15.06.2004 .", 48, Me.Text)
            tbD_PRED.Focus()
            Exit Function
        End If
        ' проверяем дату представления справки в Банк
        If tbD_PRED_BANK.Text.Trim.Length > 0 Then
            ' изменена проверка по заявке 588 от 15.09.2008 >= на >
            If FormatDateForEqual(Me.tbD_PRED_BANK.Text.Trim) > FormatDateForEqual(Format(Now, "dd.MM.yyyy")) Then
                ' The bank-submission date is optional, and it is checked whether or not the
                ' document is inside a certificate. Today is still allowed.
                Beep()
                MsgBox("Дата представления справки в Банк превышает текущую дату.", 48, Me.Text)
                tbD_PRED_BANK.Focus()
                Exit Function
            ElseIf FormatDateForEqual(tbD_PRED_BANK.Text.Trim) < FormatDateForEqual(tbD_PRED.Text.Trim) Then
                ' Equal dates pass. For example, a fill date of 10.03.2009 with a bank date of
                ' 09.03.2009 is rejected.
                Beep()
                MsgBox("Дата заполнения справки превышает дату представления справки в Банк.", 48, Me.Text)
                tbD_PRED_BANK.Focus()
                Exit Function
            End If
        End If
        ' проверка кода банка 
        If cmbBanks.Text.Trim.Length = 0 Then
            ' Only the typed text of the bank combo is tested, so any non-empty text passes even
            ' when no list item is selected.
            Beep()
            MsgBox("Отсутствует Уполномоченный Банк.", 48, Me.Text)
            cmbBanks.Focus()
            Exit Function
        End If
        ' исправила по письму 
        If tbD_PRED_BANK.Text.Trim.Length > 0 And ChbFlagReadyToBank.Checked Then
            ' The ready-for-bank flag and the bank date exclude each other. Once a bank date is
            ' entered, the flag must be cleared before saving.
            Beep()
            MsgBox("Флаг Справка готова к передачи в Банк проставляется" & Chr(13) & Chr(10) & _
             "только для справок, у которых отсутствует Дата представления в Банк", 48, Me.Text)
            ChbFlagReadyToBank.Focus()
            Exit Function
        End If

        ' проверка кода п/п 
        If tbNPP.Text.Trim.Length > 0 Then
            Try
                ' The sequence number is mandatory and must parse as a positive Integer, with the
                ' same parsing behaviour as the certificate number. The General tab is selected
                ' before Focus so that the control is visible when focus moves to it.
                Dim NN_PP As Integer = CInt(tbNPP.Text.Trim)
                If NN_PP <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение номера п/п", 48, Me.Text)
                    Me.TabControl1.SelectedTab = TabPageGeneral
                    tbNPP.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение номера п/п", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                tbNPP.Focus()
                Exit Function
            End Try
        Else
            ' Unlike the bank date, an empty sequence number is itself an error.
            Beep()
            MsgBox("Отсутствует номер п/п.", 48, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            tbNPP.Focus()
            Exit Function
        End If
        ' проверка даты документа     
        If tbD_DOC.Text.Trim.Length = 0 Then
            ' The document date is required in every case, even when the document is outside a
            ' certificate.
            Beep()
            MsgBox("Некорректное значение даты.", 48, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            tbD_DOC.Focus()
            Exit Function
        ElseIf FormatDateForEqual(tbD_DOC.Text.Trim) > FormatDateForEqual(Format(Now, "dd.MM.yyyy")) Then
            Beep()
            MsgBox("Дата документа д.б. не больше текущей даты.", 48, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            tbD_DOC.Focus()
            Exit Function
            ' по заявке 588 от 15.09.2008 добавлен контроль даты документа
        ElseIf Me.chkKOR.Checked = False AndAlso blnInSPR AndAlso FormatDateForEqual(Me.tbD_DOC.Text.Trim) > FormatDateForEqual(Me.tbD_PRED.Text.Trim) Then
            ' This rule applies only to records that are not corrections and that lie inside a
            ' certificate. For example, a fill date of 01.10.2008 and a document date of
            ' 05.10.2008 is rejected, but it passes once chkKOR is checked.
            Beep()
            MsgBox("Дата оформления подтверждающего документа превышает дату заполнения справки.", 48, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            tbD_DOC.Focus()
            Exit Function
        End If
        ' проверка кода вида документа
        If cmbKODD.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код вида документа.", 48, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            cmbKODD.Focus()
            Exit Function
        Else
            ' Codes 01, 02, 04 and 14 require the detail in cmbDIRECTION, and the three Case
            ' branches apply the same test. Any other code passes without a detail.
            Select Case cmbKODD.Text.Trim
                Case "01", "02"
                    If cmbDIRECTION.Text.Trim.Length = 0 Then
                        Beep()
                        MsgBox("Отсутствует детализация кода вида документа.", 48, Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        cmbDIRECTION.Focus()
                        Exit Function
                    End If
                Case "04"
                    If cmbDIRECTION.Text.Trim.Length = 0 Then
                        Beep()
                        MsgBox("Отсутствует детализация кода вида документа.", 48, Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        cmbDIRECTION.Focus()
                        Exit Function
                    End If
                Case "14"
                    If cmbDIRECTION.Text.Trim.Length = 0 Then
                        Beep()
                        MsgBox("Отсутствует детализация кода вида документа.", 48, Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        cmbDIRECTION.Focus()
                        Exit Function
                    End If
            End Select
        End If
        ' изменения по заявке 4787 от 20.10.2008 
        ' с даты изменения проверок проверка №ГТД для Кодов вида документа 01, 02, 03 переведена на Тип фактуры Временный ввоз и Прочие (не Временный вывоз), а для кода 01 проверка оставлена на все типы фактур
        ' проверки по №ГТД действуют только до 28.10.2008
        If FormatDateForEqual(tbD_PRED.Text) < FormatDateForEqual("28.10.2008") Then
            ' The customs declaration rule depends on the fill date. Before 28.10.2008, codes 01,
            ' 02 and 03 need a declaration number. From that date on, only code 01 does. For
            ' example, code 03 with a fill date of 27.10.2008 is checked, while the same code with
            ' 28.10.2008 is not. The text passed in here is not trimmed, unlike the other date
            ' calls.
            If cmbKODD.Text.Trim = "01" Or cmbKODD.Text.Trim = "02" Or cmbKODD.Text.Trim = "03" Then
                ' проверка номера таможенной декларации
                If Len(tbN_GTD.Text.Trim) = 0 Then
                    Beep()
                    MsgBox("Отсутствует номер таможенной декларации.", 48, Me.Text)
                    Me.TabControl1.SelectedTab = TabPageGeneral
                    tbN_GTD.Focus()
                    Exit Function
                Else
                    ' исправим взаимопроверки таблицы №ГТД
                    If CheckGTD(tbN_GTD.Text.Trim) = False Then
                        ' Check itself raises no beep or message on this path. It only shows the
                        ' General tab, focuses the field and returns False.
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        tbN_GTD.Focus()
                        Exit Function
                    End If
                End If
            End If
        ElseIf cmbKODD.Text.Trim = "01" Then
            ' изменения по заявке 4787 от 20.10.2008 
            ' проверки по №ГТД действуют только до 28.10.2008
            ' only for kod 01
            If Len(tbN_GTD.Text.Trim) = 0 Then
                Beep()
                MsgBox("Отсутствует номер таможенной декларации.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                tbN_GTD.Focus()
                Exit Function
            Else
                ' исправим взаимопроверки таблицы №ГТД
                If CheckGTD(tbN_GTD.Text.Trim) = False Then
                    ' Here the field is focused before the tab is switched, which is the reverse
                    ' of the order used in the branch above.
                    tbN_GTD.Focus()
                    Me.TabControl1.SelectedTab = TabPageGeneral
                    Exit Function
                End If
            End If
        End If
        ' проверка кода валюты
        If cmbVALP.Text.Trim.Length = 0 Then
            ' An empty currency-name box is treated as a code that was not found in the currency
            ' directory, even though the code box has text.
            Beep()
            MsgBox("Отсутствует код валюты документа.", 48, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            cmbVALP.Focus()
            Exit Function
        ElseIf cmbNameVALP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Код валюты документа отсутствует в справочнике.", 48, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            cmbVALP.Focus()
            Exit Function
        End If
        ' проверка суммы по документу в валюте платежа
        If tbSUMP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует сумма по документу.", 48, Me.Text)
            Me.TabControl1.SelectedTab = TabPageGeneral
            tbSUMP.Focus()
            Exit Function
        Else
            Dim SUM As Double
            Try
                ' CDbl parses with the current culture's number format. Text that does not parse
                ' goes to the Catch, and zero or negative amounts are rejected.
                SUM = CDbl(tbSUMP.Text)
                If SUM <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", 48, Me.Text)
                    Me.TabControl1.SelectedTab = TabPageGeneral
                    tbSUMP.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение суммы.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                tbSUMP.Focus()
                Exit Function
            End Try
            ' проверка кода валюты цены контракта
            If cmbVALK.Text.Trim.Length = 0 Then
                ' The contract currency follows the same two-step rule as the document currency:
                ' the code must be present, and its name box must be filled.
                Beep()
                MsgBox("Отсутствует код валюты цены контракта.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                cmbVALK.Focus()
                Exit Function
            ElseIf cmbNameVALK.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Код валюты документа отсутствует в справочнике.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                cmbVALK.Focus()
                Exit Function
            End If
            ' проверка суммы по документу в валюте цены контракта
            If tbSUMK.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует сумма документа в валюте цены контракта.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                tbSUMK.Focus()
                Exit Function
            Else
                Dim SUK As Double
                Try
                    ' The amount in contract currency must also be a positive number.
                    SUK = CDbl(tbSUMK.Text)
                    If SUK <= 0 Then
                        Beep()
                        MsgBox("Некорректное значение суммы.", 48, Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        tbSUMK.Focus()
                        Exit Function
                    End If
                Catch ex As Exception
                    Beep()
                    MsgBox("Некорректное значение суммы.", 48, Me.Text)
                    Me.TabControl1.SelectedTab = TabPageGeneral
                    tbSUMK.Focus()
                    Exit Function
                End Try
            End If
            ' по заявке 919 от 18.03.2009 проверка суммы распределения подтвреждающего документа 
            ' (если документ распределяется дополнительным Разделом 00 или другими Разделами)
            If Me.TxtSUMK_Raspred.Text.Trim.Length > 0 AndAlso CDbl(tbSUMK.Text.Trim) < CDbl(Me.TxtSUMK_Raspred.Text.Trim) Then
                ' This rule runs only when the distributed-amount box has text. For example, a
                ' contract-currency amount of 500 against 600 already distributed is rejected, and
                ' 600 against 600 passes.
                Beep()
                MsgBox("Cумма в валюте цены контракта не может быть меньше, чем распределённая сумма.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                tbSUMK.Focus()
                Exit Function
            End If
            ' проверим кросскурс 
            If tbKKURS.Text.Trim.Length = 0 Then
                ' The cross rate must be present and greater than zero before the consistency
                ' rules below can compare it with 1.
                Beep()
                MsgBox("Не заполнен кросскурс.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                tbKKURS.Focus()
                Exit Function
            Else
                Dim KKUR As Double
                Try
                    KKUR = CDbl(tbKKURS.Text)
                    If KKUR <= 0 Then
                        Beep()
                        MsgBox("Некорректное значение суммы.", 48, Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        tbKKURS.Focus()
                        Exit Function
                    End If
                Catch ex As Exception
                    Beep()
                    MsgBox("Некорректное значение суммы.", 48, Me.Text)
                    Me.TabControl1.SelectedTab = TabPageGeneral
                    tbKKURS.Focus()
                    Exit Function
                End Try
            End If
            ' при одинаковых валютах в документе и включаемом документе кросскурс д.б. = 1
            If cmbVALP.Text.Trim = cmbVALK.Text.Trim And CDbl(tbKKURS.Text) <> 1 Then
                ' This starts one ElseIf chain, and only its first matching branch runs. With
                ' equal currency codes the rate must be exactly 1, so the same code on both sides
                ' with a rate of 1.2 is rejected.
                Beep()
                MsgBox("Некорректное значение кросскурса. " & Chr(13) + Chr(10) & _
                 "Кросскурс должен быть = 1 т.к. код валюты документа и код валюты цены контракта совпадают.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                tbKKURS.Focus()
                Exit Function
                ' если валюты в документе и включаемом документе различные, а кросскурс = 1, то ошибка
            ElseIf cmbVALP.Text.Trim <> cmbVALK.Text.Trim And CDbl(tbKKURS.Text) = 1 Then
                ' With different currency codes, a rate of exactly 1 is rejected.
                Beep()
                MsgBox("Некорректное значение кросскурса. " & Chr(13) + Chr(10) & _
                 "Кросскурс не должен быть = 1 т.к. код валюты документа и код валюты цены контракта не совпадают.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                tbKKURS.Focus()
                Exit Function
                ' если суммы совпадают, а кросскурс <> 1, то ошибка
            ElseIf CDbl(tbSUMK.Text.Trim) = CDbl(tbSUMP.Text.Trim) And CDbl(tbKKURS.Text) <> 1 Then
                ' By this point a rate other than 1 means the currencies differ, because the
                ' branch above already caught equal currencies. So sums of 100 and 100 with a rate
                ' of 0.95 are rejected. This branch has no Exit Function and returns False by
                ' falling through.
                Beep()
                MsgBox("Одинаковые значения суммы документа в валюте документа и в валюте цены контракта при разных валютах и кросскурсе <> 1.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                tbSUMK.Focus()
                ' если валюты одинаковые, кросскурс = 1, а суммы различаются, то ошибка
            ElseIf CDbl(tbSUMK.Text.Trim) <> CDbl(tbSUMP.Text.Trim) And CDbl(tbKKURS.Text) = 1 And Trim(cmbVALP.Text) = Trim(cmbVALK.Text) Then
                ' By this point a rate of 1 means the currencies are equal, so the currency
                ' comparison always holds here. Sums of 100 and 99.5 with a rate of 1 are
                ' rejected.
                Beep()
                MsgBox("Разные значения суммы документа в валюте платежа и в валюте цены контракта при одинаковых валютах и кросскурсе = 1.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                tbSUMK.Focus()
                Exit Function
            ElseIf Me.chkKOR.Checked AndAlso Me.tbN_GTD.Text.Trim.Length = 0 Then
                ' если документ не является ГТД, то признак корректировки записи проставляться не может (если отмечен признак корректировки)
                Beep()
                ' The correction flag is allowed only when a customs declaration number is
                ' entered. This branch returns False by falling through.
                MsgBox("При отсутствии таможенной декларации, признак корректировки записи не проставляется.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                chkKOR.Focus()
            ElseIf Me.cmbPS.Text.Trim.Length > 0 AndAlso (Mid(cmbPS.Text, 20, 1) = "9" And Me.cmbTYPE.SelectedIndex = -1) Then
                ' по заявке 1578 от 04.02.2009 если в ВТ в строке с галочкой включения данного документа в справку введен код счёта "XXXXX9" (смешанный вид использования кредита), 
                ' то при включении выбранного документа в справку необходимо указывать детализацию документа. Детализация отсутствует
                Beep()
                ' Mid is 1-based, so the test reads the 20th character of the untrimmed combo
                ' text. If the text is shorter, Mid returns an empty string and the rule does not
                ' fire. A SelectedIndex of -1 means no detail item was chosen, and typed text in
                ' cmbTYPE does not count.
                MsgBox("Определите детализацию для смешанного контракта.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPageGeneral
                cmbTYPE.Focus()
            ElseIf Me.cmbFIOUpolnomR1.Text.Trim.Length > 0 And Me.tbDOLUpolnomR1.Text.Trim.Length = 0 Then
                ' For the first signatory, the second signatory and the bank signatory, the name
                ' and the position must both be filled or both be empty; both empty passes. These
                ' rules sit in the same chain as the rate rules, so they run only after all of
                ' those pass, and they switch to TabPagePodpisi.
                Beep()
                MsgBox("Отсутствует должность Уполномоченного лица Участника ВЭД с правом первой подписи.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPagePodpisi
                tbDOLUpolnomR1.Focus()
                Exit Function
            ElseIf Me.cmbFIOUpolnomR1.Text.Trim.Length = 0 And Me.tbDOLUpolnomR1.Text.Trim.Length > 0 Then
                Beep()
                MsgBox("Отсутствует Ф.И.О. Уполномоченного лица Участника ВЭД с правом первой подписи.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPagePodpisi
                cmbFIOUpolnomR1.Focus()
                Exit Function
            ElseIf Me.cmbFIOUpolnomR2.Text.Trim.Length > 0 And Me.tbDOLUpolnomR2.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует должность Уполномоченного лица Участника ВЭД с правом второй подписи.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPagePodpisi
                tbDOLUpolnomR2.Focus()
                Exit Function
            ElseIf Me.cmbFIOUpolnomR2.Text.Trim.Length = 0 And Me.tbDOLUpolnomR2.Text.Trim.Length > 0 Then
                Beep()
                MsgBox("Отсутствует Ф.И.О. Уполномоченного лица Участника ВЭД с правом второй подписи.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPagePodpisi
                cmbFIOUpolnomR2.Focus()
                Exit Function
            ElseIf Me.cmbFIOUpolnomB.Text.Trim.Length > 0 And Me.tbDOLUpolnomB.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует должность Уполномоченного лица Банка.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPagePodpisi
                tbDOLUpolnomB.Focus()
                Exit Function
            ElseIf Me.cmbFIOUpolnomB.Text.Trim.Length = 0 And Me.tbDOLUpolnomB.Text.Trim.Length > 0 Then
                Beep()
                MsgBox("Отсутствует Ф.И.О. Уполномоченного лица Банка.", 48, Me.Text)
                Me.TabControl1.SelectedTab = TabPagePodpisi
                cmbFIOUpolnomB.Focus()
                Exit Function
            Else
                ' This is the only place that returns True. It is reached when no earlier rule
                ' left the function and no branch of the last chain matched.
                Return True
            End If
        End If
    End Function
#End Region

#Region " Procedure "
    ''' <summary>
    ''' This is called to prepare the form for entering another document after the current one.
    ''' </summary>
    Private Function ClsFields() As Integer
        Me.Text = "Добавление подтверждающего документа"
        ' The certificate number, fill date and bank date keep the values used for the previous
        ' document, and they are locked so that the next document goes into the same certificate.
        tbNumberSpravki.Enabled = False
        tbD_PRED.Enabled = False
        Me.tbD_PRED_BANK.Enabled = False
        Try
            ' The Integer result is assigned to Text through implicit conversion, so "7" becomes
            ' "8".
            tbNPP.Text = CInt(tbNPP.Text) + 1
        Catch ex As Exception
            ' An empty or non-numeric sequence number makes CInt throw, and the box is cleared.
            ' Check will then ask for a number before saving.
            tbNPP.Text = ""
        End Try
        ' When the flag is False, every document field carries over to the new entry. Even when it
        ' is True, only the fields listed below are emptied; the contract currency, the detail
        ' combos and the signatories keep their values.
        If Priz_Clear_Fields = True Then
            tbD_DOC.Text = ""
            cmbKODD.SelectedIndex = -1
            tbN_GTD.Text = ""
            cmbVALP.Text = ""
            ' The typed text is cleared first and the selection is removed as well, so that
            ' neither the text nor a list item from the previous document remains.
            cmbVALP.SelectedIndex = -1
            tbSUMP.Text = ""
            tbSUMK.Text = ""
            tbKKURS.Text = ""
            tbPrim.Text = ""
            chkKOR.Checked = False
        End If
    End Function


    ' Запретить ввод символов, отличных от цифр
    Private Sub tbD_PRED_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED.TextChanged
        ' TextChanged fires on every change, including values assigned from code, so the filter
        ' also runs when the date is filled in programmatically.
        FiltrInputDate(tbD_PRED)
    End Sub

#End Region


End Class
End Namespace
