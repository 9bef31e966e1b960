' Validates the currency-operation certificate form field by field before its data is accepted,
' and returns True only when every rule passes. Each hard rule beeps, shows a message, switches
' TabControl1 to the page that holds the faulty control, focuses that control and leaves with
' False. Soft rules ask an OK/Cancel question instead and carry on only when the user picks OK.
' The checks run in a fixed order, and later rules rely on fields that earlier rules already
' proved non-empty. Dates are compared as the strings returned by Common.FormatDateForEqual. Along
' the way the PS_ID field is set.
Imports System
Imports System.Data.SqlClient
Imports System.Math
Imports System.Convert
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Web
Imports VELVATIX.VPrint
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Namespace VELVATIX
Partial Public Class FrmSPR_VAL_OPRD_138I
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only if control reaches the final assignment. Every early Exit Function leaves
    ''' the default False set below, so the caller can treat False as "stay on the form, the user
    ''' has already been told why".
    ''' </summary>
    Private Function Check() As Boolean

        Dim FMTMS As String
        ' Declared as Object so the same late-bound Text and Focus calls work on whichever control
        ' is picked below, either the combo box or the text box.
        Dim comb As Object

        ' Passed to CHECK_D_END_PS and then shown in the expected-date warning, formatted as
        ' dd.MM.yyyy.
        Dim PS_End_d As Date
        Dim St As String


        ' Only when this form was opened from FrmOplata to add an operation to an existing
        ' certificate is the number picked from the combo box. In every other mode, including
        ' adding a new certificate, it is typed into tbNumberSpravki.
        If Parent_Form = "FrmOplata" And Priz_ADD_Spr = False And Priz_ADD_Opr = True Then
            comb = cmbNumberSpravki
        Else
            comb = tbNumberSpravki
        End If

        ' Builds the question suffix used by the soft warnings below, so the prompt names the
        ' current mode: adding a certificate, adding an operation, or correcting an operation.
        If Priz_ADD_Spr = True And Priz_ADD_Opr = True Then
            FMTMS = "Продолжить добавление Справки о валютных операциях"
        ElseIf Priz_ADD_Spr = False And Priz_ADD_Opr = True Then
            FMTMS = "Продолжить добавление валютной операции"
        Else
            FMTMS = "Продолжить коррекцию валютной операции"
        End If


        ' Set first so that every Exit Function below returns False without having to assign it
        ' again.
        Check = False

        ' The certificate number must be present and must convert to a positive integer. Blank
        ' text is caught here, before any conversion is tried.
        If Len(Trim(comb.Text)) = 0 Then
            Beep()
            MsgBox("Отсутствует номер справки о валютных операциях.", MsgBoxStyle.Exclamation, Text)
            comb.Focus()
            Exit Function
        Else

            Try

                Dim db As Integer
                ' Implicit String-to-Integer conversion. For example, "12" passes, "0" or "-3"
                ' reach the <= 0 branch, and "abc" throws and lands in the Catch, which shows
                ' almost the same message.
                db = comb.Text.Trim
                If db <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение номера справки.", MsgBoxStyle.Exclamation, Text)
                    comb.Focus()
                    Exit Function
                End If

            Catch ex As Exception
                ' Any conversion failure, overflow included, is reported as an invalid number
                ' instead of propagating.
                Beep()
                MsgBox("Некорректное значение номера справки", MsgBoxStyle.Exclamation, Text)
                comb.Focus()
                Exit Function
            End Try

        End If

        ' The certificate date is required. A date later than today is only a warning the user may
        ' accept, unlike the bank and acceptance dates below, which are hard errors when later
        ' than today.
        If tbD_PRED.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Некорректное значение даты.", MsgBoxStyle.Exclamation, Text)
            tbD_PRED.Focus()
            Exit Function
        ElseIf Common.FormatDateForEqual(tbD_PRED.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
            If MsgBox("Дата справки превышает текущую дату." & vbNewLine & vbNewLine & "Продолжить выполнение операции?", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Предупреждающее сообщение") <> MsgBoxResult.Ok Then
                tbD_PRED.Focus()
                Exit Function
            End If
        End If

        ' Compares against a fixed literal rather than converting "15.06.2004", so this relies on
        ' the literal being in the same form that FormatDateForEqual returns. The same date
        ' appears in the message.
        If Common.FormatDateForEqual(tbD_PRED.Text.Trim) < "20040615" Then
            Beep()
            MsgBox("Дата справки меньше 15.06.2004 .", MsgBoxStyle.Exclamation, Text)
            tbD_PRED.Focus()
            Exit Function
        End If


        ' Если указана дата представления справки в Банк
        If tbD_PRED_BANK.Text.Trim.Length > 0 Then

            ' The bank submission date is optional, but when given it must satisfy three checks in
            ' this order: no later than today, no earlier than the certificate date, and no
            ' earlier than 01.10.2012. Only the first failing check is reported.
            If Common.FormatDateForEqual(tbD_PRED_BANK.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата представления справки в Банк превышает текущую дату.", MsgBoxStyle.Exclamation, Text)
                tbD_PRED_BANK.Focus()
                Exit Function
            ElseIf Common.FormatDateForEqual(tbD_PRED_BANK.Text.Trim) < Common.FormatDateForEqual(tbD_PRED.Text.Trim) Then
                Beep()
                MsgBox("Дата заполнения справки превышает дату представления справки в Банк.", MsgBoxStyle.Exclamation, Text)
                tbD_PRED_BANK.Focus()
                Exit Function
            ElseIf Common.FormatDateForEqual(tbD_PRED_BANK.Text.Trim) < Common.FormatDateForEqual("01.10.2012") Then
                Beep()
                MsgBox("Дата представления в Банк СВО по форме 138-И не может быть меньше 01.10.2012 - даты вступления в силу 138-И.", MsgBoxStyle.Exclamation, Text)
                tbD_PRED_BANK.Focus()
                Exit Function
            End If

        End If


        ' The acceptance date is optional. When present it must not be in the future, it needs a
        ' bank submission date, and it must not precede either the bank date or the certificate
        ' date.
        If tbD_ACCEPT.Text.Trim.Length > 0 Then
            If Common.FormatDateForEqual(tbD_ACCEPT.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата принятия справки превышает текущую дату.", MsgBoxStyle.Exclamation, Text)
                tbD_ACCEPT.Focus()
                Exit Function
            ElseIf tbD_PRED_BANK.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Дата принятия справки заполняется в том случае, если заполнена Дата представления справки в Банк.", MsgBoxStyle.Exclamation, Text)
                tbD_PRED_BANK.Focus()
                Exit Function
            ElseIf Common.FormatDateForEqual(tbD_ACCEPT.Text.Trim) < Common.FormatDateForEqual(tbD_PRED_BANK.Text.Trim) Then
                Beep()
                MsgBox("Дата принятия справки меньше Даты представления справки в Банк.", MsgBoxStyle.Exclamation, Text)
                tbD_ACCEPT.Focus()
                Exit Function
            ElseIf Common.FormatDateForEqual(tbD_ACCEPT.Text.Trim) < Common.FormatDateForEqual(tbD_PRED.Text.Trim) Then
                Beep()
                MsgBox("Дата принятия справки меньше Даты справки.", MsgBoxStyle.Exclamation, Text)
                tbD_ACCEPT.Focus()
                Exit Function
            End If
        End If

        ' The authorised bank is required. Its combo box is focused without switching tabs.
        If cmbBanks.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Уполномоченный Банк.", MsgBoxStyle.Exclamation, Text)
            cmbBanks.Focus()
            Exit Function

        End If

        ' The payment sign is required. Every later rule reads only its first character through
        ' Mid(...,1,1), so "1 ..." and "1" are treated alike.
        If cmbDIRECTION.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Признак платежа.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            cmbDIRECTION.Focus()
            Exit Function

        End If

        ' Signs 0 and 9 must not carry an account number or a non-resident bank country code.
        ' Signs 1 and 2, checked next, must carry at least one of them.
        If Mid(cmbDIRECTION.Text.Trim, 1, 1) = "0" And (cmbNumSchet.Text.Trim.Length > 0 Or cmbKODS_IN_BANK.Text.Trim.Length > 0) Then
            Beep()
            MsgBox("При указаннии Номера счёта или Кода страны банка-нерезидента Признак платежа 0 недопустим.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            cmbDIRECTION.Focus()
            Exit Function
        End If

        If Mid(cmbDIRECTION.Text.Trim, 1, 1) = "9" And (cmbNumSchet.Text.Trim.Length > 0 Or cmbKODS_IN_BANK.Text.Trim.Length > 0) Then
            Beep()
            MsgBox("При указаннии Номера счёта или Кода страны банка-нерезидента Признак платежа 9 недопустим.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            cmbDIRECTION.Focus()
            Exit Function
        End If


        ' For example, sign "1" with both the account number and the country code blank fails
        ' here. Sign "1" with just an account number passes on to the exclusivity check.
        If Mid(cmbDIRECTION.Text.Trim, 1, 1) = "1" And cmbNumSchet.Text.Trim.Length = 0 And cmbKODS_IN_BANK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Для Признака платежа 1 обязательно должен быть указан Номер счёта или Код страны банка-нерезидента.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            cmbDIRECTION.Focus()
            Exit Function
        End If


        If Mid(cmbDIRECTION.Text.Trim, 1, 1) = "2" And cmbNumSchet.Text.Trim.Length = 0 And cmbKODS_IN_BANK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Для Признака платежа 2 обязательно должен быть указан Номер счёта или Код страны банка-нерезидента.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            cmbDIRECTION.Focus()
            Exit Function
        End If

        ' The account number and the country code are mutually exclusive whatever the sign, so
        ' with sign 1 or 2 exactly one of them must be filled.
        If cmbNumSchet.Text.Trim.Length > 0 And cmbKODS_IN_BANK.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Одновременное заполнение Номера счёта и Кода страны банка-нерезидента недопустимо.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            cmbNumSchet.Focus()
            Exit Function
        End If


        ' The payment order number is required and must convert with CInt to a positive integer. A
        ' blank value, a value that will not convert and a value <= 0 each stop validation.
        If tbNPP.Text.Trim.Length > 0 Then
            Try
                Dim npp As Integer = CInt(tbNPP.Text.Trim)
                If npp <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение номера п/п", MsgBoxStyle.Exclamation, Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    tbNPP.Focus()
                    Exit Function

                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение номера п/п", MsgBoxStyle.Exclamation, Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbNPP.Focus()
                Exit Function
            End Try

        Else
            Beep()
            MsgBox("Отсутствует номер п/п.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbNPP.Focus()
            Exit Function
        End If

        ' The settlement document number is only checked for presence. Its content is not parsed.
        If tbN_UVED.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Номер расчётного или иного документа.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbN_UVED.Focus()
            Exit Function

        End If

        ' The document date must be present. From here on, rules can compare tbD_UVED without
        ' testing it for emptiness.
        If tbD_UVED.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Дата расчётного или иного документа.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbD_UVED.Focus()
            Exit Function

        End If


        ' Only for sign 1 must the document date be no later than the certificate date and no
        ' later than today. Other signs skip both date bounds.
        If Mid(cmbDIRECTION.Text.Trim, 1, 1) = "1" Then
            If Common.FormatDateForEqual(tbD_UVED.Text.Trim) > Common.FormatDateForEqual(tbD_PRED.Text.Trim) Then
                Beep()
                MsgBox("Дата расчётного или иного документа при зачислении превышает Дату заполнения справки.", MsgBoxStyle.Exclamation, Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbD_UVED.Focus()
                Exit Function
            ElseIf Common.FormatDateForEqual(tbD_UVED.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата расчётного или иного документа при зачислении превышает текущую дату.", MsgBoxStyle.Exclamation, Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbD_UVED.Focus()
                Exit Function
            End If
        End If


        ' The third-party bank acceptance date must not be in the future when given. Whether it is
        ' allowed at all depends on the sign and is checked further down.
        If tbD_SPR_DR_BANK.Text.Trim.Length > 0 Then
            If Common.FormatDateForEqual(tbD_SPR_DR_BANK.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата принятия СВО банком третьего лица превышает текущую дату.", MsgBoxStyle.Exclamation, Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbD_SPR_DR_BANK.Focus()
                Exit Function
            End If
        End If

        ' Must be on or after the settlement document date, which is known to be non-empty from
        ' the earlier check.
        If tbD_SPR_DR_BANK.Text.Trim.Length > 0 And tbD_UVED.Text.Trim.Length > 0 Then
            If Common.FormatDateForEqual(tbD_SPR_DR_BANK.Text.Trim) < Common.FormatDateForEqual(tbD_UVED.Text.Trim) Then
                Beep()
                MsgBox("Дата принятия СВО банком третьего лица не может быть меньше Даты расчётного или иного документа.", MsgBoxStyle.Exclamation, Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbD_SPR_DR_BANK.Focus()
                Exit Function
            End If
        End If


        ' For sign 9 a missing third-party acceptance date is only a question. DefaultButton2
        ' makes Cancel the default, so pressing Enter stops validation.
        If tbD_SPR_DR_BANK.Text.Trim.Length = 0 And Mid(cmbDIRECTION.Text.Trim, 1, 1) = "9" Then
            St = "Не заполнена Дата принятия СВО банком третьего лица при указанном Признаке платежа 9." & vbNewLine & FMTMS & " ?"
            If MsgBox(St, MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, Text) <> MsgBoxResult.Ok Then
                TabControl1.SelectedTab = TabPageGeneral
                tbD_SPR_DR_BANK.Focus()
                Exit Function
            End If
        End If

        ' The reverse rule is hard: the third-party acceptance date is rejected for any sign other
        ' than 9.
        If tbD_SPR_DR_BANK.Text.Trim.Length > 0 And Mid(cmbDIRECTION.Text.Trim, 1, 1) <> "9" Then
            Beep()
            MsgBox("Указание Даты принятия СВО банком третьего лица допустимо только в случае Признака платежа 9.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbD_SPR_DR_BANK.Focus()
            Exit Function
        End If


        ' The operation date is required. For sign 1 it is then bounded by the certificate date
        ' and by today, just like the document date.
        If tbD_SPR.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Дата операции.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbD_SPR.Focus()
            Exit Function
        End If


        If Mid(cmbDIRECTION.Text.Trim, 1, 1) = "1" Then
            If Common.FormatDateForEqual(tbD_SPR.Text.Trim) > Common.FormatDateForEqual(tbD_PRED.Text.Trim) Then
                Beep()
                MsgBox("Дата операции при зачислении превышает Дату заполнения справки.", MsgBoxStyle.Exclamation, Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbD_SPR.Focus()
                Exit Function
            ElseIf Common.FormatDateForEqual(tbD_SPR.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата операции превышает текущую дату.", MsgBoxStyle.Exclamation, Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbD_SPR.Focus()
                Exit Function
            End If
        End If

        ' The operation type code is required. Being missing from the combo's list is only a
        ' warning, shown below.
        If cmbKODOP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Код вида валютной операции.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            cmbKODOP.Focus()
            Exit Function
        End If

        If cmbKODOP.Text.Trim.Length > 0 Then
            St = ""
            ' FindStringExact returns -1 when the typed code matches no list item, which is the
            ' case that triggers the warning.
            If cmbKODOP.FindStringExact(cmbKODOP.Text.Trim) < 0 Then
                St = "Код вида валютной операции отсутствует в Перечне валютных и иных операций резидентов и нерезидентов."

                ' Если код вида ВО получен из кода ВО Справки по ПС (контракты)
                If cmbPS.Text.Length = 22 Then

                    ' Runs only when cmbPS.Text is exactly 22 characters long, so index 19, the
                    ' 20th character, always exists. For example, a '5' or '6' there selects the
                    ' credit-agreement wording, '1' to '4' or '9' select the contract wording, and
                    ' any other character keeps the plain text.
                    Select Case cmbPS.Text.Substring(19, 1)
                        Case "1", "2", "3", "4", "9"
                            St = "Код вида валютной операции отсутствует в Перечне валютных и иных операций резидентов и нерезидентов или" & vbNewLine & _
                                "для указанного кода вида валютной операции снят признак использования в Справках по ПС (контракты)."
                        Case "5", "6"
                            St = "Код вида валютной операции отсутствует в Перечне валютных и иных операций резидентов и нерезидентов или" & vbNewLine & _
                                "для указанного кода вида валютной операции снят признак использования в Справках по ПС (кредитные договоры)."
                        Case Else
                            St = "Код вида валютной операции отсутствует в Перечне валютных и иных операций резидентов и нерезидентов."
                    End Select
                End If

                ' The warning is only advisory. Choosing OK lets validation continue with a code
                ' that is not in the list.
                If MsgBox(St & vbNewLine & vbNewLine & "Продолжить выполнение операции?", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Предупреждающее сообщение") <> MsgBoxResult.Ok Then
                    TabControl1.SelectedTab = TabPageGeneral
                    cmbKODOP.Focus()
                    Exit Function
                End If

            End If

        End If

        ' When VK.CheckDIR_AND_KODOP returns False for this sign and code pair, the user may still
        ' continue by choosing OK.
        If Not VK.CheckDIR_AND_KODOP(Mid(cmbDIRECTION.Text.Trim, 1, 1), cmbKODOP.Text.Trim, True) Then
            If MsgBox("Недопустимое сочетание Признака платежа и Кода вида валютной операции." & vbNewLine & vbNewLine & FMTMS & " ?", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Предупреждающее сообщение") <> MsgBoxResult.Ok Then
                TabControl1.SelectedTab = TabPageGeneral
                cmbKODOP.Focus()
                Exit Function
            End If
        End If

        ' For a correction with no basis document date the user is asked rather than blocked.
        If chkKOR.Checked = True And tbD_IZM_FOR_KOR.Text.Trim.Length = 0 Then
            If MsgBox("Отсутствует Дата документа-основания корректировки ВО." & vbNewLine & vbNewLine & FMTMS & " ?", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Предупреждающее сообщение") <> MsgBoxResult.Ok Then
                TabControl1.SelectedTab = TabPageGeneral
                tbD_IZM_FOR_KOR.Focus()
                Exit Function
            End If
        End If

        ' The basis document date must not be later than today. When both it and the operation
        ' date are given, it must also not be earlier than the operation date.
        If Common.FormatDateForEqual(tbD_IZM_FOR_KOR.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
            Beep()
            MsgBox("Дата документа-основания корректировки ВО больше текущей даты.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbD_IZM_FOR_KOR.Focus()
            Exit Function
        ElseIf tbD_IZM_FOR_KOR.Text.Trim.Length > 0 And tbD_SPR.Text.Trim.Length > 0 Then
            If Common.FormatDateForEqual(tbD_IZM_FOR_KOR.Text.Trim) < Common.FormatDateForEqual(tbD_SPR.Text.Trim) Then
                Beep()
                MsgBox("Дата документа-основания корректировки ВО меньше Даты операции.", MsgBoxStyle.Exclamation, Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbD_IZM_FOR_KOR.Focus()
                Exit Function
            End If
        End If


        ' The operation currency is required before it can be compared with the account currency.
        If cmbVALP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Код валюты операции.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            cmbVALP.Focus()
            Exit Function
        End If

        ' When an account currency is known and differs from the operation currency, the mismatch
        ' is a hard error for sign 1 only. For other signs it is a question with Cancel as the
        ' default.
        If tbKodValwSchet.Text.Trim.Length > 0 And cmbVALP.Text.Trim.Length > 0 Then
            If tbKodValwSchet.Text.Trim <> cmbVALP.Text.Trim Then
                If Mid(cmbDIRECTION.Text.Trim, 1, 1) = "1" Then
                    Beep()
                    MsgBox("Код валюты операции не соответствует Коду валюты счёта.", MsgBoxStyle.Exclamation, Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    cmbVALP.Focus()
                    Exit Function
                Else
                    If MsgBox("Код валюты операции не соответствует Коду валюты счёта." & vbNewLine & FMTMS & " ?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.OkCancel + MsgBoxStyle.Question, Text) <> MsgBoxResult.Ok Then
                        TabControl1.SelectedTab = TabPageGeneral
                        cmbVALP.Focus()
                        Exit Function
                    End If
                End If
            End If
        End If


        ' The operation amount must convert with CDbl, which follows the current culture's decimal
        ' separator, and must be greater than zero. Text that will not convert takes the Catch
        ' path and gets the same message.
        If tbSUMP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Сумма операции.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbSUMP.Focus()
            Exit Function
        Else
            Try
                Dim sump As Double
                sump = CDbl(tbSUMP.Text)
                If sump <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation, Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    tbSUMP.Focus()
                    Exit Function

                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation, Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbSUMP.Focus()
                Exit Function
            End Try

        End If

        ' The contract currency is required for the cross-rate rules below.
        If cmbVALK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Код валюты цены контракта (кредитного договора).", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            cmbVALK.Focus()
            Exit Function
        End If

        ' The contract-currency amount is validated the same way as the operation amount: it must
        ' be present, must convert with CDbl and must be positive.
        If tbSUMK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Сумма в валюте цены контракта (кредитного договора).", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbSUMK.Focus()
            Exit Function
        Else
            Try
                Dim sumk As Double
                sumk = CDbl(tbSUMK.Text)
                If sumk <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation, Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    tbSUMK.Focus()
                    Exit Function

                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation, Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbSUMK.Focus()
                Exit Function
            End Try

        End If

        ' The cross rate must be present and positive before its consistency with the currencies
        ' and amounts is checked inside this Else branch.
        If tbKKURS.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Не заполнен Кросс-курс.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbKKURS.Focus()
            Exit Function
        Else

            Try
                Dim kkurs As Double
                kkurs = CDbl(tbKKURS.Text)
                If kkurs <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение Кросс-курса.", MsgBoxStyle.Exclamation, Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    tbKKURS.Focus()
                    Exit Function


                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение Кросс-курса.", MsgBoxStyle.Exclamation, Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbKKURS.Focus()
                Exit Function
            End Try


            ' Same currencies require a rate of exactly 1, and different currencies forbid 1. For
            ' example, operation and contract currency both 840 with rate 1.2 fails, and 840
            ' against 978 with rate 1 also fails.
            If cmbVALP.Text.Trim = cmbVALK.Text.Trim And CDbl(tbKKURS.Text) <> 1 Then
                Beep()
                MsgBox("Некорректное значение Кросс-курса. " & vbNewLine & "Кросс-курс должен быть = 1 т.к. код валюты операции и код валюты цены контракта (кредитного договора) совпадают.", MsgBoxStyle.Exclamation, Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbKKURS.Focus()
                Exit Function
            ElseIf Not (cmbVALP.Text.Trim = cmbVALK.Text.Trim) And CDbl(tbKKURS.Text) = 1 Then
                Beep()
                MsgBox("Некорректное значение Кросс-курса. " & vbNewLine & "Кросс-курс не должен быть = 1 т.к. код валюты операции и код валюты цены контракта (кредитного договора) не совпадают.", MsgBoxStyle.Exclamation, Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbKKURS.Focus()
                Exit Function
            End If


            ' Both amounts were parsed successfully above, so CDbl cannot throw here. For example,
            ' 100 and 100 with rate 1.5 fails. With the same currencies and rate 1, amounts of 100
            ' and 99 fail in the ElseIf.
            If CDbl(tbSUMK.Text.Trim) = CDbl(tbSUMP.Text.Trim) And CDbl(tbKKURS.Text) <> 1 Then
                Beep()
                MsgBox("Одинаковые значения Суммы операции и Суммы в валюте цены контракта (кредитного договора) при разных валютах и Кросс-курсе <> 1.", MsgBoxStyle.Exclamation, Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbSUMK.Focus()
                Exit Function
            ElseIf CDbl(tbSUMK.Text.Trim) <> CDbl(tbSUMP.Text.Trim) And CDbl(tbKKURS.Text) = 1 And Trim(cmbVALP.Text) = Trim(cmbVALK.Text) Then
                Beep()
                MsgBox("Разные значения Суммы операции и Суммы в валюте цены контракта (кредитного договора) при одинаковых валютах и Кросс-курсе = 1.", MsgBoxStyle.Exclamation, Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbSUMK.Focus()
                Exit Function
            End If

        End If

        ' With a PS set, a sign other than 1 and one of the four listed operation codes, the
        ' expected performance date becomes mandatory.
        If cmbPS.Text.Trim.Length > 0 And Mid(cmbDIRECTION.Text.Trim, 1, 1) <> "1" Then
            Select Case cmbKODOP.Text.Trim
                Case "11100", "21100", "23100", "23110"
                    If tbD_OZHID.Text.Trim.Length = 0 Then
                        Beep()
                        MsgBox("Отсутствует Ожидаемый срок исполнения нерезидентом обязательств по контракту.", MsgBoxStyle.Exclamation, Text)
                        TabControl1.SelectedTab = TabPageGeneral
                        tbD_OZHID.Focus()
                        Exit Function
                    End If
            End Select
        End If

        ' This is the exact negation of the rule above, so the expected date is allowed only in
        ' that one case. For example, sign 1 with code 11100 and a filled expected date fails
        ' here.
        If (cmbPS.Text.Trim.Length > 0 And Mid(cmbDIRECTION.Text.Trim, 1, 1) <> "1" And (cmbKODOP.Text.Trim = "11100" Or cmbKODOP.Text.Trim = "21100" Or cmbKODOP.Text.Trim = "23100" Or cmbKODOP.Text.Trim = "23110")) = False And tbD_OZHID.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Ожидаемый срок указывается только для ВО по ПС с признаком платежа 2, 9 или 0 и кодом вида ВО 11100, 21100, 23100 или 23110.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbD_OZHID.Focus()
            Exit Function
        End If

        ' When the expected date is given, it must not be earlier than the operation date.
        If tbD_OZHID.Text.Trim.Length > 0 And tbD_SPR.Text.Trim.Length > 0 Then
            If Common.FormatDateForEqual(tbD_OZHID.Text.Trim) < Common.FormatDateForEqual(tbD_SPR.Text.Trim) Then
                Beep()
                MsgBox("Ожидаемый срок не может быть меньше Даты операции.", MsgBoxStyle.Exclamation, Text)
                TabControl1.SelectedTab = TabPageGeneral
                tbD_OZHID.Focus()
                Exit Function
            End If
        End If


        If tbD_OZHID.Text.Trim.Length > 0 And cmbPS.Text.Trim.Length > 0 Then
            ' Relies on the order of cmbPS items matching the rows of the first table of DS_PS.
            ' The resulting PS_ID is stored in the form field, not in a local variable.
            PS_ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("PS_ID").ToString.Trim
            ' When CHECK_D_END_PS returns False, the user is warned that the expected date passes
            ' the PS end date held in PS_End_d, and may continue by choosing OK.
            If Not CHECK_D_END_PS(PS_End_d, PS_ID, tbD_OZHID.Text.Trim) And PS_End_d.ToString.Trim.Length > 0 Then
                If MsgBox("Ожидаемый срок превышает дату завершения обязательств по контракту ПС: " & Format(PS_End_d, "dd.MM.yyyy") & vbNewLine & vbNewLine & "Продолжить выполнение операции?", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Предупреждающее сообщение") <> MsgBoxResult.Ok Then
                    TabControl1.SelectedTab = TabPageGeneral
                    tbD_OZHID.Focus()
                    Exit Function
                End If
            End If
        End If

        ' The operation must be tied to a PS, to a contract number and date, or, failing both, at
        ' least to a note. A PS together with any contract field is rejected.
        If cmbPS.Text.Trim.Length = 0 And tbN_DOG.Text.Trim.Length = 0 And tbD_DOG.Text.Trim.Length = 0 And tbPrim.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Укажите Номер ПС или Номер и дату договора (контракта) или заполните поле Примечание.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            cmbPS.Focus()
            Exit Function
        ElseIf cmbPS.Text.Trim.Length > 0 And (tbN_DOG.Text.Trim.Length > 0 Or tbD_DOG.Text.Trim.Length > 0) Then
            Beep()
            MsgBox("Необходимо указать либо Номер ПС, либо Номер и дату договора (контракта).", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            cmbPS.Focus()
            Exit Function
        End If


        ' The contract number and date must be given together. The message asks for a placeholder
        ' value when the contract has no number.
        If tbN_DOG.Text.Trim.Length > 0 And tbD_DOG.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Дата договора (контракта).", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbD_DOG.Focus()
            Exit Function
        ElseIf tbN_DOG.Text.Trim.Length = 0 And tbD_DOG.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует Номер договора (контракта). При отсутствии номера указывается БН.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPageGeneral
            tbN_DOG.Focus()
            Exit Function
        End If


        ' Each signer's full name and position must be filled together or left blank together.
        ' These errors switch to the signatures tab instead of the general one.
        If cmbFIOUpolnomR1.Text.Trim.Length > 0 And tbDOLUpolnomR1.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует должность Уполномоченного лица Участника ВЭД с правом первой подписи.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPagePodpisi
            tbDOLUpolnomR1.Focus()
            Exit Function
        ElseIf cmbFIOUpolnomR1.Text.Trim.Length = 0 And tbDOLUpolnomR1.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует Ф.И.О. Уполномоченного лица Участника ВЭД с правом первой подписи.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPagePodpisi
            cmbFIOUpolnomR1.Focus()
            Exit Function
        End If

        ' The same pairing rule, applied to the resident's second signer.
        If cmbFIOUpolnomR2.Text.Trim.Length > 0 And tbDOLUpolnomR2.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует должность Уполномоченного лица Участника ВЭД с правом второй подписи.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPagePodpisi
            tbDOLUpolnomR2.Focus()
            Exit Function
        ElseIf cmbFIOUpolnomR2.Text.Trim.Length = 0 And tbDOLUpolnomR2.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует Ф.И.О. Уполномоченного лица Участника ВЭД с правом второй подписи.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPagePodpisi
            cmbFIOUpolnomR2.Focus()
            Exit Function
        End If


        ' The same pairing rule, applied to the bank's authorised person.
        If cmbFIOUpolnomB.Text.Trim.Length > 0 And tbDOLUpolnomB.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует должность Уполномоченного лица Банка.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPagePodpisi
            tbDOLUpolnomB.Focus()
            Exit Function
        ElseIf cmbFIOUpolnomB.Text.Trim.Length = 0 And tbDOLUpolnomB.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует Ф.И.О. Уполномоченного лица Банка.", MsgBoxStyle.Exclamation, Text)
            TabControl1.SelectedTab = TabPagePodpisi
            cmbFIOUpolnomB.Focus()
            Exit Function
        End If

        ' Reached only when no hard rule failed and every warning shown was accepted with OK.
        Check = True
    End Function

End Class
End Namespace
