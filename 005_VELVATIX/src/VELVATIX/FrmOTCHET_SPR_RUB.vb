' Lets the user pick filters for a report listing certificates of receipt of Russian currency,
' then sends them to FrmReportViewer for on-screen viewing or printing. On load, the resident,
' bank, currency and operation-code combos are filled from reference lists; each filter combo
' except currency starts with an '< все >' (all) entry. The code relies on each DataSet row order
' matching the combo items after that entry, so the selected index minus one picks the row.
' Changing the resident or bank reloads the account and PS lists. On print, Check validates the
' input, FillSelectionFormula_SPR_RUB turns every non-'all' choice into a selection formula, and
' the formula and resident id go to Print_SPR_RUB_OTCHET.
Namespace VELVATIX
Public Class FrmOTCHET_SPR_RUB

#Region "Читаем справочники в DataSet"

  ''' <summary>
  ''' Reference rows behind the combos: row i of table 0 is read for combo item i+1, because item 0
  ''' is the '&lt; все &gt;' entry.
  ''' </summary>
  Dim DS_Residents As New DataSet

Dim DS_Banks As New DataSet

''' <summary>
''' Filled together with cmbAccounts, but the formula takes the account number from the combo text,
''' not from this DataSet.
''' </summary>
Dim DS_Schet As New DataSet
''' <summary>
''' Rows behind cmbPS; the formula reads both PS_ID and RESIDENT_ID from the selected row.
''' </summary>
Dim DS_PS As New DataSet
Dim DS_KODOP As New DataSet

#End Region

  ''' <summary>
  ''' Loads the lists in order; the first non-zero status empties that combo and ends the handler,
  ''' so the combos after it stay unloaded.
  ''' </summary>
  Private Sub FrmOTCHET_SPR_RUB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim Status As Integer

    'resident'''''''''
    cmbResidents.Items.Clear()
    cmbResidents.Items.Add("< все >")
    ' Cleared first so a reload does not add rows after old ones, which would break the
    ' index-minus-one mapping.
    DS_Residents.Clear()
    Status = VK.Read_Residents(cmbResidents, DS_Residents)
    If Status <> 0 Then
      cmbResidents.Items.Clear()
      Exit Sub
    End If
    ' Selecting item 0 raises SelectedIndexChanged; the bank combo is still at -1, so both filters
    ' count as unchosen and the account and PS lists are only reset.
    cmbResidents.SelectedIndex = 0
    '''''''''''''''''''''''''''

    'bank'''''''''
    cmbBanks.Items.Clear()
    cmbBanks.Items.Add("< все >")
    Status = VK.Read_Banks_DS(cmbBanks, DS_Banks)
    If Status <> 0 Then
      cmbBanks.Items.Clear()
      Exit Sub
    End If
    cmbBanks.SelectedIndex = 0
    '''''''''''''''''

    'schet''''''''''''
    cmbAccounts.Items.Clear()
    cmbAccounts.Items.Add("< все >")
    ' Accounts and PS hold only the 'all' entry until a resident or bank is chosen.
    cmbAccounts.SelectedIndex = 0

    'PS  ''''''''''""
    cmbPS.Items.Clear()
    cmbPS.Items.Add("< все >")
    cmbPS.SelectedIndex = 0

    'VALW'''''''''''''''''''''''''
    cmbKVALK.Items.Clear()
    Status = VK.VALWRead(cmbKVALK)
    If Status <> 0 Then Exit Sub
    ' The currency combo starts with no selection, so empty text means no currency filter.
    cmbKVALK.SelectedIndex = -1

    'kodop'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    cmbKODOP.Items.Clear()
    cmbKODOP.Items.Add("< все >")
    Status = VK.Read_VIDOP_DS_FOR_OTCHET(cmbKODOP, DS_KODOP, "0", "30.09.2012")
    If Status <> 0 Then
      cmbKODOP.Items.Clear()
      Exit Sub
    End If
    cmbKODOP.SelectedIndex = 0
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

  End Sub

  Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    Dim RESIDENT_ID As Integer = 0
    Dim S2 As String
    Dim oFrm As FrmReportViewer
    ' Nothing is viewed or printed unless every rule in Check passes.
    If Check() = False Then Exit Sub

    If cmbResidents.SelectedIndex > 0 Then
      ' Example: resident item 3 reads RESIDENT_ID from row 2; the 'all' entry leaves 0.
      RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
    Else
      RESIDENT_ID = 0
    End If

    FillSelectionFormula_SPR_RUB(S2)

    ' View mode shows a new viewer form first and passes 0; print mode passes 1 and shows no form.
    If RadioBtnView.Checked = True Then
      oFrm = New FrmReportViewer
      oFrm.Text = "Список Справок о поступлении валюты РФ"
      oFrm.Show()
      FrmReportViewer.Print_SPR_RUB_OTCHET(0, S2, RESIDENT_ID)
    Else
      FrmReportViewer.Print_SPR_RUB_OTCHET(1, S2, RESIDENT_ID)
    End If

  End Sub

  Private Sub FillSelectionFormula_SPR_RUB(ByRef S As String)
    ' Starting with a clause that is always true lets each filter append " And ..." whatever else
    ' is set; with no filters the formula stays "1 = 1".
    S = "1 = 1"

    If cmbBanks.SelectedIndex > 0 Then
      ' Example: bank item 2 with BANK_ID 15 gives "1 = 1 And {U_CRP_SPR_RUB_SELECT_ALL;1.BANK_ID}
      ' = 15"; the id is appended unquoted.
      S = S & " And {U_CRP_SPR_RUB_SELECT_ALL;1.BANK_ID} = " & Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1).Item("BANK_ID"))
    End If

    If cmbAccounts.SelectedIndex > 0 Then
      ' The account number is matched as a quoted string taken from the combo text.
      S = S & " And {U_CRP_SPR_RUB_SELECT_ALL;1.N_SCHET} = '" & cmbAccounts.Text.Trim & "'"
    End If

    'PS  ''''''''''""
    If cmbPS.SelectedIndex > 0 Then
      ' A chosen PS restricts by both its PS_ID and the RESIDENT_ID stored on that PS row.
      S = S & " And {U_CRP_SPR_RUB_SELECT_ALL;1.PS_ID} = " & DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1).Item("PS_ID")
      S = S & " And {U_CRP_SPR_RUB_SELECT_ALL;1.RESIDENT_ID} = " & DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1).Item("RESIDENT_ID")
    End If


    If txtDZAP_C.Text.Trim.Length <> 0 Then '' если начальная дата задана
      ' Both date bounds are inclusive and each is added only when its box is filled, so a
      ' one-sided range works.
      S = S & " And {U_CRP_SPR_RUB_SELECT_ALL;1.D_PRED} >= " & FormatDateForCrystal(txtDZAP_C.Text.Trim)
    End If

    If txtDZAP_PO.Text.Trim.Length <> 0 Then '' если конечная дата задана
      S = S & " And {U_CRP_SPR_RUB_SELECT_ALL;1.D_PRED} <= " & FormatDateForCrystal(txtDZAP_PO.Text.Trim)
    End If

    If cmbKVALK.Text.Trim.Length <> 0 Then ' если код валюты задан
      ' The currency combo has no 'all' entry, so any non-empty text adds a filter; Check has
      ' already required it to match a list item.
      S = S & " And {U_CRP_SPR_RUB_SELECT_ALL;1.VALK} = '" & cmbKVALK.Text.Trim & "'"
    End If

    If cmbKODOP.SelectedIndex > 0 Then
      ' The code is compared as the combo text, and only when a real item (index above 0) is
      ' selected.
      S = S & " And {U_CRP_SPR_RUB_SELECT_ALL;1.KODOP} = '" & cmbKODOP.Text.Trim & "'"
    End If


  End Sub
  ''' <summary>
  ''' Returns False at the first failing rule, after a beep, a message and moving focus to the bad
  ''' field.
  ''' </summary>
  Private Function Check() As Boolean

    Check = False

    ' Resident text is empty when loading the residents failed and the combo was cleared.
    If cmbResidents.Text.Trim.Length = 0 Then
      Beep()
      MsgBox("Отсутствует Участник ВЭД.", 48, Me.Text)
      cmbResidents.Focus()
      Exit Function
    End If
    Dim index As Integer
    If cmbKVALK.Text.Trim.Length <> 0 Then
      ' FindStringExact returns -1 when the typed code matches no list item.
      index = cmbKVALK.FindStringExact(cmbKVALK.Text.Trim)
      If index < 0 Then
        Beep()
        MsgBox("Код валюты отсутствует в справочнике.", 48, Me.Text)
        cmbKVALK.Focus()
        Exit Function
      End If
    End If

    ' "Length = 0 = False" reads as (Length = 0) = False, so the range is checked only when both
    ' dates are filled.
    If txtDZAP_C.Text.Trim.Length = 0 = False And txtDZAP_PO.Text.Trim.Length = 0 = False Then
      If FormatDateForEqual(txtDZAP_C.Text) > FormatDateForEqual(txtDZAP_PO.Text) Then
        Beep()
        MsgBox("Неверный диапазон дат.", 48, Me.Text)
        txtDZAP_C.Focus()
        Exit Function
      End If
    End If

    If cmbKODOP.Text.Trim.Length = 0 = False Then
      index = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim)
      If index < 0 Then
        Beep()
        MsgBox("Код вида валютной операции отсутствует в справочнике.", 48, Me.Text)
        cmbKODOP.Focus()
        Exit Function
      End If
    End If

    Check = True
  End Function

  Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
    Me.Close()
  End Sub

  Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
    Fill_Schet_For_Otchet()
    Fill_PS_For_Otchet()
  End Sub

  ''' <summary>
  ''' Resets to the 'all' entry and reads accounts only when a resident or a bank is chosen; an
  ''' unchosen one is passed as 0.
  ''' </summary>
  Private Sub Fill_Schet_For_Otchet()
    Dim resident_id As Integer = 0

    Dim bank_id As Integer = 0

    cmbAccounts.Items.Clear()
    cmbAccounts.Items.Add("< все >")
    cmbAccounts.SelectedIndex = 0


    If cmbResidents.SelectedIndex <= 0 And cmbBanks.SelectedIndex <= 0 Then Exit Sub

    If cmbResidents.SelectedIndex > 0 Then
      resident_id = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
    End If

    If cmbBanks.SelectedIndex > 0 Then
      bank_id = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1).Item("BANK_ID")
    End If


    ' Example: resident chosen and bank on 'all' passes (resident_id, 0). On failure the list is
    ' emptied, leaving no account filter.
    Dim Status As Integer = VK.Read_Schet_For_Otchet(cmbAccounts, DS_Schet, resident_id, bank_id, 1)
    If Status = 0 Then
      cmbAccounts.SelectedIndex = 0
    Else
      cmbAccounts.Items.Clear()
    End If

  End Sub

  ''' <summary>
  ''' Same flow as Fill_Schet_For_Otchet, reading PS with a fixed type string "0".
  ''' </summary>
  Private Sub Fill_PS_For_Otchet()
    Dim resident_id As Integer = 0

    Dim bank_id As Integer = 0
    Dim Status As Integer
    Dim psType As String = "0"

    cmbPS.Items.Clear()
    cmbPS.Items.Add("< все >")
    cmbPS.SelectedIndex = 0

    If cmbResidents.SelectedIndex > 0 Or cmbBanks.SelectedIndex > 0 Then

      If cmbResidents.SelectedIndex > 0 Then
        resident_id = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
      End If

      If cmbBanks.SelectedIndex > 0 Then
        bank_id = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1).Item("BANK_ID")
      End If


      Status = VK.Read_PS_For_Otchet2(cmbPS, DS_PS, resident_id, 0, bank_id, psType, 0)
      If Status = 0 Then
        cmbPS.SelectedIndex = 0
      Else
        cmbPS.Items.Clear()
      End If
    End If


    ' Searching is enabled only when the list has entries beyond 'all'.
    If cmbPS.Items.Count > 1 Then
      btnFindPS.Enabled = True
    Else
      btnFindPS.Enabled = False
    End If

  End Sub

  ''' <summary>
  ''' The currency name is looked up on each selection change; a failed lookup blanks the name box.
  ''' </summary>
  Private Sub cmbKVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.SelectedIndexChanged
    Dim Status As Integer
    Dim NameV As String = Nothing

    Status = VK.VALW_GetName(Trim(cmbKVALK.Text), NameV)

    If Status <> 0 Then
      txtNameV.Text = ""
      Exit Sub
    End If
    txtNameV.Text = NameV

  End Sub

  ''' <summary>
  ''' Checks typed codes once the user leaves the combo; an unknown code shows a message and returns
  ''' focus.
  ''' </summary>
  Private Sub cmbKVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.Validated
    If cmbKVALK.Text.Trim.Length = 0 Then Exit Sub

    Dim Status As Integer
    Dim NameV As String = Nothing

    Status = VK.VALW_GetName(cmbKVALK.Text.Trim, NameV)

    If Status = 0 Then
      txtNameV.Text = NameV
    Else
      txtNameV.Text = ""
      MsgBox("Код валюты отсутствует в справочнике", 48, Me.Text)
      cmbKVALK.Focus()
      Exit Sub
    End If

  End Sub

  Private Sub cmbKVALK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.LostFocus
    ' Blanking the code also blanks its name, since the change handlers are not run for empty
    ' text.
    If cmbKVALK.Text.Trim.Length = 0 Then txtNameV.Text = ""
  End Sub

  ''' <summary>
  ''' Setting resident and bank to index 0 can raise SelectedIndexChanged, which reloads the account
  ''' and PS lists before they are reset below.
  ''' </summary>
  Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
    cmbResidents.SelectedIndex = 0
    cmbBanks.SelectedIndex = 0
    cmbAccounts.SelectedIndex = 0
    cmbPS.SelectedIndex = 0
    txtDZAP_C.Text = ""
    txtDZAP_PO.Text = ""
    cmbKVALK.Text = ""
    txtNameV.Text = ""
    cmbKODOP.SelectedIndex = 0
    RadioBtnView.Checked = True
  End Sub

  Private Sub txtDZAP_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDZAP_C.TextChanged
    FiltrInputDate(txtDZAP_C)
  End Sub

  Private Sub txtDZAP_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDZAP_C.LostFocus
    FormatInputDate(txtDZAP_C)
  End Sub

  Private Sub txtDZAP_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDZAP_PO.TextChanged
    FiltrInputDate(txtDZAP_PO)
  End Sub

  Private Sub txtDZAP_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDZAP_PO.LostFocus
    FormatInputDate(txtDZAP_PO)
  End Sub

  Private Sub cmbKODOP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.Validated

    Dim index As Integer
    If cmbKODOP.Text.Trim.Length <> 0 Then
      index = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim)
      If index < 0 Then
        Beep()
        MsgBox("Код вида валютной операции отсутствует в справочнике.", 48, Me.Text)
        cmbKODOP.Focus()
        Exit Sub
      End If
    Else
      ' An empty operation code is shown as the 'all' entry.
      cmbKODOP.Text = "< все >"

    End If
  End Sub

  Private Sub cmbKODOP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.LostFocus
    If cmbKODOP.Text.Trim.Length = 0 Then cmbKODOP.Text = "< все >"
    ' Syncs the selection with the typed text; no exact match gives -1, so no operation-code
    ' filter is added.
    If cmbKODOP.Text.Trim.Length <> 0 Then cmbKODOP.SelectedIndex = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim)
  End Sub

  Private Sub cmbKODOP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.SelectedIndexChanged
  End Sub

  Private Sub cmbKODOP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.TextChanged
    ' The tooltip is cleared on every text change.
    ToolTipKODOP.SetToolTip(cmbKODOP, "")
  End Sub

  Private Sub FrmOTCHET_SPR_RUB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    ' Enter characters reaching the form are marked handled, so they cause no further action; the
    ' KeyDown handlers below move focus instead.
    If e.KeyChar = Chr(13) Then e.Handled = True
  End Sub

  Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
    ' Enter moves through a fixed chain: resident, bank, account, then tab order onward.
    If e.KeyCode = Keys.Enter Then
      e.Handled = True
      cmbBanks.Focus()
    End If
  End Sub

  Private Sub cmbAccountsOrPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAccounts.KeyDown
    If e.KeyCode = Keys.Enter Then
      e.Handled = True
      ' Moves to the next control in tab order, wrapping at the end.
      Me.SelectNextControl(CType(sender, Control), True, True, True, True)

    End If
  End Sub

  Private Sub cmbNaprav_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
    If e.KeyCode = Keys.Enter Then
      e.Handled = True
      ' Enter on the PS combo jumps straight to the start-date box.
      txtDZAP_C.Focus()
    End If
  End Sub

  Private Sub txtDZAP_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDZAP_C.KeyDown
    If e.KeyCode = Keys.Enter Then
      e.Handled = True
      Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End If
  End Sub

  Private Sub txtDZAP_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDZAP_PO.KeyDown
    If e.KeyCode = Keys.Enter Then
      e.Handled = True
      Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End If
  End Sub

  Private Sub cmbKVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKVALK.KeyDown
    If e.KeyCode = Keys.Enter Then
      e.Handled = True
      Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End If
  End Sub

  Private Sub txtNameV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNameV.KeyDown
    If e.KeyCode = Keys.Enter Then
      e.Handled = True
      Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End If
  End Sub

  Private Sub cmbKODOP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODOP.KeyDown
    If e.KeyCode = Keys.Enter Then
      e.Handled = True
      Me.SelectNextControl(CType(sender, Control), True, True, True, True)
    End If
  End Sub

  Private Sub RadioBtnView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnView.KeyDown
    If e.KeyCode = Keys.Enter Then
      e.Handled = True
      ' Both radio buttons send Enter back to the resident combo, closing the keyboard loop.
      cmbResidents.Focus()
    End If
  End Sub

  Private Sub RadioBtnPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrint.KeyDown
    If e.KeyCode = Keys.Enter Then
      e.Handled = True
      cmbResidents.Focus()
    End If
  End Sub

  Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
    ' Residents are searched with True as the second argument; PS and banks use False.
    FindInCmb(Me.cmbResidents, True)

  End Sub

  Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
    If e.KeyCode = Keys.Enter Then
      e.Handled = True
      cmbAccounts.Focus()
    End If
  End Sub

  Private Sub btnFindPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPS.Click
    FindInCmb(Me.cmbPS, False)
  End Sub

  Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
    Fill_Schet_For_Otchet()
    Fill_PS_For_Otchet()
  End Sub

  Private Sub btnFindBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindBank.Click
    FindInCmb(Me.cmbBanks, False)
  End Sub

End Class
End Namespace
