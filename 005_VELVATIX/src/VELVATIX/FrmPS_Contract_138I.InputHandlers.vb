' Drives keyboard navigation, input filtering and lookups on a multi-tab contract form. Enter in
' most fields moves focus along a fixed chain, switching tab pages where the chain crosses them.
' The same Enter is swallowed in KeyPress so the key does nothing else. Date, sum and number boxes
' are filtered on every text change and reformatted when focus leaves. Several combo boxes use
' their SelectedIndex directly as a row index into DS_UpolnomRID, DS_VID_USLUG or DS_Banks, so
' each combo's items must stay in the same order as its table's rows. Bank selection and the
' add-bank dialog feed the signature tab and, in add mode (Priz_ADD), the registration-number
' fields.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports Microsoft.Win32.Registry


Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter in the last signature date jumps to the resident requisites tab and its bank combo.
    ''' The tab is selected before Focus because a control on a hidden tab page cannot take focus.
    ''' </summary>
    Private Sub tbDatePodpisiR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDatePodpisiR2.KeyDown
        If e.KeyCode = Keys.Enter Then
            TabPS_Contract.SelectedTab = TabResidentRekvizit
            cmbBanks.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the permit end date moves to the checkbox that follows it, not along tab order.
    ''' This box also has date filtering and formatting handlers further down.
    ''' </summary>
    Private Sub tbDEND_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_END_RAZR.KeyDown
        If e.KeyCode = Keys.Enter Then
            chkF1_VBK_R7_2_1_PRIZ.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Collapses any selection present when focus arrives, so the next typed character is inserted
    ''' rather than replacing the whole field. The other GotFocus handlers in this class do the same
    ''' for their own boxes.
    ''' </summary>
    Private Sub tbD_END_RAZR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END_RAZR.GotFocus
        tbD_END_RAZR.SelectionLength = 0
    End Sub

    Private Sub tbN_PS_DR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS_DR.LostFocus
    End Sub

    Private Sub tbDOLUpolnomB_GotFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDOLUpolnomB.GotFocus
        tbDOLUpolnomB.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter in the bank signatory's position moves focus to the bank signatory name combo.
    ''' </summary>
    Private Sub tbDOLUpolnomB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomB.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbFIOUpolnomB.Focus()
        End If
    End Sub

    Private Sub tbDOLUpolnomR1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDOLUpolnomR1.GotFocus
        tbDOLUpolnomR1.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter in the first resident signatory's position moves focus to that signatory's name combo.
    ''' </summary>
    Private Sub tbDOLUpolnomR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomR1.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbFIOUpolnomR1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Start of a short Enter chain: this field, then two checkboxes, then the service-type combo.
    ''' </summary>
    Private Sub tbF1_R3_G8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF1_R3_G8.KeyDown
        If e.KeyCode = Keys.Enter Then
            chkF1_R3_G9.Focus()
        End If
    End Sub

    Private Sub chkF1_R3_G9_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkF1_R3_G9.KeyDown
        If e.KeyCode = Keys.Enter Then
            chkF1_R3_G10.Focus()
        End If
    End Sub

    Private Sub chkF1_R3_G10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkF1_R3_G10.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbVID_USLUG.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Resolves the typed currency code to a name for the read-only name box once validation
    ''' succeeds. The code is trimmed before the lookup.
    ''' </summary>
    Private Sub cmbKVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.Validated
        Dim nRet As Integer
        Dim sRez As String
        ' VALW_GetName fills sRez through its second argument. A return of 0 is read as "found";
        ' any other value leaves the name box empty, so an unknown or empty code never shows a
        ' stale name.
        nRet = VALW_GetName(Trim(cmbKVALK.Text), sRez)

        If nRet = 0 Then
            tbNameValw.Text = sRez
        Else
            tbNameValw.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected signatory's position into the position box. The combo index is used
    ''' directly as the row index in table 0 of DS_UpolnomRID.
    ''' </summary>
    Private Sub cmbFIOUpolnomR2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomR2.SelectedIndexChanged
        Dim nID As Integer
        nID = cmbFIOUpolnomR2.SelectedIndex
        ' SelectedIndex is -1 when nothing is selected. In that case the position box is left as
        ' it was rather than cleared.
        If nID >= 0 Then
            ' DOL is checked for DBNull first because the value goes through Trim into Text. A
            ' null position therefore shows as an empty box.
            If IsDBNull(DS_UpolnomRID.Tables(0).Rows(nID).Item("DOL")) Then
                tbDOLUpolnomR2.Text = ""
            Else
                tbDOLUpolnomR2.Text = Trim(DS_UpolnomRID.Tables(0).Rows(nID).Item("DOL"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swallows the carriage-return character at form level. The form receives KeyPress only when
    ''' its KeyPreview property is enabled.
    ''' </summary>
    Private Sub FrmPS_Contract_138I_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
          If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
End Sub

    ''' <summary>
    ''' Each date box is filtered on every text change and reformatted when it loses focus. The same
    ''' pair of calls repeats for the date boxes that follow.
    ''' </summary>
    Private Sub tbD_KONTR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.TextChanged
        FiltrInputDate(tbD_KONTR)
    End Sub

    Private Sub tbD_KONTR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.LostFocus
        FormatInputDate(tbD_KONTR)
    End Sub

    Private Sub tbD_END_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END.TextChanged
        FiltrInputDate(tbD_END)
    End Sub

    Private Sub tbD_END_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END.LostFocus
        FormatInputDate(tbD_END)
    End Sub

    Private Sub tbD_RAZR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_RAZR.TextChanged
        FiltrInputDate(tbD_RAZR)
    End Sub

    Private Sub tbD_RAZR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_RAZR.LostFocus
        FormatInputDate(tbD_RAZR)
    End Sub

    Private Sub tbD_PS_MOD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS_MOD.TextChanged
        FiltrInputDate(tbD_PS_MOD)
    End Sub

    Private Sub tbD_PS_MOD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS_MOD.LostFocus
        FormatInputDate(tbD_PS_MOD)
    End Sub

    Private Sub tbD_CLOSE_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE.TextChanged
        FiltrInputDate(tbD_CLOSE)
    End Sub

    Private Sub tbD_CLOSE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE.LostFocus
        FormatInputDate(tbD_CLOSE)
    End Sub

    Private Sub tbDatePodpisiB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiB.TextChanged
        FiltrInputDate(tbDatePodpisiB)
    End Sub

    Private Sub tbDatePodpisiB_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiB.LostFocus
        FormatInputDate(tbDatePodpisiB)
    End Sub

    Private Sub tbDatePodpisiR1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR1.TextChanged
        FiltrInputDate(tbDatePodpisiR1)
    End Sub

    Private Sub tbDatePodpisiR1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR1.LostFocus
        FormatInputDate(tbDatePodpisiR1)
    End Sub

    Private Sub tbDatePodpisiR2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR2.TextChanged
        FiltrInputDate(tbDatePodpisiR2)
    End Sub

    Private Sub tbDatePodpisiR2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR2.LostFocus
        FormatInputDate(tbDatePodpisiR2)
    End Sub

    Private Sub tbD_END_RAZR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END_RAZR.TextChanged
        FiltrInputDate(tbD_END_RAZR)
    End Sub

    Private Sub tbD_END_RAZR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END_RAZR.LostFocus
        FormatInputDate(tbD_END_RAZR)
    End Sub

    ''' <summary>
    ''' Marking Chr(13) as handled stops the combo from acting on Enter a second time. The focus
    ''' move for Enter, where there is one, happens in KeyDown, which fires before KeyPress.
    ''' </summary>
    Private Sub cmbKodContract_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKodContract.KeyPress
          If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbListInPartner_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbListInPartner.KeyPress
          If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbKVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKVALK.KeyPress
          If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbFIOUpolnomB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbFIOUpolnomB.KeyPress
          If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbFIOUpolnomR1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbFIOUpolnomR1.KeyPress
          If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbFIOUpolnomR2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbFIOUpolnomR2.KeyPress
          If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Sum boxes follow the same pattern as the date boxes, using the sum filter on each change and
    ''' the sum formatter when focus leaves.
    ''' </summary>
    Private Sub tbSUMK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged
        FiltrInputSum(tbSUMK)
    End Sub

    Private Sub tbSUMK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus
        FormatInputSum(tbSUMK)
    End Sub

    Private Sub tbR3_G7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbR3_G7.TextChanged
        FiltrInputSum(tbR3_G7)
    End Sub

    Private Sub tbR3_G7_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbR3_G7.LostFocus
        FormatInputSum(tbR3_G7)
    End Sub

    Private Sub tbSUM_RAZR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_RAZR.TextChanged
        FiltrInputSum(tbSUM_RAZR)
    End Sub

    Private Sub tbSUM_RAZR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_RAZR.LostFocus
        FormatInputSum(tbSUM_RAZR)
    End Sub

    ''' <summary>
    ''' The modification number box is only filtered for digits and has no LostFocus formatting.
    ''' </summary>
    Private Sub tbN_PS_MOD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS_MOD.TextChanged
        FiltrInputNumber(tbN_PS_MOD)
    End Sub

    Private Sub tbPRIM_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPRIM.GotFocus
        tbPRIM.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter in the note field ends the contract chain and jumps to the resident requisites tab,
    ''' focusing the resident name.
    ''' </summary>
    Private Sub tbPRIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPRIM.KeyDown
        If e.KeyCode = Keys.Enter Then
            TabPS_Contract.SelectedTab = TabResidentRekvizit
            tbNameR.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Keeps the currency code list and the currency name list on the same position by copying
    ''' indexes, not values. Both lists must therefore hold their items in the same order. The echo
    ''' from the name list's handler assigns back the index this list already has.
    ''' </summary>
    Private Sub cmbVALK4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK4.SelectedIndexChanged
        cmbNameVALK4.SelectedIndex = cmbVALK4.SelectedIndex

    End Sub

    ''' <summary>
    ''' Enter on either currency list moves focus to the permit number box.
    ''' </summary>
    Private Sub cmbVALK4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK4.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbN_RAZR.Focus()
        End If
    End Sub

    Private Sub cmbVALK4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALK4.KeyPress
          If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbVALK4_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK4.Validated
        ' Len returns an Integer that serves as the condition here, so any non-blank text after
        ' trimming counts as true.
        If Len(cmbVALK4.Text.Trim) Then

            ' Сообщение об ошибке
            cmbVALK4.SelectedIndex = cmbVALK4.FindStringExact(cmbVALK4.Text.Trim)
            ' FindStringExact returns -1 when no item matches the trimmed text, and that -1 is
            ' written into SelectedIndex just above. For example, if "840" is an item, typing
            ' "840" selects it, while "84" gives -1, shows the message and returns focus so the
            ' user can correct it.
            If (cmbVALK4.SelectedIndex < 0) Then
                MsgError("Код валюты отсутствует в списке.", "Сообщение")
                cmbVALK4.Focus()
                cmbNameVALK4.SelectedIndex = -1
            End If

        Else
            ' A blank code clears the name list so no currency name stays displayed without a
            ' code.
            cmbNameVALK4.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Mirror of cmbVALK4_SelectedIndexChanged: choosing a name selects the code at the same
    ''' position.
    ''' </summary>
    Private Sub cmbNameVALK4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK4.SelectedIndexChanged
        cmbVALK4.SelectedIndex = cmbNameVALK4.SelectedIndex
    End Sub


    Private Sub cmbNameVALK4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALK4.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbN_RAZR.Focus()
        End If
    End Sub

    Private Sub cmbNameVALK4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALK4.KeyPress
          If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TabPS_Contract_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPS_Contract.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Enter in the passport date moves to the passport number box. The following handlers give
    ''' this date box the usual select, filter and format behavior.
    ''' </summary>
    Private Sub tbD_PS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PS.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbN_PS.Focus()
        End If
    End Sub

    Private Sub tbD_PS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS.GotFocus
        tbD_PS.SelectionLength = 0
    End Sub

    Private Sub tbD_PS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS.LostFocus
        FormatInputDate(tbD_PS)
    End Sub

    Private Sub tbD_PS_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS.TextChanged
        FiltrInputDate(tbD_PS)
    End Sub

    ''' <summary>
    ''' Enter on the service type continues to the currency transfer tab when it is enabled.
    ''' Otherwise it switches to the modification tab without setting focus on any control there.
    ''' </summary>
    Private Sub cmbVID_USLUG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVID_USLUG.KeyDown
        If e.KeyCode = Keys.Enter Then
            If TabPS_PEREVOD.Enabled Then
                TabPS_Contract.SelectedTab = TabPS_PEREVOD
                cmbVALK4.Focus()
            Else
                TabPS_Contract.SelectedTab = TabPS_MOD
            End If
        End If
    End Sub

    Private Sub cmbVID_USLUG_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVID_USLUG.KeyPress
          If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' LostFocus fires before Validated, so by the time validation runs, an exactly matching text
    ''' has already become a real selection.
    ''' </summary>
    Private Sub cmbVID_USLUG_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.LostFocus
        If Len(cmbVID_USLUG.Text.Trim) Then
            ' Typed text is resolved to the exactly matching item; non-matching text is kept for
            ' Validated to report.
            If cmbVID_USLUG.FindStringExact(cmbVID_USLUG.Text.Trim) >= 0 Then
                cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindStringExact(cmbVID_USLUG.Text.Trim)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs after focus has left the combo. The error path therefore has to bring back both the tab
    ''' and the focus.
    ''' </summary>
    Private Sub cmbVID_USLUG_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.Validated
        ' При вводе первой же цифры или смена позиции мышки - подставляется найденный вариант.
        If cmbVID_USLUG.Text.Trim.Length Then
            ' А также возможно ввод произвольных значений с клавиатуры. Поэтому проверяем правильность ввода.
            cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindStringExact(cmbVID_USLUG.Text.Trim)
            ' Сообщение об ошибке
            If cmbVID_USLUG.SelectedIndex < 0 Then
                ' The message is shown only after SelectedIndex has been set from the exact
                ' search, so free text that matches no item ends up with index -1.
                MsgError("Код вида работ, услуг, результатов интеллектуальной деятельности отсутствует в справочнике.", "Сообщение")
                ' The contract requisites tab is selected before Focus because the combo cannot
                ' take focus while its tab page is hidden.
                TabPS_Contract.SelectedTab = TabContractRekvizit
                cmbVID_USLUG.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the full service name as a tooltip, taking row SelectedIndex of DS_VID_USLUG table 0.
    ''' Like the other combo lookups, this relies on the combo items and the table rows being in the
    ''' same order.
    ''' </summary>
    Private Sub cmbVID_USLUG_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbVID_USLUG.MouseMove
        ' Отображаем всплывающий текст при позиционировании мышки
        If cmbVID_USLUG.SelectedIndex >= 0 Then
            TTKodUsl.SetToolTip(cmbVID_USLUG, DS_VID_USLUG.Tables(0).Rows(cmbVID_USLUG.SelectedIndex).Item("NAME_USLUG").ToString())
        End If
    End Sub

    ''' <summary>
    ''' Only an empty text clears the tooltip. Any other edit keeps the last tooltip until the mouse
    ''' moves over a valid selection again.
    ''' </summary>
    Private Sub cmbVID_USLUG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.TextChanged
        ' При смене ID убираем всплывающий текст
        If cmbVID_USLUG.Text.Trim.Length = 0 Then
            TTKodUsl.SetToolTip(cmbVID_USLUG, "")
        End If
    End Sub

    ''' <summary>
    ''' Checks the resident requisites in a fixed order: name, then INN, then OGRN. It stops at the
    ''' first failure, beeps, shows a message, and selects the resident tab and the offending box.
    ''' Each early Exit Function leaves the default return value False. Only a full pass reaches the
    ''' line that returns True. KPP and the address fields are not checked.
    ''' </summary>
    Private Function CheckResidentRekv() As Boolean

        ' Проверка наименование Участника ВЭД
        If tbNameR.Text.Trim.Length = 0 Then
            Call Beep()
            MsgBox("Отсутствует наименование Участника ВЭД.", MsgBoxStyle.Exclamation, Me.Text)
            TabPS_Contract.SelectedTab = TabResidentRekvizit
            tbNameR.Focus()
            Exit Function
        End If
        ' Проверка номер ИНН
        If tbINN.Text.Trim.Length = 0 Then
            Call Beep()
            MsgBox("Отсутствует Идентификационный номер налогоплательщика (ИНН).", MsgBoxStyle.Exclamation, Me.Text)
            TabPS_Contract.SelectedTab = TabResidentRekvizit
            tbINN.Focus()
            Exit Function
        ElseIf tbINN.Text.Trim.Length <> 0 And tbINN.Text.Trim.Length <> 10 And tbINN.Text.Trim.Length <> 12 Then
            Call Beep()
            MsgBox("Идентификационный номер налогоплательщика (ИНН) указан не полностью." & vbNewLine & _
                   "ИНН должен быть 10 или 12 символов.", MsgBoxStyle.Exclamation, Me.Text)
            TabPS_Contract.SelectedTab = TabResidentRekvizit
            tbINN.Focus()
            Exit Function
        End If

        ' Проверка ОГРН - 13 или 15 символов
        If tbOGRN.Text.Trim.Length <> 0 And tbOGRN.Text.Trim.Length <> 13 And tbOGRN.Text.Trim.Length <> 15 Then
            ' OGRN is optional: an empty value passes, and a non-empty one must be exactly 13 or
            ' 15 characters after trimming.
            Call Beep()
            MsgBox("ОГРН Участника ВЭД указан не полностью." & vbNewLine & _
                   "ОГРН Участника ВЭД должен быть 13 или 15 символов.", MsgBoxStyle.Exclamation, Me.Text)
            TabPS_Contract.SelectedTab = TabResidentRekvizit
            tbOGRN.Focus()
            Exit Function
        End If

        CheckResidentRekv = True
    End Function


    Private Sub tbNameR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNameR.GotFocus
        tbNameR.SelectionLength = 0
    End Sub
    Private Sub tbSub_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSub.GotFocus
        tbSub.SelectionLength = 0
    End Sub
    Private Sub tbRegion_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbRegion.GotFocus
        tbRegion.SelectionLength = 0
    End Sub
    Private Sub tbCity_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbCity.GotFocus
        tbCity.SelectionLength = 0
    End Sub
    Private Sub tbPunkt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPunkt.GotFocus
        tbPunkt.SelectionLength = 0
    End Sub
    Private Sub tbStreet_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbStreet.GotFocus
        tbStreet.SelectionLength = 0
    End Sub
    Private Sub tbHouse_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbHouse.GotFocus
        tbHouse.SelectionLength = 0
    End Sub
    Private Sub tbKorpus_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKorpus.GotFocus
        tbKorpus.SelectionLength = 0
    End Sub
    Private Sub tbOffice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbOffice.GotFocus
        tbOffice.SelectionLength = 0
    End Sub


    ' Применение Form Follows Function для рекв-ов Участник ВЭД
    Private Sub tbOGRN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbOGRN.GotFocus
        ' INN, OGRN and KPP are limited to digits on every change, so the length checks in
        ' CheckResidentRekv count digits only.
        tbOGRN.SelectionLength = 0
    End Sub
    Private Sub tbOGRN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbOGRN.TextChanged
        FiltrInputNumber(tbOGRN)
    End Sub
    Private Sub tbINN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbINN.GotFocus
        tbINN.SelectionLength = 0
    End Sub
    Private Sub tbINN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbINN.TextChanged
        FiltrInputNumber(tbINN)
    End Sub
    Private Sub tbKPP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKPP.GotFocus
        tbKPP.SelectionLength = 0
    End Sub
    Private Sub tbKPP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKPP.TextChanged
        FiltrInputNumber(tbKPP)
    End Sub


    ''' <summary>
    ''' Moves to the next control in tab order. The arguments are: forward, tab stops only, include
    ''' nested controls, wrap at the end. Setting Handled keeps the box from treating Enter as
    ''' input. The same body repeats for the address, OGRN and INN boxes.
    ''' </summary>
    Private Sub tbNameR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNameR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub tbSub_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSub.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub tbRegion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbRegion.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub tbCity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbCity.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub tbPunkt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPunkt.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub tbStreet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbStreet.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub tbHouse_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbHouse.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub tbKorpus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKorpus.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub tbOffice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbOffice.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub tbOGRN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbOGRN.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub tbINN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbINN.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' KPP ends the resident chain. Instead of following tab order, Enter jumps to the foreign
    ''' partner tab and its partner list.
    ''' </summary>
    Private Sub tbKPP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKPP.KeyDown
        If e.KeyCode = Keys.Enter Then
            TabPS_Contract.SelectedTab = TabIn_PartnerRekvizit
            cmbListInPartner.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Refills the resident requisites tab by calling FillTabResidentRekvizit with False.
    ''' </summary>
    Private Sub BtnRekvFromSprav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRekvFromSprav.Click
        ' БД - из Справочника
        FillTabResidentRekvizit(False)
    End Sub

    ''' <summary>
    ''' Signatures are filled before the registration number is updated. Both steps read the newly
    ''' selected bank, and the call also runs when the selection is cleared to -1.
    ''' </summary>
    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        ' Заполняем Вкладку ТАБ "ПОДПИСИ" данными выбранного банка
        FillTabPodpisi_FromBank()
        ' - изменяем № п/п Рег. № КСУЭ ББ в Доп. соглашении
        '   - номер Доп. соглашения
        ChangeRegNumB_In_N_PS()
    End Sub

    ''' <summary>
    ''' Acts only in add mode (Priz_ADD). Outside add mode, changing the bank leaves the
    ''' registration number and the issuing bank name untouched.
    ''' </summary>
    Private Sub ChangeRegNumB_In_N_PS()
        ' Автоматически изменяем номер ПС (Доп. соглашения), из-за возможного 
        ' изменения банка (Регистрационный номер КСУЭ ББ)
        If Priz_ADD Then
            If cmbBanks.SelectedIndex >= 0 Then
                ' REGNB must be at least 9 characters long. Characters 0–3 go to the first part
                ' and characters 5–8 to the second, and the character at position 4 is dropped.
                ' For example, a 9-character value "AAAAxBBBB" yields "AAAA" and "BBBB".
                tbRegN1.Text = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("REGNB").ToString().Substring(0, 4)
                tbRegN2.Text = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("REGNB").ToString().Substring(5, 4)
                tbNAMEB_OFORM.Text = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("NAMEB_F").ToString()
            Else
                ' With no bank selected, all three derived fields are cleared so they cannot keep
                ' the previous bank's data.
                tbRegN1.Text = ""
                tbRegN2.Text = ""
                tbNAMEB_OFORM.Text = ""
            End If
        End If
    End Sub

    Private Sub cmbFIOUpolnomB_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomB.GotFocus
        cmbFIOUpolnomB.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' The label turns blue while the draft checkbox is ticked and black otherwise.
    ''' </summary>
    Private Sub ChbPriz_Project_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChbPriz_Project.CheckedChanged
        ' Смена цвета в индикаторе проекта Согласия
        If ChbPriz_Project.Checked = True Then
            LblProjectPS.ForeColor = Color.Blue
        Else
            LblProjectPS.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Opens the bank dialog in add mode, then reloads the bank list and selects the bank the
    ''' dialog reports. The dialog returns its result through gLastAddedID.BANK_ID, which is reset
    ''' to 0 first so an id left from an earlier call is not mistaken for a new bank.
    ''' </summary>
    Private Sub btnAddBank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddBank.Click
        'Правка или добавление банка обслуживания.

        'Установка глобальной переменной, отвечающей за ход выполнения диалога
        gLastAddedID.BANK_ID = 0

        'Запуск диалога
        Dim frmBD As New FrmBankD
        'Режим "Добавление".
        FrmBankD.Priz_ADD = True
        ' The dialog is modal, so the code below runs only after it closes. Dispose releases the
        ' form once its result has been read from the global.
        frmBD.ShowDialog()
        frmBD.Dispose()

        'Когда диалог редактирования закроется
        If gLastAddedID.BANK_ID > 0 Then

            ' Обновление справочника и комбобокса.
            Dim i, k As Integer

            'Обновление справочника банков
            cmbBanks.Items.Clear()
            ' Read_Banks_DS returning 0 is treated as success. The selection is then cleared
            ' before searching for the new bank.
            If Read_Banks_DS(cmbBanks, DS_Banks) = 0 Then
                cmbBanks.SelectedIndex = -1
            End If

            'Спозиционируем запись, указывающую на вставленный банк
            k = 0
            ' Linear scan for the row whose BANK_ID equals the returned id, stopping at the first
            ' match. Selecting it raises cmbBanks_SelectedIndexChanged, which fills the signature
            ' tab and, in add mode, the registration fields. If no row matches, no new index is
            ' set.
            For i = k To DS_Banks.Tables(0).Rows.Count - 1
                If DS_Banks.Tables(0).Rows(i).Item("BANK_ID") = gLastAddedID.BANK_ID Then
                    cmbBanks.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Enter on the bank combo moves focus to the contract code combo.
    ''' </summary>
    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbKodContract.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter on the draft checkbox jumps to the resident tab and the resident name box, the same
    ''' target as Enter in the note field.
    ''' </summary>
    Private Sub ChbPriz_Project_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChbPriz_Project.KeyDown
        If e.KeyCode = Keys.Enter Then
            TabPS_Contract.SelectedTab = TabResidentRekvizit
            tbNameR.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Delegates to Clear_D_UnLoad.
    ''' </summary>
    Private Sub BtnClrD_UnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClrD_UnLoad.Click
        ' Очистка всех полей формы для "Выгрузки из Архива"
        Clear_D_UnLoad()
    End Sub

End Class
End Namespace
