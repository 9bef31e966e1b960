' Collects filters for a report on principal debt under deal passports and starts that report in a
' viewer window or on the printer. Loading the form fills the resident, bank and contract-kind
' combo boxes, each headed by an "< все >" item. Any change in those three rebuilds the passport
' list through Fill_PS_For_Otchet. On print, Check validates the dates, then every choice is
' copied into the public shared fields and a selection formula for the debt sign before
' FrmReportViewer.Print_PS_ZADOL is called. Enter-key handlers move focus through the fields in a
' fixed order.
Namespace VELVATIX
Public Class FrmPS_ZADOL

#Region " Переменные уровня модуля "
    ''' <summary>
    ''' These fields are Public Shared, so other classes can read them without a form instance.
    ''' btnPrint_Click overwrites every one of them before each print, and an id of 0 (or VID_KONTR
    ''' "0") stands for the "&lt; все &gt;" choice.
    ''' </summary>
    Public Shared RESIDENT_ID As Integer = 0
    Public Shared BANK_ID As Integer = 0
    Public Shared PS_ID As Integer = 0
    Public Shared VID_KONTR As String = "0"
    Public Shared DBEG As String = ""
    Public Shared DEND As String = ""
    Public Shared DSOST As String = ""
    ''' <summary>
    ''' The code follows the debt radio buttons: "0" for all, "1" for zero, "2" for positive and "3"
    ''' for negative. It is set together with strSelectionFormula.
    ''' </summary>
    Public Shared SUM_ZADOL As String = "0"

    ''' <summary>
    ''' Set to 1 when ChkPSChangeValk is checked and to 0 otherwise.
    ''' </summary>
    Public Shared FLAG_PEREOF As Integer = 0

    ''' <summary>
    ''' Each dataset's rows line up with its combo items after the leading "&lt; все &gt;", so the
    ''' row for a selected item is SelectedIndex - 1.
    ''' </summary>
    Dim DS_Residents As New DataSet
    Dim DS_Banks As New DataSet
    Dim DS_PS As New DataSet

    ''' <summary>
    ''' Passed to Print_PS_ZADOL. An empty string means no condition on the debt sum.
    ''' </summary>
    Dim strSelectionFormula As String = ""
#End Region

    Private Sub FrmPS_ZADOL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim res As Integer

        cmbResidents.Items.Clear()
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()
        ' If residents fail to load, the combo is emptied and the rest of Load is skipped, so
        ' banks, contract kinds and the as-of date are left unfilled.
        res = VK.Read_Residents(cmbResidents, DS_Residents)
        If res <> 0 Then
            cmbResidents.Items.Clear()
            Exit Sub
        End If
        ' Setting the index fires cmbResidents_SelectedIndexChanged and so Fill_PS_For_Otchet. At
        ' this point cmbBanks and cmbKodContract have no selection (index -1), so no passport
        ' query runs yet.
        cmbResidents.SelectedIndex = 0

        cmbBanks.Items.Clear()
        cmbBanks.Items.Add("< все >")
        res = VK.Read_Banks_DS(cmbBanks, DS_Banks)
        If res <> 0 Then
            cmbBanks.Items.Clear()
            Exit Sub
        End If
        cmbBanks.SelectedIndex = 0

        cmbKodContract.Items.Clear()
        cmbKodContract.Items.Add("< все >")
        ' If this read fails, the combo keeps only "< все >" and nothing is selected in it.
        res = VK.Vid_KontrRead(cmbKodContract, 2)
        If res = 0 Then
            cmbKodContract.SelectedIndex = 0
        End If

        cmbPS.Items.Clear()
        cmbPS.Items.Add("< все >")
        cmbPS.SelectedIndex = 0

        ' The as-of date defaults to today, for example 05.03.2024, in the dd.MM.yyyy form the
        ' date boxes use.
        txtDSOST.Text = Format(Date.Now, "dd.MM.yyyy")

    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        If Not Check() Then Exit Sub

        RESIDENT_ID = 0
        If cmbResidents.SelectedIndex > 0 Then
            ' Example: the third resident in the list has SelectedIndex 3 and so maps to row 2 of
            ' DS_Residents.
            RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1)("RESIDENT_ID")
        End If

        BANK_ID = 0
        If cmbBanks.SelectedIndex > 0 Then
            BANK_ID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1)("BANK_ID")
        End If

        VID_KONTR = "0"
        If cmbKodContract.SelectedIndex > 0 Then
            ' The contract-kind code is the first character of the item text. An item whose text
            ' starts with "2" gives "2".
            VID_KONTR = Mid(cmbKodContract.Text, 1, 1)
        End If

        PS_ID = 0
        If cmbPS.SelectedIndex > 0 Then
            PS_ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1)("PS_ID")
            ' A chosen passport replaces the resident picked in cmbResidents with that passport's
            ' own resident.
            RESIDENT_ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1)("RESIDENT_ID")
        End If

        If ChkPSChangeValk.Checked Then
            FLAG_PEREOF = 1
        Else
            FLAG_PEREOF = 0
        End If


        ' Either bound may be empty, because Check compares the dates only when both are filled.
        DBEG = txtDEND_C.Text.Trim
        DEND = txtDEND_PO.Text.Trim

        DSOST = txtDSOST.Text.Trim

        ' The four debt radio buttons are tested one after another. If none is checked,
        ' strSelectionFormula and SUM_ZADOL keep the values from the previous print.
        If RadiobtnAll.Checked Then
            strSelectionFormula = ""
            SUM_ZADOL = "0"
        End If

        If RadiobtnNul.Checked Then
            strSelectionFormula = "{U_PS_LIST_ZADOL;1.SUM_ZADOL} = 0.00"
            SUM_ZADOL = "1"
        End If

        If RadiobtnPol.Checked Then
            strSelectionFormula = "{U_PS_LIST_ZADOL;1.SUM_ZADOL} > 0.00"
            SUM_ZADOL = "2"
        End If

        If RadiobtnOtr.Checked Then
            strSelectionFormula = "{U_PS_LIST_ZADOL;1.SUM_ZADOL} < 0.00"
            SUM_ZADOL = "3"
        End If

        If RadioBtnPrintWindow.Checked Then
            ' In window mode the new viewer is shown first. Print_PS_ZADOL is then called through
            ' the class name with mode 0, while printer mode passes 1.
            Dim reportViewer As New FrmReportViewer
            reportViewer.Text = "Задолженность по основному долгу по Паспортам сделок (кредитные договоры)"
            reportViewer.Show()
            FrmReportViewer.Print_PS_ZADOL(0, strSelectionFormula)
        End If

        If RadioBtnPrintPrinter.Checked Then
            FrmReportViewer.Print_PS_ZADOL(1, strSelectionFormula)
        End If

    End Sub

    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        Fill_PS_For_Otchet()
    End Sub


    ''' <summary>
    ''' Rebuilds cmbPS from the current resident, bank and contract-kind choices and always resets
    ''' it to "&lt; все &gt;". When all three are on "&lt; все &gt;", no query runs and only the
    ''' leading item remains. The second argument of Read_PS_For_Otchet2 is always 0.
    ''' </summary>
    Private Sub Fill_PS_For_Otchet()

        Dim BankID As Integer = 0
        Dim ResidentID As Integer = 0
        Dim res As Integer
        Dim Kodkontract As String = "0"

        cmbPS.Items.Clear()
        cmbPS.Items.Add("< все >")
        cmbPS.SelectedIndex = 0

        If (cmbResidents.SelectedIndex > 0) Or (cmbBanks.SelectedIndex > 0) Or (cmbKodContract.SelectedIndex > 0) Then
            If cmbResidents.SelectedIndex > 0 Then
                ResidentID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1)("RESIDENT_ID")
            End If

            If cmbBanks.SelectedIndex > 0 Then
                BankID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1)("BANK_ID")
            End If

            If cmbKodContract.SelectedIndex > 0 Then
                Kodkontract = Mid(cmbKodContract.Text, 1, 1)
            End If

            res = VK.Read_PS_For_Otchet2(cmbPS, DS_PS, ResidentID, 0, BankID, Kodkontract, 2)
            If res = 0 Then
                cmbPS.SelectedIndex = 0
            Else
                ' After a failed read the list is empty, so the count check below turns btnFindPS
                ' off.
                cmbPS.Items.Clear()
            End If
        End If

        ' Searching is offered only when at least one real passport follows "< все >".
        If cmbPS.Items.Count > 1 Then
            btnFindPS.Enabled = True
        Else
            btnFindPS.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Returns False and moves focus to the field at fault. The date range is checked only when
    ''' both bounds are filled, by comparing their FormatDateForEqual forms, and the as-of date is
    ''' always required.
    ''' </summary>
    Private Function Check() As Boolean

        Check = False

        If (txtDEND_C.Text.Trim.Length <> 0) And (txtDEND_PO.Text.Trim.Length <> 0) Then
            If FormatDateForEqual(txtDEND_C.Text) > FormatDateForEqual(txtDEND_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", 48, Me.Text)
                txtDEND_C.Focus()
                Exit Function
            End If
        End If

        If txtDSOST.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует дата по состоянию на", 48, Me.Text)
            txtDSOST.Focus()
            Exit Function
        End If

        Check = True
    End Function


    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtDEND_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_C.TextChanged
        ' TextChanged filters what is typed, and LostFocus then normalises the date text. The same
        ' pair is wired for all three date boxes.
        FiltrInputDate(txtDEND_C)
    End Sub
    Private Sub txtDEND_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_C.LostFocus
        FormatInputDate(txtDEND_C)
    End Sub

    Private Sub txtDEND_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_PO.TextChanged
        FiltrInputDate(txtDEND_PO)
    End Sub
    Private Sub txtDEND_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_PO.LostFocus
        FormatInputDate(txtDEND_PO)
    End Sub


    Private Sub txtDSOST_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDSOST.TextChanged
        FiltrInputDate(txtDSOST)
    End Sub
    Private Sub txtDSOST_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDSOST.LostFocus
        FormatInputDate(txtDSOST)
    End Sub

    Private Sub FrmPS_ZADOL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        'глушим просьбу об отправке отчета
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Enter moves focus along a fixed chain: residents, banks, contract kind, then the tab order.
    ''' From the passport box it goes to the start date, and both print-mode buttons send focus back
    ''' to residents.
    ''' </summary>
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbBanks.Focus()
        End If
    End Sub

    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txtDEND_C.Focus()
        End If
    End Sub

    Private Sub txtDEND_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' The arguments mean forward, tab stops only, nested controls included, and wrap to
            ' the first control after the last.
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub txtDEND_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub txtDSOST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDSOST.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnAll.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnNul_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnNul.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnOtr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnOtr.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnPol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnPol.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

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

    Private Sub btnFindResident_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        ' Residents are searched with True as the second argument, while passports and banks use
        ' False.
        FindInCmb(cmbResidents, True)
    End Sub

    Private Sub btnFindPS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindPS.Click
        FindInCmb(cmbPS, False)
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
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub ChkPSChangeValk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkPSChangeValk.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        ' Bank and contract-kind changes rebuild the passport list just as a resident change does,
        ' so any earlier passport choice is lost.
        Fill_PS_For_Otchet()
    End Sub

    Private Sub cmbKodContract_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKodContract.SelectedIndexChanged
        Fill_PS_For_Otchet()
    End Sub

    Private Sub btnFindBank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindBank.Click
        FindInCmb(cmbBanks, False)
    End Sub
End Class
End Namespace
