' Provides the extended filter dialog for the FrmPD grid. On load it fills a bank combo and
' several checked lists, then restores the previous choices from shared fields. On Filter it
' validates the ranges, copies the entries back into those shared fields, switches FrmPD into
' filter mode and reloads its grid. The shared fields are the only state carried between openings,
' and only FillParameters changes them, so closing or clearing without filtering leaves the last
' applied filter intact. Enter moves focus through the inputs in a fixed cycle rather than
' submitting.
Namespace VELVATIX
Public Class FrmFiltrPD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bank filter carried between openings: zero means the "&lt; все &gt;" entry, and any other
    ''' value is a BANK_ID matched against DS_Banks rows on load.
    ''' </summary>
    Public Shared pBANK_ID As Integer
    ''' <summary>
    ''' Holds the bank rows loaded alongside cmbBanks; row i corresponds to combo index i + 1
    ''' because index 0 is the "&lt; все &gt;" entry, so the two must stay in step.
    ''' </summary>
    Dim DS_Banks As New DataSet()

    ''' <summary>
    ''' Never shown; it is a staging list that receives the VALP values and is then passed, with
    ''' ChkLstBoxVALP, to FillChkLstNameValw.
    ''' </summary>
    Dim cmbVALP_temp As New ComboBox              'УЯ ПД (сделано временно)
    ''' <summary>
    ''' Same staging role as cmbVALP_temp, for the VALK values.
    ''' </summary>
    Dim cmbVALK_temp As New ComboBox              'УЯ ЦК (сделано временно)

    ''' <summary>
    ''' Date and sum bounds are kept as trimmed text exactly as typed; an empty string means that
    ''' bound is not set and leaves its textbox untouched on load.
    ''' </summary>
    Public Shared pDDOC_C As String = ""
    Public Shared pDDOC_PO As String = ""

    ''' <summary>
    ''' These start as detached lists with nothing checked; after a filter is applied they refer to
    ''' this form's own list boxes, and their checked items are what the next Load re-checks.
    ''' </summary>
    Public Shared pChkLstBoxKODD As New CheckedListBox
    Public Shared pChkLstBoxVALP As New CheckedListBox
    Public Shared pChkLstBoxVALK As New CheckedListBox
    Public Shared pSUMP_C As String = ""
    Public Shared pSUMP_PO As String = ""
    Public Shared pSUMK_C As String = ""
    Public Shared pSUMK_PO As String = ""

    Public Shared pChkLstBoxPS As New CheckedListBox


#Region " HANDLERS: Form_Load,... "

    Private Sub FrmFiltrPD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i, c, g, Err As Integer
        'забиваем уполномоченный банк и корреспондент банк
        '............................................................................
        Try
            ' Any exception while setting the list font is swallowed so the rest of the load still
            ' runs.
            ChkLstBoxPS.Font = New Font("Courier New", 9, FontStyle.Bold, GraphicsUnit.Point, Byte.Parse("204"))
        Catch ee As Exception
        End Try


        cmbBanks.Items.Clear()
        cmbBanks.Items.Add("< все >")
        ' The "< все >" entry is added first so the loaded banks start at index 1; index 0 is
        ' selected only when the read returns zero.
        Err = VK.Read_Banks_DS(cmbBanks, DS_Banks)
        If Err = 0 Then cmbBanks.SelectedIndex = 0
        'достаем параметры уполн банков для выбранного контракта
        If pBANK_ID > 0 Then
            ' Maps the remembered BANK_ID back to its combo index; for example, a match at row 2
            ' selects index 3. With no match, the earlier selection stays.
            For i = 0 To DS_Banks.Tables(0).Rows.Count - 1
                If CType(DS_Banks.Tables(0).Rows(i).Item("BANK_ID"), Integer) = pBANK_ID Then
                    cmbBanks.SelectedIndex = i + 1
                End If
            Next
        End If
        '............................................................................
        'Для ПД
        If pDDOC_C.Trim.Length > 0 Then txtDDOC_C.Text = pDDOC_C
        If pDDOC_PO.Trim.Length > 0 Then txtDDOC_PO.Text = pDDOC_PO

        ChkLstBoxKODD.Items.Clear()
        ' Unlike VALP and VALK, the checked KODD items are restored whatever this read returns.
        Err = VK.Read_EXTENDED_FILTER_FOR_PD(ChkLstBoxKODD, "KODD")
        MakeChkLstBoxKODD()

        ChkLstBoxVALP.Items.Clear()
        cmbVALP_temp.Items.Clear()
        ' The VALP values go through the hidden combo first; the visible list is filled and
        ' restored only if this read returns zero.
        Err = VK.Read_EXTENDED_FILTER_FOR_PD(cmbVALP_temp, "VALP")
        If Err = 0 Then MakeChkLstBoxVALP()

        ChkLstBoxVALK.Items.Clear()
        cmbVALK_temp.Items.Clear()
        Err = VK.Read_EXTENDED_FILTER_FOR_PD(cmbVALK_temp, "VALK")
        If Err = 0 Then MakeChkLstBoxVALK()

        'Загружаем данные в txtSUMP_C
        If pSUMP_C.Trim.Length > 0 Then txtSUMP_C.Text = pSUMP_C
        'Загружаем данные в txtSUMP_PO
        If pSUMP_PO.Trim.Length > 0 Then txtSUMP_PO.Text = pSUMP_PO
        'Загружаем данные в txtSUMK_C
        If pSUMK_C.Trim.Length > 0 Then txtSUMK_C.Text = pSUMK_C
        'Загружаем данные в txtSUMK_PO
        If pSUMK_PO.Trim.Length > 0 Then txtSUMK_PO.Text = pSUMK_PO

        '+Номер ПС
        ChkLstBoxPS.Items.Clear()
        Err = VK.Read_EXTENDED_FILTER_FOR_PD(ChkLstBoxPS, "N_PS")
        ' Re-checks, by item equality, each remembered N_PS item that still exists in the fresh
        ' list; items no longer present are dropped silently.
        If Err = 0 AndAlso pChkLstBoxPS.CheckedIndices.Count <> 0 Then
            For i = 0 To pChkLstBoxPS.CheckedIndices.Count - 1
                For c = 0 To ChkLstBoxPS.Items.Count - 1
                    If ChkLstBoxPS.Items(c) = pChkLstBoxPS.Items(pChkLstBoxPS.CheckedIndices(i)) Then
                        ChkLstBoxPS.SetItemChecked(c, True)
                        Exit For
                    End If
                Next
            Next
        End If
        ' Select-all and unselect-all are enabled only when the list has items.
        If Not ChkLstBoxPS.Items.Count > 0 Then
            btnSelectAll.Enabled = False
            btnUnSelectAll.Enabled = False
        Else
            btnSelectAll.Enabled = True
            btnUnSelectAll.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Restores the KODD selection: for every item checked in the shared list, the first equal item
    ''' in the freshly loaded list is checked. For example, if "X" was checked at index 4 last time
    ''' and now sits at index 1, index 1 gets checked. Matching is by value, so a changed item order
    ''' is harmless.
    ''' </summary>
    Private Sub MakeChkLstBoxKODD()
        Dim i, c As Integer
        ' Clears the highlighted row; checks are set separately below.
        ChkLstBoxKODD.SelectedIndex = -1
        If pChkLstBoxKODD.CheckedIndices.Count = 0 Then Exit Sub
        For i = 0 To pChkLstBoxKODD.CheckedIndices.Count - 1
            For c = 0 To ChkLstBoxKODD.Items.Count - 1
                If ChkLstBoxKODD.Items(c) = pChkLstBoxKODD.Items(pChkLstBoxKODD.CheckedIndices(i)) Then
                    ChkLstBoxKODD.SetItemChecked(c, True)
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Fills the visible VALP list from the hidden combo, then restores the checked items the same
    ''' way as MakeChkLstBoxKODD; nothing is restored if the fill returns nonzero.
    ''' </summary>
    Private Sub MakeChkLstBoxVALP()
        Dim i, c, Err As Integer
        Err = VK.FillChkLstNameValw(cmbVALP_temp, ChkLstBoxVALP)              'заполняем ЧИСТО наименованиями - м.б. УЯ или НЯ
        If Err = 0 Then
            ChkLstBoxVALP.SelectedIndex = -1
            If pChkLstBoxVALP.CheckedIndices.Count = 0 Then Exit Sub
            For i = 0 To pChkLstBoxVALP.CheckedIndices.Count - 1
                For c = 0 To ChkLstBoxVALP.Items.Count - 1
                    If ChkLstBoxVALP.Items(c) = pChkLstBoxVALP.Items(pChkLstBoxVALP.CheckedIndices(i)) Then
                        ChkLstBoxVALP.SetItemChecked(c, True)
                        Exit For
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same as MakeChkLstBoxVALP, for the VALK list and its hidden combo.
    ''' </summary>
    Private Sub MakeChkLstBoxVALK()
        Dim i, c, Err As Integer
        Err = VK.FillChkLstNameValw(cmbVALK_temp, ChkLstBoxVALK)              'заполняем ЧИСТО наименованиями - м.б. УЯ или НЯ
        If Err = 0 Then
            ChkLstBoxVALK.SelectedIndex = -1
            If pChkLstBoxVALK.CheckedIndices.Count = 0 Then Exit Sub
            For i = 0 To pChkLstBoxVALK.CheckedIndices.Count - 1
                For c = 0 To ChkLstBoxVALK.Items.Count - 1
                    If ChkLstBoxVALK.Items(c) = pChkLstBoxVALK.Items(pChkLstBoxVALK.CheckedIndices(i)) Then
                        ChkLstBoxVALK.SetItemChecked(c, True)
                        Exit For
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Applies the filter. A failed range check leaves the dialog open with its entries. Otherwise
    ''' the shared fields are filled before FrmPD.Load_Grid runs, so they already hold this dialog's
    ''' values when the grid reloads, and then the dialog closes.
    ''' </summary>
    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        If Check() = False Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++
        FillParameters()
        ',заполняем все переменные для выполнения фильтра

        FrmPD.intFiltr = 9          'фильтруем
        ' FrmPD is put into the enhanced-filter state, with intFiltr set to 9 just above, before
        ' its grid reloads for the id returned by VELVATIX.REFRESH.GetCurPD_ID.
        FrmPD.blnEnhFiltrOn = True
        FrmPD.Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Cursor.Current = Cursors.Default
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the dialog's entries into the shared fields; this is the only place they change, so
    ''' Exit and Clear leave the last applied filter in them. Combo index 0 becomes pBANK_ID 0, and
    ''' index k becomes the BANK_ID of DS_Banks row k - 1.
    ''' </summary>
    Private Sub FillParameters()
        'получаем уполн банк
        If cmbBanks.SelectedIndex > 0 Then
            pBANK_ID = CType(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1).Item("BANK_ID"), Integer)
        Else
            pBANK_ID = 0
        End If

        'получаем ПД
        pDDOC_C = txtDDOC_C.Text.Trim
        pDDOC_PO = txtDDOC_PO.Text.Trim
        ' The list fields are made to point at this form's controls rather than copied, so the
        ' next Load reads items and checks from these instances.
        pChkLstBoxKODD = ChkLstBoxKODD
        pChkLstBoxVALP = ChkLstBoxVALP
        pChkLstBoxVALK = ChkLstBoxVALK
        pSUMP_C = txtSUMP_C.Text.Trim
        pSUMP_PO = txtSUMP_PO.Text.Trim
        pSUMK_C = txtSUMK_C.Text.Trim
        pSUMK_PO = txtSUMK_PO.Text.Trim

        pChkLstBoxPS = ChkLstBoxPS
    End Sub

    ''' <summary>
    ''' Validates the three ranges in order (dates, then the two sum pairs) and stops at the first
    ''' inverted one, showing a warning and focusing its lower bound. A range is checked only when
    ''' both ends are filled, and equal ends pass; for example, sums 500 and 100 fail, while 100 and
    ''' 500 pass.
    ''' </summary>
    Private Function Check() As Boolean
        Dim rez As Boolean = False
        If txtDDOC_C.Text.Trim.Length <> 0 And txtDDOC_PO.Text.Trim.Length <> 0 Then
            ' Dates are compared through the values returned by Common.FormatDateForEqual, not as
            ' typed text.
            If Common.FormatDateForEqual(txtDDOC_C.Text) > Common.FormatDateForEqual(txtDDOC_PO.Text) Then
                Beep() : MsgBox("Неверный диапазон дат.", 48, Me.Text)
                txtDDOC_C.Focus()
                Return rez
            End If
        End If
        If txtSUMP_C.Text.Trim.Length <> 0 And txtSUMP_PO.Text.Trim.Length <> 0 Then
            If CType(txtSUMP_C.Text, Double) > CType(txtSUMP_PO.Text, Double) Then
                Beep() : MsgBox("Неверный диапазон сумм.", 48, Me.Text)
                txtSUMP_C.Focus()
                Return rez
            End If
        End If
        If txtSUMK_C.Text.Trim.Length <> 0 And txtSUMK_PO.Text.Trim.Length <> 0 Then
            If CType(txtSUMK_C.Text, Double) > CType(txtSUMK_PO.Text, Double) Then
                Beep() : MsgBox("Неверный диапазон сумм.", 48, Me.Text)
                txtSUMK_C.Focus()
                Return rez
            End If
        End If
        rez = True
        Return rez
    End Function


    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter key presses are marked handled here and in the date boxes, while the KeyDown handlers
    ''' move focus onward.
    ''' </summary>
    Private Sub FrmFiltrPD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Enter walks a fixed focus cycle: bank, the two dates, KODD, VALP, VALK, the four sums, N_PS,
    ''' and back to the bank combo.
    ''' </summary>
    Private Sub txtDDOC_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDDOC_C.KeyDown
        If e.KeyCode = Keys.Enter Then txtDDOC_PO.Focus()
    End Sub


    ''' <summary>
    ''' Common.FiltrInputDate runs on each change and Common.FormatInputDate runs on leaving the
    ''' box; the sum boxes follow the same pattern with the Common sum helpers.
    ''' </summary>
    Private Sub txtDDOC_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOC_C.LostFocus
        Common.FormatInputDate(txtDDOC_C)
    End Sub

    Private Sub txtDDOC_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOC_C.TextChanged
        Common.FiltrInputDate(txtDDOC_C)
    End Sub

    Private Sub txtDDOC_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDDOC_PO.KeyDown
        If e.KeyCode = Keys.Enter Then ChkLstBoxKODD.Focus()
    End Sub

    Private Sub txtDDOC_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOC_PO.LostFocus
        Common.FormatInputDate(txtDDOC_PO)
    End Sub

    Private Sub txtDDOC_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOC_PO.TextChanged
        Common.FiltrInputDate(txtDDOC_PO)
    End Sub

    Private Sub txtDDOC_C_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDDOC_C.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub txtDDOC_PO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDDOC_PO.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub


    ''' <summary>
    ''' Resets only the controls; the shared fields keep the applied filter until the next
    ''' successful Filter click.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        cmbBanks.SelectedIndex = 0
        VK.ChkLstBoxUnSelectAll(ChkLstBoxKODD)
        VK.ChkLstBoxUnSelectAll(ChkLstBoxVALP)
        VK.ChkLstBoxUnSelectAll(ChkLstBoxVALK)
        txtDDOC_C.Text = ""
        txtDDOC_PO.Text = ""
        txtSUMP_C.Text = ""
        txtSUMP_PO.Text = ""
        txtSUMK_C.Text = ""
        txtSUMK_PO.Text = ""
        VK.ChkLstBoxUnSelectAll(ChkLstBoxPS)
    End Sub

    Private Sub ChkLstBoxKODD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxKODD.KeyDown
        If e.KeyCode = Keys.Enter Then ChkLstBoxVALP.Focus()
    End Sub

    Private Sub ChkLstBoxVALP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxVALP.KeyDown
        If e.KeyCode = Keys.Enter Then ChkLstBoxVALK.Focus()
    End Sub

    Private Sub ChkLstBoxVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxVALK.KeyDown
        If e.KeyCode = Keys.Enter Then txtSUMP_C.Focus()
    End Sub


    Private Sub txtSUMP_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMP_C.KeyDown
        If e.KeyCode = Keys.Enter Then txtSUMP_PO.Focus()
    End Sub

    Private Sub txtSUMP_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP_C.LostFocus
        Common.FormatInputSum(txtSUMP_C)
    End Sub

    Private Sub txtSUMP_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP_C.TextChanged
        Common.FiltrInputSum(txtSUMP_C)
    End Sub


    Private Sub txtSUMP_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMP_PO.KeyDown
        If e.KeyCode = Keys.Enter Then txtSUMK_C.Focus()
    End Sub

    Private Sub txtSUMP_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP_PO.LostFocus
        Common.FormatInputSum(txtSUMP_PO)
    End Sub

    Private Sub txtSUMP_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP_PO.TextChanged
        Common.FiltrInputSum(txtSUMP_PO)
    End Sub

    Private Sub txtSUMK_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMK_C.KeyDown
        If e.KeyCode = Keys.Enter Then txtSUMK_PO.Focus()
    End Sub

    Private Sub txtSUMK_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_C.LostFocus
        Common.FormatInputSum(txtSUMK_C)
    End Sub

    Private Sub txtSUMK_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_C.TextChanged
        Common.FiltrInputSum(txtSUMK_C)
    End Sub

    Private Sub txtSUMK_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMK_PO.KeyDown
        If e.KeyCode = Keys.Enter Then ChkLstBoxPS.Focus()
    End Sub

    Private Sub txtSUMK_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_PO.LostFocus
        Common.FormatInputSum(txtSUMK_PO)
    End Sub

    Private Sub txtSUMK_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_PO.TextChanged
        Common.FiltrInputSum(txtSUMK_PO)
    End Sub


    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then txtDDOC_C.Focus()
    End Sub

    Private Sub ChkLstBoxPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxPS.KeyDown
        If e.KeyCode = Keys.Enter Then cmbBanks.Focus()
    End Sub

    ''' <summary>
    ''' Bulk checking applies only to the N_PS list, and these buttons are disabled on load when
    ''' that list is empty.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectAll.Click
        VK.ChkLstBoxSelectAll(ChkLstBoxPS)
    End Sub

    Private Sub btnUnSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUnSelectAll.Click
        VK.ChkLstBoxUnSelectAll(ChkLstBoxPS)
    End Sub

#End Region


End Class
End Namespace
