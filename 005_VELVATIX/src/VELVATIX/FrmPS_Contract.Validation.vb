' Checks the passport and contract form field by field in a fixed order and returns True only when
' every check passes. A failed check beeps and shows a warning box titled with the form's caption.
' In most cases it also switches TabPS_Contract to the tab holding the offending control and
' focuses that control, then stops, so the user meets one problem at a time. Resident details go
' to CheckResidentRekv and number formats go to VK.Check_Format_PS; everything else is checked
' inline. Date comparisons pass both sides through Common.FormatDateForEqual, with today's date
' first formatted as dd.MM.yyyy text so it takes the same form as the typed dates.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Namespace VELVATIX
Partial Public Class FrmPS_Contract
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Returns True only when every check below passes. The bank and PS date checks come first,
    ''' then the number checks unless ChbPriz_Project is checked. After that comes a single ElseIf
    ''' chain in which only the first failing condition reports, and all later checks live in its
    ''' final Else.
    ''' </summary>
    Private Function Check() As Boolean
        ' Holds tbR3_G7 converted to Double through implicit conversion under Option Strict Off.
        Dim n As Double
        Dim mstr As String

        ' B becomes True only at the very end. A failure either leaves through Exit Function,
        ' which returns the function's default False, or falls through the ElseIf chain to Return
        ' B while B is still False.
        Dim B As Boolean

        ' Length of the trimmed old-style number, compared against the one length it may have.
        Dim LenNomerPS_OLD As Integer

        B = False

        ' An empty bank is rejected before anything else. This check and the PS date checks that
        ' follow only focus the control and do not switch tabs.
        If Me.cmbBanks.Text.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Уполномоченный Банк.", MsgBoxStyle.Exclamation, Me.Text)
            Me.cmbBanks.Focus()
            Exit Function
        End If

        ' Upper bound on the PS date, applied even when ChbPriz_Project is checked: a date whose
        ' FormatDateForEqual result is at or after that of the cutoff string is rejected.
        If Common.FormatDateForEqual(Me.tbD_PS.Text.Trim) >= Common.FormatDateForEqual("01.10.2012") Then
            Beep()
            MsgBox("Дата ПС, оформленного по форме 117-И, должна быть меньше 01.10.2012 - даты вступления в силу 138-И.", MsgBoxStyle.Exclamation, Me.Text)
            Me.tbD_PS.Focus()
            Exit Function
        End If

        ' Resident details are checked by CheckResidentRekv; when it returns False, Check returns
        ' False here without showing a message of its own.
        If Not CheckResidentRekv() Then
            Exit Function
        End If

        ' With ChbPriz_Project checked, the number format check, the number-to-date match and the
        ' signing date rules below are all skipped.
        If Not ChbPriz_Project.Checked Then

            ' Upper-cases the number in the text box itself, so the changed text stays on screen
            ' even if validation later fails.
            Me.tbN_PS.Text = Me.tbN_PS.Text.ToUpper

            ' The full number is assembled from five boxes joined with slashes and checked by
            ' VK.Check_Format_PS. On failure, the text left in mstr is the warning shown.
            If Not VK.Check_Format_PS(Me.tbN_PS.Text.Trim & "/" & Me.tbRegN1.Text.Trim & "/" & Me.tbRegN2.Text.Trim & "/" & Me.tbKodContract.Text.Trim & "/" & Me.tbRezerv.Text.Trim, mstr) Then
                Beep()
                MsgBox(mstr, MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabResidentRekvizit
                Me.tbN_PS.Focus()
                Exit Function
            End If

            ' Plain string comparison of the first four characters: "0703" and "1201" are at or
            ' above "0611" and need a signing date, while "0512" falls to the Else branch, where a
            ' signing date is forbidden. This runs only after the format check has passed.
            If Me.tbN_PS.Text.Trim.Substring(0, 4) >= "0611" Then

                If Me.tbD_PS.Text.Trim.Length = 0 Then
                    If VB.Mid(Me.tbN_PS.Text.Trim, 1, 1) = "#" Then

                    Else
                        Beep()
                        MsgBox("Отсутствует дата подписания ПС.", MsgBoxStyle.Exclamation, Me.Text)
                        Me.tbD_PS.Focus()
                        Exit Function
                    End If
                Else

                    ' Signing date range for the newer numbers: not before the lower bound here
                    ' and not after today.
                    If Common.FormatDateForEqual(Me.tbD_PS.Text.Trim) < Common.FormatDateForEqual("01.11.2006") Then
                        Beep()
                        MsgBox("Дата подписания ПС должна быть не ранее 01 ноября 2006 г.", MsgBoxStyle.Exclamation, Me.Text)
                        Me.tbD_PS.Focus()
                        Exit Function
                    End If

                    ' Today is formatted as dd.MM.yyyy text so it goes through the same
                    ' FormatDateForEqual conversion as the typed dates.
                    If Common.FormatDateForEqual(Me.tbD_PS.Text.Trim) > Common.FormatDateForEqual(VB.Format(Date.Now, "dd.MM.yyyy")) Then
                        Beep()
                        MsgBox("Дата подписания ПС должна быть не позже текущей даты.", MsgBoxStyle.Exclamation, Me.Text)
                        Me.tbD_PS.Focus()
                        Exit Function
                    End If


                    'Dec2005 Проверяем дату подписания ПС по номеру выданного ПС
                    If Not (Me.tbD_PS.Text.Trim.Substring(3, 2) = Me.tbN_PS.Text.Trim.Substring(2, 2)) Or _
                       Not (Me.tbD_PS.Text.Trim.Substring(8, 2) = Me.tbN_PS.Text.Trim.Substring(0, 2)) Then
                        ' The offsets assume dd.MM.yyyy. Characters 3-4 of the date (the month)
                        ' must equal characters 2-3 of the number, and characters 8-9 (the year's
                        ' last two digits) must equal characters 0-1. For number "0703..." the
                        ' date "15.03.2007" passes, while "15.04.2007" fails on the month.
                        Beep()
                        MsgBox("Дата подписания ПС должна соответствовать дате в номере ПС.", MsgBoxStyle.Exclamation, Me.Text)
                        Me.tbD_PS.Focus()
                        Exit Function
                    End If

                End If

            Else 'Условие "0611" - Me.tbN_PS.Text.Trim.Substring(0, 4) >= "0611"

                ' Numbers below "0611" must leave the signing date empty.
                If Me.tbD_PS.Text.Trim.Length > 0 Then
                    Beep()
                    MsgBox("По ПС, оформленным до 01.11.2006, дата подписания ПС не заполняется.", MsgBoxStyle.Exclamation, Me.Text)
                    Me.tbD_PS.Focus()
                    Exit Function

                End If

            End If 'Условие "0611" - Me.tbN_PS.Text.Trim.Substring(0, 4) >= "0611"

        End If 'Not ChbPriz_Project.Checked Then

        ' Zero in either saved contract key means no contract has been picked. A contract is
        ' required before any other contract field is looked at.
        If Me.DOG_ID_Saved = 0 Or Me.DOG_NPP_Saved = 0 Then
            Beep()
            MsgBox("Не выбран Контракт.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Contract.SelectedTab = Me.TabContractRekvizit
            Me.btnFindDOGOVOR.Focus()

        ElseIf Me.tbD_END.Text.Trim.Length = 0 Then
            ' From here each ElseIf runs only when every earlier one was false, so the order of
            ' these branches decides which single problem the user sees.
            Beep()
            MsgBox("Отсутствует Дата завершения исполнения обязательств по контракту.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Contract.SelectedTab = Me.TabContractRekvizit
            Me.tbD_END.Focus()

        ElseIf Me.cmbListInPartner.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Иностранный контрагент.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Contract.SelectedTab = Me.TabIn_PartnerRekvizit
            Me.cmbListInPartner.Focus()

        ElseIf Me.tbN_KONTR.Text.Trim.Length = 0 Then

            Beep()
            MsgBox("Отсутствует номер Контракта.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Contract.SelectedTab = Me.TabContractRekvizit
            Me.tbN_KONTR.Focus()

        ElseIf Me.tbD_KONTR.Text.Trim.Length = 0 Then

            Beep()
            MsgBox("Некорректное значение даты.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Contract.SelectedTab = Me.TabContractRekvizit
            Me.tbD_KONTR.Focus()

        ElseIf Common.FormatDateForEqual(Me.tbD_KONTR.Text.Trim) > Common.FormatDateForEqual(VB.Format(Date.Now, "dd.MM.yyyy")) Then
            ' The contract date may be today but not later.
            Beep()
            MsgBox("Дата контракта должна быть не больше текущей даты.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Contract.SelectedTab = Me.TabContractRekvizit
            Me.tbD_KONTR.Focus()

        ElseIf Me.cmbKVALK.Text.Trim.Length = 0 Then

            Beep()
            MsgBox("Отсутствует код валюты цены.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Contract.SelectedTab = Me.TabContractRekvizit
            Me.cmbKVALK.Focus()

        ElseIf Me.tbNameValw.Text.Trim.Length = 0 Then


            Beep()
            MsgBox("Код валюты отсутствует в справочнике.", MsgBoxStyle.Exclamation, Me.Text)

            Dim l_count As Integer
            l_count = Me.cmbKVALK.Items.Count
            MsgBox(l_count.ToString)

            Me.TabPS_Contract.SelectedTab = Me.TabContractRekvizit
            Me.cmbKVALK.Focus()

        ElseIf Me.tbSUMK.Text.Trim.Length = 0 Then

            Beep()
            ' An empty amount is rejected but a typed 0 passes here, as the message tells the user
            ' to enter 0 when the amount is unknown.
            MsgBox("Отсутствует сумма контракта. При невозможности определения суммы контракта, проставляется 0.", MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Contract.SelectedTab = Me.TabContractRekvizit
            Me.tbSUMK.Focus()

        Else
            ' With Option Strict Off the Length is used as a Boolean, so any non-empty text enters
            ' the block and an empty box skips the check entirely.
            If Me.tbR3_G7.Text.Trim.Length Then
                Try
                    ' The implicit conversion throws on text that is not a number. The Catch then
                    ' shows the same warning and returns False.
                    n = Me.tbR3_G7.Text
                    ' Zero and negative amounts are rejected: "0" and "-10" fail and "12.5"
                    ' passes, unlike tbSUMK above, where 0 is allowed.
                    If n <= 0 Then
                        Beep()
                        MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation, Me.Text)
                        Me.TabPS_Contract.SelectedTab = Me.TabContractRekvizit
                        Me.tbR3_G7.Focus()
                        Exit Function
                    End If

                Catch ex As Exception
                    Beep()
                    MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation, Me.Text)
                    Me.TabPS_Contract.SelectedTab = Me.TabContractRekvizit
                    Me.tbR3_G7.Focus()
                    Exit Function

                End Try
            End If

            'Дополнительная информация
            If Me.tbN_PS_DR.Text.Trim.Length > 0 Then

                ' The number in tbN_PS_DR is optional, but when given it must pass the same
                ' VK.Check_Format_PS rule as the main number, this time as one string.
                If Not VK.Check_Format_PS(Me.tbN_PS_DR.Text.Trim, mstr) Then
                    Beep()
                    MsgBox(mstr, MsgBoxStyle.Exclamation, Me.Text)
                    Me.TabPS_Contract.SelectedTab = Me.TabDopInformation
                    Me.tbN_PS_DR.Focus()
                    Exit Function
                End If

            End If

            If Not ChbPriz_Project.Checked Then

                ' Re-issuance number and date must come as a pair. This is checked only for
                ' non-project records whose number does not start with "#".
                If Not VB.Mid(Me.tbN_PS.Text.Trim, 1, 1) = "#" Then

                    If (Len(Me.tbN_PS_MOD.Text.Trim) > 0 AndAlso _
                        Len(Me.tbD_PS_MOD.Text.Trim) = 0) Then
                        Beep()
                        MsgBox("Отсутствует дата переоформления ПС", MsgBoxStyle.Exclamation, Me.Text)
                        Me.TabPS_Contract.SelectedTab = Me.TabDopInformation
                        Me.tbD_PS_MOD.Focus()
                        Exit Function
                    ElseIf _
                       (Len(Me.tbD_PS_MOD.Text.Trim) > 0 AndAlso _
                        Len(Me.tbN_PS_MOD.Text.Trim) = 0) Then
                        Beep()
                        MsgBox("Отсутствует номер переоформления ПС", MsgBoxStyle.Exclamation, Me.Text)
                        Me.TabPS_Contract.SelectedTab = Me.TabDopInformation
                        Me.tbN_PS_MOD.Focus()
                        Exit Function
                    End If

                End If

            End If


            'Подписи
            If (Me.tbDOLUpolnomB.Text.Trim.Length = 0 And Me.cmbFIOUpolnomB.Text.Trim.Length > 0) Then
                ' The bank signer's position and name must both be filled or both be empty; the
                ' next branch covers the reverse case.
                Beep()
                MsgBox("Отсутствует должность Уполномоченного лица банка.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabPodpisi
                Me.tbDOLUpolnomB.Focus()
            ElseIf (Me.tbDOLUpolnomB.Text.Trim.Length > 0 And Me.cmbFIOUpolnomB.Text.Trim.Length = 0) Then
                Beep()
                MsgBox("Отсутствует Ф.И.О. Уполномоченного лица банка.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabPodpisi
                Me.cmbFIOUpolnomB.Focus()

            ElseIf Me.tbDatePodpisiB.Text.Trim.Length > 0 AndAlso Common.FormatDateForEqual(Me.tbDatePodpisiB.Text.Trim) < Common.FormatDateForEqual(Me.tbD_PS.Text.Trim) Then

                ' A bank signature date earlier than the PS date is rejected. An empty signature
                ' date skips this check and the next one through AndAlso.
                Beep()
                MsgBox("Дата подписи уполномоченным лицом от Банка не должна быть ранее даты подписания ПС.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabPodpisi
                Me.tbDatePodpisiB.Focus()

            ElseIf Me.tbDatePodpisiB.Text.Trim.Length > 0 AndAlso Common.FormatDateForEqual(Me.tbDatePodpisiB.Text.Trim) > Common.FormatDateForEqual(VB.Format(Date.Now, "dd.MM.yyyy")) Then

                Beep()
                MsgBox("Дата подписи уполномоченным лицом от Банка не должна быть позже текущей даты.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabPodpisi
                Me.tbDatePodpisiB.Focus()

            ElseIf Me.tbDatePodpisiR1.Text.Trim.Length > 0 AndAlso Common.FormatDateForEqual(Me.tbDatePodpisiR1.Text.Trim) > Common.FormatDateForEqual(VB.Format(Date.Now, "dd.MM.yyyy")) Then

                ' Participant signature dates R1 and R2 have only the not-after-today bound, with
                ' no comparison to the PS date.
                Beep()
                MsgBox("Дата подписи уполномоченным лицом от Участника ВЭД не должна быть позже текущей даты.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabPodpisi
                Me.tbDatePodpisiR1.Focus()

            ElseIf Me.tbDatePodpisiR2.Text.Trim.Length > 0 AndAlso Common.FormatDateForEqual(Me.tbDatePodpisiR2.Text.Trim) > Common.FormatDateForEqual(VB.Format(Date.Now, "dd.MM.yyyy")) Then

                Beep()
                MsgBox("Дата подписи уполномоченным лицом от Участника ВЭД не должна быть позже текущей даты.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabPodpisi
                Me.tbDatePodpisiR2.Focus()
            ElseIf (Me.tbDOLUpolnomB.Text.Trim.Length = 0 And Me.cmbFIOUpolnomB.Text.Trim.Length > 0) Then
                Beep()
                MsgBox("Отсутствует должность уполномоченного лица Банка.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabPodpisi
                Me.tbDOLUpolnomB.Focus()
            ElseIf (Me.tbDOLUpolnomB.Text.Trim.Length > 0 And Me.cmbFIOUpolnomB.Text.Trim.Length = 0) Then
                Beep()
                MsgBox("Отсутствует Ф.И.О. уполномоченного лица Банка.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabPodpisi
                Me.cmbFIOUpolnomB.Focus()
            ElseIf (Me.cmbFIOUpolnomR1.Text.Trim.Length = 0 And Me.tbDOLUpolnomR1.Text.Trim.Length > 0) Then
                ' For the participant signers, only a position without a name is rejected; a name
                ' without a position passes.
                Beep()
                MsgBox("Отсутствует Ф.И.О. уполномоченного лица Участника ВЭД с правом первой подписи.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabPodpisi
                Me.cmbFIOUpolnomR1.Focus()
            ElseIf (Me.tbDOLUpolnomR2.Text.Trim.Length > 0 And Me.cmbFIOUpolnomR2.Text.Trim.Length = 0) Then
                Beep()
                MsgBox("Отсутствует Ф.И.О. уполномоченного лица Участника ВЭД с правом второй подписи.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabPodpisi
                Me.cmbFIOUpolnomR2.Focus()
            ElseIf Me.tbD_PS_MOD.Text.Trim.Length AndAlso Common.FormatDateForEqual(Me.tbD_PS_MOD.Text.Trim) > Common.FormatDateForEqual(VB.Format(Date.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата должна быть не больше текущей даты.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabDopInformation
                Me.tbD_PS_MOD.Focus()
            ElseIf Me.tbD_CLOSE.Text.Trim.Length AndAlso Common.FormatDateForEqual(Me.tbD_CLOSE.Text.Trim) > Common.FormatDateForEqual(VB.Format(Date.Now, "dd.MM.yyyy")) Then
                ' Closing date limits run in this order: not after today, then earlier than the
                ' cutoff string, then paired with a basis in cmbO_CLOSE.
                Beep()
                MsgBox("Дата должна быть не больше текущей даты.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabInfClosePs
                Me.tbD_CLOSE.Focus()
            ElseIf Me.tbD_CLOSE.Text.Trim.Length AndAlso Common.FormatDateForEqual(Me.tbD_CLOSE.Text.Trim) >= Common.FormatDateForEqual("01.10.2012") Then
                Beep()
                MsgBox("Дата закрытия ПС превышает дату вступления в силу 138-И. Перед закрытием ПС необходимо переоформить по форме 138-И.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabInfClosePs
                Me.tbD_CLOSE.Focus()
            ElseIf (Me.tbD_CLOSE.Text.Trim.Length <> 0 And Me.cmbO_CLOSE.Text.Trim.Length = 0) Then
                Beep()
                ' Closing date and closing basis must be filled together or both left empty,
                ' checked in both directions.
                MsgBox("Должно быть заполнено Основание закрытия Паспорта сделки.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabInfClosePs
                Me.cmbO_CLOSE.Focus()
            ElseIf (Me.tbD_CLOSE.Text.Trim.Length = 0 And Me.cmbO_CLOSE.Text.Trim.Length <> 0) Then
                Beep()
                MsgBox("Должна быть заполнена Дата закрытия Паспорта сделки.", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabInfClosePs
                Me.tbD_CLOSE.Focus()
            ElseIf Me.tbD_CLOSE.Text.Trim.Length > 0 AndAlso
                    Me.cmbO_CLOSE.Text.Trim.ToUpper.IndexOf("2557-У") >= 0 AndAlso
                    Common.FormatDateForEqual(Me.tbD_CLOSE.Text) < Common.FormatDateForEqual("27.02.2011") Then
                'если закрыто на основании 2557-У, то дата не может быть раньше 27.02.2011
                Beep()
                ' The basis matches when its upper-cased text contains "2557-У" anywhere, so
                ' surrounding words and letter case do not matter.
                MsgBox("Дата закрытия ПС на основании Указания Банка России № 2557-У должна быть не меньше 27.02.2011", MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabInfClosePs
                Me.tbD_CLOSE.Focus()

            Else

                ' Field 6.2 accepts the listed literal codes in any letter case, since the text is
                ' upper-cased, or a whole number above zero. "30" passes, while "0", "-5" and
                ' "abc" fail, the last through the exception Convert.ToInt32 throws.
                If Me.cmbF1_R62_SROK.Text.Trim.Length > 0 Then
                    Select Case Me.cmbF1_R62_SROK.Text.Trim.ToUpper
                        Case "НДАН", "СВТР", "0000"

                        Case Else
                            Try
                                If Convert.ToInt32(Me.cmbF1_R62_SROK.Text.Trim) <= 0 Then
                                    Beep()
                                    MsgBox("Некорректное значение.", MsgBoxStyle.Exclamation, Me.Text)
                                    Me.TabPS_Contract.SelectedTab = Me.TabSpecInfo
                                    Me.cmbF1_R62_SROK.Focus()
                                    Exit Function
                                End If
                            Catch ex As Exception
                                Beep()
                                MsgBox("Некорректное значение.", MsgBoxStyle.Exclamation, Me.Text)
                                Me.TabPS_Contract.SelectedTab = Me.TabSpecInfo
                                Me.cmbF1_R62_SROK.Focus()
                                Exit Function
                            End Try
                    End Select
                End If

                ' The list 2 date, when given, must lie between the lower bound and today and must
                ' not precede the PS date. The PS date comparison is skipped when tbD_PS is empty.
                If Me.tbF1_R63_D_LIST2.Text.Trim.Length > 0 Then

                    If Common.FormatDateForEqual(Me.tbF1_R63_D_LIST2.Text.Trim) < Common.FormatDateForEqual("01.11.2006") Then
                        Beep()
                        MsgBox("Дата оформления листа 2 должна быть не ранее 01 ноября 2006 г.", MsgBoxStyle.Exclamation, Me.Text)
                        Me.TabPS_Contract.SelectedTab = Me.TabSpecInfo
                        Me.tbF1_R63_D_LIST2.Focus()
                        Exit Function
                    End If

                    If Common.FormatDateForEqual(Me.tbF1_R63_D_LIST2.Text.Trim) > Common.FormatDateForEqual(VB.Format(Date.Now, "dd.MM.yyyy")) Then
                        Beep()
                        MsgBox("Дата оформления листа 2 должна быть не позже текущей даты.", MsgBoxStyle.Exclamation, Me.Text)
                        Me.TabPS_Contract.SelectedTab = Me.TabSpecInfo
                        Me.tbF1_R63_D_LIST2.Focus()
                        Exit Function
                    End If

                    If Me.tbD_PS.Text.Trim.Length > 0 AndAlso Common.FormatDateForEqual(Me.tbF1_R63_D_LIST2.Text.Trim) < Common.FormatDateForEqual(Me.tbD_PS.Text.Trim) Then
                        Beep()
                        MsgBox("Дата оформления листа 2 должна быть не ранее даты подписания ПС.", MsgBoxStyle.Exclamation, Me.Text)
                        Me.TabPS_Contract.SelectedTab = Me.TabSpecInfo
                        Me.tbF1_R63_D_LIST2.Focus()
                        Exit Function
                    End If

                End If

                ' Section 6 fields are all or nothing: once any of 6.1, 6.2 or 6.3 is filled, the
                ' first empty one is reported, in that order.
                If Me.tbF1_R61_USL.Text.Trim.Length > 0 Or Me.cmbF1_R62_SROK.Text.Trim.Length > 0 Or Me.tbF1_R63_D_LIST2.Text.Trim.Length > 0 Then

                    If Me.tbF1_R61_USL.Text.Trim.Length = 0 Then
                        Beep()
                        MsgBox("Не заполнено поле 6.1. Условия о сроках и порядке расчетов по контракту.", MsgBoxStyle.Exclamation, Me.Text)
                        Me.TabPS_Contract.SelectedTab = Me.TabSpecInfo
                        Me.tbF1_R61_USL.Focus()
                        Exit Function

                    ElseIf Me.cmbF1_R62_SROK.Text.Trim.Length = 0 Then
                        Beep()
                        MsgBox("Не заполнено поле 6.2. Срок от даты выпуска (условного выпуска) товаров таможенными органами при экспорте товаров до даты зачисления денежных средств от нерезидента на банковский счет резидента (отсрочка платежа), срок от даты оплаты резидентом ввозимых на таможенную территорию Российской Федерации товаров до даты ввоза товаров на таможенную территорию Российской Федерации при импорте товаров (предварительная оплата).", MsgBoxStyle.Exclamation, Me.Text)
                        Me.TabPS_Contract.SelectedTab = Me.TabSpecInfo
                        Me.cmbF1_R62_SROK.Focus()
                        Exit Function

                    ElseIf Me.tbF1_R63_D_LIST2.Text.Trim.Length = 0 Then
                        Beep()
                        MsgBox("Не заполнено поле 6.3. Дата оформления листа 2.", MsgBoxStyle.Exclamation, Me.Text)
                        Me.TabPS_Contract.SelectedTab = Me.TabSpecInfo
                        Me.tbF1_R63_D_LIST2.Focus()
                        Exit Function

                    End If
                End If

                If Me.tbN_PS_OLD.Text.Trim.Length > 0 Then

                    'Апр2008
                    LenNomerPS_OLD = Me.tbN_PS_OLD.Text.Trim.Length

                    ' An old-style number, when given, must be exactly 25 characters after
                    ' trimming; its content is not otherwise checked here.
                    If LenNomerPS_OLD <> 25 Then

                        Beep()
                        MsgBox("Некорректный формат номера Паспорта сделки, оформленного до 18 июня 2004 года.", MsgBoxStyle.Exclamation, Me.Text)
                        Me.TabPS_Contract.SelectedTab = Me.TabDopInformation
                        Me.tbN_PS_OLD.Focus()
                        Exit Function

                    End If

                End If

                ' Reached only after every earlier check has passed.
                B = True

            End If

        End If

        Return B

    End Function
End Class
End Namespace
