' Collects filters for a contract balance report and passes them on for printing or on-screen
' viewing. On load, the resident and contract-kind combo boxes are filled, each headed by a '< все
' >' item. Changing either of them rebuilds the contract list through Fill_DOGOVOR_For_Otchet.
' Because item 0 is that header, combo index n maps to DataSet row n - 1. The print button
' validates the dates with Check, copies the choices into Shared fields, builds a Crystal
' selection formula from the balance-sign radio buttons and calls
' FrmReportViewer.Print_DOGOVOR_SALDO.
Option Strict Off
Option Explicit On 
Imports System.Math
Imports System.Data.SqlTypes
Imports CrystalDecisions.CrystalReports.Engine

Namespace VELVATIX
Partial Public Class FrmDOGOVOR_SALDO

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Row sources behind the resident and contract combos; the index arithmetic below reads row
    ''' SelectedIndex - 1, so row order is taken to follow the combo items after the header.
    ''' </summary>
    Dim DS_Residents As New DataSet
    Dim DS_DOG As New DataSet

    ''' <summary>
    ''' Shared, so the selection from the last print click stays readable outside this form
    ''' instance; 0 and "0" mean no filter, and btnPrint_Click resets them before each run.
    ''' </summary>
    Public Shared RESIDENT_ID As Integer = 0
    Public Shared DOG_ID As Integer = 0
    Public Shared VID_KONTR As String = "0"
    Public Shared DBEG As String = ""
    Public Shared DEND As String = ""
    Public Shared DSOST As String = ""

    ''' <summary>
    ''' Balance-sign code kept in step with strSelectionFormula: "0" all, "1" zero, "2" positive,
    ''' "3" negative.
    ''' </summary>
    Public Shared SUM_SALDO As String = "0"

    ''' <summary>
    ''' Instance field; if no balance radio button is checked at print time, it keeps the formula
    ''' from the previous click.
    ''' </summary>
    Dim strSelectionFormula As String = ""

    Private Sub FrmDOGOVOR_SALDO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '=== список  резидентов
        cmbResidents.Items.Clear()
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()
        ' A nonzero return from VK.Read_Residents aborts loading: the resident list is emptied,
        ' and the contract-kind combo, the contract combo and the as-of date are left unfilled.
        If VK.Read_Residents(cmbResidents, DS_Residents) <> 0 Then
            cmbResidents.Items.Clear()

            Exit Sub
        End If
        ' Moving from no selection to index 0 raises SelectedIndexChanged, so
        ' Fill_DOGOVOR_For_Otchet already runs here; the same happens for the contract-kind combo,
        ' and cmbDOGOVOR is reset again below anyway.
        cmbResidents.SelectedIndex = 0

        cmbKodContract.Items.Clear()
        cmbKodContract.Items.Add("< все >")
        If VK.Vid_KontrRead(cmbKodContract, 1) = 0 Then
            cmbKodContract.SelectedIndex = 0
        End If

        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Items.Add("< все >")
        cmbDOGOVOR.SelectedIndex = 0

        ' The as-of date defaults to today, written as two-digit day and month and four-digit year
        ' separated by dots.
        txtDSOST.Text = Format(Date.Now, "dd.MM.yyyy")

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        ' Validation runs before any Shared field is touched, so a rejected click leaves the
        ' previous selection intact.
        If Check() = False Then Exit Sub
        RESIDENT_ID = 0
        If cmbResidents.SelectedIndex > 0 Then
            ' Combo index 3 reads row 2 because item 0 is the '< все >' header.
            RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
        End If
        VID_KONTR = "0"
        If cmbKodContract.SelectedIndex > 0 Then
            ' Only the first character of the combo text is used as the kind code; an item whose
            ' text starts with "2" gives "2".
            VID_KONTR = Mid(cmbKodContract.Text, 1, 1)
        End If

        DOG_ID = 0
        If cmbDOGOVOR.SelectedIndex > 0 Then
            ' A chosen contract overwrites RESIDENT_ID with that contract's own resident, so the
            ' contract combo takes precedence over the resident combo.
            DOG_ID = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1).Item("DOG_ID")
            RESIDENT_ID = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1).Item("RESIDENT_ID")
        End If
        ' DBEG comes from the start box txtDEND_C and DEND from the end box txtDEND_PO; blank text
        ' passes through as an empty string, because Check allows blank range ends.
        DBEG = txtDEND_C.Text.Trim
        DEND = txtDEND_PO.Text.Trim
        DSOST = txtDSOST.Text.Trim

        ' The radio buttons are tested one after another; with none checked, both the formula and
        ' SUM_SALDO keep their previous values.
        If RadiobtnAll.Checked = True Then
            strSelectionFormula = ""
            SUM_SALDO = "0"
        End If
        If RadiobtnNul.Checked = True Then
            ' Crystal record selection on the SUM_SALDO field of the U_DOGOVOR_LIST_SALDO;1 data
            ' source; the empty formula for "all" applies no filter.
            strSelectionFormula = "{U_DOGOVOR_LIST_SALDO;1.SUM_SALDO} = 0.00"
            SUM_SALDO = "1"
        End If
        If RadiobtnPol.Checked = True Then
            strSelectionFormula = "{U_DOGOVOR_LIST_SALDO;1.SUM_SALDO} > 0.00"
            SUM_SALDO = "2"
        End If
        If RadiobtnOtr.Checked = True Then
            strSelectionFormula = "{U_DOGOVOR_LIST_SALDO;1.SUM_SALDO} < 0.00"
            SUM_SALDO = "3"
        End If

        '== Печать в Окно программы ======================================================================================
        If RadioBtnPrintWindow.Checked = True Then
            ' The viewer form is shown first, then the shared Print_DOGOVOR_SALDO is called with
            ' mode 0; the printer branch passes 1 and opens no form.
            Dim frm As New FrmReportViewer
            frm.Text = "Сальдо расчётов по Договорам (контракты)"

            frm.Show()
            FrmReportViewer.Print_DOGOVOR_SALDO(0, strSelectionFormula)
        End If
        '== Печать на принтер ============================================================================================
        If RadioBtnPrintPrinter.Checked = True Then
            FrmReportViewer.Print_DOGOVOR_SALDO(1, strSelectionFormula)
        End If

    End Sub
    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        Fill_DOGOVOR_For_Otchet()
    End Sub
    ''' <summary>
    ''' Rebuilds the contract list for the current resident and contract kind. With both combos on
    ''' the header item, nothing is queried and only '&lt; все &gt;' remains. Otherwise resident 0
    ''' stands for any resident. The kind is the string "12349" (the concatenation of "1234" and
    ''' "9") unless a kind is chosen, in which case that kind's first character replaces it.
    ''' </summary>
    Private Sub Fill_DOGOVOR_For_Otchet()
        Dim resident_id As Integer = 0
        Dim vid_contract As String = "1234" & "9"
        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Items.Add("< все >")
        cmbDOGOVOR.SelectedIndex = 0
        If cmbResidents.SelectedIndex > 0 Or cmbKodContract.SelectedIndex > 0 Then
            If cmbResidents.SelectedIndex > 0 Then
                resident_id = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
            End If
            If cmbKodContract.SelectedIndex > 0 Then
                vid_contract = Mid(cmbKodContract.Text, 1, 1)
            End If
            ' On a nonzero return the list is emptied completely, header included, so cmbDOGOVOR
            ' has no selection and btnPrint_Click leaves DOG_ID at 0.
            If VK.Read_DOGOVOR_For_Reports(cmbDOGOVOR, DS_DOG, resident_id, 0, vid_contract) = 0 Then
                cmbDOGOVOR.SelectedIndex = 0
            Else
                cmbDOGOVOR.Items.Clear()
            End If
        End If
        ' Enables the find button only when real contracts are listed: a count of 1 is the header
        ' alone, and 0 follows a failed read.
        If cmbDOGOVOR.Items.Count > 1 Then
            btnFindDOGOVOR.Enabled = True
        Else
            btnFindDOGOVOR.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the as-of date is present and, if both range ends are filled, the
    ''' start is not after the end as compared through FormatDateForEqual; a blank end skips the
    ''' range test. On failure it beeps, shows a message and focuses the offending box.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False
        If txtDEND_C.Text.Trim.Length <> 0 And txtDEND_PO.Text.Trim.Length <> 0 Then
            If FormatDateForEqual(txtDEND_C.Text) > FormatDateForEqual(txtDEND_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Me.Text)
                txtDEND_C.Focus()

                Exit Function
            End If
        End If
        If txtDSOST.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует дата по состоянию на", MsgBoxStyle.Exclamation, Me.Text)
            txtDSOST.Focus()

            Exit Function
        End If
        Check = True

    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub txtDSOST_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDSOST.TextChanged
        FiltrInputDate(txtDSOST)
    End Sub

    Private Sub txtDSOST_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDSOST.LostFocus
        FormatInputDate(txtDSOST)
    End Sub

    ''' <summary>
    ''' Enter is marked handled at form level so the key gets no further default processing; the
    ''' KeyDown handlers below perform the focus moves.
    ''' </summary>
    Private Sub FrmDOGOVOR_SALDO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.vbCr Then
            e.Handled = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Enter (key code 13) walks the inputs: the resident combo goes to contract kind, the contract
    ''' combo to the start date, and the other boxes and radio buttons to the next tab stop,
    ''' wrapping around.
    ''' </summary>
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            cmbKodContract.Focus()
        End If
    End Sub

    Private Sub cmbDOGOVOR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDOGOVOR.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            txtDEND_C.Focus()
        End If
    End Sub

    Private Sub txtDSOST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDSOST.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnAll.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnNul_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnNul.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnOtr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnOtr.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnPol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnPol.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Enter on either output option jumps back to the resident combo, closing the focus loop.
    ''' </summary>
    Private Sub RadioBtnPrintWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintWindow.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    Private Sub RadioBtnPrintPrinter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintPrinter.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The resident search passes True and the contract search passes False as the second argument
    ''' of FindInCmb.
    ''' </summary>
    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        FindInCmb(cmbResidents, True)
    End Sub

    Private Sub btnFindDOGOVOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDOGOVOR.Click
        FindInCmb(cmbDOGOVOR, False)
    End Sub

    Private Sub txtDEND_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_C.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub txtDEND_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_PO.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Each date box filters its text as it changes and reformats it when focus leaves; txtDSOST
    ''' uses the same pair of helpers.
    ''' </summary>
    Private Sub txtDEND_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_C.TextChanged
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

    Private Sub cmbKodContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKodContract.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' A new contract kind, like a new resident, rebuilds the contract list and resets its
    ''' selection to '&lt; все &gt;'.
    ''' </summary>
    Private Sub cmbKodContract_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKodContract.SelectedIndexChanged
        Fill_DOGOVOR_For_Otchet()
    End Sub
End Class
End Namespace
