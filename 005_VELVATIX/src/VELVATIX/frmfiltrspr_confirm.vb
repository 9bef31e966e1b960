' A dialog that collects an extended filter for the SPR_CONFIRM grid: a bank, three date ranges,
' three code checklists and two sum ranges. Its values are kept in Shared fields, so they persist
' between openings of the form. Load fills the controls from whatever the last successful run
' stored. When the filter button is pressed and Check accepts every range, FillParameters writes
' the controls back into those fields before FrmSPR_CONFIRM.Load_Grid reloads the grid. The Enter
' key moves focus around the fields in a fixed loop instead of submitting the form.
Namespace VELVATIX
Partial Public Class FrmFiltrSPR_CONFIRM
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds 0 when no bank is chosen (the "&lt; все &gt;" entry). Otherwise it holds the BANK_ID
    ''' of the chosen DS_Banks row, as set in FillParameters.
    ''' </summary>
    Public Shared pBANK_ID As Integer
    ''' <summary>
    ''' The date bounds come in pairs: _C is the lower bound and _PO is the upper bound. An empty
    ''' string means that bound was not given. Load skips blank values, and Check compares a pair
    ''' only when both are filled.
    ''' </summary>
    Public Shared pDPRED_C As String = ""
    Public Shared pDPRED_PO As String = ""
    Public Shared pDPRED_BANK_C As String = ""
    Public Shared pDPRED_BANK_PO As String = ""
    Public Shared pDDOC_C As String = ""
    Public Shared pDDOC_PO As String = ""
    ''' <summary>
    ''' These start as empty lists, so nothing is checked on the first Load. After a filter run,
    ''' FillParameters points them at the form's own checklist controls, and the next Load reads the
    ''' checked items from those controls.
    ''' </summary>
    Public Shared pChkLstBoxKODD As New CheckedListBox
    Public Shared pChkLstBoxVALP As New CheckedListBox
    Public Shared pChkLstBoxVALK As New CheckedListBox
    ''' <summary>
    ''' Sum bounds are stored as trimmed text, paired as lower (_C) and upper (_PO) like the dates.
    ''' </summary>
    Public Shared pSUMP_C As String = ""
    Public Shared pSUMP_PO As String = ""
    Public Shared pSUMK_C As String = ""
    Public Shared pSUMK_PO As String = ""

    ''' <summary>
    ''' Table 0 rows follow the "&lt; все &gt;" placeholder in cmbBanks. Load and FillParameters
    ''' both rely on the combo index being the row index plus one.
    ''' </summary>
    Dim DS_Banks As New DataSet
    Dim cmbVALP_temp As New ComboBox 'имя комбика используется в Read_EXTENDED_FILTER_FOR_SPR_CONFIRM, поэтому требуется как глобальное
    Dim cmbVALK_temp As New ComboBox 'имя комбика используется в Read_EXTENDED_FILTER_FOR_SPR_CONFIRM, поэтому требуется как глобальное

  ''' <summary>
  ''' Fills the bank list and the three checklists. It then restores the stored filter values into
  ''' the controls.
  ''' </summary>
  Private Sub FrmFiltrSPR_CONFIRM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Dim vSUCCESS, vIND As Integer
    ' The bank combo is disabled, so the bank is chosen only by the code below and never by the
    ' user.
    cmbBanks.Enabled = False

    cmbBanks.Items.Clear()
    cmbBanks.Items.Add("< все >")
    vSUCCESS = VK.Read_Banks_DS(cmbBanks, DS_Banks)
    ' A return of 0 from Read_Banks_DS is treated as success, and the placeholder becomes the
    ' default selection.
    If vSUCCESS = 0 Then cmbBanks.SelectedIndex = 0

    Dim vcurPS_ID As Integer
    ' Because of "Or True" this block runs on every Load. The bank selection therefore comes from
    ' the current PS and not from the stored pBANK_ID.
    If pBANK_ID > 0 Or True Then
      vcurPS_ID = VK.DefBANK_ID_For_PS(VELVATIX.REFRESH.GetCurPS_ID_From_Cmb)
      For vIND = 0 To DS_Banks.Tables(0).Rows.Count - 1
        ' The one added to vIND skips the placeholder. If the match is row 2, the combo index
        ' becomes 3. If no row matches, the selection set earlier stays.
        If CInt(DS_Banks.Tables(0).Rows(vIND).Item("BANK_ID")) = vcurPS_ID Then cmbBanks.SelectedIndex = vIND + 1
      Next
    End If

    ' Blank stored values leave the text box with whatever text it already has.
    If pDPRED_C.Trim.Length > 0 Then Me.txtDPRED_C.Text = pDPRED_C
    If pDPRED_PO.Trim.Length > 0 Then Me.txtDPRED_PO.Text = pDPRED_PO

    If pDPRED_BANK_C.Trim.Length > 0 Then Me.txtDPRED_BANK_C.Text = pDPRED_BANK_C
    If pDPRED_BANK_PO.Trim.Length > 0 Then Me.txtDPRED_BANK_PO.Text = pDPRED_BANK_PO

    If pDDOC_C.Trim.Length > 0 Then Me.txtDDOC_C.Text = pDDOC_C
    If pDDOC_PO.Trim.Length > 0 Then Me.txtDDOC_PO.Text = pDDOC_PO

    ChkLstBoxKODD.Items.Clear()
    ' KODD values are read straight into the checklist. MakeChkLstBoxKODD runs whatever the read
    ' returned, unlike VALP and VALK.
    vSUCCESS = VK.Read_EXTENDED_FILTER_FOR_SPR_CONFIRM(ChkLstBoxKODD, "KODD")
    MakeChkLstBoxKODD()

    ChkLstBoxVALP.Items.Clear()
    cmbVALP_temp.Items.Clear()
    ' VALP values first go into a hidden combo, and the checklist is built from it only when the
    ' read returned 0.
    vSUCCESS = VK.Read_EXTENDED_FILTER_FOR_SPR_CONFIRM(cmbVALP_temp, "VALP")
    If vSUCCESS = 0 Then MakeChkLstBoxVALP()

    ChkLstBoxVALK.Items.Clear()
    cmbVALK_temp.Items.Clear()
    vSUCCESS = VK.Read_EXTENDED_FILTER_FOR_SPR_CONFIRM(cmbVALK_temp, "VALK")
    If vSUCCESS = 0 Then MakeChkLstBoxVALK()

    If pSUMP_C.Trim.Length > 0 Then Me.txtSUMP_C.Text = pSUMP_C
    If pSUMP_PO.Trim.Length > 0 Then Me.txtSUMP_PO.Text = pSUMP_PO

    If pSUMK_C.Trim.Length > 0 Then Me.txtSUMK_C.Text = pSUMK_C
    If pSUMK_PO.Trim.Length > 0 Then Me.txtSUMK_PO.Text = pSUMK_PO

  End Sub

  ''' <summary>
  ''' Re-checks the KODD items that were checked in the stored list. It matches them by item value,
  ''' not by index, so a changed order still restores the right items. A stored item that no longer
  ''' exists is skipped. Example: if "11" and "12" were checked, each is looked up in the new list
  ''' and checked wherever it now sits.
  ''' </summary>
  Private Sub MakeChkLstBoxKODD()
    Dim vCounter, vIND As Integer

    ' This clears the selection highlight only; check marks are not affected.
    ChkLstBoxKODD.SelectedIndex = -1    'сбрасываем выбранность элементов из списка
    If pChkLstBoxKODD.CheckedIndices.Count <> 0 Then
      For vCounter = 0 To pChkLstBoxKODD.CheckedIndices.Count - 1 '0..код11 код12 =1
        For vIND = 0 To ChkLstBoxKODD.Items.Count - 1      'ищем индекс кода
          ' Both sides are Object items, so "=" uses Visual Basic's late-bound comparison of their
          ' values.
          If ChkLstBoxKODD.Items(vIND) = pChkLstBoxKODD.Items(pChkLstBoxKODD.CheckedIndices(vCounter)) Then
            ChkLstBoxKODD.SetItemChecked(vIND, True)
            Exit For
          End If
        Next
      Next
    End If
  End Sub

  ''' <summary>
  ''' Works like MakeChkLstBoxKODD but first builds the list from cmbVALP_temp. If
  ''' FillChkLstNameValw returns non-zero, the list stays as it is and no checks are restored.
  ''' </summary>
  Private Sub MakeChkLstBoxVALP()
    Dim vCounter, vIND, vSUCCESS As Integer

    vSUCCESS = VK.FillChkLstNameValw(cmbVALP_temp, ChkLstBoxVALP)
    If vSUCCESS = 0 Then
      ChkLstBoxVALP.SelectedIndex = -1    'сбрасываем выбранность элементов из списка
      If pChkLstBoxVALP.CheckedIndices.Count <> 0 Then
        For vCounter = 0 To pChkLstBoxVALP.CheckedIndices.Count - 1 '0..код11 код12 =1
          For vIND = 0 To ChkLstBoxVALP.Items.Count - 1      'ищем индекс кода
            If ChkLstBoxVALP.Items(vIND) = pChkLstBoxVALP.Items(pChkLstBoxVALP.CheckedIndices(vCounter)) Then
              ChkLstBoxVALP.SetItemChecked(vIND, True)
              Exit For
            End If
          Next
        Next
      End If
    End If
  End Sub

  ''' <summary>
  ''' Same as MakeChkLstBoxVALP, for the VALK list built from cmbVALK_temp.
  ''' </summary>
  Private Sub MakeChkLstBoxVALK()
    Dim vCounter, vIND, vSUCCESS As Integer

    vSUCCESS = VK.FillChkLstNameValw(cmbVALK_temp, ChkLstBoxVALK)
    If vSUCCESS = 0 Then
      ChkLstBoxVALK.SelectedIndex = -1    'сбрасываем выбранность элементов из списка
      If pChkLstBoxVALK.CheckedIndices.Count <> 0 Then
        For vCounter = 0 To pChkLstBoxVALK.CheckedIndices.Count - 1 '0..код11 код12 =1
          For vIND = 0 To ChkLstBoxVALK.Items.Count - 1      'ищем индекс кода
            If ChkLstBoxVALK.Items(vIND) = pChkLstBoxVALK.Items(pChkLstBoxVALK.CheckedIndices(vCounter)) Then
              ChkLstBoxVALK.SetItemChecked(vIND, True)
              Exit For
            End If
          Next
        Next
      End If
    End If
  End Sub

  Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
    'выполнить

    If Check() Then            'проверяем на правильность дат

      ' Refresh repaints the form so the wait cursor shows before the grid starts loading.
      Cursor.Current = Cursors.WaitCursor
      Me.Refresh()

      ' The shared fields are written before the filter flags are set and Load_Grid is called, so
      ' they hold this form's values at that moment.
      FillParameters()
      FrmSPR_CONFIRM.intFiltr = 2         'выбран расширенный фильтр
      FrmSPR_CONFIRM.blnEnhFiltrOn = True 'переменная для проверки - включен ли фильтр

      FrmSPR_CONFIRM.Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID)

      Cursor.Current = Cursors.Default
      ' The form closes only when Check accepted every range. A bad range leaves the form open
      ' with focus on the offending field.
      Me.Close()
    End If

  End Sub

  ''' <summary>
  ''' Copies the controls into the Shared fields that Load reads next time.
  ''' </summary>
  Private Sub FillParameters()

    If cmbBanks.SelectedIndex > 0 Then
      ' The one subtracted undoes the placeholder offset: a SelectedIndex of 3 reads DS_Banks row
      ' 2.
      pBANK_ID = CInt(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1).Item("BANK_ID"))
    Else
      pBANK_ID = 0
    End If

    pDPRED_C = txtDPRED_C.Text.Trim
    pDPRED_PO = txtDPRED_PO.Text.Trim

    pDPRED_BANK_C = txtDPRED_BANK_C.Text.Trim
    pDPRED_BANK_PO = txtDPRED_BANK_PO.Text.Trim

    pDDOC_C = txtDDOC_C.Text.Trim
    pDDOC_PO = txtDDOC_PO.Text.Trim

    ' This stores a reference to the control itself, not a copy of its checked state. The next
    ' Load reads Items and CheckedIndices from this form's control.
    pChkLstBoxKODD = ChkLstBoxKODD
    pChkLstBoxVALP = ChkLstBoxVALP
    pChkLstBoxVALK = ChkLstBoxVALK

    pSUMP_C = txtSUMP_C.Text.Trim
    pSUMP_PO = txtSUMP_PO.Text.Trim

    pSUMK_C = txtSUMK_C.Text.Trim
    pSUMK_PO = txtSUMK_PO.Text.Trim
  End Sub

  ''' <summary>
  ''' Returns False at the first range whose lower bound exceeds its upper bound, after beeping,
  ''' showing a message and focusing that lower field. Equal bounds pass. A range with either side
  ''' blank is not checked at all.
  ''' </summary>
  Private Function Check() As Boolean
    Check = False

    If (txtDPRED_C.Text.Trim.Length <> 0) And (txtDPRED_PO.Text.Trim.Length <> 0) Then
      ' The comparison is made on the values returned by Common.FormatDateForEqual, not on the raw
      ' text.
      If Common.FormatDateForEqual(txtDPRED_C.Text) > Common.FormatDateForEqual(txtDPRED_PO.Text) Then
        Beep()
        MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Me.Text)
        txtDPRED_C.Focus()
        Exit Function
      End If
    End If

    If (txtDPRED_BANK_C.Text.Trim.Length <> 0) And (txtDPRED_BANK_PO.Text.Trim.Length <> 0) Then
      If Common.FormatDateForEqual(txtDPRED_BANK_C.Text) > Common.FormatDateForEqual(txtDPRED_BANK_PO.Text) Then
        Beep()
        MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Me.Text)
        txtDPRED_BANK_C.Focus()
        Exit Function
      End If
    End If

    If (txtDDOC_C.Text.Trim.Length <> 0) And (txtDDOC_PO.Text.Trim.Length <> 0) Then
      If Common.FormatDateForEqual(txtDDOC_C.Text) > Common.FormatDateForEqual(txtDDOC_PO.Text) Then
        Beep()
        MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Me.Text)
        txtDDOC_C.Focus()
        Exit Function
      End If
    End If

    If (txtSUMP_C.Text.Trim.Length <> 0) And (txtSUMP_PO.Text.Trim.Length <> 0) Then
      ' Both bounds are parsed with CDbl under the current culture. A lower bound of 100 with an
      ' upper bound of 50 fails here.
      If CDbl(txtSUMP_C.Text) > CDbl(txtSUMP_PO.Text) Then
        Beep()
        MsgBox("Неверный диапазон сумм.", MsgBoxStyle.Exclamation, Me.Text)
        txtSUMP_C.Focus()
        Exit Function
      End If
    End If

    If (txtSUMK_C.Text.Trim.Length <> 0) And (txtSUMK_PO.Text.Trim.Length <> 0) Then
      If CDbl(txtSUMK_C.Text) > CDbl(txtSUMK_PO.Text) Then
        Beep()
        MsgBox("Неверный диапазон сумм.", MsgBoxStyle.Exclamation, Me.Text)
        txtSUMK_C.Focus()
        Exit Function
      End If
    End If

    ' Reached only when all five ranges passed.
    Check = True
  End Function

  Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
    Me.Close()
  End Sub

  ''' <summary>
  ''' Enter is used to move between fields through the KeyDown handlers, so its character is
  ''' swallowed here.
  ''' </summary>
  Private Sub FrmFiltrSPR_CONFIRM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
    If e.KeyChar = Chr(13) Then e.Handled = True
  End Sub

  ''' <summary>
  ''' Enter (key code 13) moves along a fixed loop: DPRED_C, DPRED_PO, DPRED_BANK_C, DPRED_BANK_PO,
  ''' DDOC_C, DDOC_PO, the KODD, VALP and VALK lists, SUMP_C, SUMP_PO, SUMK_C, SUMK_PO, then back to
  ''' DPRED_C.
  ''' </summary>
  Private Sub txtDPRED_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDPRED_C.KeyDown
    If e.KeyCode = 13 Then txtDPRED_PO.Focus()
  End Sub

  ''' <summary>
  ''' Each date box is reformatted on LostFocus and filtered on every TextChanged, both through
  ''' Common helpers.
  ''' </summary>
  Private Sub txtDPRED_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_C.LostFocus
    Common.FormatInputDate(Me.txtDPRED_C)
  End Sub
  Private Sub txtDPRED_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_C.TextChanged
    Common.FiltrInputDate(Me.txtDPRED_C)
  End Sub

  Private Sub txtDPRED_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDPRED_PO.KeyDown
    If e.KeyCode = 13 Then txtDPRED_BANK_C.Focus()
  End Sub

  Private Sub txtDPRED_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_PO.LostFocus
    Common.FormatInputDate(Me.txtDPRED_PO)
  End Sub
  Private Sub txtDPRED_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDPRED_PO.TextChanged
    Common.FiltrInputDate(Me.txtDPRED_PO)
  End Sub

  Private Sub txtDPRED_BANK_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDPRED_BANK_C.KeyDown
    If e.KeyCode = 13 Then txtDPRED_BANK_PO.Focus()
  End Sub

  Private Sub txtDPRED_BANK_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_BANK_C.LostFocus
    Common.FormatInputDate(Me.txtDPRED_BANK_C)
  End Sub
  Private Sub txtDPRED_BANK_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_BANK_C.TextChanged
    Common.FiltrInputDate(Me.txtDPRED_BANK_C)
  End Sub

  Private Sub txtDDOC_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDDOC_C.KeyDown
    If e.KeyCode = 13 Then txtDDOC_PO.Focus()
  End Sub

  Private Sub txtDDOC_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOC_C.LostFocus
    Common.FormatInputDate(Me.txtDDOC_C)
  End Sub
  Private Sub txtDDOC_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOC_C.TextChanged
    Common.FiltrInputDate(Me.txtDDOC_C)
  End Sub

  Private Sub txtDDOC_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDDOC_PO.KeyDown
    If e.KeyCode = 13 Then ChkLstBoxKODD.Focus()
  End Sub

  Private Sub txtDDOC_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOC_PO.LostFocus
    Common.FormatInputDate(Me.txtDDOC_PO)
  End Sub
  Private Sub txtDDOC_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOC_PO.TextChanged
    Common.FiltrInputDate(Me.txtDDOC_PO)
  End Sub

  Private Sub txtDPRED_BANK_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDPRED_BANK_PO.KeyDown
    If e.KeyCode = 13 Then txtDDOC_C.Focus()
  End Sub

  Private Sub txtDPRED_BANK_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_BANK_PO.LostFocus
    Common.FormatInputDate(Me.txtDPRED_BANK_PO)
  End Sub
  Private Sub txtDPRED_BANK_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDPRED_BANK_PO.TextChanged
    Common.FiltrInputDate(Me.txtDPRED_BANK_PO)
  End Sub

  ''' <summary>
  ''' Each text box's KeyPress handler suppresses the Enter character; moving focus is left to its
  ''' KeyDown handler.
  ''' </summary>
  Private Sub txtDPRED_C_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDPRED_C.KeyPress
    If e.KeyChar = Chr(13) Then e.Handled = True
  End Sub
  Private Sub txtDPRED_PO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDPRED_PO.KeyPress
    If e.KeyChar = Chr(13) Then e.Handled = True
  End Sub
  Private Sub txtDPRED_BANK_C_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDPRED_BANK_C.KeyPress
    If e.KeyChar = Chr(13) Then e.Handled = True
  End Sub
  Private Sub txtDPRED_BANK_PO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDPRED_BANK_PO.KeyPress
    If e.KeyChar = Chr(13) Then e.Handled = True
  End Sub
  Private Sub txtDDOC_C_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDDOC_C.KeyPress
    If e.KeyChar = Chr(13) Then e.Handled = True
  End Sub
  Private Sub txtDDOC_PO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDDOC_PO.KeyPress
    If e.KeyChar = Chr(13) Then e.Handled = True
  End Sub

  ''' <summary>
  ''' Resets only the controls. The Shared fields keep the previous filter until the filter button
  ''' is pressed, so closing with Exit after Clear leaves the stored filter unchanged.
  ''' </summary>
  Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
    ' Index 0 is the "< все >" placeholder, which FillParameters turns into pBANK_ID = 0.
    cmbBanks.SelectedIndex = 0

    VK.ChkLstBoxUnSelectAll(ChkLstBoxKODD)
    VK.ChkLstBoxUnSelectAll(ChkLstBoxVALP)
    VK.ChkLstBoxUnSelectAll(ChkLstBoxVALK)

    txtDPRED_C.Text = ""
    txtDPRED_PO.Text = ""

    txtDPRED_BANK_C.Text = ""
    txtDPRED_BANK_PO.Text = ""

    txtDDOC_C.Text = ""
    txtDDOC_PO.Text = ""

    txtSUMP_C.Text = ""
    txtSUMP_PO.Text = ""

    txtSUMK_C.Text = ""
    txtSUMK_PO.Text = ""

  End Sub

  Private Sub ChkLstBoxKODD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxKODD.KeyDown
    If e.KeyCode = 13 Then ChkLstBoxVALP.Focus()
  End Sub

  Private Sub ChkLstBoxVALP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxVALP.KeyDown
    If e.KeyCode = 13 Then ChkLstBoxVALK.Focus()
  End Sub

  Private Sub ChkLstBoxVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxVALK.KeyDown
    If e.KeyCode = 13 Then txtSUMP_C.Focus()
  End Sub

  ''' <summary>
  ''' The sum boxes use the Sum helpers from Common instead of the Date ones.
  ''' </summary>
  Private Sub txtSUMP_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMP_C.KeyDown
    If e.KeyCode = 13 Then txtSUMP_PO.Focus()
  End Sub
  Private Sub txtSUMP_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP_C.LostFocus
    Common.FormatInputSum(Me.txtSUMP_C)
  End Sub
  Private Sub txtSUMP_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP_C.TextChanged
    Common.FiltrInputSum(Me.txtSUMP_C)
  End Sub

  Private Sub txtSUMP_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMP_PO.KeyDown
    If e.KeyCode = 13 Then txtSUMK_C.Focus()
  End Sub
  Private Sub txtSUMP_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP_PO.LostFocus
    Common.FormatInputSum(Me.txtSUMP_PO)
  End Sub
  Private Sub txtSUMP_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP_PO.TextChanged
    Common.FiltrInputSum(Me.txtSUMP_PO)
  End Sub

  Private Sub txtSUMK_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMK_C.KeyDown
    If e.KeyCode = 13 Then txtSUMK_PO.Focus()
  End Sub
  Private Sub txtSUMK_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_C.LostFocus
    Common.FormatInputSum(Me.txtSUMK_C)
  End Sub
  Private Sub txtSUMK_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_C.TextChanged
    Common.FiltrInputSum(Me.txtSUMK_C)
  End Sub

  Private Sub txtSUMK_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMK_PO.KeyDown
    ' The last field wraps focus back to the first date box, closing the Enter loop.
    If e.KeyCode = 13 Then txtDPRED_C.Focus()
  End Sub
  Private Sub txtSUMK_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_PO.LostFocus
    Common.FormatInputSum(Me.txtSUMK_PO)
  End Sub
  Private Sub txtSUMK_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_PO.TextChanged
    Common.FiltrInputSum(Me.txtSUMK_PO)
  End Sub

End Class
End Namespace
