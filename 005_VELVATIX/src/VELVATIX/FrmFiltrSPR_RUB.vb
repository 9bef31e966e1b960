' Dialog for an extended filter over the grid in FrmSPR_RUB, covering a bank, three date ranges,
' two sum ranges and three checked lists. Its Shared p* fields hold the last applied filter across
' openings. Load copies the non-blank values back into the controls and re-checks list items whose
' text matches. FillParameters writes the controls into those fields only after Check passes.
' Filter then sets FrmSPR_RUB.intFiltr to 2 and blnEnhFiltrOn to True, reloads that grid and
' closes. Enter moves focus from field to field in a fixed loop that ends back at the bank combo.
Namespace VELVATIX
Public Class FrmFiltrSPR_RUB

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Public Property"
    ''' <summary>
    ''' Bank chosen in the last applied filter; 0 means the "&lt; все &gt;" entry, which
    ''' FillParameters stores when combo index 0 or no item is selected.
    ''' </summary>
    Public Shared pBANK_ID As Integer

    ''' <summary>
    ''' Date and sum bounds are kept as trimmed text; an empty string means the bound is unset, and
    ''' Load then leaves the matching text box as it is.
    ''' </summary>
    Public Shared pDPRED_C As String = ""
    Public Shared pDPRED_PO As String = ""
    Public Shared pDPRED_BANK_C As String = ""
    Public Shared pDPRED_BANK_PO As String = ""
    Public Shared pDDOC_C As String = ""
    Public Shared pDDOC_PO As String = ""
    ''' <summary>
    ''' These three start as empty standalone lists. FillParameters replaces them with references to
    ''' this form's own list controls, so their CheckedIndices then reflect the state of those
    ''' controls.
    ''' </summary>
    Public Shared pChkLstBoxKODOP As New CheckedListBox
    Public Shared pChkLstBoxVALK As New CheckedListBox
    Public Shared pSUMP_C As String = ""
    Public Shared pSUMP_PO As String = ""
    Public Shared pSUMK_C As String = ""
    Public Shared pSUMK_PO As String = ""
    Public Shared pChkLstBoxPS As New CheckedListBox
#End Region

#Region "Private variable"
    ''' <summary>
    ''' Holds the bank table loaded by Read_Banks_DS; row i corresponds to cmbBanks index i + 1
    ''' because index 0 is the "&lt; все &gt;" entry.
    ''' </summary>
    Private DS_Banks As New DataSet

    ''' <summary>
    ''' Intermediate list: it receives the VALK values from Read_EXTENDED_FILTER_FOR_SPR_RUB, and
    ''' MakeChkLstBoxVALK turns them into ChkLstBoxVALK items through FillChkLstNameValw.
    ''' </summary>
    Private cmbVALK_temp As New ComboBox
#End Region


#Region "Load"
    ''' <summary>
    ''' Each stage depends on a helper's return code, where 0 means success. A failed bank read
    ''' skips selecting index 0, and a failed list read skips restoring that list's checks.
    ''' </summary>
    Private Sub FrmFiltrSPR_RUB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i, j, k As Integer

        ''если шрифт не установлен
        Try
            Me.ChkLstBoxPS.Font = New Font("Courier New", 9.0!, FontStyle.Bold, _
                                                   GraphicsUnit.Point, CType(204, Byte))
        Catch ex As Exception

        End Try

        cmbBanks.Items.Clear()
        cmbBanks.Items.Add("< все >")
        ' "< все >" is added before the banks so the loaded banks start at index 1.
        k = Read_Banks_DS(Me.cmbBanks, DS_Banks)

        If k = 0 Then
            cmbBanks.SelectedIndex = 0
        End If

        If pBANK_ID > 0 Or True Then

            ' Selects the combo entry whose row's BANK_ID equals the stored one, offset by one for
            ' the leading item; e.g. a match on row 2 selects index 3. With no match, the earlier
            ' selection stays.
            For i = 0 To DS_Banks.Tables(0).Rows.Count - 1
                If CInt(DS_Banks.Tables(0).Rows(i)("BANK_ID")) = pBANK_ID Then
                    cmbBanks.SelectedIndex = i + 1
                End If
            Next
        End If

        '''''''''''
        If pDPRED_C.Trim.Length > 0 Then
            txtDPRED_C.Text = pDPRED_C
        End If
        If pDPRED_PO.Trim.Length > 0 Then
            txtDPRED_PO.Text = pDPRED_PO
        End If

        If pDPRED_BANK_C.Trim.Length > 0 Then
            txtDPRED_BANK_C.Text = pDPRED_BANK_C
        End If
        If pDPRED_BANK_PO.Trim.Length > 0 Then
            txtDPRED_BANK_PO.Text = pDPRED_BANK_PO
        End If

        If pDDOC_C.Trim.Length > 0 Then
            txtDDOC_C.Text = pDDOC_C
        End If
        If pDDOC_PO.Trim.Length > 0 Then
            txtDDOC_PO.Text = pDDOC_PO
        End If

        ' Previously checked operation codes are re-checked only when the list loaded with return
        ' code 0.
        Me.ChkLstBoxKODOP.Items.Clear()
        j = Read_EXTENDED_FILTER_FOR_SPR_RUB(Me.ChkLstBoxKODOP, "KODOP")
        If j = 0 Then
            MakeChkLstBoxKODOP()
        End If
        Me.ChkLstBoxVALK.Items.Clear()
        Me.cmbVALK_temp.Items.Clear()
        ' Currency values go to the intermediate combo rather than the list, because
        ' MakeChkLstBoxVALK builds the checked list from that combo.
        j = Read_EXTENDED_FILTER_FOR_SPR_RUB(Me.cmbVALK_temp, "VALK")
        If j = 0 Then
            MakeChkLstBoxVALK()
        End If
        '''''
        If pSUMP_C.Trim.Length > 0 Then
            txtSUMP_C.Text = pSUMP_C
        End If
        If pSUMP_PO.Trim.Length > 0 Then
            txtSUMP_PO.Text = pSUMP_PO
        End If


        If pSUMK_C.Trim.Length > 0 Then
            txtSUMK_C.Text = pSUMK_C
        End If
        If pSUMK_PO.Trim.Length > 0 Then
            txtSUMK_PO.Text = pSUMK_PO
        End If


        Me.ChkLstBoxPS.Items.Clear()
        j = Read_EXTENDED_FILTER_FOR_SPR_RUB(Me.ChkLstBoxPS, "N_PS")
        If j = 0 Then
            '''''
            If pChkLstBoxPS.CheckedIndices.Count <> 0 Then
                For j = 0 To pChkLstBoxPS.CheckedIndices.Count - 1
                    For i = 0 To ChkLstBoxPS.Items.Count - 1
                        If ChkLstBoxPS.Items.Item(i) = pChkLstBoxPS.Items(pChkLstBoxPS.CheckedIndices(j)) Then
                            ChkLstBoxPS.SetItemChecked(i, True)
                            Exit For
                        End If
                    Next
                Next
            End If
            '''''
            If Me.ChkLstBoxPS.Items.Count <= 0 Then
                Me.btnSelectAll.Enabled = False
                Me.btnUnSelectAll.Enabled = False
            Else
                Me.btnSelectAll.Enabled = True
                Me.btnUnSelectAll.Enabled = True
            End If
        End If



    End Sub
#End Region

#Region "MakeChkLst"
    ''' <summary>
    ''' Restores KODOP checks from pChkLstBoxKODOP by text, the same way Load does for ChkLstBoxPS,
    ''' and does nothing when nothing was checked before. ChkLstBoxKODOP must already be filled.
    ''' </summary>
    Private Sub MakeChkLstBoxKODOP()
        Dim i, j As Integer

        ChkLstBoxKODOP.SelectedIndex = -1
        If pChkLstBoxKODOP.CheckedIndices.Count = 0 Then Exit Sub
        For j = 0 To pChkLstBoxKODOP.CheckedIndices.Count - 1
            For i = 0 To ChkLstBoxKODOP.Items.Count - 1
                ' Because of Exit For, only the first of several items with the same text gets
                ' checked.
                If ChkLstBoxKODOP.Items.Item(i) = pChkLstBoxKODOP.Items(pChkLstBoxKODOP.CheckedIndices(j)) Then
                    ChkLstBoxKODOP.SetItemChecked(i, True)
                    Exit For
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Builds ChkLstBoxVALK from cmbVALK_temp. Only when FillChkLstNameValw returns 0 does it
    ''' re-check the items whose text matches a previously checked one.
    ''' </summary>
    Private Sub MakeChkLstBoxVALK()
        Dim i, j, k As Integer

        k = FillChkLstNameValw(cmbVALK_temp, ChkLstBoxVALK)
        If k = 0 Then
            ChkLstBoxVALK.SelectedIndex = -1
            If pChkLstBoxVALK.CheckedIndices.Count = 0 Then Exit Sub
            For j = 0 To pChkLstBoxVALK.CheckedIndices.Count - 1
                For i = 0 To ChkLstBoxVALK.Items.Count - 1
                    If ChkLstBoxVALK.Items.Item(i) = pChkLstBoxVALK.Items(pChkLstBoxVALK.CheckedIndices(j)) Then
                        ChkLstBoxVALK.SetItemChecked(i, True)
                        Exit For
                    End If
                Next
            Next
        End If

    End Sub
#End Region

#Region "Filter"

    ''' <summary>
    ''' Check must pass before FillParameters overwrites the stored filter, and a failed Check keeps
    ''' the dialog open with the old filter intact. The shared fields and the FrmSPR_RUB flags are
    ''' all set before Load_Grid runs with the current row's ID and number.
    ''' </summary>
    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click

        If Check() = False Then Exit Sub
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Forces a repaint before the reload, which runs on this thread.
        Me.Refresh()
        FillParameters()
        FrmSPR_RUB.intFiltr = 2
        FrmSPR_RUB.blnEnhFiltrOn = True
        FrmSPR_RUB.Load_Grid(GetCurSPR_RUB_ID, GetCurSPR_RUB_NPP)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Close()

    End Sub

    ''' <summary>
    ''' Copies the controls into the shared fields; called only from the Filter button after Check
    ''' succeeds.
    ''' </summary>
    Private Sub FillParameters()

        If cmbBanks.SelectedIndex > 0 Then
            ' Index minus one gives the DS_Banks row, e.g. index 3 reads row 2.
            pBANK_ID = CInt(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1)("BANK_ID"))
        Else
            pBANK_ID = 0
        End If

        pDPRED_C = txtDPRED_C.Text.Trim
        pDPRED_PO = txtDPRED_PO.Text.Trim
        pDPRED_BANK_C = txtDPRED_BANK_C.Text.Trim
        pDPRED_BANK_PO = txtDPRED_BANK_PO.Text.Trim
        pDDOC_C = txtDDOC_C.Text.Trim
        pDDOC_PO = txtDDOC_PO.Text.Trim
        ' Assigns the controls themselves, not copies of their checked states.
        pChkLstBoxKODOP = ChkLstBoxKODOP
        pChkLstBoxVALK = ChkLstBoxVALK
        pSUMP_C = txtSUMP_C.Text.Trim
        pSUMP_PO = txtSUMP_PO.Text.Trim
        pSUMK_C = txtSUMK_C.Text.Trim
        pSUMK_PO = txtSUMK_PO.Text.Trim
        pChkLstBoxPS = Me.ChkLstBoxPS

    End Sub

    ''' <summary>
    ''' Returns True only when every range with both ends filled has a start not greater than its
    ''' end; a range with a blank end is not checked. On the first bad range it beeps, shows a
    ''' message, focuses that range's start field and returns False.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False

        If txtDPRED_C.Text.Trim.Length <> 0 And txtDPRED_PO.Text.Trim.Length <> 0 Then
            ' Compares the values FormatDateForEqual returns for both ends, not the raw text.
            If FormatDateForEqual(txtDPRED_C.Text) > FormatDateForEqual(txtDPRED_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, _
                        Me.Text)
                txtDPRED_C.Focus()
                Exit Function
            End If
        End If

        If txtDPRED_BANK_C.Text.Trim.Length <> 0 And txtDPRED_BANK_PO.Text.Trim.Length <> 0 Then
            If FormatDateForEqual(txtDPRED_BANK_C.Text) > FormatDateForEqual(txtDPRED_BANK_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, _
                        Me.Text)
                txtDPRED_BANK_C.Focus()
                Exit Function
            End If
        End If
        If txtDDOC_C.Text.Trim.Length <> 0 And txtDDOC_PO.Text.Trim.Length <> 0 Then
            If FormatDateForEqual(txtDDOC_C.Text) > FormatDateForEqual(txtDDOC_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, _
                        Me.Text)
                txtDDOC_C.Focus()
                Exit Function
            End If
        End If

        If txtSUMP_C.Text.Trim.Length <> 0 And txtSUMP_PO.Text.Trim.Length <> 0 Then
            ' Sums compare as numbers: 500 to 100 is rejected, 100 to 500 passes, and equal ends
            ' pass.
            If CDbl(txtSUMP_C.Text) > CDbl(txtSUMP_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон сумм.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, _
                        Me.Text)
                txtSUMP_C.Focus()
                Exit Function
            End If
        End If

        If txtSUMK_C.Text.Trim.Length <> 0 And txtSUMK_PO.Text.Trim.Length <> 0 Then
            If CDbl(txtSUMK_C.Text) > CDbl(txtSUMK_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон сумм.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, _
                        Me.Text)
                txtSUMK_C.Focus()
                Exit Function
            End If
        End If

        Return True

    End Function

