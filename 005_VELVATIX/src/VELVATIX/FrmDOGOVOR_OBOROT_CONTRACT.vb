' Collects filters for a contract turnover report and starts the report in a window or on the
' printer. The filters are resident, foreign partner, contract type, a single contract, a date
' range, an as-of date and the sign of the turnover difference. On load each combo box gets a
' leading "< все >" item and is then filled from a DataSet through VK helpers, so combo item N
' matches dataset row N-1. Changing the resident, partner or type refills the contract list. On
' print, Check validates the dates, the choices are copied into Public Shared fields and
' FrmReportViewer.Print_DOGOVOR_OBOROT_CONTRACT is called with a selection formula.
Imports System.Data.SqlClient
Namespace VELVATIX
Public Class FrmDOGOVOR_OBOROT_CONTRACT

    ''' <summary>
    ''' Filter values from the last print. 0 means no filter (the "all" item is selected). VID_KONTR
    ''' is "0" for all types, otherwise the first character of the contract-type combo text.
    ''' </summary>
    Public Shared RESIDENT_ID As Integer = 0
    Public Shared PARTNER_ID As Integer = 0
    Public Shared DOG_ID As Integer = 0
    Public Shared VID_KONTR As String = "0"

    ''' <summary>
    ''' Dates are kept as the text the user typed. SUM_OBOROT_CONTRACT codes the turnover filter:
    ''' "0" all, "1" zero difference, "2" positive, "3" negative.
    ''' </summary>
    Public Shared DBEG As String = ""
    Public Shared DEND As String = ""
    Public Shared DSOST As String = ""
    Public Shared SUM_OBOROT_CONTRACT As String = "0"

    ''' <summary>
    ''' Each dataset backs one combo box. Row i is shown as item i+1 because item 0 is "&lt; все
    ''' &gt;".
    ''' </summary>
    Private DS_Residents As New DataSet
    Private DS_InParts As New DataSet
    Private DS_DOG As New DataSet
    ''' <summary>
    ''' Record selection formula passed to the viewer. An empty string puts no restriction on the
    ''' difference.
    ''' </summary>
    Private strSelectionFormula As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex = 0 on a combo raises SelectedIndexChanged, which runs
    ''' Fill_DOGOVOR_For_Otchet. At that point no combo has an index above 0, so the refill only
    ''' resets cmbDOGOVOR. If residents or partners fail to load, that combo is emptied and loading
    ''' stops, and the later combos are left unfilled.
    ''' </summary>
    Private Sub FrmDOGOVOR_OBOROT_CONTRACT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ret As Integer

        cmbResidents.Items.Clear()
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()

        ret = VK.Read_Residents(cmbResidents, DS_Residents)
        If ret <> 0 Then
            cmbResidents.Items.Clear()
            Exit Sub
        End If
        cmbResidents.SelectedIndex = 0

        cmbInParts.Items.Clear()
        cmbInParts.Items.Add("< все >")
        DS_InParts.Clear()

        ret = VK.Read_InPartner_DS(cmbInParts, DS_InParts)
        If ret <> 0 Then
            cmbInParts.Items.Clear()
            Exit Sub
        End If
        cmbInParts.SelectedIndex = 0

        cmbKodContract.Items.Clear()
        cmbKodContract.Items.Add("< все >")
        ' If the read fails, SelectedIndex stays -1. Every test below uses "> 0", so -1 counts as
        ' "all".
        ret = VK.Vid_KontrRead(cmbKodContract, 4)
        If ret = 0 Then
            cmbKodContract.SelectedIndex = 0
        End If

        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Items.Add("< все >")
        cmbDOGOVOR.SelectedIndex = 0

        ' The as-of date defaults to today and must not be empty when printing.
        txtDSOST.Text = Format(Now, "dd.MM.yyyy")

    End Sub

    ''' <summary>
    ''' Nothing is copied or printed unless Check passes.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Check() Then
            'анализ селектирующих полей
            'Резидент
            RESIDENT_ID = 0
            If cmbResidents.SelectedIndex > 0 Then
                ' The combo index is shifted by one to skip the "all" item. For example, item 3
                ' reads dataset row 2.
                RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1)("RESIDENT_ID")
            End If
            'Иностранный контрагент
            PARTNER_ID = 0
            If cmbInParts.SelectedIndex > 0 Then
                PARTNER_ID = DS_InParts.Tables(0).Rows(cmbInParts.SelectedIndex - 1)("PARTNER_ID")
            End If
            'Тип Контракта
            VID_KONTR = "0"
            If cmbKodContract.SelectedIndex > 0 Then
                ' For example, text that starts with "2" gives VID_KONTR = "2".
                VID_KONTR = Mid(cmbKodContract.Text, 1, 1)
            End If
            'Договор (контракт)
            DOG_ID = 0
            If cmbDOGOVOR.SelectedIndex > 0 Then
                ' Choosing a contract replaces RESIDENT_ID with that contract's own resident, even
                ' when the residents combo shows "all". PARTNER_ID and VID_KONTR keep their
                ' earlier values.
                DOG_ID = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1)("DOG_ID")
                RESIDENT_ID = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1)("RESIDENT_ID")
            End If

            'даты
            DBEG = txtDEND_C.Text.Trim
            DEND = txtDEND_PO.Text.Trim
            DSOST = txtDSOST.Text.Trim
            'оборот
            If RadiobtnAll.Checked = True Then
                ' Each checked radio button overwrites the formula and the code. If none is
                ' checked, both keep the values from the previous print.
                strSelectionFormula = ""
                SUM_OBOROT_CONTRACT = "0"
            End If
            If RadiobtnNul.Checked = True Then
                strSelectionFormula = "{U_DOGOVOR_LIST_OBOROT_CONTRACT;1.SUM_DIFFERENT} = 0.00"

                SUM_OBOROT_CONTRACT = "1"
            End If
            If RadiobtnPol.Checked = True Then
                strSelectionFormula = "{U_DOGOVOR_LIST_OBOROT_CONTRACT;1.SUM_DIFFERENT} > 0.00"

                SUM_OBOROT_CONTRACT = "2"
            End If
            If RadiobtnOtr.Checked = True Then
                strSelectionFormula = "{U_DOGOVOR_LIST_OBOROT_CONTRACT;1.SUM_DIFFERENT} < 0.00"

                SUM_OBOROT_CONTRACT = "3"
            End If

            ' Window mode opens a viewer form and then calls the print routine with 0. Printer
            ' mode calls it with 1 and opens no window. If neither button is checked, nothing is
            ' printed, but the Shared fields have already been updated.
            If RadioBtnPrintWindow.Checked = True Then
                Dim child As New FrmReportViewer
                child.Text = "Расчёт оборотов по Договорам (контракты)"
                child.Show()
                FrmReportViewer.Print_DOGOVOR_OBOROT_CONTRACT(0, strSelectionFormula)
            End If
            If RadioBtnPrintPrinter.Checked = True Then
                FrmReportViewer.Print_DOGOVOR_OBOROT_CONTRACT(1, strSelectionFormula)
            End If
        End If
    End Sub

    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        Fill_DOGOVOR_For_Otchet()
    End Sub

    ''' <summary>
    ''' The local PARTNER_ID hides the Shared field, so refilling the list never changes the value
    ''' that printing uses. When no type is chosen, Vid_kontrakta is passed to the reader as the
    ''' literal default.
    ''' </summary>
    Private Sub Fill_DOGOVOR_For_Otchet()
        Dim Res_ID As Integer = 0
        Dim PARTNER_ID As Integer = 0
        Dim ret As Integer
        Dim Vid_kontrakta As String = "12349"

        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Items.Add("< все >")
        cmbDOGOVOR.SelectedIndex = 0

        ' If all three filters are "all", the database is not queried and the list holds only "<
        ' все >".
        If (cmbResidents.SelectedIndex > 0 Or cmbInParts.SelectedIndex > 0 Or cmbKodContract.SelectedIndex > 0) Then
            If cmbResidents.SelectedIndex > 0 Then Res_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1)("RESIDENT_ID")
            If cmbInParts.SelectedIndex > 0 Then PARTNER_ID = DS_InParts.Tables(0).Rows(cmbInParts.SelectedIndex - 1)("PARTNER_ID")
            If cmbKodContract.SelectedIndex > 0 Then Vid_kontrakta = Mid(cmbKodContract.Text, 1, 1)

            ret = VK.Read_DOGOVOR_For_Reports(cmbDOGOVOR, DS_DOG, Res_ID, PARTNER_ID, Vid_kontrakta)
            If ret = 0 Then
                cmbDOGOVOR.SelectedIndex = 0
            Else
                ' On a read error the list is emptied completely. SelectedIndex is then -1, so
                ' printing uses DOG_ID = 0.
                cmbDOGOVOR.Items.Clear()
            End If
        End If

        ' Search is enabled only when there is at least one real contract besides "all".
        If cmbDOGOVOR.Items.Count > 1 Then btnFindDOGOVOR.Enabled = True Else btnFindDOGOVOR.Enabled = False

    End Sub

    ''' <summary>
    ''' Returns False after warning the user and moving focus to the field in error. Style 48 shows
    ''' the exclamation icon.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False

        If txtDEND_C.Text.Trim.Length <> 0 And txtDEND_PO.Text.Trim.Length <> 0 Then
            ' Both dates go through Common.FormatDateForEqual before comparing, so the order test
            ' uses its result rather than the raw text.
            If Common.FormatDateForEqual(txtDEND_C.Text) > Common.FormatDateForEqual(txtDEND_PO.Text) Then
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

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' TextChanged filters each keystroke through Common.FiltrInputDate, and LostFocus reformats
    ''' the finished text. The two date-range boxes below use the same pair of calls.
    ''' </summary>
    Private Sub txtDSOST_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDSOST.TextChanged
        Common.FiltrInputDate(txtDSOST)
    End Sub

    Private Sub txtDSOST_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDSOST.LostFocus
        Common.FormatInputDate(txtDSOST)
    End Sub

    ''' <summary>
    ''' Enter characters reaching the form's KeyPress are marked handled, so Enter does not act as a
    ''' plain keypress there.
    ''' </summary>
    Private Sub FrmDOGOVOR_OBOROT_CONTRACT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Enter moves focus from residents to foreign partners, then to contract type.
    ''' </summary>
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbInParts.Focus()
        End If
    End Sub

    ''' <summary>
    ''' From the contract list, Enter jumps to the start date.
    ''' </summary>
    Private Sub cmbDOGOVOR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDOGOVOR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txtDEND_C.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Dates, turnover radio buttons and contract type pass focus to the next tab stop, wrapping
    ''' around at the end.
    ''' </summary>
    Private Sub txtDSOST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDSOST.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnAll.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnNul_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnNul.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub


    Private Sub RadiobtnOtr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnOtr.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnPol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnPol.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The two output-mode buttons send Enter back to the residents combo, which closes the input
    ''' loop.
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
    ''' FindInCmb gets True for residents and partners and False for the contract list.
    ''' </summary>
    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        VELVATIX.REFRESH.FindInCmb(cmbResidents, True)
    End Sub

    Private Sub btnFindDOGOVOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDOGOVOR.Click
        VELVATIX.REFRESH.FindInCmb(cmbDOGOVOR, False)
    End Sub

    Private Sub txtDEND_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub txtDEND_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub


    Private Sub txtDEND_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_C.TextChanged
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
        VELVATIX.REFRESH.FindInCmb(cmbInParts, True)
    End Sub

    Private Sub cmbKodContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKodContract.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Any change of partner or contract type rebuilds the contract list the same way a resident
    ''' change does.
    ''' </summary>
    Private Sub cmbInParts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbInParts.SelectedIndexChanged
        Fill_DOGOVOR_For_Otchet()
    End Sub

    Private Sub cmbKodContract_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKodContract.SelectedIndexChanged
        Fill_DOGOVOR_For_Otchet()
    End Sub
End Class
End Namespace
