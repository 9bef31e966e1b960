' Collects filters for a turnover report on credit contracts and hands them to FrmReportViewer
' through public shared fields. Load fills the resident, partner and contract-kind combos, each
' with a leading "< все >" item. Any change in those three combos rebuilds the contract combo from
' the database. On print, Check validates the dates first. Selected combo indexes are then mapped
' back to DataSet rows, the shared fields and a selection formula are set, and only then is the
' report call made with a window-or-printer flag.
Namespace VELVATIX
Public Class FrmDOGOVOR_OBOROT_CREDIT

    ''' <summary>
    ''' These shared values are rewritten by btnPrint_Click just before each report call. The IDs
    ''' stay 0 when the "&lt; все &gt;" item is selected.
    ''' </summary>
    Public Shared RESIDENT_ID As Integer = 0
    Public Shared PARTNER_ID As Integer = 0
    Public Shared DOG_ID As Integer = 0
    ''' <summary>
    ''' Holds the first character of the selected contract-kind text, or "0" when all kinds are
    ''' wanted.
    ''' </summary>
    Public Shared VID_KONTR As String = "0"
    ''' <summary>
    ''' Dates are kept as the trimmed text of the input boxes, not parsed. DBEG and DEND may be
    ''' empty, while Check makes DSOST required.
    ''' </summary>
    Public Shared DBEG As String = ""
    Public Shared DEND As String = ""
    Public Shared DSOST As String = ""

    ''' <summary>
    ''' A code for the balance filter chosen by radio button: "0" all, "1" zero, "2" positive, "3"
    ''' negative. It mirrors strSelectionFormula.
    ''' </summary>
    Public Shared SUM_OBOROT_CREDIT As String = "0"

    ''' <summary>
    ''' Row n-1 of table 0 matches combo item n, because item 0 is always the "&lt; все &gt;" entry
    ''' added before reading.
    ''' </summary>
    Private DS_Residents As New DataSet
    Private DS_InParts As New DataSet

    Private DS_DOG As New DataSet
    Private strSelectionFormula As String = ""

    ''' <summary>
    ''' A nonzero result from a reader is treated as failure. If residents or partners fail to load,
    ''' that combo is emptied and loading stops, so later combos and the default date are left
    ''' unset. Setting SelectedIndex = 0 raises SelectedIndexChanged, but with every filter at "&lt;
    ''' все &gt;" the contract refill only resets cmbDOGOVOR.
    ''' </summary>
    Private Sub FrmDOGOVOR_OBOROT_CREDIT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        cmbResidents.Items.Clear()
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()
        Select Case Read_Residents(cmbResidents, DS_Residents)
            Case 0
                cmbResidents.SelectedIndex = 0
            Case Else
                cmbResidents.Items.Clear()
                Return
        End Select
        cmbInParts.Items.Clear()
        cmbInParts.Items.Add("< все >")
        DS_InParts.Clear()
        Select Case Read_InPartner_DS(cmbInParts, DS_InParts)
            Case 0
                cmbInParts.SelectedIndex = 0
            Case Else
                cmbInParts.Items.Clear()
                Return
        End Select

        cmbKodContract.Items.Clear()
        cmbKodContract.Items.Add("< все >")
        ' The Case Else does nothing, so loading continues even if the contract-kind read fails,
        ' with no item selected here.
        Select Case Vid_KontrRead(cmbKodContract, 2)
            Case 0
                cmbKodContract.SelectedIndex = 0
            Case Else
        End Select

        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Items.Add("< все >")
        cmbDOGOVOR.SelectedIndex = 0

        ' The "as of" date defaults to today in dd.MM.yyyy form.
        txtDSOST.Text = Format(Date.Now, "dd.MM.yyyy")
    End Sub


    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Check() = False Then Return
        RESIDENT_ID = 0
        If cmbResidents.SelectedIndex > 0 Then
            ' The offset of one skips the "< все >" item. For example, selecting item 3 reads row
            ' 2 of the resident table.
            RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
        End If
        PARTNER_ID = 0
        If cmbInParts.SelectedIndex > 0 Then
            PARTNER_ID = DS_InParts.Tables(0).Rows(cmbInParts.SelectedIndex - 1).Item("PARTNER_ID")
        End If

        VID_KONTR = "0"
        If cmbKodContract.SelectedIndex > 0 Then
            VID_KONTR = Mid(cmbKodContract.Text, 1, 1)
        End If

        DOG_ID = 0
        If cmbDOGOVOR.SelectedIndex > 0 Then
            ' A chosen contract overrides RESIDENT_ID with the contract's own resident, even when
            ' the resident combo is set to all.
            DOG_ID = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1).Item("DOG_ID")
            RESIDENT_ID = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1).Item("RESIDENT_ID")
        End If
        DBEG = txtDEND_C.Text.Trim
        DEND = txtDEND_PO.Text.Trim
        DSOST = txtDSOST.Text.Trim

        ' Each balance option sets a formula on the report column SUM_DIFFERENT together with its
        ' matching numeric code. The "all" option clears the formula.
        If RadiobtnAll.Checked = True Then
            strSelectionFormula = ""
            SUM_OBOROT_CREDIT = "0"
        End If

        If RadiobtnNul.Checked = True Then
            strSelectionFormula = "{U_DOGOVOR_LIST_OBOROT_CREDIT;1.SUM_DIFFERENT} = 0.00"
            SUM_OBOROT_CREDIT = "1"
        End If
        If RadiobtnPol.Checked = True Then
            strSelectionFormula = "{U_DOGOVOR_LIST_OBOROT_CREDIT;1.SUM_DIFFERENT} > 0.00"
            SUM_OBOROT_CREDIT = "2"
        End If
        If RadiobtnOtr.Checked = True Then
            strSelectionFormula = "{U_DOGOVOR_LIST_OBOROT_CREDIT;1.SUM_DIFFERENT} < 0.00"
            SUM_OBOROT_CREDIT = "3"
        End If


        ' The window mode opens a new viewer form and then calls the shared print routine with 0.
        ' The printer mode passes 1 and shows no form.
        If RadioBtnPrintWindow.Checked = True Then
            Dim Frm As New FrmReportViewer
            Frm.Text = "Расчёт оборотов по Договорам (кредитные договоры)"
            Frm.Show()
            FrmReportViewer.Print_DOGOVOR_OBOROT_CREDIT(0, strSelectionFormula)
        End If
        If RadioBtnPrintPrinter.Checked = True Then
            FrmReportViewer.Print_DOGOVOR_OBOROT_CREDIT(1, strSelectionFormula)
        End If

    End Sub

    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        Fill_DOGOVOR_For_Otchet()
    End Sub

    ''' <summary>
    ''' Rebuilds the contract list from the three filter combos. It always resets to a lone "&lt;
    ''' все &gt;" item first and queries only when at least one filter is chosen. With no contract
    ''' kind selected, the default COD value "56" is passed.
    ''' </summary>
    Private Sub Fill_DOGOVOR_For_Otchet()

        Dim inPartId As Integer = 0
        Dim ResidentId As Integer = 0
        Dim COD As String = "56"


        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Items.Add("< все >")
        cmbDOGOVOR.SelectedIndex = 0
        If cmbResidents.SelectedIndex > 0 Or cmbInParts.SelectedIndex > 0 Or cmbKodContract.SelectedIndex > 0 Then
            If cmbResidents.SelectedIndex > 0 Then
                ResidentId = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
            End If
            If cmbInParts.SelectedIndex > 0 Then
                inPartId = DS_InParts.Tables(0).Rows(cmbInParts.SelectedIndex - 1).Item("PARTNER_ID")
            End If
            If cmbKodContract.SelectedIndex > 0 Then
                COD = Mid(cmbKodContract.Text, 1, 1)
            End If
            ' Read_DOGOVOR_For_Reports adds contracts to cmbDOGOVOR and fills DS_DOG.
            ' btnPrint_Click later reads DS_DOG with the same index-minus-one mapping.
            Select Case Read_DOGOVOR_For_Reports(cmbDOGOVOR, DS_DOG, ResidentId, inPartId, COD)
                Case 0
                    cmbDOGOVOR.SelectedIndex = 0
                Case Else
                    ' On failure the combo is emptied entirely, including "< все >". SelectedIndex
                    ' then is not above 0, so btnPrint_Click sends DOG_ID 0.
                    cmbDOGOVOR.Items.Clear()
            End Select

        End If
        ' Search is enabled only when at least one real contract follows the "< все >" item.
        If cmbDOGOVOR.Items.Count > 1 Then
            btnFindDOGOVOR.Enabled = True
        Else
            btnFindDOGOVOR.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The date range is compared through FormatDateForEqual only when both ends are filled, so
    ''' either end may be left blank. The "as of" date is required. On failure, focus moves to the
    ''' box that needs correction and the report is not run.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False

        If txtDEND_C.Text.Trim.Length <> 0 And txtDEND_PO.Text.Trim.Length <> 0 Then
            If FormatDateForEqual(txtDEND_C.Text) > FormatDateForEqual(txtDEND_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Text)
                txtDEND_C.Focus()
                Return False
            End If
        End If

        If txtDSOST.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует дата по состоянию на", MsgBoxStyle.Exclamation, Text)
            txtDSOST.Focus()
            Return False
        End If

        Check = True
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub txtDSOST_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDSOST.TextChanged
        FiltrInputDate(txtDSOST)
    End Sub

    Private Sub txtDSOST_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDSOST.LostFocus
        FormatInputDate(txtDSOST)
    End Sub


    ''' <summary>
    ''' Marks the Enter character as handled at form level. Moving focus on Enter is done by the
    ''' KeyDown handlers below.
    ''' </summary>
    Private Sub FrmDOGOVOR_OBOROT_CREDIT_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        If e.KeyChar = CType(ChrW(Keys.Enter), Char) Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Enter moves focus along a fixed path: residents, partners, contract kind, then onward by tab
    ''' order.
    ''' </summary>
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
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
            ' SelectNextControl moves forward through tab stops, including nested controls, and
            ' wraps past the last control.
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

    ''' <summary>
    ''' Enter on either output option wraps focus back to the first filter, the resident combo.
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

    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        FindInCmb(cmbResidents, True)
    End Sub

    ''' <summary>
    ''' btnFindDOGOVOR is enabled only when Fill_DOGOVOR_For_Otchet has loaded contracts.
    ''' </summary>
    Private Sub btnFindDOGOVOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDOGOVOR.Click
        FindInCmb(cmbDOGOVOR, False)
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

    ''' <summary>
    ''' Each date box uses the same pair of handlers: FiltrInputDate runs on every text change and
    ''' FormatInputDate runs when focus leaves.
    ''' </summary>
    Private Sub txtDEND_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDEND_C.TextChanged
        FiltrInputDate(txtDEND_C)
    End Sub

    Private Sub txtDEND_C_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDEND_C.LostFocus
        FormatInputDate(txtDEND_C)
    End Sub

    Private Sub txtDEND_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDEND_PO.TextChanged
        FiltrInputDate(txtDEND_PO)
    End Sub

    Private Sub txtDEND_PO_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDEND_PO.LostFocus
        FormatInputDate(txtDEND_PO)
    End Sub

    Private Sub cmbInParts_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbInParts.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbKodContract.Focus()
        End If
    End Sub

    Private Sub btnFindInPart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindInPart.Click
        FindInCmb(cmbInParts, True)

    End Sub
    Private Sub cmbKodContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKodContract.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' Changing the partner or contract kind rebuilds the contract list like a resident change
    ''' does. Any earlier contract choice is lost, so the contract should be picked after the other
    ''' filters.
    ''' </summary>
    Private Sub cmbInParts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbInParts.SelectedIndexChanged
        Fill_DOGOVOR_For_Otchet()
    End Sub

    Private Sub cmbKodContract_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKodContract.SelectedIndexChanged
        Fill_DOGOVOR_For_Otchet()
    End Sub
End Class
End Namespace