#End Region

#Region "Exit"
    ''' <summary>
    ''' Closes without calling FillParameters, so the stored filter and the grid stay as they were.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region

#Region "btnFilter"
    ''' <summary>
    ''' Marks the Enter character as handled; focus moves happen in the KeyDown handlers instead.
    ''' </summary>
    Private Sub FrmFiltrSPR_RUB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub
#End Region

#Region "txtDPRED"
    ''' <summary>
    ''' Enter in each field moves focus along the chain: bank, the three date ranges, KODOP, VALK,
    ''' the two sum ranges, PS, and back to the bank.
    ''' </summary>
    Private Sub txtDPRED_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDPRED_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDPRED_PO.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Leaving a date field normalises its text through FormatInputDate, while TextChanged passes
    ''' each edit through FiltrInputDate.
    ''' </summary>
    Private Sub txtDPRED_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_C.LostFocus
        FormatInputDate(Me.txtDPRED_C)
    End Sub

    Private Sub txtDPRED_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDPRED_C.TextChanged
        FiltrInputDate(Me.txtDPRED_C)

    End Sub

    Private Sub txtDPRED_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDPRED_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDPRED_BANK_C.Focus()
        End If

    End Sub
    Private Sub txtDPRED_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_PO.LostFocus
        FormatInputDate(Me.txtDPRED_PO)
    End Sub

    Private Sub txtDPRED_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDPRED_PO.TextChanged
        FiltrInputDate(Me.txtDPRED_PO)
    End Sub

#End Region

#Region "DPRED_BANK"
    Private Sub txtDPRED_BANK_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDPRED_BANK_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDPRED_BANK_PO.Focus()
        End If
    End Sub

    Private Sub txtDPRED_BANK_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_BANK_C.LostFocus
        FormatInputDate(Me.txtDPRED_BANK_C)
    End Sub

    Private Sub txtDPRED_BANK_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDPRED_BANK_C.TextChanged
        FiltrInputDate(Me.txtDPRED_BANK_C)
    End Sub

#End Region

#Region "txtDDOC_C"
    Private Sub txtDDOC_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDDOC_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDDOC_PO.Focus()
        End If

    End Sub

    Private Sub txtDDOC_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOC_C.LostFocus
        FormatInputDate(Me.txtDDOC_C)
    End Sub

    Private Sub txtDDOC_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDDOC_C.TextChanged
        FiltrInputDate(Me.txtDDOC_C)

    End Sub
#End Region

#Region "txt DDOC_PO"

    Private Sub txtDDOC_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDDOC_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            ChkLstBoxKODOP.Focus()
        End If

    End Sub

    Private Sub txtDDOC_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOC_PO.LostFocus
        FormatInputDate(Me.txtDDOC_PO)
    End Sub

    Private Sub txtDDOC_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDDOC_PO.TextChanged
        FiltrInputDate(Me.txtDDOC_PO)
    End Sub
#End Region

#Region "txtDPRED_BANK_PO"

    Private Sub txtDPRED_BANK_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDPRED_BANK_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDDOC_C.Focus()
        End If

    End Sub

    Private Sub txtDPRED_BANK_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_BANK_PO.LostFocus
        FormatInputDate(Me.txtDPRED_BANK_PO)
    End Sub

    Private Sub txtDPRED_BANK_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDPRED_BANK_PO.TextChanged
        FiltrInputDate(Me.txtDPRED_BANK_PO)
    End Sub

    ''' <summary>
    ''' These KeyPress handlers swallow the Enter character in the date boxes, so Enter only
    ''' triggers the KeyDown focus move.
    ''' </summary>
    Private Sub txtDPRED_C_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDPRED_C.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDPRED_PO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDPRED_PO.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDPRED_BANK_C_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDPRED_BANK_C.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDPRED_BANK_PO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDPRED_BANK_PO.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDDOC_C_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDDOC_C.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDDOC_PO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDDOC_PO.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub
#End Region

#Region "btnClear_Click"
    ''' <summary>
    ''' Resets the controls only. The shared fields keep the old filter until Filter is pressed, so
    ''' Clear followed by Exit leaves the applied filter unchanged.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        cmbBanks.SelectedIndex = 0
        txtDPRED_C.Text = ""
        txtDPRED_PO.Text = ""
        txtDPRED_BANK_C.Text = ""
        txtDPRED_BANK_PO.Text = ""
        txtDDOC_C.Text = ""
        txtDDOC_PO.Text = ""
        ChkLstBoxUnSelectAll(ChkLstBoxKODOP)
        ChkLstBoxUnSelectAll(ChkLstBoxVALK)
        txtSUMP_C.Text = ""
        txtSUMP_PO.Text = ""


        txtSUMK_C.Text = ""
        txtSUMK_PO.Text = ""

        ChkLstBoxUnSelectAll(Me.ChkLstBoxPS)
    End Sub
