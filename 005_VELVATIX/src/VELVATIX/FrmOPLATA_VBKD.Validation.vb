' Validates a currency payment entry form and keeps its dependent lists and controls consistent
' while the user edits. Check runs the field rules in a fixed order and stops at the first
' failure. It shows a message, focuses the offending control and returns False, or returns True
' when every rule passes. The two instruction radio buttons and the payment date drive
' FillCmbKODOP and FillDIRECTION, which rebuild the operation-code and direction lists and restore
' the earlier selection where it still exists. The selected operation code in turn enables the
' detail combos that Check later inspects, and the Enter-key handlers move focus to the next
' control.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.Shared

Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports VELVATIX.VK
Namespace VELVATIX
Partial Public Class FrmOPLATA_VBKD
	Inherits System.Windows.Forms.Form

#Region " Переменные "

#End Region

#Region " Вспомогательные процедуры "
    ''' <summary>
    ''' Every Exit Function leaves the return value unassigned, so any failed rule returns False.
    ''' Only reaching the end sets True. The rules run top to bottom, so the user sees one problem
    ''' at a time and the order decides which message appears first.
    ''' </summary>
    Private Function Check() As Boolean
        Dim bRes As Boolean
        Dim nStr As Integer
        Dim iReply As Integer
        bRes = False

        'проверим весь документ
        If cmbDIRECTION.Text.Trim.Length = 0 Then
            Microsoft.VisualBasic.Beep()
            MsgBox("Отсутствует Признак платежа (направление).", 48, Me.Text)
            cmbDIRECTION.Focus()
            Exit Function
        End If
        If cmbKODOP.Text.Trim.Length = 0 Then
            Microsoft.VisualBasic.Beep()
            MsgBox("Отсутствует Код вида валютной операции.", 48, Me.Text)
            cmbKODOP.Focus()
            Exit Function
        End If
        If cmbKODOP.Text.Trim.Length > 0 Then
            ' FindStringExact returns -1 when the typed code is not among the items loaded by
            ' FillCmbKODOP. That is a warning, not a hard stop: the user may press OK and
            ' continue.
            nStr = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim)
            If nStr < 0 Then
                Dim MESSAGE As String
                Dim LenPS As String
                ' Only a 22-character number yields a type character, taken at index 19, which is
                ' the 20th character. That character only picks the message wording. For example,
                ' "5" or "6" produces the text about credit agreements.
                If tbN_PS.Text.Trim().Length = 22 Then
                    LenPS = tbN_PS.Text.Substring(19, 1)
                Else
                    LenPS = "0"
                End If
                Select Case LenPS
                    Case "0"
                        MESSAGE = "Код вида валютной операции отсутствует в Перечне валютных операций клиентов уполномоченных банков."
                    Case "1", "2", "3", "4", "9"
                        MESSAGE = "Код вида валютной операции отсутствует в Перечне валютных операций клиентов уполномоченных банков или" & vbCrLf & _
                        "для указанного кода вида валютной операции снят признак использования в платежах по ПС (контракты)."
                    Case "5", "6"
                        MESSAGE = "Код вида валютной операции отсутствует в Перечне валютных операций клиентов уполномоченных банков или" & vbCrLf & _
                        "для указанного кода вида валютной операции снят признак использования в платежах по ПС (кредитные договора)."
                    Case Else
                        MESSAGE = "Код вида валютной операции отсутствует в Перечне валютных операций клиентов уполномоченных банков."
                End Select
                ' Style 65 is OK/Cancel with an information icon. Any answer other than OK aborts
                ' the check.
                iReply = MsgBox(MESSAGE & vbCrLf & vbCrLf & "Продолжить выполнение операции?", 65, "Предупреждающее сообщение")
                If iReply <> MsgBoxResult.Ok Then
                    cmbKODOP.Focus()
                    Exit Function
                End If
            End If
        End If
        If cmbVALP.Text.Trim.Length = 0 Then
            Microsoft.VisualBasic.Beep()
            MsgBox("Отсутствует Код валюты платежа.", 48, Me.Text)
            cmbVALP.Focus()
            Exit Function
        End If
        If tbSUMP.Text.Trim.Length = 0 Then
            Microsoft.VisualBasic.Beep()
            MsgBox("Отсутствует Сумма платежа.", 48, Me.Text)
            tbSUMP.Focus()
            Exit Function
        Else
            ' A sum that does not convert to a number is reported as an incorrect sum.
            Try
                ' Zero and negative amounts are rejected as well as text that CDbl cannot convert.
                If CDbl(tbSUMP.Text) <= 0 Then
                    Microsoft.VisualBasic.Beep()
                    MsgBox("Некорректное значение суммы.", 48, Me.Text)
                    tbSUMP.Focus()
                    Exit Function
                End If
            Catch exp As Exception
                Microsoft.VisualBasic.Beep()
                MsgBox("Некорректное значение суммы.", 48, Me.Text)
                tbSUMP.Focus()
                Exit Function
            End Try
        End If
        If cmbVALK.Text.Trim.Length = 0 Then
            Microsoft.VisualBasic.Beep()
            MsgBox("Отсутствует Код валюты цены контракта.", 48, Me.Text)
            cmbVALK.Focus()
            Exit Function
        End If
        If tbSUMK.Text.Trim.Length = 0 Then
            Microsoft.VisualBasic.Beep()
            MsgBox("Отсутствует Сумма платежа в валюте цены контракта.", 48, Me.Text)
            tbSUMK.Focus()
            Exit Function
        Else
            Try
                If CDbl(tbSUMK.Text) <= 0 Then
                    Microsoft.VisualBasic.Beep()
                    MsgBox("Некорректное значение суммы.", 48, Me.Text)
                    tbSUMK.Focus()
                    Exit Function
                End If
            Catch exp As Exception
                Microsoft.VisualBasic.Beep()
                MsgBox("Некорректное значение суммы.", 48, Me.Text)
                tbSUMK.Focus()
                Exit Function
            End Try
        End If
        ' By this point both sums are known to convert, so these CDbl calls cannot fail. Equal
        ' amounts in different currency codes are rejected, for example 100 and 100. Different
        ' amounts in the same currency code are rejected by the next rule, for example 100 and 90.
        If CDbl(tbSUMK.Text.Trim) = CDbl(tbSUMP.Text.Trim) And Not cmbVALK.Text.Trim = cmbVALP.Text.Trim Then
            Microsoft.VisualBasic.Beep()
            MsgBox("Одинаковые значения суммы платежа в валюте цены контракта и в валюте платежа при разных валютах.", 48, Me.Text)
            cmbVALP.Focus()
            Exit Function
        End If
        If CDbl(tbSUMK.Text.Trim) <> CDbl(tbSUMP.Text.Trim) And cmbVALK.Text.Trim = cmbVALP.Text.Trim Then
            Microsoft.VisualBasic.Beep()
            MsgBox("Разные значения суммы платежа в валюте цены контракта и в валюте платежа при одинаковых валютах.", 48, Me.Text)
            tbSUMP.Focus()
            Exit Function
        End If

        'проверка: Дата платежа
        If tbD_REFER.Text.Trim.Length > 0 Then
            ' A date that fails CheckDate, or that CompareDateGTNow reports as later than today,
            ' is rejected.
            If Not CheckDate(tbD_REFER.Text.Trim) Then
                Microsoft.VisualBasic.Beep()
                MsgBox("Некорректное значение даты платежа.", 48, Me.Text)
                tbD_REFER.Focus()
                Exit Function
            End If
            If Not CompareDateGTNow(tbD_REFER.Text.Trim) Then
                Microsoft.VisualBasic.Beep()
                MsgBox("Дата платежа превышает текущую системную дату.", 48, Me.Text)
                tbD_REFER.Focus()
                Exit Function
            End If
            ' Payments dated on or after the fixed cutoff must use the 138-I regime. The date's
            ' LostFocus handler normally switches the radio button automatically, so this mainly
            ' catches a date that was never left by focus.
            If FormatDateForEqual(tbD_REFER.Text) >= FormatDateForEqual("01.10.2012") And RadioBtn_138I.Checked = False Then
                Microsoft.VisualBasic.Beep()
                MsgBox("Укажите признак идентификации платежа по Инструкции № 138-И.", 48, Me.Text)
                RadioBtn_138I.Focus()
                Exit Function
            End If
        Else
            Microsoft.VisualBasic.Beep()
            MsgBox("Не заполнена дата платежа.", 48, Me.Text)
            tbD_REFER.Focus()
            Exit Function
        End If

        If cmbCountry.Text.Trim.Length = 0 Then
            Microsoft.VisualBasic.Beep()
            MsgBox("Отсутствует код страны банка - получателя (отправителя) платежа.", 48, Me.Text)
            cmbCountry.Focus()
            Exit Function
        End If
        If tbN_PS.Text.Trim.Length <> 0 Then
            ' The detail prompt appears only when a passport number is entered, no detail is
            ' selected and the code is 35010 or 35020. AndAlso keeps the question from being asked
            ' unless the earlier parts hold. Style 289 is OK/Cancel with a question icon and
            ' Cancel as the default. Answering Cancel enables the combo so the user can fill it.
            If cmbTYPE.SelectedIndex = -1 And _
               (cmbKODOP.Text.Trim = "35010" Or cmbKODOP.Text.Trim = "35020") AndAlso _
                (MsgBox("Отсутствует детализация для кода вида валютной операции " & cmbKODOP.Text.Trim & ". Продолжить выполнение операции?", 289, Me.Text) <> MsgBoxResult.Ok) Then
                cmbTYPE.Enabled = True
                cmbTYPE.Focus()
                Exit Function
            End If
            ' For code 99010, detail is asked for only when the 20th character of the passport
            ' number is "5" or "6". Mid returns an empty string for a shorter number, so that case
            ' simply does not match.
            If cmbTYPE_99010.SelectedIndex = -1 And cmbKODOP.Text.Trim = "99010" And _
                (Mid(tbN_PS.Text, 20, 1) = "5" Or Mid(tbN_PS.Text, 20, 1) = "6") AndAlso _
                (MsgBox("Отсутствует детализация для кода вида валютной операции " & cmbKODOP.Text.Trim & ". Продолжить выполнение операции?", 289, Me.Text) <> MsgBoxResult.Ok) Then
                cmbTYPE_99010.Enabled = True
                cmbTYPE_99010.Focus()
                Exit Function
            End If
        End If

        ' Under 138-I, with a passport number and a direction whose first character is not "1",
        ' the four listed codes require the expected performance date.
        If RadioBtn_138I.Checked And tbN_PS.Text.Trim.Length > 0 And Not Mid(cmbDIRECTION.Text.Trim, 1, 1) = "1" Then
            Select Case cmbKODOP.Text.Trim
                Case "11100", "21100", "23100", "23110"
                    If tbD_OZHID.Text.Trim.Length = 0 Then
                        Microsoft.VisualBasic.Beep()
                        MsgBox("Отсутствует Ожидаемый срок исполнения нерезидентом обязательств.", 48, Me.Text)
                        tbD_OZHID.Focus()
                        Exit Function
                    End If
            End Select
        End If

        'проверка: Ожидаемый срок исполнения нерезидентом обязательств
        If RadioBtn_138I.Checked And Not (Not Mid(cmbDIRECTION.Text.Trim, 1, 1) = "1" And (cmbKODOP.Text.Trim = "11100" Or cmbKODOP.Text = "21100" Or cmbKODOP.Text = "23100" Or cmbKODOP.Text = "23110")) And tbD_OZHID.Text.Trim.Length > 0 Then
            Microsoft.VisualBasic.Beep()
            MsgBox("Ожидаемый срок указывается только для платежей с признаком платежа 2, 9 или 0 и кодом вида ВО 11100, 21100, 23100 или 23110.", 48, Me.Text)
            tbD_OZHID.Focus()
            Exit Function
        End If
        If RadioBtn_138I.Checked And tbD_OZHID.Text.Trim.Length > 0 And tbD_REFER.Text.Trim.Length > 0 Then
            ' Both dates go through FormatDateForEqual before comparing. A same-day expected date
            ' is rejected, so it must be strictly later than the payment date.
            If FormatDateForEqual(tbD_OZHID.Text.Trim) <= FormatDateForEqual(tbD_REFER.Text.Trim) Then
                Microsoft.VisualBasic.Beep()
                MsgBox("Ожидаемый срок исполнения нерезидентом обязательств должен быть больше Даты платежа.", 48, Me.Text)
                tbD_OZHID.Focus()
                Exit Function
            End If
        End If

        ' The exact length is tested before the digit test, so "123" gets the four-characters
        ' message, not the four-digits one.
        If tbREGNB1.Text.Length <> 4 Then
            Microsoft.VisualBasic.Beep()
            MsgBox("Регистрационный номер Банка должен состоять из четырех символов.", 48, Me.Text)
            tbREGNB1.Focus()
            Exit Function
        End If
        If tbREGNB2.Text.Length <> 4 Then
            Microsoft.VisualBasic.Beep()
            MsgBox("Порядковый номер Банка должен состоять из четырех символов.", 48, Me.Text)
            tbREGNB2.Focus()
            Exit Function
        End If

        Dim numFirst As Integer
        Dim numSecond As Integer
        ' CInt alone would accept a four-character text such as "-123". IsFourDigits rejects it
        ' because '-' falls outside '0'..'9'. Throwing FormatException sends both failures to the
        ' same message.
        Try
            numFirst = CInt(tbREGNB1.Text)
            If Not IsFourDigits(tbREGNB1.Text) Then Throw New FormatException()
        Catch ex As Exception
            Microsoft.VisualBasic.Beep()
            MsgBox("Регистрационный номер Банка должен состоять из четырех цифр.", 48, Me.Text)
            tbREGNB1.Focus()
            Exit Function
        End Try
        Try
            numSecond = CInt(tbREGNB2.Text)
            If Not IsFourDigits(tbREGNB2.Text) Then Throw New FormatException()
        Catch ex As Exception
            Microsoft.VisualBasic.Beep()
            MsgBox("Порядковый номер Банка должен состоять из четырех цифр.", 48, Me.Text)
            tbREGNB2.Focus()
            Exit Function
        End Try

        ' The correspondent bank number is optional, but once either half is typed, both halves
        ' must pass the same four-digit rules as the main bank number.
        If tbREGNB_KOR1.Text.Length > 0 Or tbREGNB_KOR2.Text.Length > 0 Then
            If tbREGNB_KOR1.Text.Length <> 4 Then
                Microsoft.VisualBasic.Beep()
                MsgBox("Регистрационный номер Банка должен состоять из четырех символов.", 48, Me.Text)
                tbREGNB_KOR1.Focus()
                Exit Function
            End If
            If tbREGNB_KOR2.Text.Length <> 4 Then
                Microsoft.VisualBasic.Beep()
                MsgBox("Порядковый номер Банка должен состоять из четырех символов.", 48, Me.Text)
                tbREGNB_KOR2.Focus()
                Exit Function
            End If

            Dim numKORFirst As Integer
            Dim numKORSecond As Integer
            Try
                numKORFirst = CInt(tbREGNB_KOR1.Text)
                If Not IsFourDigits(tbREGNB_KOR1.Text) Then Throw New FormatException()
            Catch ex As Exception
                Microsoft.VisualBasic.Beep()
                MsgBox("Регистрационный номер Банка должен состоять из четырех цифр.", 48, Me.Text)
                tbREGNB_KOR1.Focus()
                Exit Function
            End Try
            Try
                numKORSecond = CInt(tbREGNB_KOR2.Text)
                If Not IsFourDigits(tbREGNB_KOR2.Text) Then Throw New FormatException()
            Catch ex As Exception
                Microsoft.VisualBasic.Beep()
                MsgBox("Порядковый номер Банка должен состоять из четырех цифр.", 48, Me.Text)
                tbREGNB_KOR2.Focus()
                Exit Function
            End Try

        End If

        bRes = True
        Check = bRes
    End Function

    ''' <summary>
    ''' Compares characters by code, so only ASCII '0' through '9' count, and any length other than
    ''' 4 fails.
    ''' </summary>
    Private Function IsFourDigits(ByVal s As String) As Boolean
        If s.Length <> 4 Then Return False
        For Each c As Char In s
            If c < "0"c OrElse c > "9"c Then Return False
        Next
        Return True
    End Function
#End Region

#Region " Обработка формы "
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Close()
    End Sub
#End Region

#Region " Преоброзование "
    Private Sub Clear_Window()
        If Priz_Clear_Fields Then
        End If
    End Sub
#End Region

    Private Sub FrmOPLATA_VBKD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Marks the carriage-return character as handled so Enter produces no further key-press
        ' processing.
        If CStr(e.KeyChar) = ChrW(13) Then e.Handled = True
    End Sub

    Private Sub TxtName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PS.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            e.Handled = True
            ' Moves forward in tab order, wrapping at the end, and includes nested controls. This
            ' makes Enter behave like Tab.
            Me.SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

#Region " Заполнение полей формы из таблиц "
    ''' <summary>
    ''' Rebuilds the operation-code list for the current regime and passport type while keeping what
    ''' the user had typed. The typed code and the expected date are captured first and written back
    ''' after the reload. A code missing from the new list stays as text but has SelectedIndex -1.
    ''' </summary>
    Private Sub FillCmbKODOP()
        Dim strSelectText As String
        Dim strD_OZHID As String
        Dim res As Integer
        Dim LenPS As String = ""
        strSelectText = cmbKODOP.Text
        strD_OZHID = tbD_OZHID.Text.Trim
        ' The type character is read only from a 22-character number. Otherwise LenPS stays empty
        ' and is passed empty to the loader.
        If tbN_PS.Text.Trim.Length > 0 And tbN_PS.Text.Length = 22 Then
            LenPS = Mid(tbN_PS.Text, 20, 1)
        End If
        cmbKODOP.SelectedIndex = -1
        cmbKODOP.Items.Clear()
        cmbKODOP.Text = ""
        cmbTYPE.SelectedIndex = -1
        cmbTYPE_99010.SelectedIndex = -1
        If RadioBtn_138I.Checked Then
            ' The regime picks the date argument passed to VK.Read_VIDOP_DS_2 along with the
            ' passport type character. A result of 0 leaves nothing selected.
            res = VK.Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, LenPS, "01.10.2012")
        Else
            res = VK.Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, LenPS, "30.09.2012")
        End If
        If res = 0 Then cmbKODOP.SelectedIndex = -1
        ' The tuning button is available only when a passport type character was found.
        If LenPS.Trim.Length = 0 Then
            btnTuningKODOP.Enabled = False
        Else
            btnTuningKODOP.Enabled = True
        End If
        cmbKODOP.SelectedIndex = cmbKODOP.FindStringExact(strSelectText)
        cmbKODOP.Text = strSelectText
        tbD_OZHID.Text = strD_OZHID.Trim
        ' Without a matched code, the detail selection is cleared and the 99010 detail combo
        ' disabled, matching what the SelectedIndexChanged handler would do.
        If cmbKODOP.SelectedIndex = -1 Then
            cmbTYPE.SelectedIndex = -1
            cmbTYPE_99010.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the direction list for the current regime and reselects by the previously chosen
    ''' first character. FindString matches by prefix, so a kept "2" selects "2 - списание". A "9"
    ''' kept after switching to 117-I finds nothing and leaves the list unselected.
    ''' </summary>
    Private Sub FillDIRECTION()
        Dim strSelectText As String
        strSelectText = ""
        strSelectText = Mid(cmbDIRECTION.Text.Trim, 1, 1)
        If RadioBtn_138I.Checked Then
            cmbDIRECTION.Items.Clear()
            cmbDIRECTION.Items.Add("1 – зачисление")
            cmbDIRECTION.Items.Add("2 - списание")
            ' Under 138-I, the third-party and letter-of-credit options are offered only when no
            ' in-bank country code is selected or typed.
            If cmbKODS_IN_BANK.SelectedIndex >= 0 Or cmbKODS_IN_BANK.Text.Trim.Length > 0 Then
                'ничего не делаем, т.к. признак платежа должен быть ТОЛЬКО 1 или 2
            Else
                cmbDIRECTION.Items.Add("9 - осуществление валютной операции третьим лицом–резидентом, другим лицом–резидентом, резидентом, который не оформляет ПС, – при заполнении СВО резидентом, оформившим ПС")
                cmbDIRECTION.Items.Add("0 - перевод денежных средств при исполнении аккредитива в пользу получателя-нерезидента")
            End If
        End If
        If RadioBtn_117I.Checked Then
            cmbDIRECTION.Items.Clear()
            cmbDIRECTION.Items.Add("1 – зачисление")
            cmbDIRECTION.Items.Add("2 - списание")
        End If
        cmbDIRECTION.SelectedIndex = -1
        If strSelectText.Trim.Length > 0 Then
            cmbDIRECTION.SelectedIndex = cmbDIRECTION.FindString(strSelectText)
        End If
    End Sub
#End Region

#Region " Обработка полей формы "

    ''' <summary>
    ''' Reloads both lists and then enables the expected date and correspondent checkbox under
    ''' 138-I. When 138-I is cleared, it disables and empties them. The in-bank country controls are
    ''' only ever enabled here, never disabled.
    ''' </summary>
    Private Sub RadioBtn_138I_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtn_138I.CheckedChanged
        FillCmbKODOP()
        FillDIRECTION()
        If RadioBtn_138I.Checked Then
            tbD_OZHID.Enabled = True
        Else
            tbD_OZHID.Enabled = False
            tbD_OZHID.Text = ""
        End If
        If RadioBtn_138I.Checked Then
            cmbKODS_IN_BANK.Enabled = True
            cmbNameCountry_IN_BANK.Enabled = True
        End If
        If RadioBtn_138I.Checked Then
            chkKOR.Enabled = True
        Else
            chkKOR.Enabled = False
            chkKOR.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Applies the same enabling as the 138-I handler, with the condition inverted on the 117-I
    ''' button.
    ''' </summary>
    Private Sub RadioBtn_117I_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtn_117I.CheckedChanged
        FillCmbKODOP()
        FillDIRECTION()
        If Not RadioBtn_117I.Checked Then
            tbD_OZHID.Enabled = True
        Else
            tbD_OZHID.Enabled = False
            tbD_OZHID.Text = ""
        End If
        If Not RadioBtn_117I.Checked Then
            cmbKODS_IN_BANK.Enabled = True
            cmbNameCountry_IN_BANK.Enabled = True
        End If
        If Not RadioBtn_117I.Checked Then
            chkKOR.Enabled = True
        Else
            chkKOR.Enabled = False
            chkKOR.Checked = False
        End If
    End Sub

    Private Sub tbD_REFER_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_REFER.GotFocus
        tbD_REFER.SelectionLength = 0
        ' Stores the date as it was on entry, so LostFocus can tell whether it changed.
        strD_REFER = tbD_REFER.Text.Trim
    End Sub
    Private Sub tbD_REFER_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_REFER.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub
    Private Sub tbD_REFER_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_REFER.LostFocus
        ' Formatting runs first, so the cutoff comparison and the change test both see the
        ' normalised text. A reformat alone therefore counts as a change and reloads the codes.
        FormatInputDate(tbD_REFER)
        If tbD_REFER.Text.Trim.Length > 0 Then
            ' A date on or after the cutoff forces 138-I and disables both buttons' switching,
            ' which leaves 138-I enabled and 117-I disabled. An earlier or empty date re-enables
            ' both buttons.
            If FormatDateForEqual(tbD_REFER.Text.Trim) >= FormatDateForEqual("01.10.2012") Then
                RadioBtn_138I.Checked = True
                RadioBtn_117I.Checked = False
                RadioBtn_138I.Enabled = RadioBtn_138I.Checked
                RadioBtn_117I.Enabled = RadioBtn_117I.Checked
            Else
                RadioBtn_138I.Enabled = True
                RadioBtn_117I.Enabled = True
            End If
        Else
            RadioBtn_138I.Enabled = True
            RadioBtn_117I.Enabled = True
        End If
        'только если дата изменилась
        If Not strD_REFER = tbD_REFER.Text.Trim Then FillCmbKODOP()
    End Sub
    Private Sub tbD_REFER_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_REFER.TextChanged
        FiltrInputDate(tbD_REFER)
    End Sub

    Private Sub cmbDIRECTION_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDIRECTION.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub


    Private Sub cmbKODOP_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODOP.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub
    Private Sub cmbKODOP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.LostFocus
        cmbKODOP.SelectionLength = 0
        ' Aligns the selected item with the exact typed text. Text not in the list sets the index
        ' to -1.
        If Len(cmbKODOP.Text.Trim) <> 0 Then cmbKODOP.SelectedIndex = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim)
    End Sub
    Private Sub cmbKODOP_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbKODOP.SelectedIndexChanged
        Dim index As Integer = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim)
        ' These enable rules mirror the detail checks in Check. Whenever the rule does not hold,
        ' the detail selection is cleared, so a stale detail is never kept for another code.
        If (cmbKODOP.Text.Trim = "35010" Or cmbKODOP.Text.Trim = "35020") And tbN_PS.Text.Trim.Length > 0 Then
            cmbTYPE.Enabled = True
        Else
            cmbTYPE.SelectedIndex = -1
            cmbTYPE.Enabled = False
        End If
        ' Unlike Check, this requires the passport number to be exactly 22 characters before its
        ' 20th character is read.
        If cmbKODOP.Text.Trim = "99010" And tbN_PS.Text.Length = 22 And _
            (Mid(tbN_PS.Text, 20, 1) = "5" Or Mid(tbN_PS.Text, 20, 1) = "6") Then
            cmbTYPE_99010.Enabled = True
        Else
            cmbTYPE_99010.SelectedIndex = -1
            cmbTYPE_99010.Enabled = False
        End If
        If cmbKODOP.Text.Trim.Length > 0 Then
            ' Fills the description box from KodopName for the current code.
            tbKODOP.Text = KodopName(cmbKODOP.Text.Trim)
        Else
            tbKODOP.Text = ""
        End If
    End Sub
    Private Sub cmbKODOP_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbKODOP.TextChanged
        ' Any edit of the code text blanks the description. It is filled again only when
        ' SelectedIndexChanged runs.
        tbKODOP.Text = ""
    End Sub

#End Region

End Class
End Namespace
