' Collects filters for a contract balance report and passes them to
' FrmReportViewer.Print_DOGOVOR_SALDO_2. Load fills the resident, partner and contract-kind
' combos, and each list starts with an "< все >" placeholder. Any change in those three combos
' rebuilds the contract combo through Fill_DOGOVOR_For_Otchet. On print, Check validates the
' dates. The chosen rows, dates and balance filter are then copied into the Public Shared fields
' and a Crystal selection formula, and the report opens in a window or goes to the printer. The
' other handlers move focus on Enter and filter and format typed dates.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Namespace VELVATIX
Public Class FrmDOGOVOR_SALDO_2
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Datasets behind the combos: item i of a combo (i ≥ 1) is read from row i-1, because item 0
    ''' is the placeholder.
    ''' </summary>
    Dim DS_Residents, DS_InParts As New DataSet
    Dim DS_DOG As New DataSet
    Dim strSelectionFormula As String = ""
    ''' <summary>
    ''' Public Shared print parameters, reachable without a form instance. btnPrint_Click overwrites
    ''' all of them just before it calls the report method, and 0 or "0" stands for "no filter".
    ''' </summary>
    Public Shared RESIDENT_ID As Integer = 0, PARTNER_ID As Integer = 0
    Public Shared DOG_ID As Integer = 0
    Public Shared VID_KONTR As String = "0"
    Public Shared DBEG As String = "", DEND As String = ""
    Public Shared DSOST As String = ""
    ''' <summary>
    ''' Balance filter code set alongside the selection formula: "0" for all, "1" for zero, "2" for
    ''' positive and "3" for negative SALDO.
    ''' </summary>
    Public Shared SUM_SALDO As String = "0"

    Private Sub FrmDOGOVOR_SALDO_2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iReturn As Integer
        cmbResidents.Items.Clear()
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()
        ' A return of 0 is treated as success. Any other value empties the combo and ends Load, so
        ' the partner, kind and contract combos and the as-of date are then left unfilled.
        iReturn = Read_Residents(cmbResidents, DS_Residents)
        Select Case iReturn
            Case 0
                cmbResidents.SelectedIndex = 0
            Case Else
                cmbResidents.Items.Clear()
                Exit Sub
        End Select

        cmbInParts.Items.Clear()
        cmbInParts.Items.Add("< все >")
        DS_InParts.Clear()
        iReturn = Read_InPartner_DS(cmbInParts, DS_InParts)
        Select Case iReturn
            Case 0
                cmbInParts.SelectedIndex = 0
            Case Else
                cmbInParts.Items.Clear()
                Exit Sub
        End Select

        cmbKodContract.Items.Clear()
        cmbKodContract.Items.Add("< все >")
        ' Unlike the two lists above, a failure here does not stop Load. The combo just keeps its
        ' placeholder with no selection.
        iReturn = Vid_KontrRead(cmbKodContract, 1)
        If iReturn = 0 Then
            cmbKodContract.SelectedIndex = 0
        End If
        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Items.Add("< все >")
        ' Setting SelectedIndex on these combos fires their SelectedIndexChanged handlers. With
        ' every filter at index 0, Fill_DOGOVOR_For_Otchet leaves only the placeholder.
        cmbDOGOVOR.SelectedIndex = 0

        ' Defaults the "as of" date to today in dd.MM.yyyy form, so Check passes unless the user
        ' clears it.
        txtDSOST.Text = Format(Date.Now, "dd.MM.yyyy")
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Check() Then
            RESIDENT_ID = 0
            If cmbResidents.SelectedIndex > 0 Then
                ' Maps the combo item to its dataset row. For example, SelectedIndex 3 reads row 2
                ' of DS_Residents.
                RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
            End If
            PARTNER_ID = 0
            If cmbInParts.SelectedIndex > 0 Then
                PARTNER_ID = DS_InParts.Tables(0).Rows(cmbInParts.SelectedIndex - 1).Item("PARTNER_ID")
            End If
            VID_KONTR = "0"
            If cmbKodContract.SelectedIndex > 0 Then
                ' Uses the first character of the visible item text as the kind code.
                VID_KONTR = Mid(cmbKodContract.Text, 1, 1)
            End If
            DOG_ID = 0
            If cmbDOGOVOR.SelectedIndex > 0 Then
                ' Choosing a contract replaces RESIDENT_ID with that contract's own resident, even
                ' if another resident was picked above.
                DOG_ID = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1).Item("DOG_ID")
                RESIDENT_ID = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1).Item("RESIDENT_ID")
            End If

            ' The report period comes from the "from" and "to" boxes. Either may be blank, because
            ' Check only compares them when both are filled.
            DBEG = txtDEND_C.Text.Trim
            DEND = txtDEND_PO.Text.Trim
            DSOST = txtDSOST.Text.Trim
            ' Each balance option sets both a Crystal record selection formula on SALDO and the
            ' matching SUM_SALDO code. "All" leaves the formula empty.
            If RadiobtnAll.Checked Then
                strSelectionFormula = ""
                SUM_SALDO = "0"
            End If
            If RadiobtnNul.Checked = True Then
                strSelectionFormula = "{U_DOGOVOR_LIST_SALDO;1.SALDO} = 0.00"
                SUM_SALDO = "1"
            End If
            If RadiobtnPol.Checked = True Then
                strSelectionFormula = "{U_DOGOVOR_LIST_SALDO;1.SALDO} > 0.00"
                SUM_SALDO = "2"
            End If
            If RadiobtnOtr.Checked = True Then
                strSelectionFormula = "{U_DOGOVOR_LIST_SALDO;1.SALDO} < 0.00"
                SUM_SALDO = "3"
            End If
            ' Window mode opens a new viewer form and then calls the shared print method with 0.
            ' Printer mode passes 1 and opens no viewer.
            If RadioBtnPrintWindow.Checked = True Then
                Dim frmViewer As New FrmReportViewer
                frmViewer.Text = "Сальдо расчётов по Договорам (контракты) (дополнительная форма)"
                frmViewer.Show()
                Call FrmReportViewer.Print_DOGOVOR_SALDO_2(0, strSelectionFormula)
            End If
            If RadioBtnPrintPrinter.Checked = True Then
                Call FrmReportViewer.Print_DOGOVOR_SALDO_2(1, strSelectionFormula)
            End If
        End If
    End Sub

    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        Call Fill_DOGOVOR_For_Otchet()
    End Sub

    Private Sub Fill_DOGOVOR_For_Otchet()
        Dim iReturn As Integer
        ' These locals shadow the Shared fields, so rebuilding the contract list never changes the
        ' print parameters.
        Dim RESIDENT_ID As Integer = 0, PARTNER_ID As Integer = 0
        ' Kind value sent when no contract kind is chosen. btnPrint_Click uses "0" in that case.
        Dim VID_KONTR As String = "12349"
        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Items.Add("< все >")
        cmbDOGOVOR.SelectedIndex = 0
        ' Queries contracts only when at least one of the three filters is set. Otherwise the list
        ' holds just the placeholder.
        If cmbResidents.SelectedIndex > 0 Or cmbInParts.SelectedIndex > 0 Or cmbKodContract.SelectedIndex > 0 Then
            If cmbResidents.SelectedIndex > 0 Then
                RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
            End If
            If cmbInParts.SelectedIndex > 0 Then
                PARTNER_ID = DS_InParts.Tables(0).Rows(cmbInParts.SelectedIndex - 1).Item("PARTNER_ID")
            End If

            If cmbKodContract.SelectedIndex > 0 Then
                VID_KONTR = Mid(cmbKodContract.Text, 1, 1)
            End If
            ' Refills DS_DOG along with the combo. btnPrint_Click relies on item i matching row
            ' i-1 of this dataset.
            iReturn = Read_DOGOVOR_For_Reports(cmbDOGOVOR, DS_DOG, RESIDENT_ID, PARTNER_ID, VID_KONTR)
            If iReturn = 0 Then
                cmbDOGOVOR.SelectedIndex = 0
            Else
                ' On failure even the placeholder is removed, so the find button below gets
                ' disabled.
                cmbDOGOVOR.Items.Clear()
            End If
        End If
        ' Search is enabled only when at least one real contract follows the placeholder.
        If cmbDOGOVOR.Items.Count > 1 Then
            btnFindDOGOVOR.Enabled = True
        Else
            btnFindDOGOVOR.Enabled = False
        End If
    End Sub

    Private Function Check() As Boolean
        Check = False

        ' The range is checked only when both dates are present. The values are compared after
        ' Common.FormatDateForEqual, and a start later than the end is rejected with focus on the
        ' start box.
        If txtDEND_C.Text.Trim.Length <> 0 And txtDEND_PO.Text.Trim.Length <> 0 Then
            If Common.FormatDateForEqual(txtDEND_C.Text) > Common.FormatDateForEqual(txtDEND_PO.Text) Then
                Beep()
                ' Style 48 + 0 is an exclamation icon with only an OK button.
                MsgBox("Неверный диапазон дат.", 48 + 0, Me.Text)
                txtDEND_C.Focus()
                Exit Function
            End If
        End If

        ' The "as of" date is the only required field. Without it the report is not built.
        If txtDSOST.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует дата по состоянию на", 48 + 0, Me.Text)
            txtDSOST.Focus()
            Exit Function
        End If

        Check = True
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtDSOST_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDSOST.TextChanged
        Common.FiltrInputDate(txtDSOST)
    End Sub

    Private Sub txtDSOST_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDSOST.LostFocus
        Common.FormatInputDate(txtDSOST)
    End Sub

    Private Sub FrmDOGOVOR_SALDO_2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marks Enter key presses as handled at form level.
        If e.KeyChar = vbCr Then e.Handled = True 'нажатие на <- Enter
    End Sub

    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        ' Enter moves focus in a fixed chain: resident, then partner, then contract kind, then the
        ' next control in tab order.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbInParts.Focus()
        End If
    End Sub

    Private Sub cmbDOGOVOR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDOGOVOR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txtDEND_C.Focus()
        End If
    End Sub

    Private Sub txtDSOST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDSOST.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Moves to the next control in tab order, wrapping around and including nested
            ' controls.
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub RadiobtnAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnAll.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub RadiobtnNul_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnNul.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub RadiobtnOtr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnOtr.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub RadiobtnPol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnPol.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnPrintWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintWindow.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Enter on either output option returns focus to the first filter, the resident combo.
            cmbResidents.Focus()
        End If
    End Sub
    Private Sub RadioBtnPrintPrinter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintPrinter.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        ' Residents and partners are searched with True and contracts with False as the second
        ' argument to FindInCmb.
        Call VELVATIX.REFRESH.FindInCmb(cmbResidents, True)
    End Sub

    Private Sub btnFindDOGOVOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDOGOVOR.Click
        Call VELVATIX.REFRESH.FindInCmb(cmbDOGOVOR, False)
    End Sub

    Private Sub txtDEND_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub txtDEND_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub txtDEND_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_C.TextChanged
        ' Each date box is filtered through Common.FiltrInputDate on every text change and
        ' normalised by Common.FormatInputDate when focus leaves.
        Common.FiltrInputDate(txtDEND_C)
    End Sub

    Private Sub txtDEND_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_C.LostFocus
        Common.FormatInputDate(txtDEND_C)
    End Sub

    Private Sub txtDEND_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_PO.TextChanged
        Common.FiltrInputDate(txtDEND_PO)
    End Sub

    Private Sub txtDEND_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_PO.LostFocus
        Common.FormatInputDate(txtDEND_PO)
    End Sub

    Private Sub cmbInParts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbInParts.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbKodContract.Focus()
        End If
    End Sub
    Private Sub btnFindInPart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindInPart.Click
        Call VELVATIX.REFRESH.FindInCmb(cmbInParts, True)
    End Sub

    Private Sub cmbKodContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKodContract.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Changing the partner or contract kind rebuilds the contract list the same way a resident
    ''' change does.
    ''' </summary>
    Private Sub cmbInParts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInParts.SelectedIndexChanged
        Call Fill_DOGOVOR_For_Otchet()
    End Sub

    Private Sub cmbKodContract_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKodContract.SelectedIndexChanged
        Call Fill_DOGOVOR_For_Otchet()
    End Sub
End Class
End Namespace