#End Region

#Region "Функции чтения"

    ''' <summary>
    ''' Adds each distinct non-null value of the given column of FrmSPR_RUB.DS_SPR_Grid to toFill,
    ''' calling its FindStringExact and Items members late-bound. For example, column values
    ''' "A","B","A" add "A" and "B". Returns 0 on success, or 16 after showing an error message.
    ''' </summary>
    Private Function Read_DS_GridSPR_RUB(ByRef toFill As Object, _
                                         ByVal NameColumn As String) As Integer
        Dim NumSystem As Integer
        Dim i, j As Integer

        Try
            For i = 0 To FrmSPR_RUB.DS_SPR_Grid.Tables(0).Rows.Count - 1
                ' Resetting j to 0 keeps null cells from being added, since only a negative
                ' FindStringExact result adds an item.
                j = 0
                If Not IsDBNull(FrmSPR_RUB.DS_SPR_Grid.Tables(0).Rows(i)(NameColumn)) Then
                    j = CInt(toFill.FindStringExact(FrmSPR_RUB.DS_SPR_Grid.Tables(0).Rows(i)(NameColumn).ToString))
                End If
                If j < 0 Then
                    toFill.Items.Add(FrmSPR_RUB.DS_SPR_Grid.Tables(0).Rows(i)(NameColumn).ToString)
                End If
            Next
            NumSystem = 0

        Catch ex As Exception
            NumSystem = 16
            MsgError("Ошибка чтения информации из списочной формы Справки о ПВРФ." & _
                     vbCrLf & ex.Message.ToString, "Сообщение об ошибке")

        Finally
            ' gConString is closed whether or not the loop failed.
            gConString.Close()
        End Try

        Read_DS_GridSPR_RUB = NumSystem

    End Function

#End Region

#Region "ПС"


    ''' <summary>
    ''' Both buttons act only on ChkLstBoxPS, not on the KODOP or VALK lists.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        VK.ChkLstBoxSelectAll(Me.ChkLstBoxPS)
    End Sub

    Private Sub btnUnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnSelectAll.Click
        ChkLstBoxUnSelectAll(Me.ChkLstBoxPS)

    End Sub


#End Region

#Region "SUMPnSUMK"

#Region "txtSUMP_C"
    Private Sub txtSUMP_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMP_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtSUMP_PO.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Sum fields use FormatInputSum on leaving and FiltrInputSum on each edit, following the same
    ''' pattern as the date fields.
    ''' </summary>
    Private Sub txtSUMP_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP_C.LostFocus
        FormatInputSum(Me.txtSUMP_C)
    End Sub


    Private Sub txtSUMP_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSUMP_C.TextChanged
        FiltrInputSum(Me.txtSUMP_C)
    End Sub

#End Region

#Region "txtSUMP_PO"

    Private Sub txtSUMP_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMP_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtSUMK_C.Focus()
        End If
    End Sub

    Private Sub txtSUMP_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP_PO.LostFocus
        FormatInputSum(Me.txtSUMP_PO)

    End Sub

    Private Sub txtSUMP_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSUMP_PO.TextChanged
        FiltrInputSum(Me.txtSUMP_PO)

    End Sub

#End Region

#Region "txtSUMK_C"
    Private Sub txtSUMK_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMK_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtSUMK_PO.Focus()
        End If
    End Sub

    Private Sub txtSUMK_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_C.LostFocus
        FormatInputSum(Me.txtSUMK_C)
    End Sub


    Private Sub txtSUMK_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSUMK_C.TextChanged
        FiltrInputSum(Me.txtSUMK_C)
    End Sub

#End Region

#Region "txtSUMK_PO"

    Private Sub txtSUMK_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMK_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            ChkLstBoxPS.Focus()
        End If
    End Sub

    Private Sub txtSUMK_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_PO.LostFocus
        FormatInputSum(Me.txtSUMK_PO)
    End Sub


    Private Sub txtSUMK_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSUMK_PO.TextChanged
        FiltrInputSum(Me.txtSUMK_PO)
    End Sub

#End Region

#End Region

#Region "Reaction to pressing ENTER"
    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDPRED_C.Focus()
        End If
    End Sub

    Private Sub cmbNaprav_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ChkLstBoxKODOP.Focus()
        End If

    End Sub
#End Region

#Region "Enter in ChkLstBoxes"

    Private Sub ChkLstBoxKODOP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxKODOP.KeyDown
        If e.KeyCode = Keys.Enter Then
            ChkLstBoxVALK.Focus()
        End If
    End Sub


    Private Sub ChkLstBoxVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtSUMP_C.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Closes the Enter loop by returning focus to the bank combo.
    ''' </summary>
    Private Sub ChkLstBoxPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbBanks.Focus()
        End If
    End Sub
#End Region

    
End Class
End Namespace
