' Handles the events of FrmPS_Credit. When one of four tabs is selected, it reloads that tab's
' currency lists and its grid. Each currency code combo is kept on the same index as its name
' combo. Pressing Enter moves focus along a fixed path between fields and tabs, and typed codes
' are checked against their lists. CheckResidentRekv stops at the first rule the resident fields
' break. Choosing a bank loads that bank's signatory list and, when Priz_ADD is True, copies parts
' of the bank's REGNB into tbRegN1 and tbRegN2. Combo indexes are used as row indexes into the
' DataSets behind them.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every tab change, including changes made in code by setting SelectedTab, such as
    ''' cmbVID_USLUG_KeyDown switching to TabRazreshenia. Only the newly selected tab's block runs.
    ''' Each block empties both currency combos before refilling them, so repeated visits do not
    ''' stack duplicate items. It then calls that tab's loader with 0.
    ''' </summary>
    Private Sub TabPS_Credit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPS_Credit.SelectedIndexChanged
        Dim IRes As Integer
        ' The tab is matched by its Name, trimmed and upper-cased on both sides, so the comparison
        ' ignores case. A disabled tab skips the reload even when it is selected.
        If TabPS_Credit.SelectedTab.Name.Trim.ToUpper = "TabRazreshenia".Trim.ToUpper And TabRazreshenia.Enabled = True Then
            cmbVALK4.Items.Clear()
            cmbNameVALK4.Items.Clear()
            ' Fills the code combo and the name combo together from RESIDENT_ID_Saved and
            ' ID_Saved. When the call returns 0, the selection and the typed text are cleared so
            ' that no currency appears chosen.
            IRes = VK.DogovorVALKRead(RESIDENT_ID_Saved, ID_Saved, 0, cmbVALK4, cmbNameVALK4)
            If IRes = 0 Then
                cmbVALK4.SelectedIndex = -1 : cmbVALK4.Text = ""
            End If
            Load_Razresh(0)
        End If
        ' Same steps as the TabRazreshenia block, using CmbVALK63 and cmbNameVALK63 and ending
        ' with Load_GRAF_PLAT.
        If TabPS_Credit.SelectedTab.Name.Trim.ToUpper = "TabGrafPayment".Trim.ToUpper And TabGrafPayment.Enabled = True Then
            CmbVALK63.Items.Clear()
            cmbNameVALK63.Items.Clear()
            IRes = VK.DogovorVALKRead(RESIDENT_ID_Saved, ID_Saved, 0, CmbVALK63, cmbNameVALK63)
            If IRes = 0 Then
                CmbVALK63.SelectedIndex = -1 : CmbVALK63.Text = ""
            End If
            Load_GRAF_PLAT(0)
        End If

        If TabPS_Credit.SelectedTab.Name.Trim.ToUpper = "TabGRAF_VOZVRAT".Trim.ToUpper And TabGRAF_VOZVRAT.Enabled = True Then
            cmbVALK64.Items.Clear()
            cmbNameVALK64.Items.Clear()
            IRes = VK.DogovorVALKRead(RESIDENT_ID_Saved, ID_Saved, 0, cmbVALK64, cmbNameVALK64)
            If IRes = 0 Then
                cmbVALK64.SelectedIndex = -1 : cmbVALK64.Text = ""
            End If
            Load_GRAF_VOZVR(0)
        End If
        If TabPS_Credit.SelectedTab.Name.Trim.ToUpper = "TabZAIM".Trim.ToUpper And TabZAIM.Enabled = True Then
            cmbVALK68.Items.Clear()
            cmbNameVALK68.Items.Clear()
            IRes = VK.DogovorVALKRead(RESIDENT_ID_Saved, ID_Saved, 0, cmbVALK68, cmbNameVALK68)
            If IRes = 0 Then
                cmbVALK68.SelectedIndex = -1 : cmbVALK68.Text = ""
            End If
            Load_ZAIM(0)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the index onto the name combo, and cmbNameVALK64_SelectedIndexChanged mirrors it
    ''' back. The loop ends because setting an index that is already current does not raise
    ''' SelectedIndexChanged again.
    ''' </summary>
    Private Sub cmbVALK64_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVALK64.SelectedIndexChanged
        cmbNameVALK64.SelectedIndex = cmbVALK64.SelectedIndex
    End Sub

    ''' <summary>
    ''' Enter (key code 13) moves focus to tbD_VOZV. The matching KeyPress handler swallows the
    ''' Enter character.
    ''' </summary>
    Private Sub cmbVALK64_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK64.KeyDown
        If e.KeyCode = 13 Then
            tbD_VOZV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Marks Enter as handled so the combo does not process the carriage return after KeyDown has
    ''' already moved focus.
    ''' </summary>
    Private Sub cmbVALK64_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALK64.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs after focus leaves the combo. Empty text clears the paired name combo. Otherwise the
    ''' trimmed text must match an item exactly.
    ''' </summary>
    Private Sub cmbVALK64_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK64.Validated
        If Len(cmbVALK64.Text.Trim) <> 0 Then
            ' FindStringExact returns -1 when nothing matches, which leaves SelectedIndex at -1
            ' and triggers the error branch. The search ignores case, so "usd" would select an
            ' item "USD".
            cmbVALK64.SelectedIndex = cmbVALK64.FindStringExact(cmbVALK64.Text.Trim)
            If cmbVALK64.SelectedIndex < 0 Then
                ' Shows the error message, returns focus to the code combo and clears the name
                ' combo so it does not keep showing the previous currency.
                MsgError("Код валюты отсутствует в списке.", "Сообщение")
                cmbVALK64.Focus()
                cmbNameVALK64.SelectedIndex = -1
            End If
        Else
            cmbNameVALK64.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' The other half of the two-way index sync: picking a currency by name also selects its code.
    ''' </summary>
    Private Sub cmbNameVALK64_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNameVALK64.SelectedIndexChanged
        cmbVALK64.SelectedIndex = cmbNameVALK64.SelectedIndex
    End Sub

    ''' <summary>
    ''' Enter here goes to tbSUMPZaim, not to tbD_VOZV as it does from the code combo.
    ''' </summary>
    Private Sub cmbNameVALK64_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALK64.KeyDown
        If e.KeyCode = 13 Then
            tbSUMPZaim.Focus()
        End If
    End Sub

    Private Sub cmbNameVALK64_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALK64.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same code and name synchronisation as the VALK64 pair, for the payment schedule tab.
    ''' </summary>
    Private Sub CmbVALK63_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbVALK63.SelectedIndexChanged
        cmbNameVALK63.SelectedIndex = CmbVALK63.SelectedIndex
    End Sub

    Private Sub CmbVALK63_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CmbVALK63.KeyDown
        If e.KeyCode = 13 Then
            tbD_PLAT.Focus()
        End If
    End Sub

    Private Sub CmbVALK63_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbVALK63.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same exact-match check as cmbVALK64_Validated. An unknown code keeps focus here and clears
    ''' the name combo.
    ''' </summary>
    Private Sub CmbVALK63_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbVALK63.Validated
        If Len(CmbVALK63.Text.Trim) <> 0 Then
            CmbVALK63.SelectedIndex = CmbVALK63.FindStringExact(CmbVALK63.Text.Trim)
            If CmbVALK63.SelectedIndex < 0 Then
                MsgError("Код валюты отсутствует в списке.", "Сообщение")
                CmbVALK63.Focus()
                cmbNameVALK63.SelectedIndex = -1
            End If
        Else
            cmbNameVALK63.SelectedIndex = -1
        End If
    End Sub
    Private Sub cmbNameVALK63_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNameVALK63.SelectedIndexChanged
        CmbVALK63.SelectedIndex = cmbNameVALK63.SelectedIndex
    End Sub

    Private Sub cmbNameVALK63_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALK63.KeyDown
        If e.KeyCode = 13 Then
            tbD_PLAT.Focus()
        End If
    End Sub

    Private Sub cmbNameVALK63_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALK63.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub tbPRIM_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPRIM.TextChanged
    End Sub

    ''' <summary>
    ''' Clears any selection on entry so that typing does not overwrite text that was selected
    ''' automatically. The other GotFocus handlers below follow the same pattern.
    ''' </summary>
    Private Sub tbPRIM_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPRIM.GotFocus
        tbPRIM.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter in tbPRIM switches to TabPaymentCredit before focusing tbF2_R61_G1. The field sits on
    ''' that tab, which must be selected first.
    ''' </summary>
    Private Sub tbPRIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPRIM.KeyDown
        If e.KeyCode = 13 Then
            TabPS_Credit.SelectedTab = TabPaymentCredit
            tbF2_R61_G1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Index sync for the permissions tab pair. Enter from either combo goes to tbN_RAZR.
    ''' </summary>
    Private Sub cmbVALK4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVALK4.SelectedIndexChanged
        cmbNameVALK4.SelectedIndex = cmbVALK4.SelectedIndex
    End Sub

    Private Sub cmbVALK4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK4.KeyDown
        If e.KeyCode = 13 Then
            tbN_RAZR.Focus()
        End If
    End Sub

    Private Sub cmbVALK4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALK4.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same exact-match validation as the other currency code combos.
    ''' </summary>
    Private Sub cmbVALK4_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK4.Validated
        If Len(cmbVALK4.Text.Trim) <> 0 Then
            cmbVALK4.SelectedIndex = cmbVALK4.FindStringExact(cmbVALK4.Text.Trim)
            If cmbVALK4.SelectedIndex < 0 Then
                MsgError("Код валюты отсутствует в списке.", "Сообщение")
                cmbVALK4.Focus()
                cmbNameVALK4.SelectedIndex = -1
            End If
        Else
            cmbNameVALK4.SelectedIndex = -1
        End If
    End Sub

    Private Sub cmbNameVALK4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNameVALK4.SelectedIndexChanged
        cmbVALK4.SelectedIndex = cmbNameVALK4.SelectedIndex
    End Sub

    Private Sub cmbNameVALK4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALK4.KeyDown
        If e.KeyCode = 13 Then
            tbN_RAZR.Focus()
        End If
    End Sub

    Private Sub cmbNameVALK4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALK4.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub tbD_PS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS.GotFocus
        Me.tbD_PS.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter moves on to tbN_PS. No KeyPress handler suppresses the Enter character here.
    ''' </summary>
    Private Sub tbD_PS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PS.KeyDown
        If e.KeyCode = 13 Then
            tbN_PS.Focus()
        End If
    End Sub

    ''' <summary>
    ''' FormatInputDate runs once, when the user leaves the field. FiltrInputDate in TextChanged
    ''' runs on every edit, including edits made in code.
    ''' </summary>
    Private Sub tbD_PS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS.LostFocus
        FormatInputDate(tbD_PS)
    End Sub

    Private Sub tbD_PS_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS.TextChanged
        FiltrInputDate(tbD_PS)
    End Sub

    ''' <summary>
    ''' Re-selects the current row on every repaint so the grid keeps the current row highlighted. A
    ''' value of -1 means there is no current row and nothing is selected.
    ''' </summary>
    Private Sub gridRAZRESH_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridRAZRESH.Paint
        If gridRAZRESH.CurrentRowIndex >= 0 Then
            gridRAZRESH.Select(gridRAZRESH.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Same row re-selection for the payment schedule grid. The two handlers below do the same for
    ''' the return schedule grid and the loan grid.
    ''' </summary>
    Private Sub gridGRAF_PLAT_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridGRAF_PLAT.Paint
        If gridGRAF_PLAT.CurrentRowIndex >= 0 Then
            gridGRAF_PLAT.Select(gridGRAF_PLAT.CurrentRowIndex)
        End If
    End Sub
    Private Sub gridGRAF_VOZVR_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridGRAF_VOZVR.Paint
        If gridGRAF_VOZVR.CurrentRowIndex >= 0 Then
            gridGRAF_VOZVR.Select(gridGRAF_VOZVR.CurrentRowIndex)
        End If
    End Sub
    Private Sub gridZAIM_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridZAIM.Paint
        If gridZAIM.CurrentRowIndex >= 0 Then
            gridZAIM.Select(gridZAIM.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Where Enter leads depends on btnTransh. When the button is disabled, focus goes to the
    ''' additional information tab. When it is enabled, focus goes to TabRazreshenia, and selecting
    ''' that tab also reloads its currency list and grid.
    ''' </summary>
    Private Sub cmbVID_USLUG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVID_USLUG.KeyDown
        If e.KeyCode = 13 Then
            If btnTransh.Enabled = False Then
                TabPS_Credit.SelectedTab = TabDopInformation
                tbN_PS_DR.Focus()
            Else
                TabPS_Credit.SelectedTab = TabRazreshenia
                tbN_RAZR.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swallows the Enter character so only the KeyDown navigation takes effect.
    ''' </summary>
    Private Sub cmbVID_USLUG_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVID_USLUG.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' On leaving, typed text is snapped to the exact list entry; unknown text is kept. Validated
    ''' then reports a code that is not in the list.
    ''' </summary>
    Private Sub cmbVID_USLUG_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.LostFocus
        If Len(cmbVID_USLUG.Text.Trim) <> 0 Then
            If cmbVID_USLUG.FindStringExact(cmbVID_USLUG.Text.Trim) >= 0 Then
                cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindStringExact(cmbVID_USLUG.Text.Trim)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Blank text is accepted without a message. Non-blank text must exactly match an item,
    ''' ignoring case.
    ''' </summary>
    Private Sub cmbVID_USLUG_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.Validated
        If (cmbVID_USLUG.Text.Trim.Length <> 0) Then
            cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindStringExact(cmbVID_USLUG.Text.Trim)
            If cmbVID_USLUG.SelectedIndex < 0 Then
                MsgError("Код вида работ, услуг, результатов интеллектуальной деятельности отсутствует в справочнике.", "Сообщение")
                ' Switches back to TabContractRekvizit before refocusing, because the Enter
                ' navigation may already have moved to another tab.
                TabPS_Credit.SelectedTab = TabContractRekvizit
                cmbVID_USLUG.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The tooltip text is read from DS_VID_USLUG row SelectedIndex, column NAME_USLUG. This
    ''' assumes the combo items are in the same order as that table's rows.
    ''' </summary>
    Private Sub cmbVID_USLUG_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbVID_USLUG.MouseMove
        If cmbVID_USLUG.SelectedIndex >= 0 Then
            TTKodUsl.SetToolTip(cmbVID_USLUG, DS_VID_USLUG.Tables(0).Rows(cmbVID_USLUG.SelectedIndex).Item("NAME_USLUG").ToString)
        End If
    End Sub

    ''' <summary>
    ''' Clears the tooltip once the text is emptied, so a stale name is not shown. Non-empty text
    ''' leaves the tooltip until the next MouseMove with a selection.
    ''' </summary>
    Private Sub cmbVID_USLUG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.TextChanged
        If cmbVID_USLUG.Text.Trim.Length = 0 Then
            TTKodUsl.SetToolTip(cmbVID_USLUG, "")
        End If
    End Sub

    ''' <summary>
    ''' Checks the resident requisites in a fixed order and reports only the first failure. For that
    ''' failure it shows an exclamation box (style 48), selects TabResidentRekvizit and focuses the
    ''' offending field. Returns True only when no rule fails.
    ''' </summary>
    Private Function CheckResidentRekv() As Boolean
        Dim iRet As Boolean
        iRet = False
        ' Rule order: the name first, then an INN must be present, then its length, then the OGRN
        ' length, then OGRN and the date must be both present or both absent.
        If tbNameR.Text.Trim.Length = 0 Then
            Beep() : MsgBox("Отсутствует наименование Участника ВЭД.", 48, Me.Text)
            TabPS_Credit.SelectedTab = TabResidentRekvizit
            tbNameR.Focus()
        ElseIf tbINN.Text.Trim.Length = 0 Then
            Beep() : MsgBox("Отсутствует Идентификационный номер налогоплательщика (ИНН).", 48, Me.Text)
            TabPS_Credit.SelectedTab = TabResidentRekvizit
            tbINN.Focus()
        ElseIf tbINN.Text.Trim.Length <> 0 AndAlso tbINN.Text.Trim.Length <> 10 And tbINN.Text.Trim.Length <> 12 Then
            Beep() : MsgBox("Идентификационный номер налогоплательщика (ИНН) указан не полностью." & vbNewLine & "ИНН должен быть 10 или 12 символов.", 48, Me.Text)
            TabPS_Credit.SelectedTab = TabResidentRekvizit
            tbINN.Focus()
        ElseIf tbOGRN.Text.Trim.Length <> 0 AndAlso tbOGRN.Text.Trim.Length <> 13 And tbOGRN.Text.Trim.Length <> 15 Then
            Beep() : MsgBox("ОГРН Участника ВЭД указан не полностью." & vbNewLine & "ОГРН Участника ВЭД должен быть 13 или 15 символов.", 48, Me.Text)
            TabPS_Credit.SelectedTab = TabResidentRekvizit
            tbOGRN.Focus()
        ElseIf (tbOGRN.Text.Trim.Length > 0 And tbDGR.Text.Trim.Length = 0) Then
            Beep() : MsgBox("Отсутствует Дата внесения записи в государственный реестр.", 48, Me.Text)
            TabPS_Credit.SelectedTab = TabResidentRekvizit
            tbDGR.Focus()
        ElseIf (tbOGRN.Text.Trim.Length = 0 And tbDGR.Text.Trim.Length > 0) Then
            Beep() : MsgBox("Отсутствует основной государственный регистрационный номер.", 48, Me.Text)
            TabPS_Credit.SelectedTab = TabResidentRekvizit
            tbOGRN.Focus()
        Else
            ' Reached only when every branch above has been skipped.
            iRet = True
        End If
        Return iRet
    End Function

    Private Sub tbNameR_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNameR.GotFocus
        tbNameR.SelectionLength = 0
    End Sub
    Private Sub tbSub_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSub.GotFocus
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

    Private Sub tbOGRN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbOGRN.GotFocus
        tbOGRN.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' FiltrInputNumber runs on every text change of tbOGRN. tbINN and tbKPP use the same filter.
    ''' </summary>
    Private Sub tbOGRN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbOGRN.TextChanged
        FiltrInputNumber(tbOGRN)
    End Sub

    Private Sub tbDGR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDGR.GotFocus
        tbDGR.SelectionLength = 0
    End Sub

    Private Sub tbDGR_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDGR.LostFocus
        FormatInputDate(tbDGR)
    End Sub

    Private Sub tbDGR_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDGR.TextChanged
        FiltrInputDate(tbDGR)
    End Sub

    Private Sub tbINN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbINN.GotFocus
        tbINN.SelectionLength = 0
    End Sub

    Private Sub tbINN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbINN.TextChanged
        FiltrInputNumber(tbINN)
    End Sub

    Private Sub tbKPP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKPP.GotFocus
        tbKPP.SelectionLength = 0
    End Sub

    Private Sub tbKPP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKPP.TextChanged
        FiltrInputNumber(tbKPP)
    End Sub

    ''' <summary>
    ''' Enter moves to the next tab stop in tab order, searching nested containers and wrapping at
    ''' the end. The address and registration fields below repeat this handler.
    ''' </summary>
    Private Sub tbNameR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNameR.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            ' Arguments: start control, forward, tab stops only, nested, wrap.
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub tbSub_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSub.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub tbRegion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbRegion.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub tbCity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbCity.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub tbPunkt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPunkt.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub tbStreet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbStreet.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub tbHouse_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbHouse.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub tbKorpus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKorpus.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub tbOffice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbOffice.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbOGRN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbOGRN.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbDGR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDGR.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbINN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbINN.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' tbKPP is the last resident field. Enter from it jumps to the partner requisites tab and its
    ''' partner list.
    ''' </summary>
    Private Sub tbKPP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKPP.KeyDown
        If e.KeyCode = 13 Then
            TabPS_Credit.SelectedTab = TabIn_PartnerRekvizit
            cmbListInPartner.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Refills the resident requisites tab through FillTabResidentRekvizit.
    ''' </summary>
    Private Sub BtnRekvFromSprav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRekvFromSprav.Click
        FillTabResidentRekvizit()
    End Sub

    ''' <summary>
    ''' Enter from cmbO_CLOSE continues onto the signatures tab, at the bank officer's position
    ''' field.
    ''' </summary>
    Private Sub cmbO_CLOSE_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbO_CLOSE.KeyDown
        If e.KeyCode = 13 Then
            TabPS_Credit.SelectedTab = TabPodpisi
            tbDOLUpolnomB.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Fires both for user picks and for SelectedIndex changes set in code, such as those in
    ''' btnAddBank_Click. The signatory list is reloaded first, then the registration number parts.
    ''' </summary>
    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        FillTabPodpisi_FromBank()
        ChangeRegNumB_In_N_PS()
    End Sub
    ''' <summary>
    ''' Loads the signatories of the selected bank into cmbFIOUpolnomB, using the stored procedure
    ''' U_UPOLNOMB_SELECT with that bank's BANK_ID.
    ''' </summary>
    Private Sub FillTabPodpisi_FromBank()
        Dim i As Integer
        Dim Sda As SqlDataAdapter

        ' The fields are cleared before anything else, so a deselected bank or a failed query
        ' leaves them empty instead of showing the previous bank's data.
        tbDOLUpolnomB.Text = ""
        cmbFIOUpolnomB.Items.Clear()
        cmbFIOUpolnomB.Text = ""
        tbDatePodpisiB.Text = ""

        If cmbBanks.SelectedIndex >= 0 Then
            Try
                ' gConString is passed as the adapter's connection. The query runs only when a
                ' bank is selected.
                Sda = New SqlDataAdapter("EXECUTE U_UPOLNOMB_SELECT @BANK_ID  = @BANK_ID", gConString)
                ' The bank row is found by the combo index, so cmbBanks items must be in the same
                ' row order as DS_Banks.Tables(0).
                Sda.SelectCommand.Parameters.AddWithValue("@BANK_ID", Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")))
                ' Clears the DataSet so that rows from a previously chosen bank are not mixed with
                ' the new ones.
                DS_UpolnomBID.Clear()
                Sda.Fill(DS_UpolnomBID, "U_UPOLNOMB")

                If DS_UpolnomBID.Tables(0).Rows.Count > 0 Then
                    For i = 0 To DS_UpolnomBID.Tables(0).Rows.Count - 1
                        ' Items are added in table row order, so an index in cmbFIOUpolnomB is
                        ' also a row index in DS_UpolnomBID.
                        cmbFIOUpolnomB.Items.Add(DS_UpolnomBID.Tables(0).Rows(i).Item("FIO"))
                    Next
                End If
            Catch exc As Exception
                ' Any failure during the query or the fill is shown with the exception text, and
                ' the combo stays empty.
                MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMB_SELECT: " & vbNewLine & exc.Message.ToString, Me.Text)
            Finally
                ' Closes the connection whether or not the fill succeeded.
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Splits the selected bank's REGNB into two four-character parts. With no bank selected, both
    ''' fields are blanked.
    ''' </summary>
    Private Sub ChangeRegNumB_In_N_PS()
        ' When Priz_ADD is False, neither field is touched, so a bank change leaves the existing
        ' numbers as they are.
        If Priz_ADD = True Then
            If cmbBanks.SelectedIndex >= 0 Then
                ' REGNB needs at least nine characters for the two Substring calls. Characters 0–3
                ' go to tbRegN1 and characters 5–8 to tbRegN2, so the character at index 4 is
                ' skipped. For example, "1234-0001" gives "1234" and "0001".
                tbRegN1.Text = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("REGNB").ToString.Substring(0, 4)
                tbRegN2.Text = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("REGNB").ToString.Substring(5, 4)
            Else
                tbRegN1.Text = ""
                tbRegN2.Text = ""
            End If
        End If
    End Sub

    Private Sub btnAddBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddBank.Click
        ' Reset to 0 so that a value greater than 0 after the dialog closes signals that a bank
        ' was added.
        gLastAddedID.BANK_ID = 0
        Dim frmDlg As FrmBankD = New FrmBankD()
        FrmBankD.Priz_ADD = True
        ' Opens the dialog modally, so the check below runs only after the dialog has closed.
        frmDlg.ShowDialog()
        If gLastAddedID.BANK_ID > 0 Then
            Dim iRows As Integer, iRes As Integer
            cmbBanks.Items.Clear()
            ' Reloads the combo and DS_Banks together, keeping their indexes aligned for the
            ' lookup loop.
            iRes = VK.Read_Banks_DS(cmbBanks, DS_Banks)
            If iRes = 0 Then
                cmbBanks.SelectedIndex = -1
            End If

            ' Selects the new bank by matching BANK_ID. Setting SelectedIndex raises
            ' cmbBanks_SelectedIndexChanged, which loads its signatories and registration number
            ' parts.
            For iRows = 0 To DS_Banks.Tables(0).Rows.Count - 1
                If DS_Banks.Tables(0).Rows(iRows).Item("BANK_ID") = gLastAddedID.BANK_ID Then
                    cmbBanks.SelectedIndex = iRows
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Enter on the bank combo moves to cmbKodContract.
    ''' </summary>
    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = 13 Then
            cmbKodContract.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter on the project checkbox moves to the resident requisites tab and its name field.
    ''' </summary>
    Private Sub ChbPriz_Project_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChbPriz_Project.KeyDown
        If e.KeyCode = 13 Then
            TabPS_Credit.SelectedTab = TabResidentRekvizit
            tbNameR.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Shows the project mark in blue when checked and black otherwise.
    ''' </summary>
    Private Sub ChbPriz_Project_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChbPriz_Project.CheckedChanged
        If ChbPriz_Project.Checked = True Then
            LblProjectPS.ForeColor = Color.Blue
        Else
            LblProjectPS.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Delegates clearing to Clear_D_UnLoad.
    ''' </summary>
    Private Sub BtnClrD_UnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClrD_UnLoad.Click
        Clear_D_UnLoad()
    End Sub
End Class
End Namespace
