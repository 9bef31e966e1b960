' Validates the payment entry form before its data is accepted, running checks in a fixed order
' from the main tab through counterparty, extra info and services tabs down to the contract term.
' Each hard check that fails beeps, shows a message, switches tabOPLATA_D to the tab holding the
' offending control, focuses it and exits with False. Soft checks ask OK/Cancel instead and let
' the user carry on past them. Which rule set applies depends on RadioBtn_117I and RadioBtn_138I,
' and the wording of the continue prompts depends on the shared flag Priz_ADD. Date validity, the
' not-in-the-future rule and date ordering are all delegated to the Common helpers CheckDate,
' CompareDateGTNow and FormatDateForEqual.
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace VELVATIX
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when no check exits early. Because the checks run top to bottom and stop
    ''' at the first failure, the user fixes one problem per call. A later rule may rely on an
    ''' earlier one having passed, such as the sums converting to numbers before they are compared.
    ''' </summary>
    Private Function Check() As Boolean
        Dim Result As Integer
        Dim SMes As String
        ' SMes supplies the question text for the 289-style prompts below. 289 is OkCancel plus
        ' the question icon plus DefaultButton2, so Cancel is the default button. Priz_ADD True
        ' means a payment is being added; any other value means one is being corrected.
        If Priz_ADD = True Then
            SMes = "Продолжить добавление платежа"
        Else
            SMes = "Продолжить коррекцию платежа"
        End If
        ' Setting False up front means every Exit Function below returns False. Only the
        ' assignment at the very end of the chain turns the result True.
        Check = False
        ' The ElseIf means that when both the bank and the serial number are missing, only the
        ' bank is reported on this pass. The 48 passed to MsgBox is the exclamation icon with an
        ' OK button only, and it is used by every hard error here.
        If cmbBanks.SelectedIndex = -1 Then
            Beep()
            MsgBox("Отсутствует Уполномоченный Банк.", 48, Me.Text)
            tabOPLATA_D.SelectedTab = tabOPLATA
            cmbBanks.Focus()
            Exit Function
        ElseIf tbNPP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует номер по порядку.", 48, Me.Text)
            tabOPLATA_D.SelectedTab = tabOPLATA
            tbNPP.Focus()
            Exit Function
        End If
        ' The deal passport is optional, but text typed into it must match a list item exactly.
        ' FindStringExact ignores case and returns -1 for a partial or unknown number, which is
        ' then rejected.
        If cmbPS.Text.Trim.Length > 0 Then
            Dim iRes As Integer = cmbPS.FindStringExact(cmbPS.Text)
            If iRes < 0 Then
                Common.MsgError("Паспорт сделки не найден.", "Сообщение")
                tabOPLATA_D.SelectedTab = tabOPLATA
                cmbPS.Focus()
                Exit Function
            End If
        End If
        'Проверка на Признак направления платежа ****************************
        If cmbDIRECTION.SelectedIndex = -1 Then
            Beep()
            MsgBox("Отсутствует Признак платежа.", 48, Me.Text)
            tabOPLATA_D.SelectedTab = tabOPLATA
            cmbDIRECTION.Focus()
            Exit Function
        End If
        ' Under 138-I, signs 0 and 9 exclude both the account number and the non-resident bank
        ' country code. For example, direction "0…" with an account number filled is rejected
        ' here.
        If RadioBtn_138I.Checked = True And (Mid(Me.cmbDIRECTION.Text.Trim, 1, 1) = "0") And (cmbNumSchet.Text.Trim.Length > 0 Or cmbKODS_IN_BANK.Text.Trim.Length > 0) Then
            Beep()
            MsgBox("При указаннии Номера счёта или Кода страны банка-нерезидента " & _
                   "Признак платежа 0 недопустим.", 48, Me.Text)
            tabOPLATA_D.SelectedTab = tabOPLATA
            cmbDIRECTION.Focus()
            Exit Function
        End If
        If RadioBtn_138I.Checked = True And (Mid(Me.cmbDIRECTION.Text.Trim, 1, 1) = "9") And (cmbNumSchet.Text.Trim.Length > 0 Or cmbKODS_IN_BANK.Text.Trim.Length > 0) Then
            Beep()
            MsgBox("При указаннии Номера счёта или Кода страны банка-нерезидента " & _
                   "Признак платежа 9 недопустим.", 48, Me.Text)
            tabOPLATA_D.SelectedTab = tabOPLATA
            cmbDIRECTION.Focus()
            Exit Function
        End If
        ' Under 138-I, signs 1 and 2 need at least one of the two fields. Together with the
        ' mutual-exclusion rule further down, this means exactly one of them must be filled for
        ' these signs.
        If RadioBtn_138I.Checked = True And (Mid(Me.cmbDIRECTION.Text.Trim, 1, 1) = "1") And _
                    (cmbNumSchet.Text.Trim.Length = 0 And cmbKODS_IN_BANK.Text.Trim.Length = 0) Then
            Beep()
            MsgBox("Для Признака платежа 1 обязательно должен быть указан Номер счёта или Код страны банка-нерезидента.", 48, Me.Text)
            tabOPLATA_D.SelectedTab = tabOPLATA
            cmbDIRECTION.Focus()
            Exit Function
        End If

        If RadioBtn_138I.Checked = True And (Mid(Me.cmbDIRECTION.Text.Trim, 1, 1) = "2") And _
            (cmbNumSchet.Text.Trim.Length = 0 And cmbKODS_IN_BANK.Text.Trim.Length = 0) Then
            Beep()
            MsgBox("Для Признака платежа 2 обязательно должен быть указан Номер счёта или Код страны банка-нерезидента.", 48, Me.Text)
            tabOPLATA_D.SelectedTab = tabOPLATA
            cmbDIRECTION.Focus()
            Exit Function
        End If

        ' This rule applies in both regimes: the account number and the country code may never
        ' both be filled.
        If (cmbNumSchet.Text.Trim.Length > 0 And cmbKODS_IN_BANK.Text.Trim.Length > 0) Then
            Beep()
            MsgBox("Одновременное заполнение Номера счёта и Кода страны банка-нерезидента недопустимо.", 48, Me.Text)
            tabOPLATA_D.SelectedTab = tabOPLATA
            cmbNumSchet.Focus()
            Exit Function
        End If

        ' Under 117-I with ChkPRIZ_OUT ticked, the country code is demanded only when the 20th
        ' character of the passport text is 5 or 6. Mid returns an empty string when the text is
        ' shorter than 20 characters, so a short or empty passport skips this rule. The control is
        ' enabled first, because Focus does nothing on a disabled control.
        If (RadioBtn_117I.Checked = True And ChkPRIZ_OUT.Checked = True And cmbKODS_IN_BANK.Text.Trim.Length = 0 And (Mid(cmbPS.Text, 20, 1) = "5" Or Mid(cmbPS.Text, 20, 1) = "6")) Then
            Beep()
            MsgBox("Отсутствует код страны банка-нерезидента.", 48, Me.Text)
            tabOPLATA_D.SelectedTab = tabOPLATA
            cmbKODS_IN_BANK.Enabled = True
            cmbKODS_IN_BANK.Focus()
            Exit Function
        End If

        ' Under 138-I the same country code is required whenever ChkPRIZ_OUT is ticked, whatever
        ' the passport holds.
        If (RadioBtn_138I.Checked = True And ChkPRIZ_OUT.Checked = True And cmbKODS_IN_BANK.Text.Trim.Length = 0) Then
            Beep()
            MsgBox("Отсутствует код страны банка-нерезидента.", 48, Me.Text)
            tabOPLATA_D.SelectedTab = tabOPLATA
            cmbKODS_IN_BANK.Enabled = True
            cmbKODS_IN_BANK.Focus()
            Exit Function
        End If

        ' An empty operation code is a hard error. A code that is typed but not found in the list
        ' only triggers a warning further down.
        If cmbKODOP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код вида валютной операции.", 48, Me.Text)
            tabOPLATA_D.SelectedTab = tabOPLATA
            cmbKODOP.Focus()
            Exit Function
        Else
            If cmbKODOP.Text.Trim.Length > 0 Then
                Dim STmp0 As String = ""
                Dim STmp As String = ""
                Dim iRes As Integer
                ' STmp picks which warning text to use. It comes from the 20th character of the
                ' passport when the passport text is exactly 22 characters long; otherwise it is
                ' the first character of tbVID_KONTR, and it stays empty when neither applies. For
                ' example, a 22-character passport whose 20th character is "5" selects the
                ' credit-agreement wording, while an empty STmp falls through to Case Else.
                If cmbPS.Text.Trim.Length > 0 And cmbPS.Text.Length = 22 Then
                    STmp = Mid(cmbPS.Text, 20, 1)
                Else
                    If tbVID_KONTR.Text.Trim.Length > 0 Then
                        STmp = Mid(tbVID_KONTR.Text, 1, 1)
                    End If
                End If
                iRes = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim)
                If iRes < 0 Then
                    Select Case STmp
                        Case "1", "2", "3", "4", "9"
                            STmp0 = "Код вида валютной операции отсутствует в Перечне валютных и иных операций резидентов и нерезидентов или" & vbNewLine & _
                                    "для указанного кода вида валютной операции снят признак использования в платежах (контракты)."
                        Case "5", "6"
                            STmp0 = "Код вида валютной операции отсутствует в Перечне валютных и иных операций резидентов и нерезидентов или" & vbNewLine & _
                                     "для указанного кода вида валютной операции снят признак использования в платежах (кредитные договоры)."
                        Case Else
                            STmp0 = "Код вида валютной операции отсутствует в Перечне валютных и иных операций резидентов и нерезидентов."
                    End Select
                    ' Any answer other than OK, including closing the box, stops the check with
                    ' focus on the code. The tab is not switched here.
                    Result = MsgBox(STmp0 & vbNewLine & vbNewLine & "Продолжить выполнение операции?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, "Предупреждающее сообщение")
                    If Result <> MsgBoxResult.Ok Then
                        cmbKODOP.Focus()
                        Exit Function
                    End If
                End If
            End If
        End If

        ' Codes 35010 and 35020 must have a detail chosen in cmbTYPE, but only when a passport or
        ' a contract kind is present. The control is enabled before focusing for the same reason
        ' as with the country code.
        If (cmbPS.Text.Trim.Length <> 0 Or tbVID_KONTR.Text.Trim.Length > 0) AndAlso cmbTYPE.SelectedIndex = -1 And (cmbKODOP.Text.Trim = "35010" Or cmbKODOP.Text.Trim = "35020") Then
            Beep()
            MsgBox("Определите детализацию для кода вида валютной операции." & vbNewLine & _
                    "Код вида валютной операции " & cmbKODOP.Text.Trim & " подлежит обязательной детализации.", 48, Me.Text)
            tabOPLATA_D.SelectedTab = tabOPLATA
            cmbTYPE.Enabled = True
            cmbTYPE.Focus()
            Exit Function
        End If
        ' Code 99010 needs cmbTYPE_99010 only for category 5 or 6. The category is read either
        ' from the 20th character of the passport or from the first character of tbVID_KONTR, so
        ' either source is enough to trigger the rule.
        If (cmbPS.Text.Trim.Length <> 0 Or tbVID_KONTR.Text.Trim.Length > 0) AndAlso cmbTYPE_99010.SelectedIndex = -1 And cmbKODOP.Text.Trim = "99010" And
            (Mid(Me.cmbPS.Text, 20, 1) = "5" Or Mid(Me.cmbPS.Text, 20, 1) = "6" Or
             Mid(Me.tbVID_KONTR.Text.Trim, 1, 1) = "5" Or Mid(Me.tbVID_KONTR.Text.Trim, 1, 1) = "6") Then
            Beep()
            MsgBox("Определите детализацию для кода вида валютной операции." & vbNewLine & _
                    "Код вида валютной операции " & cmbKODOP.Text.Trim & "  подлежит обязательной детализации.", 48, Me.Text)
            tabOPLATA_D.SelectedTab = tabOPLATA
            cmbTYPE_99010.Enabled = True
            cmbTYPE_99010.Focus()
            Exit Function
        End If

        If cmbVALP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты платежа.", 48, Me.Text)
            tabOPLATA_D.SelectedTab = tabOPLATA
            cmbVALP.Focus()
            Exit Function
        End If
        'Проверка совпадения кодов валюты платежа и валюты счёта
        If RadioBtn_117I.Checked = True And tbKodValwSchet.Text.Trim.Length > 0 And cmbVALP.Text.Trim.Length > 0 Then
            If tbKodValwSchet.Text.Trim <> cmbVALP.Text.Trim Then
                Result = MsgBox("Код валюты платежа не соответствует коду валюты счёта." & vbNewLine & SMes & " ?", 289, Me.Text)
                If Result = 2 Then
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbVALP.Focus()
                    Exit Function
                End If
            End If
        End If
        ' Under 138-I the same mismatch is a hard error for direction sign 1 and only a warning
        ' for every other sign.
        If RadioBtn_138I.Checked = True And tbKodValwSchet.Text.Trim.Length > 0 And cmbVALP.Text.Trim.Length > 0 Then
            If tbKodValwSchet.Text.Trim <> cmbVALP.Text.Trim Then
                If Mid(Me.cmbDIRECTION.Text.Trim, 1, 1) = "1" Then
                    Beep()
                    MsgBox("Код валюты операции не соответствует Коду валюты счёта.", 48, Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    cmbVALP.Focus()
                    Exit Function
                Else
                    Result = MsgBox("Код валюты операции не соответствует Коду валюты счёта." & vbNewLine & SMes & " ?", 289, Me.Text)
                    If Result <> MsgBoxResult.Ok Then
                        tabOPLATA_D.SelectedTab = tabOPLATA
                        cmbVALP.Focus()
                        Exit Function
                    End If
                End If
            End If
        End If
        ' Each amount must be non-empty and convert through CDbl to a value above zero. CDbl
        ' follows the current culture's decimal separator. A conversion exception is caught and
        ' reported with the same message as a value of zero or below, so the user sees one message
        ' for both cases.
        If tbSUMP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует сумма платежа.", 48, Me.Text)
            tabOPLATA_D.SelectedTab = tabOPLATA
            tbSUMP.Focus()
            Exit Function
        Else
            Try
                If CDbl(tbSUMP.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", 48, Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    tbSUMP.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение суммы.", 48, Me.Text)
                tabOPLATA_D.SelectedTab = tabOPLATA
                tbSUMP.Focus()
                Exit Function
            End Try

            ' The contract currency and the sum in contract currency are checked in the same way
            ' as the payment amount. This nesting sits inside the branch where the payment sum has
            ' already passed its checks.
            If cmbVALK.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует код валюты цены контракта.", 48, Me.Text)
                tabOPLATA_D.SelectedTab = tabOPLATA
                cmbVALK.Focus()
                Exit Function
            Else
                If tbSUMK.Text.Trim.Length = 0 Then
                    Beep()
                    MsgBox("Отсутствует сумма платежа в валюте цены контракта.", 48, Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    tbSUMK.Focus()
                    Exit Function
                Else
                    Try
                        If CDbl(tbSUMK.Text) <= 0 Then
                            Beep()
                            MsgBox("Некорректное значение суммы.", 48, Me.Text)
                            tabOPLATA_D.SelectedTab = tabOPLATA
                            tbSUMK.Focus()
                            Exit Function
                        End If
                    Catch ex As Exception
                        Beep()
                        MsgBox("Некорректное значение суммы.", 48, Me.Text)
                        tabOPLATA_D.SelectedTab = tabOPLATA
                        tbSUMK.Focus()
                        Exit Function
                    End Try
                    ' When a distributed total is shown, the sum in contract currency may not drop
                    ' below it. For example, SUMK 100 against a distributed total of 150 is
                    ' rejected.
                    If TxtRasp_SUMK_Raspred_All.Text.Trim.Length > 0 Then
                        If CDbl(tbSUMK.Text.Trim) < CDbl(TxtRasp_SUMK_Raspred_All.Text.Trim) Then
                            Beep()
                            MsgBox("Cумма в валюте цены контракта не может быть меньше, чем распределённая сумма.", 48, Me.Text)
                            tabOPLATA_D.SelectedTab = tabOPLATA
                            tbSUMK.Focus()
                            Exit Function
                        End If
                    End If
                End If
            End If

            ' The cross rate follows the same empty, numeric and above-zero rules as the sums. The
            ' comparisons below convert tbKKURS again and rely on this block having passed.
            If tbKKURS.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Не заполнен Кросс-курс.", 48, Me.Text)
                tabOPLATA_D.SelectedTab = tabOPLATA
                tbKKURS.Focus()
                Exit Function
            Else
                Try
                    If CDbl(tbKKURS.Text) <= 0 Then
                        Beep()
                        MsgBox("Некорректное значение суммы.", 48, Me.Text)
                        tabOPLATA_D.SelectedTab = tabOPLATA
                        tbKKURS.Focus()
                        Exit Function
                    End If
                Catch ex As Exception
                    Beep()
                    MsgBox("Некорректное значение суммы.", 48, Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    tbKKURS.Focus()
                    Exit Function
                End Try
            End If

            ' The cross rate must agree with the currencies: when they are the same it must be
            ' exactly 1, and when they differ it must not be 1. The comparison is an exact Double
            ' comparison, so 1.0000001 counts as not equal to 1.
            If (cmbVALP.Text.Trim = cmbVALK.Text.Trim) And (CDbl(tbKKURS.Text) <> 1) Then
                Beep()
                MsgBox("Некорректное значение Кросс-курса. " & vbNewLine & _
                       "Кросс-курс должен быть = 1, так как код валюты платежа и код валюты цены контракта совпадают.", 48, Me.Text)
                tabOPLATA_D.SelectedTab = tabOPLATA
                tbKKURS.Focus()
                Exit Function
            End If

            If (cmbVALP.Text.Trim <> cmbVALK.Text.Trim) And (CDbl(tbKKURS.Text) = 1) Then
                Beep()
                MsgBox("Некорректное значение Кросс-курса. " & vbNewLine & _
                       "Кросс-курс не должен быть = 1, так как код валюты платежа и код валюты цены контракта не совпадают.", 48, Me.Text)
                tabOPLATA_D.SelectedTab = tabOPLATA
                tbKKURS.Focus()
                Exit Function
            End If

            ' These two rules tie the sums to the cross rate. With SUMP 100, SUMK 100 and rate
            ' 0.9, the first rule rejects the entry. With the same currency, rate 1, SUMP 100 and
            ' SUMK 90, the second rule rejects it.
            If CDbl(tbSUMK.Text.Trim) = CDbl(tbSUMP.Text.Trim) And CDbl(tbKKURS.Text) <> 1 Then
                Beep()
                MsgBox("Одинаковые значения Суммы платежа и Суммы в валюте цены контракта при разных валютах и Кросс-курсе <> 1.", 48, Me.Text)
                tabOPLATA_D.SelectedTab = tabOPLATA
                tbSUMK.Focus()
                Exit Function
            End If

            If CDbl(tbSUMK.Text.Trim) <> CDbl(tbSUMP.Text.Trim) And CDbl(tbKKURS.Text) = 1 And cmbVALP.Text.Trim = cmbVALK.Text.Trim Then
                Beep()
                MsgBox("Разные значения Суммы платежа и Суммы в валюте цены контракта при одинаковых валютах и Кросс-курсе = 1.", 48, Me.Text)
                tabOPLATA_D.SelectedTab = tabOPLATA
                tbSUMK.Focus()
                Exit Function
            End If

            'проверка даты платежа ***************************************************************
            If tbD_REFER.Text.Trim.Length > 0 Then
                ' The payment date is mandatory; the Else branch at the end of this block reports
                ' it when blank. It must be a valid date and must not be later than today
                ' according to CompareDateGTNow, which returns False in that case.
                If Common.CheckDate(tbD_REFER.Text.Trim) = False Then
                    Beep()
                    MsgBox("Некорректное значение Даты платежа.", 48, Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    tbD_REFER.Focus()
                    Exit Function
                End If
                If Common.CompareDateGTNow(tbD_REFER.Text.Trim) = False Then
                    Beep()
                    MsgBox("Дата платежа превышает текущую системную дату.", 48, Me.Text)
                    tabOPLATA_D.SelectedTab = tabOPLATA
                    tbD_REFER.Focus()
                    Exit Function
                End If
                ' Under 117-I the payment date must be earlier than the fixed cutoff. Both dates
                ' are compared as the values returned by Common.FormatDateForEqual. Unlike its
                ' neighbours, this branch does not switch the tab.
                If RadioBtn_117I.Checked = True And Common.FormatDateForEqual(tbD_REFER.Text.Trim) >= Common.FormatDateForEqual("01.10.2012") Then
                    Beep()
                    MsgBox("Если Платёж идентифицирован по 117-И, то дата Платежа должна быть меньше 01.10.2012 - даты вступления в силу 138-И.", 48, Me.Text)
                    tbD_REFER.Focus()
                    Exit Function
                End If
            Else
                Beep()
                MsgBox("Незаполнена Дата платежа.", 48, Me.Text)
                tabOPLATA_D.SelectedTab = tabOPLATA
                tbD_REFER.Focus()
                Exit Function
            End If

            ' Дата ожидаемого срока исполнения
            If RadioBtn_138I.Checked = True Then
                If cmbPS.Text.Trim.Length > 0 Then
                    If (Mid(Me.cmbDIRECTION.Text.Trim, 1, 1) <> "1") Then
                        Select Case cmbKODOP.Text.Trim
                            Case "11100", "21100", "23100", "23110"
                                If tbD_OZHID.Text.Trim.Length = 0 Then
                                    Beep()
                                    MsgBox("Отсутствует Ожидаемый срок исполнения нерезидентом обязательств.", 48, Me.Text)
                                    tabOPLATA_D.SelectedTab = tabOPLATA
                                    tbD_OZHID.Focus()
                                    Exit Function
                                End If
                        End Select
                    End If
                End If
            End If

            ' This block is the soft counterpart of the one above. Without a passport, a missing
            ' expected deadline only asks whether to continue.
            If RadioBtn_138I.Checked = True Then  ' при 138-й выводим предупреждающее сообщение
                If (Mid(Me.cmbDIRECTION.Text.Trim, 1, 1) <> "1") Then
                    Select Case cmbKODOP.Text.Trim
                        Case "11100", "21100", "23100", "23110"
                            If tbD_OZHID.Text.Trim.Length = 0 Then
                                Result = MsgBox("Отсутствует Ожидаемый срок исполнения нерезидентом обязательств." & vbNewLine & SMes & " ?", 289, Me.Text)
                                If (Result <> MsgBoxResult.Ok) Then
                                    tabOPLATA_D.SelectedTab = tabOPLATA
                                    tbD_OZHID.Focus()
                                    Exit Function
                                End If
                            End If
                    End Select
                End If
            End If

            ' The empty Then branch is the one case where a deadline is allowed. In every other
            ' 138-I case a filled deadline is an error. Under 117-I this rule is not applied at
            ' all.
            If RadioBtn_138I.Checked = True Then
                If (Mid(Me.cmbDIRECTION.Text.Trim, 1, 1) <> "1") And _
                    (cmbKODOP.Text.Trim = "11100" Or cmbKODOP.Text.Trim = "21100" Or cmbKODOP.Text.Trim = "23100" Or cmbKODOP.Text.Trim = "23110") Then
                Else
                    If tbD_OZHID.Text.Trim.Length > 0 Then
                        Beep()
                        MsgBox("Ожидаемый срок указывается только для платежей с признаком платежа 2, 9 или 0 и кодом вида ВО 11100, 21100, 23100 или 23110.", 48, Me.Text)
                        tabOPLATA_D.SelectedTab = tabOPLATA
                        tbD_OZHID.Focus()
                        Exit Function
                    End If
                End If
            End If

            ' The expected deadline must be strictly after the payment date. A deadline equal to
            ' the payment date is rejected because the comparison is <=.
            If RadioBtn_138I.Checked = True Then
                If (tbD_OZHID.Text.Trim.Length > 0) And (tbD_REFER.Text.Trim.Length > 0) Then
                    If Common.FormatDateForEqual(tbD_OZHID.Text.Trim) <= Common.FormatDateForEqual(tbD_REFER.Text.Trim) Then
                        Beep()
                        MsgBox("Ожидаемый срок исполнения нерезидентом обязательств должен быть больше Даты платежа.", 48, Me.Text)
                        tabOPLATA_D.SelectedTab = tabOPLATA
                        tbD_OZHID.Focus()
                        Exit Function
                    End If
                End If
                ' A deadline later than the obligations end date in tbD_END is only a warning, and
                ' the end date is shown in the prompt.
                If (tbD_OZHID.Text.Trim.Length > 0) And (tbD_END.Text.Trim.Length > 0) Then
                    If Common.FormatDateForEqual(tbD_END.Text.Trim) < Common.FormatDateForEqual(tbD_OZHID.Text.Trim) Then
                        Result = MsgBox("Ожидаемый срок исполнения нерезидентом обязательств превышает Дату завершения обязательств: " & tbD_END.Text.Trim & vbNewLine & _
                                        vbNewLine & "Продолжить выполнение операции?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, "Предупреждающее сообщение")
                        If Result <> MsgBoxResult.Ok Then
                            tabOPLATA_D.SelectedTab = tabOPLATA
                            tbD_OZHID.Focus()
                            Exit Function
                        End If
                    End If
                End If
            End If

            ' The country of the recipient's (or sender's) bank is required in both regimes. It
            ' lives on tabIN_PART, so the form switches there.
            If cmbCountry.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует код страны банка - получателя (отправителя) платежа.", 48, Me.Text)
                tabOPLATA_D.SelectedTab = tabIN_PART
                cmbCountry.Focus()
                Exit Function
            End If

            ' The payment order date is optional, but when present it must be a valid date that is
            ' not in the future. It is on tabDOP_INFO.
            If tbD_PLAT.Text.Trim.Length > 0 Then
                If Common.CheckDate(tbD_PLAT.Text.Trim) = False Then
                    Beep()
                    MsgBox("Некорректное значение даты платежного поручения.", 48, Me.Text)
                    tabOPLATA_D.SelectedTab = tabDOP_INFO
                    tbD_PLAT.Focus()
                    Exit Function
                Else
                    If Common.CompareDateGTNow(tbD_PLAT.Text.Trim) = False Then
                        Beep()
                        MsgBox("Дата платежного поручения превышает текущую системную дату.", 48, Me.Text)
                        tabOPLATA_D.SelectedTab = tabDOP_INFO
                        tbD_PLAT.Focus()
                        Exit Function
                    End If
                End If
            End If

            ' The old-format passport number is optional. When filled, its trimmed length must be
            ' exactly 25 characters; only the length is checked, not the content.
            If tbN_PS_OLD.Text.Trim.Length > 0 Then
                If tbN_PS_OLD.Text.Trim.Length <> 25 Then
                    Beep()
                    MsgBox("Некорректный формат номера Паспорта сделки, оформленного до 18 июня 2004 года.", 48, Me.Text)
                    tabOPLATA_D.SelectedTab = tabDOP_INFO
                    tbN_PS_OLD.Focus()
                    Exit Function
                End If
            End If

            ' When the correspondent account currency equals the payment currency, the account sum
            ' must equal the payment sum. The texts are compared first and then as numbers, so
            ' entries that differ only in formatting, such as trailing zeros, are accepted. tbSUMP
            ' has already passed conversion above.
            If Me.cmbKOD_VAL.Text.Trim = Me.cmbVALP.Text.Trim Then
                If Me.tbSUM_VAL.Text.Trim <> Me.tbSUMP.Text.Trim AndAlso Not (IsNumeric(Me.tbSUM_VAL.Text.Trim) AndAlso CDbl(Me.tbSUM_VAL.Text.Trim) = CDbl(Me.tbSUMP.Text.Trim)) Then
                    Beep()
                    MsgBox("Сумма в валюте корреспондентского счёта не соответствует сумме платежа.", 48, Me.Text)
                    tabOPLATA_D.SelectedTab = tabUSLUGI
                    tbSUM_VAL.Focus()
                    Exit Function
                End If
            End If

            ' The same rule applies against the contract currency and sum. When the payment and
            ' contract currencies coincide, both checks run.
            If Me.cmbKOD_VAL.Text.Trim = Me.cmbVALK.Text.Trim Then
                If Me.tbSUM_VAL.Text.Trim <> Me.tbSUMK.Text.Trim AndAlso Not (IsNumeric(Me.tbSUM_VAL.Text.Trim) AndAlso CDbl(Me.tbSUM_VAL.Text.Trim) = CDbl(Me.tbSUMK.Text.Trim)) Then
                    Beep()
                    MsgBox("Сумма в валюте корреспондентского счёта не соответствует сумме в валюте цены контракта.", 48, Me.Text)
                    tabOPLATA_D.SelectedTab = tabUSLUGI
                    tbSUM_VAL.Focus()
                    Exit Function
                End If
            End If

            ' The value date is optional here, but when present it must be a valid date and not
            ' later than today. It becomes mandatory further down once a services code is filled.
            If tbD_VAL.Text.Trim.Length > 0 Then
                If Common.CheckDate(tbD_VAL.Text.Trim) = False Then
                    Beep()
                    MsgBox("Некорректное значение даты валютирования (дата зачисления (списания) денежных средств на корреспондентский счёт).", 48, Me.Text)
                    tabOPLATA_D.SelectedTab = tabUSLUGI
                    tbD_VAL.Focus()
                    Exit Function
                Else
                    If Common.CompareDateGTNow(tbD_VAL.Text.Trim) = False Then
                        Beep()
                        MsgBox("Дата валютирования превышает текущую системную дату.", 48, Me.Text)
                        tabOPLATA_D.SelectedTab = tabUSLUGI
                        tbD_VAL.Focus()
                        Exit Function
                    End If
                End If
            End If

            'Проверка кодов видов работ ****************************************************
            If cmbVID_DIRECTION.Text.Trim.Length > 0 Then
                If (cmbVID_DIRECTION.Text.Trim = "1") Or (cmbVID_DIRECTION.Text.Trim = "3") Then
                    If (Mid(Me.cmbDIRECTION.Text.Trim, 1, 1) <> "1") Then
                        Beep()
                        MsgBox("Направление платежа в основной информации не соответствует направлению платежа " & vbNewLine & _
                                "в сведениях о расчётах за выполнение работ, оказание услуг, передачу информации....", 48, Me.Text)
                        tabOPLATA_D.SelectedTab = tabUSLUGI
                        cmbVID_DIRECTION.Focus()
                        Exit Function
                    End If
                End If
                If (cmbVID_DIRECTION.Text.Trim = "2") Or (cmbVID_DIRECTION.Text.Trim = "4") Then
                    If (Mid(Me.cmbDIRECTION.Text.Trim, 1, 1) <> "2") Then
                        Beep()
                        MsgBox("Направление платежа в основной информации не соответствует направлению платежа " & vbNewLine & _
                                "в сведениях о расчётах за выполнение работ, оказание услуг, передачу информации....", 48, Me.Text)
                        tabOPLATA_D.SelectedTab = tabUSLUGI
                        cmbVID_DIRECTION.Focus()
                        Exit Function
                    End If
                End If
            End If

            ' The services fields act as a group. When a services code is filled, the direction,
            ' value date, account currency and account sum are all required.
            If cmbVID_USLUG.Text.Trim.Length > 0 Then
                If cmbVID_DIRECTION.Text.Trim.Length = 0 Then
                    Beep()
                    MsgBox("Отсутствует направление платежа.", 48, Me.Text)
                    tabOPLATA_D.SelectedTab = tabUSLUGI
                    cmbVID_DIRECTION.Focus()
                    Exit Function
                End If
                If tbD_VAL.Text.Trim.Length = 0 Then
                    Beep()
                    MsgBox("Отсутствует дата валютирования (дата зачисления (списания) денежных средств на корреспондентский счёт).", 48, Me.Text)
                    tabOPLATA_D.SelectedTab = tabUSLUGI
                    tbD_VAL.Focus()
                    Exit Function
                End If
                If cmbKOD_VAL.Text.Trim.Length = 0 Then
                    Beep()
                    MsgBox("Отсутствует код валюты корреспондентского счёта.", 48, Me.Text)
                    tabOPLATA_D.SelectedTab = tabUSLUGI
                    cmbKOD_VAL.Focus()
                    Exit Function
                End If
                If tbSUM_VAL.Text.Trim.Length = 0 Then
                    Beep()
                    MsgBox("Отсутствует сумма в валюте корреспондентского счёта.", 48, Me.Text)
                    tabOPLATA_D.SelectedTab = tabUSLUGI
                    tbSUM_VAL.Focus()
                    Exit Function
                End If
            Else
                If cmbVID_DIRECTION.Text.Trim.Length > 0 Then
                    Beep()
                    MsgBox("Отсутствует код вида работ, услуг, результатов интеллектуальной деятельности.", 48, Me.Text)
                    tabOPLATA_D.SelectedTab = tabUSLUGI
                    cmbVID_USLUG.Focus()
                    Exit Function
                Else
                    If tbD_VAL.Text.Trim.Length > 0 Then
                        Beep()
                        MsgBox("Отсутствует код вида работ, услуг, результатов интеллектуальной деятельности.", 48, Me.Text)
                        tabOPLATA_D.SelectedTab = tabUSLUGI
                        cmbVID_USLUG.Focus()
                        Exit Function
                    Else
                        If cmbKOD_VAL.Text.Trim.Length > 0 Then
                            Beep()
                            MsgBox("Отсутствует код вида работ, услуг, результатов интеллектуальной деятельности.", 48, Me.Text)
                            tabOPLATA_D.SelectedTab = tabUSLUGI
                            cmbVID_USLUG.Focus()
                            Exit Function
                        Else
                            If tbSUM_VAL.Text.Trim.Length > 0 Then
                                Beep()
                                MsgBox("Отсутствует код вида работ, услуг, результатов интеллектуальной деятельности.", 48, Me.Text)
                                tabOPLATA_D.SelectedTab = tabUSLUGI
                                cmbVID_USLUG.Focus()
                                Exit Function
                            End If
                        End If
                    End If
                End If
            End If

            ' For services directions 3 and 4, an account currency other than "643" is only a
            ' warning. Result = 2 means Cancel, which stops the check.
            If cmbVID_DIRECTION.Text.Trim.Length > 0 Then
                If (cmbVID_DIRECTION.Text.Trim = "3") Or (cmbVID_DIRECTION.Text.Trim = "4") Then
                    If cmbKOD_VAL.Text.Trim <> "643" Then
                        Result = MsgBox("Код валюты корреспондентского счёта не равен 643." & vbNewLine & SMes & " ?", 289, Me.Text)
                        If Result = 2 Then
                            tabOPLATA_D.SelectedTab = tabUSLUGI
                            cmbKOD_VAL.Focus()
                            Exit Function
                        End If
                    End If
                End If
            End If

            ' The contract term may be one of three literal codes, compared case-insensitively
            ' through ToUpper, or a whole number above zero. Convert.ToInt32 throws for text such
            ' as "12.5" or "abc" and for values out of Int32 range. That exception is caught and
            ' reported the same way as a zero or negative term.
            If cmbKONTR_SROK.Text.Trim.Length > 0 Then
                Select Case cmbKONTR_SROK.Text.Trim.ToUpper
                    Case "НДАН", "СВТР", "0000" 'разрешённые в форме коды

                    Case Else
                        Try
                            If Convert.ToInt32(cmbKONTR_SROK.Text.Trim) <= 0 Then
                                Beep()
                                MsgBox("Некорректное значение Контрактного срока по платежу.", 48, Me.Text)
                                tabOPLATA_D.SelectedTab = tabDOP_INFO
                                cmbKONTR_SROK.Focus()
                                Exit Function
                            End If
                        Catch ex As Exception
                            Beep()
                            MsgBox("Некорректное значение Контрактного срока по платежу.", 48, Me.Text)
                            tabOPLATA_D.SelectedTab = tabDOP_INFO
                            cmbKONTR_SROK.Focus()
                            Exit Function
                        End Try
                End Select
            End If

            ' Execution reaches this line only when every check above passed or every warning was
            ' answered with OK.
            Check = True
        End If
    End Function

End Class
End Namespace
