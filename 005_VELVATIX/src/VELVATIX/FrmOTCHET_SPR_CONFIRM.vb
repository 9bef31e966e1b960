' Collects report filters (resident, bank, PS, document kind code, date range, currency) and turns
' them into a Crystal Reports selection formula for FrmReportViewer.Print_SPR_CONFIRM_OTCHET,
' either in a new viewer window or straight to the printer. The Load handler fills the combos
' through the VK read calls, which also fill the matching DataSets. Item 0 of each combo except
' currency is "< все >", so a real selection at index i maps to DataSet row i - 1. The PS list
' depends on the resident and bank choices and is rebuilt whenever either changes. Check must pass
' before the formula is built.
Option Strict Off
Option Explicit On 

Imports CrystalDecisions.CrystalReports.Engine

Namespace VELVATIX
Public Class FrmOTCHET_SPR_CONFIRM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows line up with cmbResidents items shifted by one, because of the leading "&lt; все &gt;"
    ''' item; the bank and document-code sets follow the same offset.
    ''' </summary>
    Private DS_Residents As New DataSet
    Private DS_Banks As New DataSet
    ''' <summary>
    ''' Filled only by Fill_PS_For_Otchet, and read only when cmbPS has a real entry selected.
    ''' </summary>
    Private DS_PS As New DataSet
    Private DS_CONFIRM_DOC As New DataSet

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each read that returns nonzero clears its combo and stops loading, so the combos after it
    ''' stay unfilled. Setting cmbResidents.SelectedIndex fires Fill_PS_For_Otchet before the banks
    ''' are loaded; at that point no real resident or bank is selected, so PS gets only "&lt; все
    ''' &gt;".
    ''' </summary>
    Private Sub FrmOTCHET_SPR_CONFIRM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'резиденты
        cmbResidents.Items.Clear()
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()
        If VK.Read_Residents(cmbResidents, DS_Residents) <> 0 Then
            cmbResidents.Items.Clear()
            Exit Sub
        End If
        cmbResidents.SelectedIndex = 0

        'банки
        cmbBanks.Items.Clear()
        cmbBanks.Items.Add("< все >")
        If VK.Read_Banks_DS(cmbBanks, DS_Banks) <> 0 Then
            cmbBanks.Items.Clear()
            Exit Sub
        End If
        cmbBanks.SelectedIndex = 0

        'номер ПС
        cmbPS.Items.Clear()
        cmbPS.Items.Add("< все >")
        cmbPS.SelectedIndex = 0

        'коды вида документа
        cmbKODD.Items.Clear()
        cmbKODD.Items.Add("< все >")
        If VK.Read_CONFIRM_DOC(cmbKODD, DS_CONFIRM_DOC) <> 0 Then
            cmbKODD.Items.Clear()
            Exit Sub
        End If
        cmbKODD.SelectedIndex = 0

        'коды валют
        cmbKVALK.Items.Clear()
        ' Currency has no "all" entry; SelectedIndex -1 leaves the text blank, which means no
        ' currency filter in the formula.
        If VK.VALWRead(cmbKVALK) <> 0 Then Exit Sub
        cmbKVALK.SelectedIndex = -1

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim ResId As Integer = 0
        Dim SelectionFormula As String

        If Not Check() Then Exit Sub

        ' ResId stays 0 when "< все >" is selected; otherwise it comes from the DataSet row
        ' matching the combo index.
        If cmbResidents.SelectedIndex > 0 Then ResId = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1)("RESIDENT_ID")

        Call FillSelectionFormula_SPR_CONFIRM(SelectionFormula)

        ' Passes 0 as the first argument for the on-screen branch and 1 for the printer branch.
        If RadioBtnView.Checked Then
            'в отдельное окно
            Dim frm As New FrmReportViewer()
            frm.Text = "Список Справок о подтверждающих документах"
            frm.Show()
            FrmReportViewer.Print_SPR_CONFIRM_OTCHET(0, SelectionFormula, ResId)
        Else
            'на принтер
            FrmReportViewer.Print_SPR_CONFIRM_OTCHET(1, SelectionFormula, ResId)

        End If
    End Sub

    ''' <summary>
    ''' Starts from "1 = 1" so that each active filter can be appended with " And " without
    ''' special-casing the first one. Example: bank at index 3 uses row 2's BANK_ID, giving "1 = 1
    ''' And {U_CRP_SPR_CONFIRM_SELECT_ALL;1.BANK_ID} = 17" if that id is 17.
    ''' </summary>
    Private Sub FillSelectionFormula_SPR_CONFIRM(ByRef S As String)
        'заполним условия выборки

        S = "1 = 1"

        If cmbBanks.SelectedIndex > 0 Then S = S & " And {U_CRP_SPR_CONFIRM_SELECT_ALL;1.BANK_ID} = " & Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1)("BANK_ID"))

        ' Choosing a PS also pins RESIDENT_ID to that PS row's resident, which can differ from the
        ' value in cmbResidents.
        If cmbPS.SelectedIndex > 0 Then
            S = S & " And {U_CRP_SPR_CONFIRM_SELECT_ALL;1.PS_ID} = " & DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1)("PS_ID")
            S = S & " And {U_CRP_SPR_CONFIRM_SELECT_ALL;1.RESIDENT_ID} = " & DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1)("RESIDENT_ID")
        End If

        ' The document code is compared as a quoted string taken from the combo's visible text,
        ' not from DS_CONFIRM_DOC.
        If cmbKODD.SelectedIndex > 0 Then S = S & " And {U_CRP_SPR_CONFIRM_SELECT_ALL;1.KODD} = '" & cmbKODD.Text.Trim & "'"

        ' Both date bounds are inclusive on D_PRED, and either one can be given alone.
        If txtDZAP_C.Text.Trim.Length <> 0 Then S = S & " And {U_CRP_SPR_CONFIRM_SELECT_ALL;1.D_PRED} >= " & FormatDateForCrystal(txtDZAP_C.Text.Trim)
        If txtDZAP_PO.Text.Trim.Length <> 0 Then S = S & " And {U_CRP_SPR_CONFIRM_SELECT_ALL;1.D_PRED} <= " & FormatDateForCrystal(txtDZAP_PO.Text.Trim)

        If cmbKVALK.Text.Trim.Length <> 0 Then S = S & " And {U_CRP_SPR_CONFIRM_SELECT_ALL;1.VALP} = '" & cmbKVALK.Text.Trim & "'"

    End Sub

    ''' <summary>
    ''' Returns False unless every test passes; the first failing test beeps, shows its message and
    ''' moves focus to the offending control.
    ''' </summary>
    Private Function Check() As Boolean
        'проверим на корректность
        Check = False

        If cmbResidents.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Участник ВЭД.", MsgBoxStyle.Exclamation, Me.Text)
            cmbResidents.Focus()

        ElseIf (cmbKVALK.Text.Trim.Length <> 0) AndAlso (cmbKVALK.FindStringExact((cmbKVALK.Text.Trim())) < 0) Then
            Beep()
            MsgBox("Код валюты отсутствует в справочнике.", MsgBoxStyle.Exclamation, Me.Text)
            cmbKVALK.Focus()

        ElseIf ((txtDZAP_C.Text.Trim.Length <> 0) And (txtDZAP_PO.Text.Trim.Length <> 0)) AndAlso _
                        (FormatDateForEqual(txtDZAP_C.Text) > FormatDateForEqual(txtDZAP_PO.Text)) Then
            Beep()
            MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Me.Text)
            txtDZAP_C.Focus()

        Else
            Return True
        End If

    End Function

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Close()
    End Sub

    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        Call Fill_PS_For_Otchet()
    End Sub


    ''' <summary>
    ''' Always resets cmbPS to a lone "&lt; все &gt;" first. Schet is passed as "0" and two
    ''' arguments as 0.
    ''' </summary>
    Private Sub Fill_PS_For_Otchet()
        Dim Res_ID As Integer = 0, Bank_ID As Integer = 0 : Dim Schet As String = "0", Result As Integer

        cmbPS.Items.Clear()
        cmbPS.Items.Add("< все >")
        cmbPS.SelectedIndex = 0
        ' The PS list is queried only when a real resident or bank is selected; with both on "<
        ' все >" the list stays at "< все >" only.
        If (cmbResidents.SelectedIndex > 0) Or (cmbBanks.SelectedIndex > 0) Then

            If cmbResidents.SelectedIndex > 0 Then Res_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1)("RESIDENT_ID")
            If cmbBanks.SelectedIndex > 0 Then Bank_ID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1)("BANK_ID")

            Result = VK.Read_PS_For_Otchet2(cmbPS, DS_PS, Res_ID, 0, Bank_ID, Schet, 0)

            ' A failed read leaves cmbPS with no items at all, not even "< все >".
            If Result <> 0 Then
                cmbPS.Items.Clear()
            Else
                cmbPS.SelectedIndex = 0
            End If
        End If

        ' The search button is enabled only when at least one real PS entry follows "< все >".
        If cmbPS.Items.Count > 1 Then
            btnFindPS.Enabled = True
        Else
            btnFindPS.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Shows the currency name for the selected code, or blanks it when the lookup returns nonzero.
    ''' </summary>
    Private Sub cmbKVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.SelectedIndexChanged
        Dim Result As Integer, Name As String
        Result = VK.VALW_GetName(Trim(cmbKVALK.Text), Name)
        If Result = 0 Then
            txtNameV.Text = Name
        Else
            txtNameV.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Unlike the selection handler, an unknown typed code also warns and returns focus to the
    ''' combo; blank text is skipped.
    ''' </summary>
    Private Sub cmbKVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.Validated
        Dim Result As Integer, Name As String

        If cmbKVALK.Text.Trim.Length = 0 Then Exit Sub

        Result = VK.VALW_GetName(cmbKVALK.Text.Trim, Name)
        If Result = 0 Then
            txtNameV.Text = Name
        Else
            txtNameV.Text = ""
            MsgBox("Код валюты отсутствует в справочнике", MsgBoxStyle.Exclamation, Me.Text)
            cmbKVALK.Focus()
        End If
    End Sub

    Private Sub cmbKVALK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.LostFocus
        If cmbKVALK.Text.Trim.Length = 0 Then txtNameV.Text = ""
    End Sub

    ''' <summary>
    ''' Setting the resident and bank indexes fires Fill_PS_For_Otchet, so the PS list is rebuilt
    ''' before it is reset to "&lt; все &gt;".
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        cmbResidents.SelectedIndex = 0
        cmbBanks.SelectedIndex = 0
        cmbPS.SelectedIndex = 0
        txtDZAP_C.Text = ""
        txtDZAP_PO.Text = ""
        cmbKVALK.Text = ""
        txtNameV.Text = ""
        RadioBtnView.Checked = True
        cmbKODD.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Typed text is passed through FiltrInputDate on every change and normalised by
    ''' FormatInputDate on leaving the field; the same pair is used for the end date.
    ''' </summary>
    Private Sub txtDZAP_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDZAP_C.TextChanged
        Call FiltrInputDate(txtDZAP_C)
    End Sub

    Private Sub txtDZAP_C_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDZAP_C.LostFocus
        Call FormatInputDate(txtDZAP_C)
    End Sub

    Private Sub txtDZAP_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDZAP_PO.TextChanged
        Call FiltrInputDate(txtDZAP_PO)
    End Sub

    Private Sub txtDZAP_PO_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDZAP_PO.LostFocus
        Call FormatInputDate(txtDZAP_PO)
    End Sub

    Private Sub FrmOTCHET_SPR_CONFIRM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marks Enter as handled so the character is not processed further; the KeyDown handlers
        ' below do the focus moves.
        If (e.KeyChar = Chr(Keys.Enter)) = True Then e.Handled = True

    End Sub

    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        ' Enter walks a fixed chain: residents, banks, PS, document code, then tab order for the
        ' rest.
        If e.KeyCode = Keys.Enter Then e.Handled = True : cmbBanks.Focus()
    End Sub

    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        If e.KeyCode = Keys.Enter Then e.Handled = True : cmbKODD.Focus()
    End Sub

    Private Sub cmbNaprav_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODD.KeyDown
        ' Moves forward in tab order over tab-stop controls only, including nested ones, and wraps
        ' at the end.
        If e.KeyCode = Keys.Enter Then e.Handled = True : SelectNextControl(sender, True, True, True, True)
    End Sub

    Private Sub txtDZAP_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDZAP_C.KeyDown
        If e.KeyCode = Keys.Enter Then e.Handled = True : SelectNextControl(sender, True, True, True, True)
    End Sub

    Private Sub txtDZAP_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDZAP_PO.KeyDown
        If e.KeyCode = Keys.Enter Then e.Handled = True : SelectNextControl(sender, True, True, True, True)
    End Sub

    Private Sub cmbKVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKVALK.KeyDown
        If e.KeyCode = Keys.Enter Then e.Handled = True : SelectNextControl(sender, True, True, True, True)
    End Sub

    Private Sub txtNameV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNameV.KeyDown
        If e.KeyCode = Keys.Enter Then e.Handled = True : SelectNextControl(sender, True, True, True, True)
    End Sub

    Private Sub RadioBtnView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnView.KeyDown
        ' From either output-mode option, Enter sends focus back to the start of the chain.
        If e.KeyCode = Keys.Enter Then e.Handled = True : cmbResidents.Focus()
    End Sub

    Private Sub RadioBtnPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrint.KeyDown
        If e.KeyCode = Keys.Enter Then e.Handled = True : cmbResidents.Focus()
    End Sub

    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        ' Residents are searched with True; the PS and bank searches pass False.
        Call VELVATIX.REFRESH.FindInCmb(cmbResidents, True)
    End Sub

    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then e.Handled = True : cmbPS.Focus()
    End Sub

    Private Sub btnFindPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPS.Click
        Call VELVATIX.REFRESH.FindInCmb(cmbPS, False)
    End Sub

    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        Call Fill_PS_For_Otchet()
    End Sub

    Private Sub btnFindBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindBank.Click
        Call VELVATIX.REFRESH.FindInCmb(cmbBanks, False)
    End Sub
End Class
End Namespace
