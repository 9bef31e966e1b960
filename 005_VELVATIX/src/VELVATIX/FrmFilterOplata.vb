' Lets the user build a filter for the FrmOplata grid and remembers it between openings of this
' dialog. On load it fills the bank combo and the checked lists from the database, then restores
' earlier choices from the Shared fields, which outlive each instance of the form. The filter
' button runs Check to validate the date and sum ranges and FillParameters to copy the control
' state into the Shared fields. It then switches FrmOplata to filter mode 5 with the enhanced
' filter flag, reloads its grid and closes. Enter moves focus through the controls in a fixed
' ring, and the KeyPress handlers swallow the carriage return.
Option Strict Off
Option Explicit On

Namespace VELVATIX
Public Class FrmFilterOplata

    ''' <summary>
    ''' BANK_ID of the chosen bank, with 0 meaning no bank filter. Load looks the bank up only when
    ''' this is above 0, and FillParameters writes 0 whenever the all-banks entry or nothing is
    ''' selected.
    ''' </summary>
    Public Shared pBANK_ID As Integer
    ''' <summary>
    ''' Holds an index into cmbNaprav, not a code value. As an Integer it starts at 0, so on the
    ''' first Load the first entry is selected.
    ''' </summary>
    Public Shared pNaprav As Integer
    ''' <summary>
    ''' Holds the last applied VALP and VALK selections. FillParameters replaces these with
    ''' references to the dialog's own controls rather than copies. After a filter has been applied,
    ''' the next Load therefore reads checked item texts from the previous dialog's list boxes.
    ''' </summary>
    Public Shared pChkLstBoxKVALP As New CheckedListBox
    Public Shared pChkLstBoxKVALK As New CheckedListBox


    ''' <summary>
    ''' Handed over by reference in FillParameters, like the currency lists, and restored by item
    ''' text in Load.
    ''' </summary>
    Public Shared pKODOP As New CheckedListBox
    ''' <summary>
    ''' Range bounds kept as trimmed text exactly as typed. Check treats _C as the lower end and _PO
    ''' as the upper end. An empty string means that end is open, and Load then leaves the text box
    ''' as it is.
    ''' </summary>
    Public Shared pDREF_C As String = ""
    Public Shared pDREF_PO As String = ""
    Public Shared pD_PLAT_C As String = ""
    Public Shared pD_PLAT_PO As String = ""
    Public Shared pSUMP_C As String = ""
    Public Shared pSUMP_PO As String = ""
    Public Shared pSUMK_C As String = ""
    Public Shared pSUMK_PO As String = ""
    ''' <summary>
    ''' Holds an index into cmbPRIZ_OUT, handled the same way as pNaprav, including the fallback to
    ''' 0 for a negative value.
    ''' </summary>
    Public Shared pPRIZ_OUT As Integer
    ''' <summary>
    ''' PS and service type selections, handed over by reference in FillParameters like the other
    ''' checked lists.
    ''' </summary>
    Public Shared pChkLstBoxPS As New CheckedListBox
    Public Shared pChkLstBoxVidUslug As New CheckedListBox

    ''' <summary>
    ''' Bank rows loaded together with cmbBanks. Row i of table 0 must match combo index i + 1,
    ''' because index 0 holds the all-banks entry added before the read.
    ''' </summary>
    Private DS_Banks As New DataSet
    ''' <summary>
    ''' Combo boxes used only to stage the VALP and VALK values between
    ''' Read_EXTENDED_FILTER_FOR_OPLATA and FillChkLstNameValw.
    ''' </summary>
    Private cmbKVALP_temp As New ComboBox
    Private cmbKVALK_temp As New ComboBox

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Fills every control and then restores the saved filter. Everything from the VALK list onward
    ''' sits in nested Ifs, so each stage runs only when the stage before it returned 0. A failure
    ''' at the VALP step leaves VALK, KODOP, PS, service types, the range boxes and the select-all
    ''' buttons in their designer state.
    ''' </summary>
    Private Sub FrmFilterOplata_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim iTable, iRow, intRes As Integer

        Try
            ' An error while setting the font is swallowed, and the designer font stays.
            ChkLstBoxPS.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))

        Catch ex As Exception
        End Try

        '+++++++++++++++++++++  загрузка банков  ++++++++++++++++++++++++++++
        cmbBanks.Items.Clear()
        ' Adding the all-banks entry first shifts every bank row one place down in the combo.
        cmbBanks.Items.Add("< все >")

        ' Read_Banks_DS receives both the combo and DS_Banks; a return of 0 is treated as success.
        intRes = Read_Banks_DS(Me.cmbBanks, Me.DS_Banks)

        If intRes = 0 Then
            cmbBanks.SelectedIndex = 0
        End If
        ' Restores the saved bank by scanning DS_Banks for its BANK_ID. For example, pBANK_ID 17
        ' found in row 2 selects combo index 3. If no row matches, the selection stays on the
        ' all-banks entry chosen after a successful read.
        If pBANK_ID > 0 Then
            For iTable = 0 To DS_Banks.Tables(0).Rows.Count - 1
                If CType(DS_Banks.Tables(0).Rows(iTable)("BANK_ID"), Integer) = pBANK_ID Then
                    cmbBanks.SelectedIndex = iTable + 1
                End If
            Next iTable
        End If
        '---------------------  загрузка банков  ---------------------------
        '--------------------------------------------------------------------
        cmbNaprav.SelectedIndex = 0
        ' A negative saved index falls back to the first entry.
        If pNaprav >= 0 Then
            cmbNaprav.SelectedIndex = pNaprav
        Else
            cmbNaprav.SelectedIndex = 0
        End If
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        cmbKVALP_temp.Items.Clear()
        ChkLstBoxKVALP.Items.Clear()
        ' VALP values are read into the staging combo and then passed, with the visible checked
        ' list, to FillChkLstNameValw. Only the FillChkLstNameValw result decides whether loading
        ' goes on.
        intRes = Read_EXTENDED_FILTER_FOR_OPLATA(Me.cmbKVALP_temp, "VALP")

        intRes = FillChkLstNameValw(Me.cmbKVALP_temp, Me.ChkLstBoxKVALP)
        If intRes = 0 Then
            ChkLstBoxKVALP.SelectedIndex = -1
            ' Rechecks the saved selection by item text, not by index, because the list has just
            ' been reloaded and positions may have moved. Example: if 'B' was checked in a saved
            ' list 'A','B', and the new list is 'B','C', then index 0 is checked. A saved entry
            ' missing from the new list is dropped. Exit For stops at the first equal text, so a
            ' duplicate gets only one check. With Option Strict Off, = compares the Object items
            ' late bound.
            If pChkLstBoxKVALP.CheckedIndices.Count <> 0 Then
                For iTable = 0 To pChkLstBoxKVALP.CheckedIndices.Count - 1
                    For iRow = 0 To ChkLstBoxKVALP.Items.Count - 1
                        If ChkLstBoxKVALP.Items(iRow) = pChkLstBoxKVALP.Items(pChkLstBoxKVALP.CheckedIndices(iTable)) Then
                            ChkLstBoxKVALP.SetItemChecked(iRow, (True))
                            Exit For
                        End If
                    Next iRow
                Next iTable
            End If

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            cmbKVALK_temp.Items.Clear()
            ' VALK is loaded and restored the same way, but only after VALP succeeded.
            ChkLstBoxKVALK.Items.Clear()
            intRes = Read_EXTENDED_FILTER_FOR_OPLATA(Me.cmbKVALK_temp, "VALK")

            intRes = FillChkLstNameValw(Me.cmbKVALK_temp, Me.ChkLstBoxKVALK)
            If intRes = 0 Then
                ChkLstBoxKVALK.SelectedIndex = -1
                If pChkLstBoxKVALK.CheckedIndices.Count <> 0 Then
                    For iTable = 0 To pChkLstBoxKVALK.CheckedIndices.Count - 1
                        For iRow = 0 To ChkLstBoxKVALK.Items.Count - 1
                            If ChkLstBoxKVALK.Items(iRow) = pChkLstBoxKVALK.Items(pChkLstBoxKVALK.CheckedIndices(iTable)) Then
                                ChkLstBoxKVALK.SetItemChecked(iRow, (True))
                                Exit For
                            End If
                        Next iRow
                    Next iTable
                End If


                ChkLstBoxKODOP.Items.Clear()
                ' KODOP values are read straight into the visible checked list, with no staging
                ' combo.
                intRes = Read_EXTENDED_FILTER_FOR_OPLATA(Me.ChkLstBoxKODOP, "KODOP")

                If intRes = 0 Then
                    If pKODOP.CheckedIndices.Count <> 0 Then
                        For iTable = 0 To pKODOP.CheckedIndices.Count - 1
                            For iRow = 0 To ChkLstBoxKODOP.Items.Count - 1
                                If ChkLstBoxKODOP.Items(iRow) = pKODOP.Items(pKODOP.CheckedIndices(iTable)) Then
                                    ChkLstBoxKODOP.SetItemChecked(iRow, (True))
                                    Exit For
                                End If
                            Next iRow
                        Next iTable
                    End If

                    ' Same fallback as pNaprav: a negative saved index selects the first entry.
                    If pPRIZ_OUT >= 0 Then
                        cmbPRIZ_OUT.SelectedIndex = pPRIZ_OUT
                    Else
                        cmbPRIZ_OUT.SelectedIndex = 0
                    End If

                    '-----------------------------------------------------------------------
                    ChkLstBoxPS.Items.Clear()

                    ' PS entries are read directly into the visible list and, on success,
                    ' rechecked by text like the other lists.
                    intRes = Read_EXTENDED_FILTER_FOR_OPLATA(Me.ChkLstBoxPS, "N_PS")

                    If intRes = 0 Then
                        If pChkLstBoxPS.CheckedIndices.Count <> 0 Then
                            For iTable = 0 To pChkLstBoxPS.CheckedIndices.Count - 1
                                For iRow = 0 To ChkLstBoxPS.Items.Count - 1
                                    If ChkLstBoxPS.Items(iRow) = pChkLstBoxPS.Items(pChkLstBoxPS.CheckedIndices(iTable)) Then
                                        ChkLstBoxPS.SetItemChecked(iRow, (True))
                                        Exit For
                                    End If
                                Next iRow
                            Next iTable
                        End If

                        '-------------------------------------------------------------



                        ChkLstBoxVidUslug.Items.Clear()

                        ' Service types are the last list; the range boxes and buttons below are
                        ' set only when this read also returns 0.
                        intRes = Read_EXTENDED_FILTER_FOR_OPLATA(Me.ChkLstBoxVidUslug, "VID_USLUG")


                        If intRes = 0 Then
                            If pChkLstBoxVidUslug.CheckedIndices.Count <> 0 Then
                                For iTable = 0 To pChkLstBoxVidUslug.CheckedIndices.Count - 1
                                    For iRow = 0 To ChkLstBoxVidUslug.Items.Count - 1
                                        If ChkLstBoxVidUslug.Items(iRow) = pChkLstBoxVidUslug.Items(pChkLstBoxVidUslug.CheckedIndices(iTable)) Then
                                            ChkLstBoxVidUslug.SetItemChecked(iRow, (True))
                                            Exit For
                                        End If
                                    Next iRow
                                Next iTable
                            End If


                            '/-/--/-/---/-------------------------------------------------------------


                            If pDREF_C.Trim.Length > 0 Then
                                txtDREF_C.Text = pDREF_C
                            End If
                            If pDREF_PO.Trim.Length > 0 Then
                                txtDREF_PO.Text = pDREF_PO
                            End If
                            If pD_PLAT_C.Trim.Length > 0 Then
                                txtD_PLAT_C.Text = pD_PLAT_C
                            End If
                            If pD_PLAT_PO.Trim.Length > 0 Then
                                txtD_PLAT_PO.Text = pD_PLAT_PO
                            End If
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

                            ' Select-all and unselect-all act only on the PS list, so they are
                            ' enabled only when that list has items.
                            If Me.ChkLstBoxPS.Items.Count > 0 Then
                                btnSelectAll.Enabled = True
                                btnUnSelectAll.Enabled = True
                            Else
                                btnSelectAll.Enabled = False
                                btnUnSelectAll.Enabled = False
                            End If
                            '/-/--/-/---/------/-/--/-/---/------/-/--/-/---/------/-/--/-/---/------/-/--/-/---/------/-/--/-/---/------/-/--/-/---/------/-/--/-/---/------/-/--/-/---/---------------

                        End If

                    End If
                End If
            End If
        End If

    End Sub

    Private Sub btnFilter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnFilter.Click
        ' When Check fails, nothing else happens, because Check has already warned the user and
        ' moved the focus.
        If Check() Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Repaints before the blocking reload, so the wait cursor and the form are drawn
            ' first.
            Me.Refresh()

            ' The Shared fields are updated before FrmOplata.Load_Grid is called, so anything that
            ' reads them during the reload sees the new filter.
            FillParameters()

            FrmOplata.intFiltr = 5
            FrmOplata.blnEnhFiltrOn = True

            ' The grid is reloaded with the id returned by REFRESH.GetCurOPL_ID, and the cursor is
            ' reset before the form closes.
            FrmOplata.Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID)

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Copies the dialog state into the Shared fields that Load reads the next time the form opens.
    ''' The checked lists are stored as references to the controls themselves, so the fields show
    ''' whatever those controls hold afterwards.
    ''' </summary>
    Private Sub FillParameters()

        ' The combo index is one above the DS_Banks row. For example, SelectedIndex 3 reads
        ' BANK_ID from row 2. Index 0 (all banks) or -1 (nothing selected) stores 0.
        If Me.cmbBanks.SelectedIndex > 0 Then
            pBANK_ID = CInt(DS_Banks.Tables(0).Rows(Me.cmbBanks.SelectedIndex - 1).Item("BANK_ID"))
        Else
            pBANK_ID = 0
        End If
        pNaprav = cmbNaprav.SelectedIndex

        pChkLstBoxKVALP = ChkLstBoxKVALP
        pChkLstBoxKVALK = ChkLstBoxKVALK

        pKODOP = ChkLstBoxKODOP

        pDREF_C = txtDREF_C.Text.Trim
        pDREF_PO = txtDREF_PO.Text.Trim
        pD_PLAT_C = txtD_PLAT_C.Text.Trim
        pD_PLAT_PO = txtD_PLAT_PO.Text.Trim
        pSUMP_C = txtSUMP_C.Text.Trim
        pSUMP_PO = txtSUMP_PO.Text.Trim
        pSUMK_C = txtSUMK_C.Text.Trim
        pSUMK_PO = txtSUMK_PO.Text.Trim
        pPRIZ_OUT = cmbPRIZ_OUT.SelectedIndex

        pChkLstBoxPS = ChkLstBoxPS
        pChkLstBoxVidUslug = ChkLstBoxVidUslug

    End Sub

    ''' <summary>
    ''' Returns True only when every pair with both ends filled is in order; a pair with either end
    ''' blank is not compared. On the first bad pair it beeps, shows a message, focuses the lower
    ''' box and exits with the False set here. Dates are compared after FormatDateForEqual, and sums
    ''' are compared as Double. For example, 500 and 100 in the SUMP boxes fail, while 100 and 100
    ''' pass because equal bounds are allowed.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False

        If txtDREF_C.Text.Trim.Length <> 0 And txtDREF_PO.Text.Trim.Length <> 0 Then
            If FormatDateForEqual(txtDREF_C.Text) > FormatDateForEqual(txtDREF_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Me.Text)
                txtDREF_C.Focus()
                Exit Function
            End If
        End If
        If txtD_PLAT_C.Text.Trim.Length <> 0 And txtD_PLAT_PO.Text.Trim.Length <> 0 Then
            If FormatDateForEqual(txtD_PLAT_C.Text) > FormatDateForEqual(txtD_PLAT_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Me.Text)
                txtD_PLAT_C.Focus()
                Exit Function
            End If
        End If
        If txtSUMP_C.Text.Trim.Length <> 0 And txtSUMP_PO.Text.Trim.Length <> 0 Then
            If CDbl(txtSUMP_C.Text) > CDbl(txtSUMP_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон сумм.", MsgBoxStyle.Exclamation, Me.Text)
                txtSUMP_C.Focus()
                Exit Function
            End If
        End If
        If txtSUMK_C.Text.Trim.Length <> 0 And txtSUMK_PO.Text.Trim.Length <> 0 Then
            If CDbl(txtSUMK_C.Text) > CDbl(txtSUMK_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон сумм.", MsgBoxStyle.Exclamation, Me.Text)
                txtSUMK_C.Focus()
                Exit Function
            End If
        End If

        Return True
    End Function

    Private Sub btnExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExit.Click
        ' Closing without FillParameters leaves the Shared fields untouched, so the filter applied
        ' before stays in effect for the next opening.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter moves the focus around a fixed ring: cmbBanks, cmbNaprav, VALP, VALK, KODOP, the DREF
    ''' and D_PLAT dates, the SUMP and SUMK sums, cmbPRIZ_OUT, service types, PS, and back to
    ''' cmbBanks.
    ''' </summary>
    Private Sub cmbNaprav_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbNaprav.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.ChkLstBoxKVALP.Focus()
        End If
    End Sub

    Private Sub cmbNaprav_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbNaprav.KeyPress
        ' Marks the Enter character as handled so the combo box does not process it further; the
        ' KeyDown handler has already moved the focus.
        If eventArgs.KeyChar = Chr(13) Then eventArgs.Handled = True
    End Sub

    Private Sub FrmFilterOplata_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' The same carriage-return suppression at form level.
        If eventArgs.KeyChar = Chr(13) Then eventArgs.Handled = True
    End Sub

    Private Sub txtDREF_C_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtDREF_C.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.txtDREF_PO.Focus()
        End If

    End Sub

    Private Sub txtDREF_C_LostFocus(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtDREF_C.LostFocus
        ' Leaving the box passes it to FormatInputDate, and each text change passes it to
        ' FiltrInputDate. The other three date boxes use the same pair of helpers.
        FormatInputDate(Me.txtDREF_C)
    End Sub

    Private Sub txtDREF_C_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtDREF_C.TextChanged
        FiltrInputDate(Me.txtDREF_C)
    End Sub

    Private Sub txtDREF_PO_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtDREF_PO.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.txtD_PLAT_C.Focus()
        End If
    End Sub

    Private Sub txtDREF_PO_LostFocus(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtDREF_PO.LostFocus
        FormatInputDate(Me.txtDREF_PO)
    End Sub

    Private Sub txtDREF_PO_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtDREF_PO.TextChanged
        FiltrInputDate(Me.txtDREF_PO)
    End Sub

    Private Sub txtD_PLAT_C_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtD_PLAT_C.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.txtD_PLAT_PO.Focus()
        End If
    End Sub

    Private Sub txtD_PLAT_C_LostFocus(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtD_PLAT_C.LostFocus
        FormatInputDate(Me.txtD_PLAT_C)
    End Sub

    Private Sub txtD_PLAT_C_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtD_PLAT_C.TextChanged
        FiltrInputDate(Me.txtD_PLAT_C)
    End Sub

    Private Sub txtSUMP_C_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtSUMP_C.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.txtSUMP_PO.Focus()
        End If
    End Sub

    Private Sub txtSUMP_C_LostFocus(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtSUMP_C.LostFocus
        ' The sum boxes follow the same pattern with FormatInputSum on leaving and FiltrInputSum
        ' on each change.
        FormatInputSum(Me.txtSUMP_C)
    End Sub

    Private Sub txtSUMP_C_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtSUMP_C.TextChanged
        FiltrInputSum(Me.txtSUMP_C)
    End Sub

    Private Sub txtSUMP_PO_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtSUMP_PO.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.txtSUMK_C.Focus()
        End If
    End Sub

    Private Sub txtSUMP_PO_LostFocus(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtSUMP_PO.LostFocus
        FormatInputSum(Me.txtSUMP_PO)
    End Sub

    Private Sub txtSUMP_PO_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtSUMP_PO.TextChanged
        FiltrInputSum(Me.txtSUMP_PO)
    End Sub

    Private Sub txtSUMK_C_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtSUMK_C.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.txtSUMK_PO.Focus()
        End If
    End Sub

    Private Sub txtSUMK_C_LostFocus(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtSUMK_C.LostFocus
        FormatInputSum(Me.txtSUMK_C)
    End Sub

    Private Sub txtSUMK_C_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtSUMK_C.TextChanged
        FiltrInputSum(Me.txtSUMK_C)
    End Sub

    Private Sub txtSUMK_PO_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtSUMK_PO.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.cmbPRIZ_OUT.Focus()
        End If
    End Sub

    Private Sub txtSUMK_PO_LostFocus(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtSUMK_PO.LostFocus
        FormatInputSum(Me.txtSUMK_PO)
    End Sub

    Private Sub txtSUMK_PO_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtSUMK_PO.TextChanged
        FiltrInputSum(Me.txtSUMK_PO)
    End Sub

    Private Sub cmbPRIZ_OUT_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbPRIZ_OUT.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.ChkLstBoxVidUslug.Focus()
        End If
    End Sub

    Private Sub cmbPRIZ_OUT_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbPRIZ_OUT.KeyPress
        If eventArgs.KeyChar = Chr(13) Then eventArgs.Handled = True
    End Sub


    Private Sub ChkLstBoxPS_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxPS.KeyDown
        ' PS is the last stop of the Enter ring, so focus wraps back to cmbBanks.
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.cmbBanks.Focus()
        End If
    End Sub


    Private Sub txtD_PLAT_PO_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtD_PLAT_PO.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.txtSUMP_C.Focus()
        End If


    End Sub
    Private Sub txtD_PLAT_PO_LostFocus(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtD_PLAT_PO.LostFocus
        FormatInputDate(Me.txtD_PLAT_PO)
    End Sub

    Private Sub txtD_PLAT_PO_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtD_PLAT_PO.TextChanged
        FiltrInputDate(Me.txtD_PLAT_PO)
    End Sub

    Private Sub txtDREF_C_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDREF_C.KeyPress
        ' The text boxes swallow the Enter character in the same way as the combo boxes.
        If eventArgs.KeyChar = Chr(13) Then eventArgs.Handled = True
    End Sub

    Private Sub txtDREF_PO_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDREF_PO.KeyPress
        If eventArgs.KeyChar = Chr(13) Then eventArgs.Handled = True
    End Sub

    Private Sub txtD_PLAT_C_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtD_PLAT_C.KeyPress
        If eventArgs.KeyChar = Chr(13) Then eventArgs.Handled = True
    End Sub

    Private Sub txtD_PLAT_PO_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtD_PLAT_PO.KeyPress
        If eventArgs.KeyChar = Chr(13) Then eventArgs.Handled = True
    End Sub

    Private Sub txtSUMP_C_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSUMP_C.KeyPress
        If eventArgs.KeyChar = Chr(13) Then eventArgs.Handled = True
    End Sub

    Private Sub txtSUMP_PO_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSUMP_PO.KeyPress
        If eventArgs.KeyChar = Chr(13) Then eventArgs.Handled = True
    End Sub

    Private Sub txtSUMK_C_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSUMK_C.KeyPress
        If eventArgs.KeyChar = Chr(13) Then eventArgs.Handled = True
    End Sub

    Private Sub txtSUMK_PO_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSUMK_PO.KeyPress
        If eventArgs.KeyChar = Chr(13) Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' Resets the controls only. The Shared fields keep the applied filter until btnFilter stores
    ''' new values, so pressing Clear and then closing keeps the old filter. Index 0 of cmbBanks is
    ''' always the all-banks entry added in Load.
    ''' </summary>
    Private Sub btnClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClear.Click
        Me.cmbBanks.SelectedIndex = 0


        Me.cmbNaprav.SelectedIndex = 0

        ChkLstBoxUnSelectAll(Me.ChkLstBoxKVALP)
        ChkLstBoxUnSelectAll(Me.ChkLstBoxKVALK)

        ChkLstBoxUnSelectAll(Me.ChkLstBoxKODOP)

        txtDREF_C.Text = ""
        txtDREF_PO.Text = ""
        txtD_PLAT_C.Text = ""
        txtD_PLAT_PO.Text = ""
        txtSUMP_C.Text = ""
        txtSUMP_PO.Text = ""
        txtSUMK_C.Text = ""
        txtSUMK_PO.Text = ""

        cmbPRIZ_OUT.SelectedIndex = 0


        ChkLstBoxUnSelectAll(Me.ChkLstBoxPS)

        ChkLstBoxUnSelectAll(Me.ChkLstBoxVidUslug)

    End Sub

    Private Sub btnSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSelectAll.Click
        ' Acts on the PS list alone, matching the enabling logic at the end of Load.
        ChkLstBoxSelectAll(Me.ChkLstBoxPS)
    End Sub

    Private Sub btnUnSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUnSelectAll.Click
        ChkLstBoxUnSelectAll(Me.ChkLstBoxPS)
    End Sub
    '************************************************************************************************

    Private Sub ChkLstBoxKVALP_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxKVALP.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.ChkLstBoxKVALK.Focus()
        End If

    End Sub

    Private Sub ChkLstBoxKVALK_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxKVALK.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.ChkLstBoxKODOP.Focus()
        End If

    End Sub

    Private Sub ChkLstBoxKODOP_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxKODOP.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.txtDREF_C.Focus()
        End If

    End Sub

    Private Sub ChkLstBoxVidUslug_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxVidUslug.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.ChkLstBoxPS.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Adds each distinct, non-null value of the named column from FrmOplata.DS_GridOPLATA to
    ''' toFill. toFill is late bound and needs only FindStringExact and Items. A null cell leaves
    ''' iToFill at 0, which is not below 0, so nothing is added for it. Example: values 'A', 'B',
    ''' 'A' and null add just 'A' and 'B'. The function returns 0, or 16 after showing the error,
    ''' and the Finally block closes [GLOBAL].gConString in both cases.
    ''' </summary>
    Private Function Read_DS_GridOPLATA(ByRef toFill As Object, ByVal NameColumn As String) As Integer

        Dim iRow As Integer
        Dim iToFill As Integer

        Try

            For iRow = 0 To FrmOplata.DS_GridOPLATA.Tables(0).Rows.Count - 1
                iToFill = 0
                If Not IsDBNull(FrmOplata.DS_GridOPLATA.Tables(0).Rows(iRow).Item(NameColumn)) Then
                    iToFill = toFill.FindStringExact(FrmOplata.DS_GridOPLATA.Tables(0).Rows(iRow).Item(NameColumn).ToString)
                End If

                If iToFill < 0 Then
                    toFill.Items.Add(FrmOplata.DS_GridOPLATA.Tables(0).Rows(iRow).Item(NameColumn).ToString)
                End If

            Next iRow

            Return 0

        Catch exc As Exception
            MsgError("Ошибка чтения информации из списочной формы Платежи." + vbCrLf + exc.Message.ToString, "Сообщение об ошибке")
            Return 16
        Finally
            [GLOBAL].gConString.Close()
        End Try

    End Function

    Private Sub cmbBanks_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        ' Enter in the bank combo starts the ring by moving focus to cmbNaprav.
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.cmbNaprav.Focus()
        End If
    End Sub

End Class
End Namespace
