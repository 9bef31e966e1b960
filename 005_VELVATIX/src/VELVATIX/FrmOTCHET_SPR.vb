' Lets the user filter and then view or print one of three lists of certificates: currency
' operations, supporting documents, or receipts of Russian currency. The shared flags choose the
' list. Load relabels the common combos and fills them from VK readers into private DataSets. The
' Print button runs Check, builds a Crystal Reports record selection formula with the matching
' FillSelectionFormula routine, and passes that formula and the resident id to FrmReportViewer.
' Combos that begin with "< все >" keep that placeholder at index 0, so combo index minus one
' gives the DataSet row. Enter-key handlers move focus through the fields.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine

Namespace VELVATIX
Public Class FrmOTCHET_SPR
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms.
    Public Sub New()
        MyBase.New()

        'Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' These DataSets hold the rows behind the combo items. Row i matches combo item i+1 because
    ''' the "&lt; все &gt;" placeholder takes index 0.
    ''' </summary>
    Private DS_Residents As New DataSet
    Private DS_KODOP As New DataSet
    Private DS_CONFIRM_DOC As New DataSet
    Private DS_PS As New DataSet
    Private DS_Schet As New DataSet

    ''' <summary>
    ''' Nothing in this form assigns these flags, so they must already be set when Load runs. If
    ''' more than one were true, Load and Print would handle each in turn, and the last block's
    ''' title and labels would remain.
    ''' </summary>
    Public Shared OTCHET_SPR_VAL_OPR As Boolean
    Public Shared OTCHET_SPR_CONFIRM As Boolean
    Public Shared OTCHET_SPR_RUB As Boolean

    ''' <summary>
    ''' Each VK reader returns 0 on success. Any other value clears the combo just being filled and
    ''' stops Load, so the combos after it stay unfilled.
    ''' </summary>
    Private Sub FrmOTCHET_SPR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim retval As Integer
        Me.cmbResidents.Items.Clear()
        Me.cmbResidents.Items.Add("< все >")
        Me.DS_Residents.Clear()
        retval = VK.Read_Residents(cmbResidents, DS_Residents)
        If retval <> 0 Then
            Me.cmbResidents.Items.Clear()
            Exit Sub
        End If
        ' Index 0 is the placeholder, so by default no resident is chosen and Print sends
        ' RESIDENT_ID 0.
        Me.cmbResidents.SelectedIndex = 0
        Me.cmbKVALK.Items.Clear()
        retval = VK.VALWRead(Me.cmbKVALK)
        If retval <> 0 Then
            Exit Sub
        End If
        ' Leaving the currency combo blank means the formulas add no currency condition.
        Me.cmbKVALK.SelectedIndex = -1
        If OTCHET_SPR_VAL_OPR Then
            Me.Text = "Список Справок о валютных операциях"
            Me.cmbAccountsOrPS.Items.Clear()
            Me.cmbAccountsOrPS.Items.Add("< все >")
            Me.cmbAccountsOrPS.SelectedIndex = 0
            ' Here cmbNaprav keeps its designer items. Its first item means no direction filter,
            ' because the formula tests SelectedIndex > 0.
            Me.cmbNaprav.SelectedIndex = 0
            Me.cmbKODOP.Items.Clear()
            Me.cmbKODOP.Items.Add("< все >")
            retval = VK.Read_VIDOP_DS(cmbKODOP, DS_KODOP)
            If retval <> 0 Then
                Me.cmbKODOP.Items.Clear()
                Exit Sub
            End If
            Me.cmbKODOP.SelectedIndex = 0
        End If
        ' In this mode cmbNaprav holds document kind codes and the operation kind combo is hidden.
        ' The same controls therefore stand for different filters in each report.
        If OTCHET_SPR_CONFIRM Then
            Me.Text = "Список Справок о подтверждающих документах"
            Me.lbSchetOrPS.Text = "Номер ПС"
            Me.Label2.Text = "Код вида документа"
            Me.Label14.Text = "Код валюты документа"
            Me.Label3.Visible = False
            Me.cmbKODOP.Visible = False
            Me.cmbAccountsOrPS.Items.Clear()
            Me.cmbAccountsOrPS.Items.Add("< все >")
            Me.cmbAccountsOrPS.SelectedIndex = 0
            Me.cmbNaprav.Items.Clear()
            Me.cmbNaprav.Items.Add("< все >")
            retval = VK.Read_CONFIRM_DOC(cmbNaprav, DS_CONFIRM_DOC)
            If retval <> 0 Then
                Me.cmbNaprav.Items.Clear()
                Exit Sub
            End If
            Me.cmbNaprav.SelectedIndex = 0
        End If
        ' cmbNaprav gets only the placeholder here, so its SelectedIndex > 0 branch in
        ' FillSelectionFormula_SPR_RUB is reached only if other items are added.
        If OTCHET_SPR_RUB Then
            Me.Text = "Список Справок о поступлении валюты РФ"
            Me.Label2.Text = "Номер ПС"
            Me.Label14.Text = "Код валюты цены"
            Me.cmbAccountsOrPS.Items.Clear()
            Me.cmbAccountsOrPS.Items.Add("< все >")
            Me.cmbAccountsOrPS.SelectedIndex = 0
            Me.cmbNaprav.Items.Clear()
            Me.cmbNaprav.Items.Add("< все >")
            Me.cmbNaprav.SelectedIndex = 0
            Me.cmbKODOP.Items.Clear()
            Me.cmbKODOP.Items.Add("< все >")
            retval = VK.Read_VIDOP_DS(cmbKODOP, DS_KODOP)
            If retval <> 0 Then
                Me.cmbKODOP.Items.Clear()
                Exit Sub
            End If
            Me.cmbKODOP.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' The order matters: validate, resolve the resident, build the formula, then output. Mode 0
    ''' shows a new viewer window before calling the shared Print routine. Mode 1 prints without
    ''' opening a window here.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim Selection As String
        If Not Check() Then
            Exit Sub
        End If
        Dim RESIDENT_ID As Integer = 0
        ' Example: the third resident item (index 2) reads row 1 of DS_Residents for its
        ' RESIDENT_ID.
        If Me.cmbResidents.SelectedIndex > 0 Then
            RESIDENT_ID = CType(Me.DS_Residents.Tables(0).Rows.Item(Me.cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID"), Integer)
        End If
        ' Selection is passed ByRef, so the chosen Fill routine writes the whole formula into it.
        If OTCHET_SPR_VAL_OPR = True Then
            FillSelectionFormula_SPR_VAL_OPR(Selection)
        End If
        If OTCHET_SPR_CONFIRM = True Then
            FillSelectionFormula_SPR_CONFIRM(Selection)
        End If
        If OTCHET_SPR_RUB = True Then
            FillSelectionFormula_SPR_RUB(Selection)
        End If
        If Me.RadioBtnView.Checked Then
            If OTCHET_SPR_VAL_OPR = True Then
                Dim NewForm As New FrmReportViewer
                NewForm.Text = "Список Справок о валютных операциях"
                NewForm.Show()
                FrmReportViewer.Print_SPR_VAL_OPR_OTCHET(0, Selection, RESIDENT_ID)
            End If
            If OTCHET_SPR_CONFIRM = True Then
                Dim NewForm As New FrmReportViewer
                NewForm.Text = "Список Справок о подтверждающих документах"
                NewForm.Show()
                FrmReportViewer.Print_SPR_CONFIRM_OTCHET(0, Selection, RESIDENT_ID)
            End If
            If OTCHET_SPR_RUB = True Then
                Dim NewForm As New FrmReportViewer
                NewForm.Text = "Список Справок о поступлении валюты РФ"
                NewForm.Show()
                FrmReportViewer.Print_SPR_RUB_OTCHET(0, Selection, RESIDENT_ID)
            End If
        End If
        If Me.RadioBtnPrint.Checked Then
            If OTCHET_SPR_VAL_OPR = True Then
                FrmReportViewer.Print_SPR_VAL_OPR_OTCHET(1, Selection, RESIDENT_ID)
            End If
            If OTCHET_SPR_CONFIRM = True Then
                FrmReportViewer.Print_SPR_CONFIRM_OTCHET(1, Selection, RESIDENT_ID)
            End If
            If OTCHET_SPR_RUB = True Then
                FrmReportViewer.Print_SPR_RUB_OTCHET(1, Selection, RESIDENT_ID)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The formula starts as "1 = 1", so each active filter can simply append " And ...". With no
    ''' filters it selects every record. Example: account 40702 plus a start date gives "1 = 1 And
    ''' {…N_SCHET} = '40702' And {…D_PRED} &gt;= " followed by the formatted date.
    ''' </summary>
    Private Sub FillSelectionFormula_SPR_VAL_OPR(ByRef S As String)
        S = "1 = 1"
        If Me.cmbAccountsOrPS.SelectedIndex > 0 Then
            ' Text values are quoted with single quotes, as Crystal formula string literals are.
            S = S & " And {U_CRP_SPR_VAL_OPR_SELECT_ALL;1.N_SCHET} = '" & Me.cmbAccountsOrPS.Text.Trim & "'"
        End If
        If Me.cmbNaprav.SelectedIndex > 0 Then
            ' Only the first character of the chosen direction text is compared.
            S = S & " And {U_CRP_SPR_VAL_OPR_SELECT_ALL;1.DIRECTION} = '" & Mid(Me.cmbNaprav.Text.Trim, 1, 1) & "'"
        End If
        If Me.txtDZAP_C.Text.Trim.Length <> 0 Then
            ' Dates go through VK.FormatDateForCrystal so the value can be compared against the
            ' D_PRED field.
            S = S & " And {U_CRP_SPR_VAL_OPR_SELECT_ALL;1.D_PRED} >= " & VK.FormatDateForCrystal(Me.txtDZAP_C.Text.Trim)
        End If
        If Me.txtDZAP_PO.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_SPR_VAL_OPR_SELECT_ALL;1.D_PRED} <= " & VK.FormatDateForCrystal(Me.txtDZAP_PO.Text.Trim)
        End If
        ' The typed currency text is used as is. Check has already confirmed it exists in the
        ' list.
        If Me.cmbKVALK.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_SPR_VAL_OPR_SELECT_ALL;1.VALP} = '" & Me.cmbKVALK.Text.Trim & "'"
        End If
        If Me.cmbKODOP.Text.Trim.Length <> 0 Then
            ' The text is compared with the placeholder directly, because a typed "< все >" may
            ' not match the selected index.
            If Me.cmbKODOP.Text.Trim <> "< все >" Then
                S = S & " And {U_CRP_SPR_VAL_OPR_SELECT_ALL;1.KODOP} = '" & Me.cmbKODOP.Text.Trim & "'"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same scheme as the currency-operations formula, but the PS choice becomes a PS_ID condition
    ''' and cmbNaprav supplies the document kind code.
    ''' </summary>
    Private Sub FillSelectionFormula_SPR_CONFIRM(ByRef S As String)
        S = "1 = 1"
        If Me.cmbAccountsOrPS.SelectedIndex > 0 Then
            ' PS_ID is appended unquoted, so it is compared as a number. The row comes from DS_PS
            ' at combo index minus one.
            S = S & " And {U_CRP_SPR_CONFIRM_SELECT_ALL;1.PS_ID} = " & CType(Me.DS_PS.Tables(0).Rows.Item(Me.cmbAccountsOrPS.SelectedIndex - 1).Item("PS_ID"), String)
        End If
        If Me.cmbNaprav.SelectedIndex > 0 Then
            S = S & " And {U_CRP_SPR_CONFIRM_SELECT_ALL;1.KODD} = '" & Me.cmbNaprav.Text.Trim & "'"
        End If
        If Me.txtDZAP_C.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_SPR_CONFIRM_SELECT_ALL;1.D_PRED} >= " & VK.FormatDateForCrystal(Me.txtDZAP_C.Text.Trim)
        End If
        If Me.txtDZAP_PO.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_SPR_CONFIRM_SELECT_ALL;1.D_PRED} <= " & VK.FormatDateForCrystal(Me.txtDZAP_PO.Text.Trim)
        End If
        If Me.cmbKVALK.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_SPR_CONFIRM_SELECT_ALL;1.VALP} = '" & Me.cmbKVALK.Text.Trim & "'"
        End If
    End Sub

    ''' <summary>
    ''' This formula tests VALK rather than VALP for currency. Here cmbNaprav's index selects the
    ''' PS_ID row in DS_PS.
    ''' </summary>
    Private Sub FillSelectionFormula_SPR_RUB(ByRef S As String)
        S = "1 = 1"
        If Me.cmbAccountsOrPS.SelectedIndex > 0 Then
            S = S & " And {U_CRP_SPR_RUB_SELECT_ALL;1.N_SCHET} = '" & Me.cmbAccountsOrPS.Text.Trim & "'"
        End If
        If Me.cmbNaprav.SelectedIndex > 0 Then
            S = S & " And {U_CRP_SPR_RUB_SELECT_ALL;1.PS_ID} = " & CType(Me.DS_PS.Tables(0).Rows.Item(Me.cmbNaprav.SelectedIndex - 1).Item("PS_ID"), String)
        End If
        If Me.txtDZAP_C.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_SPR_RUB_SELECT_ALL;1.D_PRED} >= " & VK.FormatDateForCrystal(Me.txtDZAP_C.Text.Trim)
        End If
        If Me.txtDZAP_PO.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_SPR_RUB_SELECT_ALL;1.D_PRED} <= " & VK.FormatDateForCrystal(Me.txtDZAP_PO.Text.Trim)
        End If
        If Me.cmbKVALK.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_SPR_RUB_SELECT_ALL;1.VALK} = '" & Me.cmbKVALK.Text.Trim & "'"
        End If
        ' Only a real list item (index above 0) adds an operation code condition.
        If Me.cmbKODOP.SelectedIndex > 0 Then
            S = S & " And {U_CRP_SPR_RUB_SELECT_ALL;1.KODOP} = '" & Me.cmbKODOP.Text.Trim & "'"
        End If
    End Sub

    ''' <summary>
    ''' Stops at the first failed rule: it beeps, shows a message, focuses the offending control and
    ''' returns False. It returns True only when every rule passes. A blank currency or operation
    ''' code is allowed.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False
        If Me.cmbResidents.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Участник ВЭД.", MsgBoxStyle.Exclamation, Me.Text)
            Me.cmbResidents.Focus()
            Exit Function
        End If
        Dim ind As Integer
        If Me.cmbKVALK.Text.Trim.Length <> 0 Then
            ' FindStringExact returns -1 when no item matches the whole text, which rejects codes
            ' typed by hand that are not in the list.
            ind = Me.cmbKVALK.FindStringExact(Me.cmbKVALK.Text.Trim)
            If ind < 0 Then
                Beep()
                MsgBox("Код валюты отсутствует в справочнике.", MsgBoxStyle.Exclamation, Me.Text)
                Me.cmbKVALK.Focus()
                Exit Function
            End If
        End If
        ' The date range is checked only when both ends are filled. The two values from
        ' FormatDateForEqual are compared with >, so a start after the end is rejected.
        If Me.txtDZAP_C.Text.Trim.Length <> 0 And Me.txtDZAP_PO.Text.Trim.Length <> 0 Then
            If FormatDateForEqual(Me.txtDZAP_C.Text) > FormatDateForEqual(Me.txtDZAP_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Me.Text)
                Me.txtDZAP_C.Focus()
                Exit Function
            End If
        End If
        If Me.cmbKODOP.Text.Trim.Length <> 0 Then
            ind = Me.cmbKODOP.FindStringExact(Me.cmbKODOP.Text.Trim)
            If ind < 0 Then
                Beep()
                MsgBox("Код вида валютной операции отсутствует в справочнике.", MsgBoxStyle.Exclamation, Me.Text)
                Me.cmbKODOP.Focus()
                Exit Function
            End If
        End If
        Check = True
    End Function

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
        Exit Sub
    End Sub

    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' A blank operation code becomes the placeholder. The selected index is then synced to the
    ''' matching item, and text with no match gives -1.
    ''' </summary>
    Private Sub cmbKODOP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.LostFocus
        If Me.cmbKODOP.Text.Trim.Length = 0 Then
            Me.cmbKODOP.Text = "< все >"
        End If
        If Me.cmbKODOP.Text.Trim.Length <> 0 Then
            Me.cmbKODOP.SelectedIndex = Me.cmbKODOP.FindStringExact(Me.cmbKODOP.Text.Trim)
        End If
    End Sub

    Private Sub cmbKODOP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.SelectedIndexChanged
        ' The tooltip shows NAMEOP from the DS_KODOP row behind the chosen item. The placeholder
        ' (index 0) and text with no match both clear the tooltip.
        Dim ind As Integer = Me.cmbKODOP.FindStringExact(Me.cmbKODOP.Text.Trim)
        If ind > 0 Then
            Me.ToolTipKODOP.Active = False
            Me.ToolTipKODOP.SetToolTip(Me.cmbKODOP, CStr(Me.DS_KODOP.Tables.Item(0).Rows(ind - 1).Item("NAMEOP")))
            Me.ToolTipKODOP.Active = True
        Else
            Me.ToolTipKODOP.SetToolTip(Me.cmbKODOP, "")
        End If
    End Sub

    ''' <summary>
    ''' Any edit clears the tooltip until a list item is chosen again.
    ''' </summary>
    Private Sub cmbKODOP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.TextChanged
        Me.ToolTipKODOP.SetToolTip(Me.cmbKODOP, "")
    End Sub

    ''' <summary>
    ''' Enter key presses reaching the form are marked handled so they insert no character. The
    ''' KeyDown handlers below move focus instead.
    ''' </summary>
    Private Sub FrmOTCHET_SPR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If CType(e.KeyChar, String) = ChrW(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter in the resident combo jumps straight to the account or PS combo.
    ''' </summary>
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.cmbAccountsOrPS.Focus()
        End If
    End Sub

    ''' <summary>
    ''' SelectNextControl moves forward through tab-stop controls, including nested ones, and wraps
    ''' at the end.
    ''' </summary>
    Private Sub cmbAccountsOrPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAccountsOrPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbNaprav_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNaprav.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub txtDZAP_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDZAP_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub txtDZAP_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDZAP_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbKVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub txtNameV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNameV.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbKODOP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODOP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Enter on either radio button returns focus to the resident combo, so the Enter sequence
    ''' loops through the form.
    ''' </summary>
    Private Sub RadioBtnView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnView.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.cmbResidents.Focus()
        End If
    End Sub

    Private Sub RadioBtnPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrint.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.cmbResidents.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Searching the resident list is delegated to REFRESH.FindInCmb, which receives the resident
    ''' combo.
    ''' </summary>
    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        VELVATIX.REFRESH.FindInCmb(cmbResidents, True)
    End Sub
End Class
End Namespace
