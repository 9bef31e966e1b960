' Collects filters for a saldo report on PS contracts and launches it through
' FrmReportViewer.Print_PS_SALDO. The filters are resident, bank, contract kind, a specific PS, a
' date range, an as-of date and the sign of the saldo. On load, each combo gets an "all"
' placeholder at index 0 followed by rows from a dataset, so row i of the dataset matches combo
' index i + 1. Changing the resident, bank or contract kind rebuilds the PS list from those
' filters. The print button validates the dates, copies the choices into the public shared fields,
' builds a selection formula and then calls the report.
Namespace VELVATIX
Public Class FrmPS_SALDO
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Filter values set on each successful print click. They are public and shared, so they keep
    ''' their values after the click. A value of 0 (or "0") stands for the "all" placeholder.
    ''' </summary>
    Public Shared RESIDENT_ID As Integer = 0
    Public Shared BANK_ID As Integer = 0
    Public Shared PS_ID As Integer = 0
    Public Shared VID_KONTR As String = "0"
    Public Shared DBEG As String = ""
    Public Shared DEND As String = ""
    Public Shared DSOST As String = ""
    ''' <summary>
    ''' Code for the saldo-sign filter: "0" all, "1" zero, "2" positive, "3" negative, matching the
    ''' radio button that sets it.
    ''' </summary>
    Public Shared SUM_SALDO As String = "0"

    ''' <summary>
    ''' Row order in these datasets must match combo item order after the placeholder, because
    ''' lookups use SelectedIndex - 1.
    ''' </summary>
    Dim DS_Residents As New DataSet
    Dim DS_Banks As New DataSet
    Dim DS_PS As New DataSet

    ''' <summary>
    ''' Kept at form level, so it keeps the previous click's value if no saldo radio button is
    ''' checked.
    ''' </summary>
    Dim strSelectionFormula As String = ""

    Private Sub FrmPS_SALDO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim KOD_RET As Integer

        ' The placeholder is added before the read so that dataset rows start at combo index 1.
        cmbResidents.Items.Clear()
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()
        KOD_RET = Read_Residents(cmbResidents, DS_Residents)
        ' A nonzero return code is treated as failure. Exiting here leaves banks, contract kinds,
        ' PS and the as-of date unfilled.
        If KOD_RET <> 0 Then
            cmbResidents.Items.Clear()
            Exit Sub
        Else
            ' Moving from -1 to 0 raises SelectedIndexChanged, so Fill_PS_For_Otchet runs now. It
            ' sees no filters set and leaves only the PS placeholder.
            cmbResidents.SelectedIndex = 0
        End If

        cmbBanks.Items.Clear()
        cmbBanks.Items.Add("< все >")
        KOD_RET = Read_Banks_DS(cmbBanks, DS_Banks)
        If KOD_RET <> 0 Then
            cmbBanks.Items.Clear()
            Exit Sub
        Else
            cmbBanks.SelectedIndex = 0
        End If

        cmbKodContract.Items.Clear()
        cmbKodContract.Items.Add("< все >")
        KOD_RET = Vid_KontrRead(cmbKodContract, 1)
        ' A failed read does not stop loading; the combo just keeps its placeholder with nothing
        ' selected.
        If KOD_RET = 0 Then
            cmbKodContract.SelectedIndex = 0
        End If

        cmbPS.Items.Clear()
        cmbPS.Items.Add("< все >")
        cmbPS.SelectedIndex = 0

        ' Defaults the as-of date to today, for example 07.03 of the current year becomes
        ' "07.03.yyyy" with the year filled in.
        txtDSOST.Text = Format(Date.Now, "dd.MM.yyyy")
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Nothing is stored or printed unless Check passes.
        If Check() Then
            RESIDENT_ID = 0
            If Me.cmbResidents.SelectedIndex > 0 Then
                RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1)("RESIDENT_ID")
            End If

            BANK_ID = 0
            If Me.cmbBanks.SelectedIndex > 0 Then
                BANK_ID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1)("BANK_ID")
            End If

            VID_KONTR = "0"
            If cmbKodContract.SelectedIndex > 0 Then
                ' The contract kind is taken as the first character of the displayed text. For
                ' example, an item whose text starts with "2" gives VID_KONTR = "2".
                VID_KONTR = Mid(cmbKodContract.Text, 1, 1)
            End If

            PS_ID = 0
            ' A chosen PS overrides RESIDENT_ID with the resident from that PS row, replacing any
            ' resident picked in cmbResidents.
            If Me.cmbPS.SelectedIndex > 0 Then
                PS_ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1)("PS_ID")
                RESIDENT_ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1)("RESIDENT_ID")
            End If

            ' DBEG comes from txtDEND_C and DEND from txtDEND_PO. Either may be empty, since Check
            ' only requires the as-of date.
            DBEG = Me.txtDEND_C.Text.Trim
            DEND = Me.txtDEND_PO.Text.Trim
            DSOST = Me.txtDSOST.Text.Trim

            ' The saldo radio buttons are checked one after another. If none is checked, both the
            ' formula and SUM_SALDO keep their earlier values.
            If RadiobtnAll.Checked = True Then
                strSelectionFormula = ""
                SUM_SALDO = "0"
            End If
            If RadiobtnNul.Checked = True Then
                ' Record selection formulas filter on the SUM_SALDO field of U_PS_LIST_SALDO;1. An
                ' empty formula applies no filter.
                strSelectionFormula = "{U_PS_LIST_SALDO;1.SUM_SALDO} = 0.00"
                SUM_SALDO = "1"
            End If
            If RadiobtnPol.Checked = True Then
                strSelectionFormula = "{U_PS_LIST_SALDO;1.SUM_SALDO} > 0.00"
                SUM_SALDO = "2"
            End If
            If RadiobtnOtr.Checked = True Then
                strSelectionFormula = "{U_PS_LIST_SALDO;1.SUM_SALDO} < 0.00"
                SUM_SALDO = "3"
            End If

            If Me.RadioBtnPrintWindow.Checked = True Then
                ' For the window option, the viewer form is shown first and then the report is
                ' started with mode 0. The printer option passes mode 1 and opens no viewer. If
                ' neither option is checked, nothing is printed.
                Dim FRV As New FrmReportViewer

                FRV.Text = "Сальдо расчётов по ПC (контракты)"
                FRV.Show()

                Call FrmReportViewer.Print_PS_SALDO(0, strSelectionFormula)
            End If
            If Me.RadioBtnPrintPrinter.Checked = True Then
                Call FrmReportViewer.Print_PS_SALDO(1, strSelectionFormula)
            End If
        End If
    End Sub

    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        Call Fill_PS_For_Otchet()
    End Sub
    ''' <summary>
    ''' Rebuilds the PS list from the current resident, bank and contract-kind selections. These
    ''' locals shadow the shared fields, so refilling the list never changes the values stored by
    ''' the print click.
    ''' </summary>
    Private Sub Fill_PS_For_Otchet()
        Dim BANK_ID As Integer = 0
        Dim KOD_RET As Integer
        Dim RESIDENT_ID As Integer = 0
        Dim strVid_Kontr As String = "0"

        cmbPS.Items.Clear()
        cmbPS.Items.Add("< все >")
        cmbPS.SelectedIndex = 0
        ' The list is queried only when at least one filter is chosen. With all three on "all",
        ' the list holds just the placeholder.
        If cmbResidents.SelectedIndex > 0 Or cmbBanks.SelectedIndex > 0 Or cmbKodContract.SelectedIndex > 0 Then
            If cmbResidents.SelectedIndex > 0 Then
                RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1)("RESIDENT_ID")
            End If
            If cmbBanks.SelectedIndex > 0 Then
                BANK_ID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1)("BANK_ID")
            End If
            If cmbKodContract.SelectedIndex > 0 Then
                strVid_Kontr = Mid(cmbKodContract.Text, 1, 1)
            End If
            KOD_RET = Read_PS_For_Otchet2(cmbPS, DS_PS, RESIDENT_ID, 0, BANK_ID, strVid_Kontr, 1)
            If KOD_RET = 0 Then
                cmbPS.SelectedIndex = 0
            Else
                ' On a failed read the placeholder is removed too, so the item count is 0 and the
                ' find button ends up disabled.
                cmbPS.Items.Clear()
            End If
        End If
        ' PS search is enabled only when there is at least one real PS beyond the placeholder.
        If cmbPS.Items.Count > 1 Then
            Me.btnFindPS.Enabled = True
        Else
            Me.btnFindPS.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Returns False at the first failed rule and moves focus to the offending box. The date range
    ''' is compared only when both ends are filled, so leaving one end empty passes. An empty as-of
    ''' date always fails.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False
        If (Me.txtDEND_C.Text.Trim.Length <> 0) And (Me.txtDEND_PO.Text.Trim.Length <> 0) Then
            ' Both ends are passed through FormatDateForEqual, and its results are compared in
            ' place of the raw text.
            If FormatDateForEqual((txtDEND_C.Text)) > FormatDateForEqual(txtDEND_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Me.Text)
                Me.txtDEND_C.Focus()
                Exit Function
            End If
        End If
        If Me.txtDSOST.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует дата по состоянию на", MsgBoxStyle.Exclamation, Me.Text)
            Me.txtDSOST.Focus()
            Exit Function
        End If

        Check = True
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub txtDEND_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_C.TextChanged
        ' Each date box runs FiltrInputDate while typing and FormatInputDate when it loses focus.
        Call FiltrInputDate(Me.txtDEND_C)
    End Sub

    Private Sub txtDEND_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_C.LostFocus
        Call FormatInputDate(Me.txtDEND_C)
    End Sub

    Private Sub txtDEND_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_PO.TextChanged
        Call FiltrInputDate(Me.txtDEND_PO)
    End Sub

    Private Sub txtDEND_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_PO.LostFocus
        Call FormatInputDate(Me.txtDEND_PO)
    End Sub
    Private Sub txtDSOST_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDSOST.TextChanged
        Call FiltrInputDate(Me.txtDSOST)
    End Sub

    Private Sub txtDSOST_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDSOST.LostFocus
        Call FormatInputDate(Me.txtDSOST)
    End Sub

    Private Sub FrmPS_SALDO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marks the Enter character (code 13) as handled at form level.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        ' Enter moves focus in a fixed chain: residents, banks, contract kind, then the next
        ' control in tab order.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbBanks.Focus()
        End If
    End Sub
    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        ' Enter on the PS combo jumps straight to the start date.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txtDEND_C.Focus()
        End If
    End Sub
    Private Sub txtDEND_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Moves forward in tab order and wraps around at the end.
            Call Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub txtDEND_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Call Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub txtDSOST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDSOST.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Call Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnAll.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Call Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnNul_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnNul.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Call Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnOtr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnOtr.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Call Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnPol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnPol.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Call Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub RadioBtnPrintWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintWindow.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Both print-mode buttons send Enter back to the residents combo, which closes the
            ' keyboard loop.
            cmbResidents.Focus()
        End If
    End Sub
    Private Sub RadioBtnPrintPrinter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintPrinter.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    Private Sub btnFindResident_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        ' Residents and banks are searched with True, while the PS combo is searched with False.
        Call FindInCmb(cmbResidents, True)
    End Sub

    Private Sub btnFindPS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindPS.Click
        Call FindInCmb(cmbPS, False)
    End Sub

    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbKodContract.Focus()
        End If
    End Sub

    Private Sub cmbKodContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKodContract.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Call Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        ' Bank and contract-kind changes rebuild the PS list in the same way as a resident change.
        Call Fill_PS_For_Otchet()
    End Sub

    Private Sub cmbKodContract_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKodContract.SelectedIndexChanged
        Call Fill_PS_For_Otchet()
    End Sub

    Private Sub btnFindBank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindBank.Click
        Call FindInCmb(cmbBanks, True)
    End Sub
End Class
End Namespace
