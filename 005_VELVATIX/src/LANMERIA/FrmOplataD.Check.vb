' Validates the payment entry form before a payment is saved. Fields are checked in a fixed order,
' and the first hard failure beeps, shows a message, switches to the tab holding the offending
' control, focuses it and leaves the function with False. A few checks are only warnings with OK
' and Cancel, where OK lets validation continue. The checks cover the header, amounts, cross rate
' and dates, then the transaction passport details, and last the services and correspondent
' account block. Date fields go through the CheckDate and CompareDateGTNow helpers, and Priz_ADD
' only changes the wording of the continue prompts.
Option Strict Off
Option Explicit On 
Imports DateControl.Date_
Imports System.Data.OleDb
Imports System.Drawing.Printing

Namespace LANMERIA
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every Exit Function below returns the function's own default value, which is False, because
    ''' ReturnValue is only handed back by the final Return. A True result therefore means control
    ''' reached the end of the deepest branch without any abort.
    ''' </summary>
    Private Function Check() As Boolean
        Dim ReturnValue As Boolean
        ' Holds the MsgBox result of the three OK/Cancel warnings, compared against MsgBoxResult
        ' values.
        Dim ReturnInterger As Integer
        Dim mes1 As String
        Dim mes2 As String
        ReturnValue = False


        ' Bank and direction must be chosen from their lists, so they are tested by SelectedIndex.
        ' The operation code is tested only for non-empty text because a typed code not in the
        ' list is handled later as a warning rather than an error.
        If cmbBanks.SelectedIndex = -1 Then
            Beep()
            MsgBox("Отсутствует Уполномоченный Банк.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : cmbBanks.Focus() : Exit Function
        ElseIf tbNPP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует номер по порядку.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : tbNPP.Focus() : Exit Function
        ElseIf cmbDIRECTION.SelectedIndex = -1 Then
            Beep()

            MsgBox("Отсутствует направление платежа.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : cmbDIRECTION.Focus() : Exit Function
        ElseIf (cmbKODOP.Text.Trim.Length = 0) Then
            Beep()
            MsgBox("Отсутствует код вида валютной операции.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : cmbKODOP.Focus() : Exit Function

        Else

            'проверки при добавлении возможны наверняка не все, но быстро и тупо - инспектор после проверки нам объяснит что к чему
            '-----тупая-проверка
            If cmbKODOP.Text.Trim.Length > 0 Then

                ' mes2 starts as "0" so that when the passport text is not exactly 22 characters
                ' long, the Select below falls to Case Else and shows the generic message.
                mes1 = "" : mes2 = "0"
                'этот код вида плюс статус плюс признак трансграничных операций
                If cmbPS.Text.Length = 22 Then
                    ' Takes the 20th character (zero-based index 19) of a 22-character passport
                    ' string as its status digit. For example, a string whose 20th character is
                    ' "5" selects the credit agreement wording.
                    mes2 = cmbPS.Text.Substring(19, 1)
                End If

                ' FindStringExact returns a negative index when the typed code matches no list
                ' item exactly. That case is only a warning, and the user may still continue.
                If cmbKODOP.FindStringExact(cmbKODOP.Text.Trim) < 0 Then

                    ' Picks the warning text by status digit: 1 to 4 and 9 use the contracts
                    ' wording, 5 and 6 use the credit agreements wording, and any other digit,
                    ' including the default "0", uses the short generic text.
                    Select Case mes2

                        'Add 14.12.2007 Доработка Справок 546-И "Учет контрактов клиентов"
                        Case "1", "2", "3", "4", "9"
                            mes1 = "Код вида валютной операции отсутствует в Перечне валютных операций клиентов уполномоченных банков или" + ChrW(13) + ChrW(10) + _
                                "для указанного кода вида валютной операции снят признак использования в Справках по ПС (контракты)."
                        Case "5", "6" 'Add 14.12.2007 Доработка Справок 546-И "Учет КД"
                            mes1 = "Код вида валютной операции отсутствует в Перечне валютных операций клиентов уполномоченных банков или" + ChrW(13) + ChrW(10) + _
                                "для указанного кода вида валютной операции снят признак использования в Справках по ПС (кредитные договоры)."
                        Case Else
                            mes1 = "Код вида валютной операции отсутствует в Перечне валютных операций клиентов уполномоченных банков."
                    End Select

                    ReturnInterger = MsgBox(mes1 + ChrW(13) + ChrW(10) + ChrW(13) + ChrW(10) + "Продолжить выполнение операции?", MsgBoxStyle.OKCancel + MsgBoxStyle.Information, "Предупреждающее сообщение")
                    ' Any answer other than OK, such as Cancel or closing the box, aborts with
                    ' False. Unlike the hard errors, this branch does not switch tabs and only
                    ' refocuses the code box.
                    If ReturnInterger <> MsgBoxResult.Ok Then
                        cmbKODOP.Focus() : Exit Function
                    End If
                End If

            End If
            '-----------


            If cmbVALP.Text.Trim.Length = 0 Then
                Beep()

                MsgBox("Отсутствует код валюты платежа.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : cmbVALP.Focus() : Exit Function
            ElseIf tbSUMP.Text.Trim.Length = 0 Then
                Beep()

                MsgBox("Отсутствует сумма платежа.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : tbSUMP.Focus() : Exit Function
            Else
                ' CDbl is wrapped in Try so that non-numeric text raises an exception, which is
                ' caught and reported with the same message as a zero or negative value. For
                ' example, both "abc" and "-5" stop here.
                Try
                    If CDbl(tbSUMP.Text) <= 0 Then
                        Beep()

                        MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : tbSUMP.Focus() : Exit Function
                    End If
                Catch ex As Exception
                    Beep()

                    MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : tbSUMP.Focus() : Exit Function
                End Try

                ' The contract currency and contract amount follow the same pattern as the payment
                ' amount: both are required, and the amount must parse as a positive number.
                If cmbVALK.Text.Trim.Length = 0 Then
                    Beep()

                    MsgBox("Отсутствует код валюты цены контракта.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : cmbVALK.Focus() : Exit Function
                ElseIf tbSUMK.Text.Trim.Length = 0 Then
                    Beep()

                    MsgBox("Отсутствует сумма платежа в валюте цены контракта.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : tbSUMK.Focus() : Exit Function
                Else
                    Try
                        If CDbl(tbSUMK.Text) <= 0 Then
                            Beep()

                            MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : tbSUMK.Focus() : Exit Function
                        End If
                    Catch ex As Exception
                        Beep()

                        MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : tbSUMK.Focus() : Exit Function
                    End Try
                    ' When an already distributed total is shown, the contract amount may not fall
                    ' below it. For example, a contract amount of 80 against a distributed 100 is
                    ' rejected, while 100 or more passes.
                    If TxtRasp_SUMK_Raspred_All.Text.Trim.Length > 0 Then
                        If CDbl(tbSUMK.Text.Trim) < CDbl(TxtRasp_SUMK_Raspred_All.Text.Trim) Then
                            Beep()

                            MsgBox("Cумма в валюте цены контракта не может быть меньше, чем распределённая сумма.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : tbSUMK.Focus() : Exit Function
                        End If
                    End If
                    ' The cross rate is required and must parse as a positive number. It is
                    ' checked before the consistency rules below, which call CDbl on it again
                    ' without a Try.
                    If tbKKURS.Text.Trim.Length = 0 Then
                        Beep()

                        MsgBox("Не заполнен кросскурс.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : tbKKURS.Focus() : Exit Function
                    Else
                        Try
                            If CDbl(tbKKURS.Text) <= 0 Then
                                Beep()

                                MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : tbKKURS.Focus() : Exit Function
                            End If
                        Catch ex As Exception
                            Beep()

                            MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : tbKKURS.Focus() : Exit Function
                        End Try

                        ' Keeps currencies, amounts and cross rate consistent. Same currencies
                        ' with a rate other than 1 fail, for example 840 and 840 at 1.5. Different
                        ' currencies with a rate of exactly 1 fail, for example 840 and 978 at 1.
                        ' Equal amounts with a rate other than 1 can only reach the third test
                        ' when the currencies differ, for example 100 and 100 at 0.9. The fourth
                        ' test catches same currencies at rate 1 with amounts such as 100 and 90.
                        If cmbVALP.Text.Trim = cmbVALK.Text.Trim And Not CDbl(tbKKURS.Text) = 1.0 Then
                            Beep()

                            MsgBox("Некорректное значение кросскурса. " + ChrW(13) + ChrW(10) + "Кросскурс должен быть = 1, так как код валюты платежа и код валюты цены контракта совпадают.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : tbKKURS.Focus() : Exit Function

                        ElseIf cmbVALP.Text.Trim <> cmbVALK.Text.Trim And CDbl(tbKKURS.Text) = 1.0 Then
                            Beep()

                            MsgBox("Некорректное значение кросскурса. " + ChrW(13) + ChrW(10) + "Кросскурс не должен быть = 1, так как код валюты платежа и код валюты цены контракта не совпадают.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : tbKKURS.Focus() : Exit Function

                        ElseIf CDbl(tbSUMK.Text.Trim) = CDbl(tbSUMP.Text.Trim) And Not CDbl(tbKKURS.Text) = 1.0 Then
                            Beep()

                            MsgBox("Одинаковые значения суммы платежа в валюте платежа и в валюте цены контракта при разных валютах и кросскурсе <> 1.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : tbSUMK.Focus() : Exit Function
                        ElseIf (CDbl(tbSUMK.Text.Trim) <> CDbl(tbSUMP.Text.Trim) And CDbl(tbKKURS.Text) = 1.0 And cmbVALP.Text.Trim = cmbVALK.Text.Trim()) Then
                            Beep()

                            MsgBox("Разные значения суммы платежа в валюте платежа и в валюте цены контракта при одинаковых валютах и кросскурсе = 1.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : tbSUMK.Focus() : Exit Function

                        End If
                    End If



                    ' The payment date is mandatory. It must pass CheckDate, and a False result
                    ' from CompareDateGTNow is treated as a date later than the current system
                    ' date.
                    If tbD_REFER.Text.Trim.Length > 0 Then
                        If Not CheckDate(tbD_REFER.Text.Trim) Then
                            Beep()

                            MsgBox("Некорректное значение даты платежа.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : tbD_REFER.Focus() : Exit Function
                        Else
                            If Not CompareDateGTNow(tbD_REFER.Text.Trim) Then
                                Beep()

                                MsgBox("Дата платежа превышает текущую системную дату.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : tbD_REFER.Focus() : Exit Function
                            End If


                        End If
                    Else
                        Beep()
                        MsgBox("Незаполнена дата платежа.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : tbD_REFER.Focus() : Exit Function

                    End If

                    ' The country code sits on the counterpart tab, so that tab is selected before
                    ' focusing.
                    If cmbCountry.Text.Trim.Length = 0 Then
                        Beep()

                        MsgBox("Отсутствует код страны банка - получателя (отправителя) платежа.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabIN_PART : cmbCountry.Focus() : Exit Function
                    End If

                    ' The payment order date is optional. When it is filled in, it follows the
                    ' same format and not-in-the-future rules as the payment date, but on the
                    ' additional info tab.
                    If tbD_PLAT.Text.Trim.Length > 0 Then
                        If Not CheckDate(tbD_PLAT.Text.Trim) Then
                            Beep()

                            MsgBox("Некорректное значение даты платежного поручения.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabDOP_INFO : tbD_PLAT.Focus() : Exit Function
                        Else
                            If Not CompareDateGTNow(tbD_PLAT.Text.Trim) Then
                                Beep()

                                MsgBox("Дата платежного поручения превышает текущую системную дату.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabDOP_INFO : tbD_PLAT.Focus() : Exit Function
                            End If


                        End If
                    End If

                    ' The old passport number is optional, but once entered it must be exactly 25
                    ' characters after trimming. Length is the only format check made.
                    If tbN_PS_OLD.Text.Trim.Length > 0 Then
                        If tbN_PS_OLD.Text.Trim.Length <> 25 Then
                            Beep()

                            MsgBox("Некорректный формат номера Паспорта сделки, оформленного до 18 июня 2004 года.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabDOP_INFO : tbN_PS_OLD.Focus() : Exit Function
                        End If
                    End If

                    '------проверка на шаманство с признаком PR_DETAIL_COD_VAL----------------------------

                    If cmbPS.Text.Trim.Length <> 0 Then

                        ' Applies only when a passport is chosen. Codes 35010 and 35020 need a
                        ' selection in cmbTYPE, and 99010 needs one in cmbTYPE_99010. The control
                        ' is enabled before it is focused, since it may be disabled at this point.
                        If cmbTYPE.SelectedIndex = -1 And ((cmbKODOP.Text.Trim = "35010") Or (cmbKODOP.Text.Trim = "35020")) Then
                            Beep()
                            MsgBox("Определите детализацию для кода вида валютной операции." + ChrW(13) + ChrW(10) + "Код вида валютной операции " + cmbKODOP.Text.Trim + " подлежит обязательной детализации.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : cmbTYPE.Enabled = True : cmbTYPE.Focus() : Exit Function

                        ElseIf cmbTYPE_99010.SelectedIndex = -1 And (cmbKODOP.Text.Trim = "99010") Then
                            Beep()
                            MsgBox("Определите детализацию для кода вида валютной операции." + ChrW(13) + ChrW(10) + "Код вида валютной операции " + cmbKODOP.Text.Trim + " подлежит обязательной детализации.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : cmbTYPE_99010.Enabled = True : cmbTYPE_99010.Focus() : Exit Function

                        End If

                    End If

                    'Add 01.09.2012 В разделе "Платежное требование (Исх.)" необходимо сделать обязательным заполнение 
                    '                           "Reference" Код страны банка - нерезидента" при наличии в ПС 5 и 6 статусной цифры 
                    '                           и простановки признака "Платежное требование исходящее"
                    If ChkPRIZ_OUT.Checked = True And (Mid(cmbPS.Text, 20, 1) = "5" Or Mid(cmbPS.Text, 20, 1) = "6") Then
                        If cmbKODS_IN_BANK.Text.Trim.Length = 0 Then
                            Beep()

                            MsgBox("Отсутствует код страны банка - нерезидента.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabOPLATA : cmbKODS_IN_BANK.Enabled = True : cmbKODS_IN_BANK.Focus() : Exit Function

                        End If
                        'End Add 01.09.2012 В разделе "Платежное требование (Исх.)" необходимо сделать обязательным заполнение 

                    End If


                    ' When the correspondent account currency equals the payment or contract
                    ' currency, the account amount must match that amount. The comparison is on
                    ' trimmed text, not numbers, so "100" and "100.00" count as different.
                    If cmbKOD_VAL.Text.Trim = cmbVALP.Text.Trim AndAlso tbSUM_VAL.Text.Trim <> tbSUMP.Text.Trim Then
                        Beep()

                        MsgBox("Сумма в валюте корреспондентского счёта не соответствует сумме платежа.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabUSLUGI : tbSUM_VAL.Focus() : Exit Function
                    ElseIf cmbKOD_VAL.Text.Trim = cmbVALK.Text.Trim AndAlso tbSUM_VAL.Text.Trim <> tbSUMK.Text.Trim Then
                        Beep()

                        MsgBox("Сумма в валюте корреспондентского счёта не соответствует сумме в валюте цены контракта.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabUSLUGI : tbSUM_VAL.Focus() : Exit Function
                    Else

                        ' The value date is optional here but checked for format and
                        ' not-in-the-future when present. Whether it is required is decided by the
                        ' services block below.
                        If tbD_VAL.Text.Trim.Length > 0 Then
                            If Not CheckDate(tbD_VAL.Text.Trim) Then
                                Beep()

                                MsgBox("Некорректное значение даты валютирования (дата зачисления (списания) денежных средств на корреспондентский счет).", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabUSLUGI : tbD_VAL.Focus() : Exit Function
                            Else
                                If Not CompareDateGTNow(tbD_VAL.Text.Trim) Then
                                    Beep()

                                    MsgBox("Дата валютирования превышает текущую системную дату.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabUSLUGI : tbD_VAL.Focus() : Exit Function
                                End If


                            End If

                        End If

                        ' The service direction must agree with the first character of the main
                        ' direction. Kinds 1 and 3 need a main direction starting with "1", and
                        ' kinds 2 and 4 need one starting with "2". For example, kind 3 with main
                        ' direction "2..." is rejected.
                        If cmbVID_DIRECTION.Text.Trim.Length > 0 Then
                            If (cmbVID_DIRECTION.Text.Trim = "1" Or cmbVID_DIRECTION.Text.Trim = "3") And cmbDIRECTION.Text.Trim.Substring(0, 1) <> "1" Then
                                Beep()

                                MsgBox("Направление платежа в основной информации не соответствует направлению платежа " + ChrW(13) + ChrW(10) + _
                                    "в сведениях о расчетах за выполнение работ, оказание услуг, передачу информации....", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabUSLUGI : cmbVID_DIRECTION.Focus() : Exit Function
                            ElseIf (cmbVID_DIRECTION.Text.Trim = "2" Or cmbVID_DIRECTION.Text.Trim = "4") And cmbDIRECTION.Text.Trim.Substring(0, 1) <> "2" Then
                                Beep()

                                MsgBox("Направление платежа в основной информации не соответствует направлению платежа " + ChrW(13) + ChrW(10) + _
                                    "в сведениях о расчетах за выполнение работ, оказание услуг, передачу информации....", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabUSLUGI : cmbVID_DIRECTION.Focus() : Exit Function

                            End If
                        End If
                        ' The services block is all or nothing. With a service kind filled in,
                        ' direction, value date, account currency and account amount are all
                        ' required. Without it, filling any one of those fields triggers the
                        ' missing service kind message.
                        If cmbVID_USLUG.Text.Trim.Length > 0 Then
                            If cmbVID_DIRECTION.Text.Trim.Length = 0 Then
                                Beep()

                                MsgBox("Отсутствует направление платежа.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabUSLUGI : cmbVID_DIRECTION.Focus() : Exit Function

                            ElseIf tbD_VAL.Text.Trim.Length = 0 Then
                                Beep()

                                MsgBox("Отсутствует дата валютирования (дата зачисления (списания) денежных средств на корреспондентский счет).", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabUSLUGI : tbD_VAL.Focus() : Exit Function
                            ElseIf cmbKOD_VAL.Text.Trim.Length = 0 Then
                                Beep()

                                MsgBox("Отсутствует код валюты корреспондентского счета.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabUSLUGI : cmbKOD_VAL.Focus() : Exit Function
                            ElseIf tbSUM_VAL.Text.Trim.Length = 0 Then
                                Beep()

                                MsgBox("Отсутствует сумма в валюте корреспондентского счета.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabUSLUGI : tbSUM_VAL.Focus() : Exit Function
                            End If
                        ElseIf cmbVID_DIRECTION.Text.Trim.Length > 0 Then
                            Beep()

                            MsgBox("Отсутствует код вида работ, услуг, результатов интеллектуальной деятельности.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabUSLUGI : cmbVID_USLUG.Focus() : Exit Function
                        ElseIf tbD_VAL.Text.Trim.Length > 0 Then
                            Beep()

                            MsgBox("Отсутствует код вида работ, услуг, результатов интеллектуальной деятельности.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabUSLUGI : cmbVID_USLUG.Focus() : Exit Function
                        ElseIf cmbKOD_VAL.Text.Trim.Length > 0 Then
                            Beep()

                            MsgBox("Отсутствует код вида работ, услуг, результатов интеллектуальной деятельности.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabUSLUGI : cmbVID_USLUG.Focus() : Exit Function
                        ElseIf tbSUM_VAL.Text.Trim.Length > 0 Then
                            Beep()

                            MsgBox("Отсутствует код вида работ, услуг, результатов интеллектуальной деятельности.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text) : tabOPLATA_D.SelectedTab = tabUSLUGI : cmbVID_USLUG.Focus() : Exit Function
                        End If

                        ' The account currency and payment currency may differ only after the user
                        ' confirms. DefaultButton2 makes Cancel the default button, so pressing
                        ' Enter aborts and returns to the payment currency.
                        If tbKodValwSchet.Text.Trim.Length > 0 And cmbVALP.Text.Trim.Length > 0 Then
                            If tbKodValwSchet.Text.Trim <> cmbVALP.Text.Trim Then

                                Dim ReturnMessage As String

                                ' Priz_ADD only picks the wording of the prompt, adding versus
                                ' correcting a payment. It does not change which checks run.
                                If Priz_ADD = True Then
                                    ReturnMessage = "Продолжить добавление платежа"
                                Else
                                    ReturnMessage = "Продолжить коррекцию платежа"
                                End If

                                ReturnInterger = MsgBox("Код валюты платежа не соответствует коду валюты счёта." + ChrW(13) + ChrW(10) + ReturnMessage + " ?", MsgBoxStyle.Question + MsgBoxStyle.OKCancel + MsgBoxStyle.DefaultButton2, Me.Text)
                                If ReturnInterger = MsgBoxResult.Cancel Then

                                    tabOPLATA_D.SelectedTab = tabOPLATA : cmbVALP.Focus() : Exit Function

                                End If
                            End If



                        End If


                        'Add 28-05-2009 ПЛАТЕЖНОЕ ТРЕБОВАНИЕ
                        If Not (cmbVID_DIRECTION.Text.Trim.Length > 0 And (cmbVID_DIRECTION.Text.Trim = "3" Or cmbVID_DIRECTION.Text.Trim = "4") And cmbKOD_VAL.Text.Trim <> "643") Then

                            ReturnValue = True

                        Else
                            Dim ReturnMessage As String

                            If Priz_ADD = True Then
                                ReturnMessage = "Продолжить добавление платежа"
                            Else
                                ReturnMessage = "Продолжить коррекцию платежа"
                            End If

                            ' Cancel sends focus back to the account currency on the services tab.
                            ' OK falls through to the assignment below, so both branches end with
                            ' ReturnValue set to True.
                            ReturnInterger = MsgBox("Код валюты корреспондентского счета не равен 643." + ChrW(13) + ChrW(10) + ReturnMessage + " ?", MsgBoxStyle.Question + MsgBoxStyle.OKCancel + MsgBoxStyle.DefaultButton2, Me.Text)
                            If ReturnInterger = MsgBoxResult.Cancel Then

                                tabOPLATA_D.SelectedTab = tabUSLUGI : cmbKOD_VAL.Focus() : Exit Function

                            End If
                            'End Add 28-05-2009 ПЛАТЕЖНОЕ ТРЕБОВАНИЕ
                        End If
                        ReturnValue = True

                    End If
                End If
            End If
        End If
        ' ReturnValue is True only when the deepest branch finished without an Exit Function, and
        ' False for every path that never set it.
        Return ReturnValue
    End Function

End Class
End Namespace
