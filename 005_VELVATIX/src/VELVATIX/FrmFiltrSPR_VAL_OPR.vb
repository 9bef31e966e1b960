' Lets the user build an extended filter for the list shown in FrmSPR_VAL_OPR and keeps that
' filter between openings of the form. Shared fields hold the last applied values. Load fills the
' bank combo and the checked lists through VK, then copies the remembered values back into the
' controls, re-checking list items by matching their text. Filter first runs Check, which rejects
' reversed date or sum ranges. It then runs FillParameters, which writes the controls back into
' the shared fields, and only after that sets FrmSPR_VAL_OPR's filter flags and reloads its grid.
' Clear and Exit change only the controls, so the shared values change only on a successful
' Filter.
Imports System.Data.OleDb
Imports System.Data.SqlClient


Namespace VELVATIX
Partial Public Class FrmFiltrSPR_VAL_OPR

    ''' <summary>
    ''' Shared, so every value outlives the form instance and the next opening starts from the last
    ''' applied filter. pBANK_ID 0 means no particular bank, the "&lt; все &gt;" item.
    ''' </summary>
    Public Shared pBANK_ID As Integer
    ''' <summary>
    ''' In each _C/_PO pair, Check treats _C as the start of a range and _PO as its end. An empty
    ''' string means that bound is unset, and Load then leaves the matching textbox untouched.
    ''' </summary>
    Public Shared pDPRED_C As String = ""
    Public Shared pDPRED_PO As String = ""
    Public Shared pDPRED_BANK_C As String = ""
    Public Shared pDPRED_BANK_PO As String = ""
    Public Shared pDDOC_C As String = ""
    Public Shared pDDOC_PO As String = ""
    ''' <summary>
    ''' Holds cmbNaprav.SelectedIndex as FillParameters saw it, which can be -1 when nothing was
    ''' selected.
    ''' </summary>
    Public Shared pNaprav As Integer
    ''' <summary>
    ''' These start as new, empty lists, so the first Load finds no checked indices. After a Filter
    ''' they are replaced by references to that form's own list boxes, and the next Load reads the
    ''' checks from those.
    ''' </summary>
    Public Shared pChkLstBoxKODOP As New CheckedListBox
    Public Shared pChkLstBoxVALP As New CheckedListBox
    Public Shared pChkLstBoxVALK As New CheckedListBox
    Public Shared pSUMP_C As String = ""
    Public Shared pSUMP_PO As String = ""
    Public Shared pSUMK_C As String = ""
    Public Shared pSUMK_PO As String = ""
    Public Shared pChkLstBoxPS As New CheckedListBox

    ''' <summary>
    ''' Row i of table 0 lines up with cmbBanks item i + 1, because "&lt; все &gt;" is added at
    ''' index 0 before the banks are read.
    ''' </summary>
    Private DS_Banks As New DataSet
    ''' <summary>
    ''' Scratch combo boxes that receive the VALP and VALK values from VK before FillChkLstNameValw
    ''' turns them into the checked lists.
    ''' </summary>
    Private cmbVALP_temp As New ComboBox
    Private cmbVALK_temp As New ComboBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub FrmFiltrSPR_VAL_OPR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i, j As Integer
        Dim Resultat As Integer

        Try
            ' Any failure creating the font is swallowed, and the list keeps its default font.
            ChkLstBoxPS.Font = New Font("Courier New", 9, FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 204)
        Catch ex As Exception
        End Try

        'Заполнение списка пунктов выдачи в выпадающий список
        cmbBanks.Items.Clear()
        cmbBanks.Items.Add("< все >")
        Resultat = VK.Read_Banks_DS(Me.cmbBanks, DS_Banks)
        ' "All banks" is selected only when the bank read returned 0. Otherwise the selection is
        ' left as the read left it.
        If Resultat = 0 Then cmbBanks.SelectedIndex = 0

        If pBANK_ID > 0 Or True Then
            ' Looks up the remembered bank by BANK_ID and shifts the row index by one for the
            ' leading "< все >" item. For example, a match in row 2 selects item 3. When pBANK_ID
            ' is 0 and no row carries that id, the selection made above stays.
            For i = 0 To DS_Banks.Tables(0).Rows.Count - 1
                If CInt(DS_Banks.Tables(0).Rows(i).Item("BANK_ID")) = pBANK_ID Then
                    cmbBanks.SelectedIndex = i + 1
                End If
            Next i
        End If

        ' A blank remembered bound leaves the textbox as the designer set it, rather than
        ' overwriting it with an empty string.
        If pDPRED_C.Trim.Length > 0 Then txtDPRED_C.Text = pDPRED_C
        If pDPRED_PO.Trim.Length > 0 Then txtDPRED_PO.Text = pDPRED_PO
        If pDPRED_BANK_C.Trim.Length > 0 Then txtDPRED_BANK_C.Text = pDPRED_BANK_C
        If pDPRED_BANK_PO.Trim.Length > 0 Then txtDPRED_BANK_PO.Text = pDPRED_BANK_PO
        If pDDOC_C.Trim.Length > 0 Then txtDDOC_C.Text = pDDOC_C
        If pDDOC_PO.Trim.Length > 0 Then txtDDOC_PO.Text = pDDOC_PO

        cmbNaprav.SelectedIndex = 0
        ' The -1 left by an empty selection falls back to the first item, so the combo always ends
        ' with a valid index.
        If pNaprav >= 0 Then
            cmbNaprav.SelectedIndex = pNaprav
        Else
            cmbNaprav.SelectedIndex = 0
        End If

        ChkLstBoxKODOP.Items.Clear()
        ' KODOP items go straight into their checked list. VALP and VALK go through the scratch
        ' combos and their Make… helpers. Each list is restored only when its read returned 0.
        Resultat = VK.Read_EXTENDED_FILTER_FOR_SPR_VAL_OPR(Me.ChkLstBoxKODOP, "KODOP")
        If Resultat = 0 Then MakeChkLstBoxKODOP()

        ChkLstBoxVALP.Items.Clear()
        cmbVALP_temp.Items.Clear()
        Resultat = VK.Read_EXTENDED_FILTER_FOR_SPR_VAL_OPR(Me.cmbVALP_temp, "VALP")
        If Resultat = 0 Then MakeChkLstBoxVALP()

        ChkLstBoxVALK.Items.Clear()
        cmbVALK_temp.Items.Clear()
        Resultat = VK.Read_EXTENDED_FILTER_FOR_SPR_VAL_OPR(Me.cmbVALK_temp, "VALK")
        If Resultat = 0 Then MakeChkLstBoxVALK()


        If pSUMP_C.Trim.Length > 0 Then txtSUMP_C.Text = pSUMP_C
        If pSUMP_PO.Trim.Length > 0 Then txtSUMP_PO.Text = pSUMP_PO
        If pSUMK_C.Trim.Length > 0 Then txtSUMK_C.Text = pSUMK_C
        If pSUMK_PO.Trim.Length > 0 Then txtSUMK_PO.Text = pSUMK_PO

        ChkLstBoxPS.Items.Clear()
        Resultat = VK.Read_EXTENDED_FILTER_FOR_SPR_VAL_OPR(Me.ChkLstBoxPS, "N_PS")
        If Resultat = 0 Then
            ' Checks are restored by comparing item text, not index, so a reordered list still
            ' gets the right items checked. A remembered item that is no longer present is
            ' silently dropped. Exit For stops at the first equal item, so of two identical
            ' entries only the first is checked.
            If pChkLstBoxPS.CheckedIndices.Count <> 0 Then
                For i = 0 To pChkLstBoxPS.CheckedIndices.Count - 1
                    For j = 0 To ChkLstBoxPS.Items.Count - 1
                        If ChkLstBoxPS.Items(j) = pChkLstBoxPS.Items(pChkLstBoxPS.CheckedIndices(i)) Then
                            ChkLstBoxPS.SetItemChecked(j, True)
                            Exit For
                        End If
                    Next j
                Next i
            End If
            ' Select-all buttons act only on the point list, so they are disabled when it came
            ' back empty. They are set only when the read succeeded.
            If ChkLstBoxPS.Items.Count <= 0 Then
                btnSelectAll.Enabled = False
                btnUnSelectAll.Enabled = False
            Else
                btnSelectAll.Enabled = True
                btnUnSelectAll.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the remembered KODOP checks onto the freshly loaded list by matching text. Setting
    ''' SelectedIndex to -1 clears the highlight only, not the checks.
    ''' </summary>
    Private Sub MakeChkLstBoxKODOP()
        Dim i, j As Integer
        ChkLstBoxKODOP.SelectedIndex = -1
        If pChkLstBoxKODOP.CheckedIndices.Count = 0 Then Exit Sub
        For i = 0 To pChkLstBoxKODOP.CheckedIndices.Count - 1
            For j = 0 To ChkLstBoxKODOP.Items.Count - 1
                If ChkLstBoxKODOP.Items(j) = pChkLstBoxKODOP.Items(pChkLstBoxKODOP.CheckedIndices(i)) Then
                    ChkLstBoxKODOP.SetItemChecked(j, True)
                    Exit For
                End If
            Next j
        Next i
    End Sub

    ''' <summary>
    ''' Turns the values read into cmbVALP_temp into the VALP checked list, then restores the
    ''' remembered checks by text. Nothing is restored if FillChkLstNameValw returns non-zero.
    ''' </summary>
    Private Sub MakeChkLstBoxVALP()
        Dim i, j As Integer
        Dim Resultat As Integer
        'Заполнение кода валюты в список выбра
        Resultat = VK.FillChkLstNameValw(cmbVALP_temp, ChkLstBoxVALP)
        If Resultat = 0 Then
            ChkLstBoxVALP.SelectedIndex = -1
            If pChkLstBoxVALP.CheckedIndices.Count <> 0 Then
                For i = 0 To pChkLstBoxVALP.CheckedIndices.Count - 1
                    For j = 0 To ChkLstBoxVALP.Items.Count - 1
                        If ChkLstBoxVALP.Items(j) = pChkLstBoxVALP.Items(pChkLstBoxVALP.CheckedIndices(i)) Then
                            ChkLstBoxVALP.SetItemChecked(j, True)
                            Exit For
                        End If
                    Next j
                Next i
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same procedure as MakeChkLstBoxVALP, but for the VALK values held in cmbVALK_temp.
    ''' </summary>
    Private Sub MakeChkLstBoxVALK()
        Dim i, j As Integer
        Dim Resultat As Integer
        'Заполнение кода валюты в список выбра
        Resultat = VK.FillChkLstNameValw(cmbVALK_temp, ChkLstBoxVALK)
        If Resultat = 0 Then
            ChkLstBoxVALK.SelectedIndex = -1
            If pChkLstBoxVALK.CheckedIndices.Count <> 0 Then
                For i = 0 To pChkLstBoxVALK.CheckedIndices.Count - 1
                    For j = 0 To ChkLstBoxVALK.Items.Count - 1
                        If ChkLstBoxVALK.Items(j) = pChkLstBoxVALK.Items(pChkLstBoxVALK.CheckedIndices(i)) Then
                            ChkLstBoxVALK.SetItemChecked(j, True)
                            Exit For
                        End If
                    Next j
                Next i
            End If
        End If
    End Sub

    ''' <summary>
    ''' If Check fails, the form stays open and nothing is stored. On success, the shared fields are
    ''' filled before intFiltr (set to 2), blnEnhFiltrOn and Load_Grid, so the grid reload runs with
    ''' the new values already in place. The grid is asked to keep the current row through
    ''' GetCurSPR_VAL_OPR_VO_ID.
    ''' </summary>
    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        If Not Check() Then Exit Sub
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Me.Refresh()

        Call FillParameters()
        FrmSPR_VAL_OPR.intFiltr = 2
        FrmSPR_VAL_OPR.blnEnhFiltrOn = True
        FrmSPR_VAL_OPR.Load_Grid(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_VO_ID)

        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.Close()
    End Sub

    Private Sub FillParameters()
        If cmbBanks.SelectedIndex > 0 Then
            ' Item 0 is "< все >", so a selection above 0 maps to DS row SelectedIndex - 1. For
            ' example, index 3 gives row 2. Index 0 or -1 stores 0.
            pBANK_ID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1).Item("BANK_ID")
        Else
            pBANK_ID = 0
        End If
        pDPRED_C = Me.txtDPRED_C.Text.Trim
        pDPRED_PO = Me.txtDPRED_PO.Text.Trim
        pDPRED_BANK_C = Me.txtDPRED_BANK_C.Text.Trim
        pDPRED_BANK_PO = Me.txtDPRED_BANK_PO.Text.Trim
        pDDOC_C = Me.txtDDOC_C.Text.Trim
        pDDOC_PO = Me.txtDDOC_PO.Text.Trim
        pNaprav = Me.cmbNaprav.SelectedIndex

        ' Stores references to this form's list boxes rather than copies, so the next Load reads
        ' checked items directly from these controls.
        pChkLstBoxKODOP = Me.ChkLstBoxKODOP
        pChkLstBoxVALP = Me.ChkLstBoxVALP
        pChkLstBoxVALK = Me.ChkLstBoxVALK
        pSUMP_C = txtSUMP_C.Text.Trim
        pSUMP_PO = txtSUMP_PO.Text.Trim
        pSUMK_C = txtSUMK_C.Text.Trim
        pSUMK_PO = txtSUMK_PO.Text.Trim
        pChkLstBoxPS = ChkLstBoxPS
    End Sub

    ''' <summary>
    ''' Returns False until every filled range passes. A pair is compared only when both ends are
    ''' non-blank, so open-ended ranges are allowed. The first reversed pair shows a message,
    ''' focuses its start field and stops further checks.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False

        If txtDPRED_C.Text.Trim.Length > 0 And txtDPRED_PO.Text.Trim.Length > 0 Then
            ' Only a start strictly later than the end is rejected, so equal dates pass.
            If Common.FormatDateForEqual(txtDPRED_C.Text) > Common.FormatDateForEqual(txtDPRED_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                txtDPRED_C.Focus()
                Exit Function
            End If
        End If

        If txtDPRED_BANK_C.Text.Trim.Length > 0 And txtDPRED_BANK_PO.Text.Trim.Length > 0 Then
            If Common.FormatDateForEqual(txtDPRED_BANK_C.Text) > Common.FormatDateForEqual(txtDPRED_BANK_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                txtDPRED_BANK_C.Focus()
                Exit Function
            End If
        End If

        If txtDDOC_C.Text.Trim.Length > 0 And txtDDOC_PO.Text.Trim.Length > 0 Then
            If Common.FormatDateForEqual(txtDDOC_C.Text) > Common.FormatDateForEqual(txtDDOC_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                txtDDOC_C.Focus()
                Exit Function
            End If
        End If

        If txtSUMP_C.Text.Trim.Length > 0 And txtSUMP_PO.Text.Trim.Length > 0 Then
            ' Sums are compared as Double. For example, 100 to 50 is rejected with focus on
            ' txtSUMP_C, while 50 to 50 passes.
            If CDbl(txtSUMP_C.Text) > CDbl(txtSUMP_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон сумм.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                txtSUMP_C.Focus()
                Exit Function
            End If
        End If
        If txtSUMK_C.Text.Trim.Length > 0 And txtSUMK_PO.Text.Trim.Length > 0 Then
            If CDbl(txtSUMK_C.Text) > CDbl(txtSUMK_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон сумм.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                txtSUMK_C.Focus()
                Exit Function
            End If
        End If

        Return (True)
    End Function

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Marks Enter as handled so the key press itself does nothing. Moving focus is left to the
    ''' KeyDown handlers.
    ''' </summary>
    Private Sub FrmFiltrSPR_VAL_OPR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter walks the fields in a fixed cycle: banks, three date ranges, direction, KODOP, VALP,
    ''' VALK, both sum ranges, the point list, then back to banks.
    ''' </summary>
    Private Sub txtDPRED_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDPRED_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDPRED_PO.Focus()
        End If
    End Sub

    Private Sub txtDPRED_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_C.LostFocus
        Common.FormatInputDate(txtDPRED_C)
    End Sub
    ''' <summary>
    ''' Each date box filters typed text on every change and is formatted by FormatInputDate when it
    ''' loses focus, so Check compares dates that have passed through both.
    ''' </summary>
    Private Sub txtDPRED_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_C.TextChanged
        Common.FiltrInputDate(txtDPRED_C)
    End Sub
    Private Sub txtDPRED_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDPRED_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDPRED_BANK_C.Focus()
        End If
    End Sub
    Private Sub txtDPRED_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_PO.LostFocus
        Common.FormatInputDate(txtDPRED_PO)
    End Sub
    Private Sub txtDPRED_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_PO.TextChanged
        Common.FiltrInputDate(txtDPRED_PO)
    End Sub


    Private Sub txtDPRED_BANK_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDPRED_BANK_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDPRED_BANK_PO.Focus()
        End If
    End Sub
    Private Sub txtDPRED_BANK_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_BANK_C.LostFocus
        Common.FormatInputDate(txtDPRED_BANK_C)
    End Sub
    Private Sub txtDPRED_BANK_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_BANK_C.TextChanged
        Common.FiltrInputDate(txtDPRED_BANK_C)
    End Sub
    Private Sub txtDDOC_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDDOC_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDDOC_PO.Focus()
        End If
    End Sub
    Private Sub txtDDOC_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOC_C.LostFocus
        Common.FormatInputDate(txtDDOC_C)
    End Sub
    Private Sub txtDDOC_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOC_C.TextChanged
        Common.FiltrInputDate(txtDDOC_C)
    End Sub
    Private Sub txtDDOC_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDDOC_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbNaprav.Focus()
        End If
    End Sub
    Private Sub txtDDOC_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOC_PO.LostFocus
        Common.FormatInputDate(txtDDOC_PO)
    End Sub
    Private Sub txtDDOC_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOC_PO.TextChanged
        Common.FiltrInputDate(txtDDOC_PO)
    End Sub
    Private Sub txtDPRED_BANK_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDPRED_BANK_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDDOC_C.Focus()
        End If
    End Sub
    Private Sub txtDPRED_BANK_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_BANK_PO.LostFocus
        Common.FormatInputDate(txtDPRED_BANK_PO)
    End Sub
    Private Sub txtDPRED_BANK_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_BANK_PO.TextChanged
        Common.FiltrInputDate(txtDPRED_BANK_PO)
    End Sub

    ''' <summary>
    ''' Marks Enter as handled in each date box so it is not inserted or beeped; the box's KeyDown
    ''' handler has already moved focus.
    ''' </summary>
    Private Sub txtDPRED_C_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDPRED_C.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDPRED_PO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDPRED_PO.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDPRED_BANK_C_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDPRED_BANK_C.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDPRED_BANK_PO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDPRED_BANK_PO.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDDOC_C_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDDOC_C.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDDOC_PO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDDOC_PO.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Resets only the controls. The shared fields keep the last applied filter until Filter is
    ''' pressed again, so Exit after Clear keeps the previous filter.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        cmbBanks.SelectedIndex = 0
        cmbNaprav.SelectedIndex = 0
        Me.txtDPRED_C.Text = ""
        Me.txtDPRED_PO.Text = ""
        Me.txtDPRED_BANK_C.Text = ""
        Me.txtDPRED_BANK_PO.Text = ""
        Me.txtDDOC_C.Text = ""
        Me.txtDDOC_PO.Text = ""
        VK.ChkLstBoxUnSelectAll(Me.ChkLstBoxKODOP)
        VK.ChkLstBoxUnSelectAll(Me.ChkLstBoxVALP)
        VK.ChkLstBoxUnSelectAll(Me.ChkLstBoxVALK)
        Me.txtSUMP_C.Text = ""
        Me.txtSUMP_PO.Text = ""
        Me.txtSUMK_C.Text = ""
        Me.txtSUMK_PO.Text = ""
        VK.ChkLstBoxUnSelectAll(Me.ChkLstBoxPS)
    End Sub

    ''' <summary>
    ''' Collects the distinct non-null values of one column of FrmSPR_VAL_OPR.DS_SPR_Grid into
    ''' toFill. toFill is late-bound and must provide FindStringExact and Items. Returns 0 on
    ''' success and 16 after reporting an error.
    ''' </summary>
    Private Function Read_DS_GridSPR_VAL_OPR(ByRef toFill As Object, ByVal NameColumn As String) As Integer
        Dim i, IndexInList As Integer


        Try
            'Здесь считывание в контрол по конкретному столбцу из ДатаСэт фыбранных ПС
            For i = 0 To FrmSPR_VAL_OPR.DS_SPR_Grid.Tables(0).Rows.Count - 1
                ' Starting at 0 means a DBNull row never passes the "< 0" test and is skipped.
                ' Only a value FindStringExact cannot find, which gives a negative index, is
                ' added. For example, rows "A", "A", null add "A" once.
                IndexInList = 0
                If Not IsDBNull(FrmSPR_VAL_OPR.DS_SPR_Grid.Tables(0).Rows(i).Item(NameColumn)) Then
                    'Проверка на дубль
                    IndexInList = toFill.FindStringExact(FrmSPR_VAL_OPR.DS_SPR_Grid.Tables(0).Rows(i).Item(NameColumn).ToString)
                End If
                'Проверка на дубль
                If IndexInList < 0 Then
                    toFill.Items.Add(FrmSPR_VAL_OPR.DS_SPR_Grid.Tables(0).Rows(i).Item(NameColumn).ToString)
                End If
            Next i

            Return (0)
        Catch ex As Exception
            ' Any exception ends the scan early. Items added before the failure stay in toFill.
            Common.MsgError("Ошибка чтения информации из списочной формы Справки о ВО." & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
            Return (16)
        Finally
            ' Runs on both the success and the error path.
            gConString.Close()

        End Try
    End Function

    ''' <summary>
    ''' Select all and Unselect all apply only to the point list, not to the KODOP or currency
    ''' lists.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        VK.ChkLstBoxSelectAll(Me.ChkLstBoxPS)
    End Sub

    Private Sub btnUnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnSelectAll.Click
        VK.ChkLstBoxUnSelectAll(Me.ChkLstBoxPS)
    End Sub

    Private Sub txtSUMP_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMP_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtSUMP_PO.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sum boxes mirror the date boxes: FiltrInputSum runs on every change and FormatInputSum on
    ''' leaving, before CDbl in Check reads the text.
    ''' </summary>
    Private Sub txtSUMP_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP_C.LostFocus
        Common.FormatInputSum(txtSUMP_C)
    End Sub
    Private Sub txtSUMP_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP_C.TextChanged
        Common.FiltrInputSum(txtSUMP_C)
    End Sub
    Private Sub txtSUMP_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMP_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtSUMK_C.Focus()
        End If
    End Sub
    Private Sub txtSUMP_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP_PO.LostFocus
        Common.FormatInputSum(txtSUMP_PO)
    End Sub
    Private Sub txtSUMP_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP_PO.TextChanged
        Common.FiltrInputSum(txtSUMP_PO)
    End Sub
    Private Sub txtSUMK_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMK_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtSUMK_PO.Focus()
        End If
    End Sub
    Private Sub txtSUMK_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_C.LostFocus
        Common.FormatInputSum(txtSUMK_C)
    End Sub
    Private Sub txtSUMK_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_C.TextChanged
        Common.FiltrInputSum(txtSUMK_C)
    End Sub
    Private Sub txtSUMK_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMK_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            ChkLstBoxPS.Focus()
        End If
    End Sub
    Private Sub txtSUMK_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_PO.LostFocus
        Common.FormatInputSum(txtSUMK_PO)
    End Sub
    Private Sub txtSUMK_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_PO.TextChanged
        Common.FiltrInputSum(txtSUMK_PO)
    End Sub
    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDPRED_C.Focus()
        End If
    End Sub
    Private Sub cmbNaprav_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNaprav.KeyDown
        If e.KeyCode = Keys.Enter Then
            ChkLstBoxKODOP.Focus()
        End If
    End Sub
    Private Sub ChkLstBoxKODOP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxKODOP.KeyDown
        If e.KeyCode = Keys.Enter Then
            ChkLstBoxVALP.Focus()
        End If
    End Sub
    Private Sub ChkLstBoxVALP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxVALP.KeyDown
        If e.KeyCode = Keys.Enter Then
            ChkLstBoxVALK.Focus()
        End If
    End Sub
    Private Sub ChkLstBoxVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtSUMP_C.Focus()
        End If
    End Sub
    Private Sub ChkLstBoxPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on the last list wraps focus back to the bank combo, closing the Enter cycle.
            cmbBanks.Focus()
        End If
    End Sub

End Class
End Namespace
