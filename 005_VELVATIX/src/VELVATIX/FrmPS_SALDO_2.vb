' Collects filters for a PS balance report and starts printing it, either to a viewer window or to
' the printer. On load, VK helpers fill the resident, partner, bank and contract-kind combo boxes,
' and each list starts with an "< все >" item. Changing any of those four reruns
' Fill_PS_For_Otchet, which rebuilds the PS list from the current picks. On print, Check validates
' the dates. The chosen IDs, dates and balance-sign code are then written to the public shared
' fields, and a selection formula goes to FrmReportViewer.Print_PS_SALDO_2.
Imports System.Data.SqlClient
Imports System.Globalization.CultureInfo
Namespace VELVATIX
Partial Public Class FrmPS_SALDO_2

    ''' <summary>
    ''' Filter values from the last print, kept as public shared fields so code outside the form can
    ''' read them. A 0 ID means no restriction, because btnPrint_Click resets each one to 0 when
    ''' "&lt; все &gt;" is selected.
    ''' </summary>
    Public Shared RESIDENT_ID As Integer = 0
    Public Shared PARTNER_ID As Integer = 0
    Public Shared BANK_ID As Integer = 0
    Public Shared PS_ID As Integer = 0
    ''' <summary>
    ''' The first character of the selected contract-kind text, or "0" when "&lt; все &gt;" is
    ''' selected.
    ''' </summary>
    Public Shared VID_KONTR As String = "0"
    Public Shared DBEG As String = ""
    Public Shared DEND As String = ""
    Public Shared DSOST As String = ""
    ''' <summary>
    ''' Balance-sign code set from the radio buttons: "0" all, "1" zero, "2" positive, "3" negative.
    ''' </summary>
    Public Shared SUM_SALDO As String = "0"

    ''' <summary>
    ''' Back the combo boxes. Combo item i is read from row i-1 of Tables(0), because item 0 is the
    ''' "&lt; все &gt;" entry added before the rows are loaded.
    ''' </summary>
    Dim DS_Residents As New DataSet
    Dim DS_InParts As New DataSet
    Dim DS_Banks As New DataSet
    Dim DS_PS As New DataSet
    ''' <summary>
    ''' Instance field, so it keeps its last value between prints if no balance radio button is
    ''' checked.
    ''' </summary>
    Dim strSelectionFormula As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Lists load in a nested chain: each later list loads only if the earlier one returned 0. When
    ''' a load fails, that combo is cleared, even its "&lt; все &gt;" item, and the later lists stay
    ''' unfilled. Setting SelectedIndex to 0 here raises SelectedIndexChanged, so Fill_PS_For_Otchet
    ''' runs while the lists are still being built. With nothing selected, it only resets cmbPS.
    ''' </summary>
    Private Sub FrmPS_SALDO_2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Err_int As Integer

        cmbResidents.Items.Clear()
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()
        Err_int = VK.Read_Residents(cmbResidents, DS_Residents)
        If Err_int = 0 Then
            cmbResidents.SelectedIndex = 0

            cmbInParts.Items.Clear()
            cmbInParts.Items.Add("< все >")
            DS_InParts.Clear()
            Err_int = VK.Read_InPartner_DS(cmbInParts, DS_InParts)
            If Err_int = 0 Then
                cmbInParts.SelectedIndex = 0


                cmbBanks.Items.Clear()
                cmbBanks.Items.Add("< все >")
                Err_int = VK.Read_Banks_DS(cmbBanks, DS_Banks)
                If Err_int = 0 Then
                    cmbBanks.SelectedIndex = 0


                    cmbKodContract.Items.Clear()
                    cmbKodContract.Items.Add("< все >")
                    ' Unlike the three loads above, a failure here is not nested. cmbPS and the
                    ' date are still set up, and cmbKodContract keeps only its "< все >" item.
                    Err_int = VK.Vid_KontrRead(cmbKodContract, 1)
                    If Err_int = 0 Then
                        cmbKodContract.SelectedIndex = 0
                    End If

                    cmbPS.Items.Clear()
                    cmbPS.Items.Add("< все >")
                    cmbPS.SelectedIndex = 0


                    ' Defaults the as-of date to today as dd.MM.yyyy, so Check passes unless the
                    ' user clears this box.
                    txtDSOST.Text = Format(Date.Now, "dd.MM.yyyy")
                Else
                    cmbBanks.Items.Clear()
                End If
            Else
                cmbInParts.Items.Clear()
            End If
        Else
            cmbResidents.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Nothing is stored unless Check passes. After that, every shared filter is reset before it is
    ''' recomputed, so values from an earlier print never carry over.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Check() = True Then
            RESIDENT_ID = 0
            If cmbResidents.SelectedIndex > 0 Then _
                   RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")

            PARTNER_ID = 0
            If cmbInParts.SelectedIndex > 0 Then _
                   PARTNER_ID = DS_InParts.Tables(0).Rows(cmbInParts.SelectedIndex - 1).Item("PARTNER_ID")

            BANK_ID = 0
            If cmbBanks.SelectedIndex > 0 Then _
                   BANK_ID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1).Item("BANK_ID")

            VID_KONTR = "0"
            If cmbKodContract.SelectedIndex > 0 Then _
                VID_KONTR = Mid(cmbKodContract.Text, 1, 1)

            PS_ID = 0
            ' A specific PS overrides RESIDENT_ID with that PS row's own resident, whatever
            ' cmbResidents shows. For example, PS item 2 reads PS_ID and RESIDENT_ID from row 1 of
            ' DS_PS.
            If cmbPS.SelectedIndex > 0 Then
                PS_ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1).Item("PS_ID")
                RESIDENT_ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1).Item("RESIDENT_ID")
            End If

            ' DBEG comes from txtDEND_C and DEND from txtDEND_PO. Both are trimmed and may be
            ' empty; Check requires only DSOST.
            DBEG = txtDEND_C.Text.Trim
            DEND = txtDEND_PO.Text.Trim
            DSOST = txtDSOST.Text.Trim
            ' The four tests are separate Ifs, not an Else chain. Each one sets both the report
            ' formula and the matching SUM_SALDO code, so the last checked button wins.
            If RadiobtnAll.Checked = True Then
                strSelectionFormula = ""
                SUM_SALDO = "0"
            End If
            If RadiobtnNul.Checked = True Then
                strSelectionFormula = "{U_PS_LIST_SALDO_2;1.SUM_SALDO} = 0.00"
                SUM_SALDO = "1"
            End If
            If RadiobtnPol.Checked = True Then
                strSelectionFormula = "{U_PS_LIST_SALDO_2;1.SUM_SALDO} > 0.00"
                SUM_SALDO = "2"
            End If
            If RadiobtnOtr.Checked = True Then
                strSelectionFormula = "{U_PS_LIST_SALDO_2;1.SUM_SALDO} < 0.00"
                SUM_SALDO = "3"
            End If
            ' First argument 0 means show in the viewer window just opened; 1 means print
            ' directly. Print_PS_SALDO_2 is called on the FrmReportViewer type, not on frm.
            If RadioBtnPrintWindow.Checked = True Then
                Dim frm As New FrmReportViewer
                frm.Text = "Сальдо расчётов по ПС (дополнительная форма)"
                frm.Show()
                FrmReportViewer.Print_PS_SALDO_2(0, strSelectionFormula)
            End If
            If RadioBtnPrintPrinter.Checked = True Then
                FrmReportViewer.Print_PS_SALDO_2(1, strSelectionFormula)
            End If
        End If
    End Sub

    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        Fill_PS_For_Otchet()
    End Sub

    ''' <summary>
    ''' Always starts cmbPS over with only "&lt; все &gt;", which drops any earlier PS choice. It
    ''' queries VK only when at least one of the four filters is specific. For example, choosing
    ''' resident item 3 with the others on "&lt; все &gt;" passes R_ID from row 2, P_ID 0, B_ID 0
    ''' and K_ID "0".
    ''' </summary>
    Private Sub Fill_PS_For_Otchet()
        Dim R_ID As Integer = 0
        Dim P_ID As Integer = 0
        Dim B_ID As Integer = 0
        Dim Err_int As Integer
        Dim K_ID As String = "0"

        cmbPS.Items.Clear()
        cmbPS.Items.Add("< все >")
        cmbPS.SelectedIndex = 0

        If cmbResidents.SelectedIndex > 0 Or cmbInParts.SelectedIndex > 0 Or cmbBanks.SelectedIndex > 0 Or cmbKodContract.SelectedIndex > 0 Then
            If cmbResidents.SelectedIndex > 0 Then _
                R_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")

            If cmbInParts.SelectedIndex > 0 Then _
                P_ID = DS_InParts.Tables(0).Rows(cmbInParts.SelectedIndex - 1).Item("PARTNER_ID")

            If cmbBanks.SelectedIndex > 0 Then _
                B_ID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1).Item("BANK_ID")

            If cmbKodContract.SelectedIndex > 0 Then _
                K_ID = Mid(cmbKodContract.Text, 1, 1)

            Err_int = VK.Read_PS_For_Otchet2(cmbPS, DS_PS, R_ID, P_ID, B_ID, K_ID, 1)
            ' On failure the PS list is emptied completely, so SelectedIndex becomes -1 and
            ' btnPrint_Click then treats the PS as "< все >".
            If Err_int = 0 Then
                cmbPS.SelectedIndex = 0
            Else
                cmbPS.Items.Clear()
            End If
        End If

        ' Search is enabled only when there is at least one real PS besides the "< все >" item.
        If cmbPS.Items.Count > 1 Then
            btnFindPS.Enabled = True
        Else
            btnFindPS.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Returns False at the first failure, after a beep, a message and focus on the offending box.
    ''' The dates are compared only when both are filled in, so an open-ended range is allowed.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False
        If txtDEND_C.Text.Trim.Length <> 0 And txtDEND_PO.Text.Trim.Length <> 0 Then
            ' Compares the values returned by FormatDateForEqual, not the raw text.
            If FormatDateForEqual(txtDEND_C.Text) > FormatDateForEqual(txtDEND_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Text)
                txtDEND_C.Focus()
                Exit Function
            End If
        End If
        If txtDSOST.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует дата по состоянию на", MsgBoxStyle.Exclamation, Text)
            txtDSOST.Focus()
            Exit Function
        End If
        Check = True
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Each date box runs FiltrInputDate on every edit and FormatInputDate when it loses focus.
    ''' </summary>
    Private Sub txtDEND_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDEND_C.TextChanged
        FiltrInputDate(txtDEND_C)
    End Sub

    Private Sub txtDEND_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_C.LostFocus
        FormatInputDate(txtDEND_C)
    End Sub

    Private Sub txtDEND_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDEND_PO.TextChanged
        FiltrInputDate(txtDEND_PO)
    End Sub

    Private Sub txtDEND_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_PO.LostFocus
        FormatInputDate(txtDEND_PO)
    End Sub

    Private Sub txtDSOST_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDSOST.TextChanged
        FiltrInputDate(txtDSOST)
    End Sub

    Private Sub txtDSOST_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDSOST.LostFocus
        FormatInputDate(txtDSOST)
    End Sub

    ''' <summary>
    ''' Marks Enter as handled at form level as well. The KeyDown handlers below use Enter to move
    ''' focus.
    ''' </summary>
    Private Sub FrmPS_SALDO_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Enter walks the filters in order: residents, partners, banks, contract kind, then the next
    ''' control in tab order.
    ''' </summary>
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbInParts.Focus()
        End If
    End Sub

    ''' <summary>
    ''' From the PS list, Enter jumps straight to the start date.
    ''' </summary>
    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txtDEND_C.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The date boxes and balance radio buttons move to the next control in tab order, wrapping
    ''' around, when Enter is pressed.
    ''' </summary>
    Private Sub txtDEND_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub txtDEND_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub txtDSOST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDSOST.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnAll.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnNul_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnNul.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnOtr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnOtr.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnPol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnPol.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub


    ''' <summary>
    ''' The output radio buttons end the Enter chain and send focus back to the first filter.
    ''' </summary>
    Private Sub RadioBtnPrintWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintWindow.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub


    Private Sub RadioBtnPrintPrinter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintPrinter.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Residents and partners pass True as FindInCmb's second argument; the PS and bank searches
    ''' pass False.
    ''' </summary>
    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        FindInCmb(cmbResidents, True)
    End Sub

    Private Sub btnFindPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPS.Click
        FindInCmb(cmbPS, False)
    End Sub

    Private Sub btnFindInPart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindInPart.Click
        FindInCmb(cmbInParts, True)
    End Sub

    Private Sub cmbInParts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbInParts.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbBanks.Focus()
        End If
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
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Every filter combo shares this handler, so any change rebuilds the PS list.
    ''' </summary>
    Private Sub cmbInParts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInParts.SelectedIndexChanged
        Fill_PS_For_Otchet()
    End Sub

    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        Fill_PS_For_Otchet()
    End Sub

    Private Sub cmbKodContract_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKodContract.SelectedIndexChanged
        Fill_PS_For_Otchet()
    End Sub

    Private Sub btnFindBank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindBank.Click
        FindInCmb(cmbBanks, False)
    End Sub

End Class
End Namespace
