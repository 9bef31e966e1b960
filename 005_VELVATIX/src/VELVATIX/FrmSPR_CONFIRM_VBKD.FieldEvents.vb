' Event handlers for a data-entry form. They keep paired code and name combo boxes in step and
' move focus on Enter. Amount and date text goes through Common's filter and format helpers.
' Fields are switched on or off by the chosen document code. FillCmbKODD is the hub: both radio
' buttons and a changed tbD_DOC call it, and it rebuilds the code list, locks or unlocks fields,
' then restores earlier choices. Restoring the code raises cmbKODD_SelectedIndexChanged, which
' rebuilds the direction list and decides the dependent fields; both read the 20th character of
' tbN_PS.
Imports System.IO.FileStream
Imports System.Data.SqlClient
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Namespace VELVATIX
Partial Public Class FrmSPR_CONFIRM_VBKD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Swallows the Enter character at form level so it is not processed further. The per-control
    ''' KeyDown handlers below do the actual focus move.
    ''' </summary>
    Private Sub FrmSPR_CONFIRM_VBKD_KeyPress( _
         ByVal sender As Object, _
         ByVal e As System.Windows.Forms.KeyPressEventArgs) _
         Handles Me.KeyPress

        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Handles tbN_PS despite its name. Enter moves focus to the next tab stop: forward, into
    ''' nested containers, wrapping at the end. Setting Handled first keeps the key from reaching
    ''' the text box. The same pattern repeats for most inputs below.
    ''' </summary>
    Private Sub TxtName_KeyDown( _
              ByVal sender As Object, _
              ByVal e As System.Windows.Forms.KeyEventArgs) _
              Handles tbN_PS.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

#Region "RadioBtn_138I"
    ''' <summary>
    ''' Rebuilds the code list first and then overrides the enable state of tbD_OZHID and chkKOR, so
    ''' this decision wins over whatever FillCmbKODD set. Unchecking clears both so no stale value
    ''' stays behind a disabled control.
    ''' </summary>
    Private Sub RadioBtn_138I_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtn_138I.CheckedChanged
        FillCmbKODD()
        If RadioBtn_138I.Checked = True Then
            tbD_OZHID.Enabled = True
        Else
            tbD_OZHID.Enabled = False
            tbD_OZHID.Text = ""
        End If
        If RadioBtn_138I.Checked = True Then
            chkKOR.Enabled = True
        Else
            chkKOR.Enabled = False
            chkKOR.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the 138I handler keyed on the opposite state: with 117I checked, tbD_OZHID and
    ''' chkKOR are cleared and locked. If checking one button unchecks the other, both handlers run
    ''' and FillCmbKODD runs twice.
    ''' </summary>
    Private Sub RadioBtn_117I_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtn_117I.CheckedChanged
        FillCmbKODD()
        If RadioBtn_117I.Checked = False Then
            tbD_OZHID.Enabled = True
        Else
            tbD_OZHID.Enabled = False
            tbD_OZHID.Text = ""
        End If
        If RadioBtn_117I.Checked = False Then
            chkKOR.Enabled = True
        Else
            chkKOR.Enabled = False
            chkKOR.Checked = False
        End If
    End Sub
#End Region

#Region "cmbVALP"

    Private Sub cmbVALP_SelectedIndexChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles cmbVALP.SelectedIndexChanged

        ' Keeps the name list on the same row as the code list, which only works while both combos
        ' are loaded in the same order. Setting the partner's index raises its handler, which
        ' writes back the same index, so the pair settles after one round trip.
        cmbNameVALP.SelectedIndex = cmbVALP.SelectedIndex

    End Sub

    Private Sub cmbVALP_KeyDown( _
                  ByVal sender As Object, _
                  ByVal e As System.Windows.Forms.KeyEventArgs) _
                  Handles cmbVALP.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

#End Region

#Region "cmbNameVALP"

    Private Sub cmbNameVALP_SelectedIndexChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles cmbNameVALP.SelectedIndexChanged

        cmbVALP.SelectedIndex = cmbNameVALP.SelectedIndex

    End Sub

    Private Sub cmbNameVALP_KeyDown( _
              ByVal sender As Object, _
              ByVal e As System.Windows.Forms.KeyEventArgs) _
              Handles cmbNameVALP.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

#End Region

#Region "tbSUMP"

    Private Sub tbSUMP_TextChanged( _
        ByVal sender As Object, _
       ByVal e As System.EventArgs) Handles tbSUMP.TextChanged
        ' Every change goes through Common.FiltrInputSum; Common.FormatInputSum is applied only
        ' when the box loses focus.
        Common.FiltrInputSum(tbSUMP)
    End Sub

    Private Sub tbSUMP_KeyDown( _
              ByVal sender As Object, _
              ByVal e As System.Windows.Forms.KeyEventArgs) _
              Handles tbSUMP.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

    Private Sub tbSUMP_LostFocus( _
              ByVal sender As Object, _
              ByVal e As System.EventArgs) Handles tbSUMP.LostFocus

        Common.FormatInputSum(tbSUMP)

    End Sub

#End Region

#Region "cmbVALK"

    Private Sub cmbVALK_SelectedIndexChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles cmbVALK.SelectedIndexChanged

        cmbNameVALK.SelectedIndex = cmbVALK.SelectedIndex

    End Sub

    Private Sub cmbVALK_KeyDown( _
                  ByVal sender As Object, _
                  ByVal e As System.Windows.Forms.KeyEventArgs) _
                  Handles cmbVALK.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

    Private Sub cmbVALK_LostFocus( _
               ByVal sender As Object, _
               ByVal e As System.EventArgs) Handles cmbVALK.LostFocus

        ' When the payment and contract currencies hold the same non-empty code, the contract sum
        ' is copied from tbSUMP as text. With different codes, or an empty contract code, tbSUMK
        ' is left untouched.
        If cmbVALP.Text.Trim = cmbVALK.Text.Trim And _
            cmbVALK.Text.Trim.Length > 0 Then

            tbSUMK.Text = tbSUMP.Text

        End If

    End Sub

    Private Sub cmbVALK_Validated( _
               ByVal sender As Object, _
               ByVal e As System.EventArgs) Handles cmbVALK.Validated

        If cmbVALK.Text.Trim.Length <> 0 Then
            ' Typed text is matched exactly against the list. FindStringExact returns -1 for no
            ' match, which takes the error path: a message, focus back to the code box, and a
            ' cleared name so no name is shown for an unknown code.
            cmbVALK.SelectedIndex = cmbVALK.FindStringExact(cmbVALK.Text.Trim)
            If cmbVALK.SelectedIndex < 0 Then
                Common.MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
                cmbVALK.Focus()
                cmbNameVALK.SelectedIndex = -1
            End If
        Else
            ' An empty code is accepted and only clears the name.
            cmbNameVALK.SelectedIndex = -1
        End If

    End Sub

#End Region

#Region "cmbVALP"

    Private Sub cmbVALP_Validated( _
               ByVal sender As Object, _
               ByVal e As System.EventArgs) Handles cmbVALP.Validated

        If cmbVALP.Text.Trim.Length <> 0 Then
            ' Same exact-match check as for cmbVALK, applied to the payment currency.
            cmbVALP.SelectedIndex = cmbVALP.FindStringExact(cmbVALP.Text.Trim)
            If cmbVALP.SelectedIndex < 0 Then
                Common.MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
                cmbVALP.Focus()
                cmbNameVALP.SelectedIndex = -1
            End If
        Else
            cmbNameVALP.SelectedIndex = -1
        End If

    End Sub

#End Region

#Region "tbSUMK"

    Private Sub tbSUMK_TextChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles tbSUMK.TextChanged

        ' Same split as tbSUMP: filtering on each change, formatting on LostFocus.
        Common.FiltrInputSum(tbSUMK)

    End Sub

    Private Sub tbSUMK_KeyDown( _
          ByVal sender As Object, _
          ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

    Private Sub tbSUMK_LostFocus( _
               ByVal sender As Object, _
               ByVal e As System.EventArgs) Handles tbSUMK.LostFocus

        Common.FormatInputSum(tbSUMK)

    End Sub

#End Region

#Region "tbD_OZHID"

    Private Sub tbD_OZHID_TextChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles tbD_OZHID.TextChanged

        ' Date text goes through Common.FiltrInputDate on each change and Common.FormatInputDate
        ' on leaving, the same split as the sum fields.
        Common.FiltrInputDate(tbD_OZHID)

    End Sub

    Private Sub tbD_OZHID_KeyDown( _
         ByVal sender As Object, _
         ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_OZHID.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

    Private Sub tbD_OZHID_LostFocus( _
      ByVal sender As Object, _
      ByVal e As System.EventArgs) Handles tbD_OZHID.LostFocus

        Common.FormatInputDate(tbD_OZHID)

    End Sub

#End Region

    Private Sub chkKOR_KeyDown( _
              ByVal sender As Object, _
              ByVal e As System.Windows.Forms.KeyEventArgs) _
              Handles chkKOR.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

    Private Sub tbPRIM_KeyDown( _
             ByVal sender As Object, _
             ByVal e As System.Windows.Forms.KeyEventArgs) _
             Handles tbPRIM.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

    Private Sub tbREGNB1_KeyDown( _
            ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles tbREGNB1.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

    Private Sub tbREGNB2_KeyDown( _
            ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles tbREGNB2.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

    Private Sub chkPRIZ_USE_CALC_FOR_DOG_KeyDown( _
                      ByVal sender As Object, _
                      ByVal e As System.Windows.Forms.KeyEventArgs) _
                      Handles chkPRIZ_USE_CALC_FOR_DOG.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Unlike the other handlers, Enter here jumps straight to tbN_GTD instead of the next
            ' tab stop, and the key is not marked handled.
            tbN_GTD.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Snapshots the current code, direction, PRIZ_POST, waiting date and country before clearing,
    ''' since clearing the lists would lose them. After refilling, it tries to reselect each saved
    ''' value by exact text.
    ''' </summary>
    Private Sub FillCmbKODD()
        Dim intRES As Integer
        Dim strTMP As String = ""
        Dim strKODD As String = cmbKODD.Text
        Dim strDIRECTION As String = cmbDIRECTION.Text
        Dim strPRIZ_POST As String = CmbPRIZ_POST.Text
        Dim strD_OZHID As String = tbD_OZHID.Text.Trim
        Dim strKODS As String = cmbKODS.Text

        If tbN_PS.Text.Trim.Length > 0 AndAlso tbN_PS.Text.Length >= 20 Then
            ' The 20th character of the passport number drives the mode. A shorter number leaves
            ' the mode character empty.
            strTMP = tbN_PS.Text.Substring(19, 1)
        End If

        ' Setting cmbKODD to -1 may raise its SelectedIndexChanged with an empty code. That clears
        ' and locks the dependent fields until a code is restored below, which is why their values
        ' were saved first.
        cmbKODD.SelectedIndex = -1
        cmbDIRECTION.SelectedIndex = -1
        cmbKODD.Items.Clear()
        cmbDIRECTION.Items.Clear()
        cmbKODD.Text = ""
        cmbDIRECTION.Text = ""

        ' Fixed-list mode: 138I unchecked and the mode character is "5" or "6". The list gets 18
        ' hard-coded codes and most fields are cleared and locked, while the contract currency and
        ' sum stay editable. Example: a 22-character tbN_PS whose 20th character is "6", with 117I
        ' checked, lands here. A 19-character number gives an empty mode character and goes to the
        ' Else branch.
        If Not RadioBtn_138I.Checked And _
                (strTMP = "5" Or _
                strTMP = "6") Then
            cmbKODD.Items.Clear()
            cmbKODD.Items.Add("02")
            cmbKODD.Items.Add("03")
            cmbKODD.Items.Add("04")
            cmbKODD.Items.Add("05")
            cmbKODD.Items.Add("06")
            cmbKODD.Items.Add("07")
            cmbKODD.Items.Add("08")
            cmbKODD.Items.Add("09")
            cmbKODD.Items.Add("10")
            cmbKODD.Items.Add("11")
            cmbKODD.Items.Add("12")
            cmbKODD.Items.Add("13")
            cmbKODD.Items.Add("00130")
            cmbKODD.Items.Add("00134")
            cmbKODD.Items.Add("00151")
            cmbKODD.Items.Add("00152")
            cmbKODD.Items.Add("00153")
            cmbKODD.Items.Add("00154")

            tbN_GTD.Text = ""
            tbN_GTD.Enabled = False

            cmbDIRECTION.SelectedIndex = -1
            cmbDIRECTION.Enabled = False

            cmbVALP.SelectedIndex = -1
            cmbVALP.Enabled = False
            cmbNameVALP.SelectedIndex = -1
            cmbNameVALP.Enabled = False

            tbSUMP.Text = ""
            tbSUMP.Enabled = False

            tbD_OZHID.Text = ""
            tbD_OZHID.Enabled = False

            chkKOR.Checked = False
            chkKOR.Enabled = False

            cmbKODS.SelectedIndex = -1
            cmbKODS.Enabled = False
            cmbName_KODS.SelectedIndex = -1
            cmbName_KODS.Enabled = False

            CmbPRIZ_POST.SelectedIndex = -1
            CmbPRIZ_POST.Enabled = False

            tbPRIM.Text = ""
            tbPRIM.Enabled = False
        Else
            ' Otherwise cmbKODD is passed to VK.Read_CONFIRM_DOC_NAMES with DS_CONFIRM_DOC, a date
            ' and the mode character. Which date is passed depends on the radio buttons.
            If RadioBtn_138I.Checked Then
                Dim strD_DOC_tmp As String = tbD_DOC.Text.Trim
                'ПРОВЕРЯЕМ ДАТУ ДОКУМЕНТА
                If (Common.FormatDateForEqual(strD_DOC_tmp) >= Common.FormatDateForEqual("01.10.2012")) Then
                    intRES = VK.Read_CONFIRM_DOC_NAMES(cmbKODD, DS_CONFIRM_DOC, strD_DOC_tmp, strTMP)
                Else
                    intRES = VK.Read_CONFIRM_DOC_NAMES(cmbKODD, DS_CONFIRM_DOC, "01.10.2012", strTMP)
                End If
            Else
                ' Under 117I, the entered date is passed as is. With no date, the call gets a
                ' fixed date one day before the cutoff used above.
                If tbD_DOC.Text.Trim.Length > 0 Then
                    intRES = VK.Read_CONFIRM_DOC_NAMES(cmbKODD, DS_CONFIRM_DOC, tbD_DOC.Text.Trim, strTMP)
                Else
                    intRES = VK.Read_CONFIRM_DOC_NAMES(cmbKODD, DS_CONFIRM_DOC, "30.09.2012", strTMP)
                End If
            End If

            ' Unlocks every field the fixed-list branch locked. Individual fields may be locked
            ' again by cmbKODD_SelectedIndexChanged once a code is selected.
            tbN_GTD.Enabled = True
            cmbDIRECTION.Enabled = True

            cmbVALP.Enabled = True
            cmbNameVALP.Enabled = True

            tbSUMP.Enabled = True

            tbD_OZHID.Enabled = True

            chkKOR.Enabled = True

            cmbKODS.Enabled = True
            cmbName_KODS.Enabled = True

            CmbPRIZ_POST.Enabled = True
            tbPRIM.Enabled = True
        End If

        ' Reselecting the saved code must come first. It raises cmbKODD_SelectedIndexChanged,
        ' which rebuilds the direction items and may clear PRIZ_POST, tbD_OZHID and the country.
        ' Only after that can the saved values below be matched and put back.
        cmbKODD.SelectedIndex = cmbKODD.FindStringExact(strKODD)

        If cmbKODD.Text.Trim.Length > 0 And _
            cmbKODD.Text.Trim = strKODD.Trim Then

            cmbDIRECTION.SelectedIndex = cmbDIRECTION.FindStringExact(strDIRECTION)
            CmbPRIZ_POST.SelectedIndex = CmbPRIZ_POST.FindStringExact(strPRIZ_POST)
            ' The waiting date is restored only when PRIZ_POST came back with the same text as
            ' before.
            If CmbPRIZ_POST.Text.Trim.Length > 0 And _
                CmbPRIZ_POST.Text.Trim = strPRIZ_POST.Trim Then

                tbD_OZHID.Text = strD_OZHID.Trim
            End If
            cmbKODS.SelectedIndex = cmbKODS.FindStringExact(strKODS)

        End If

        ' With no code restored there is no direction list to choose from, so the direction combo
        ' is left empty and locked.
        If cmbKODD.SelectedIndex = -1 Then
            cmbDIRECTION.SelectedIndex = -1
            cmbDIRECTION.Enabled = False

        End If

    End Sub

    Private Sub RadioBtn_138I_KeyDown( _
                 ByVal sender As Object, _
                 ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtn_138I.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

    Private Sub RadioBtn_117I_KeyDown( _
             ByVal sender As Object, _
             ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtn_117I.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

#Region "tbN_GTD"

    Private Sub tbN_GTD_GotFocus( _
           ByVal sender As Object, _
           ByVal e As System.EventArgs) Handles tbN_GTD.GotFocus

        ' Clearing the selection on focus leaves a plain cursor, so typing does not replace the
        ' whole entry.
        tbN_GTD.SelectionLength = 0

    End Sub

    Private Sub tbN_GTD_KeyDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_GTD.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

#End Region

#Region "tbD_DOC"

    Private Sub tbD_DOC_TextChanged( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles tbD_DOC.TextChanged

        Common.FiltrInputDate(tbD_DOC)

    End Sub
    Private Sub tbD_DOC_GotFocus( _
           ByVal sender As Object, _
           ByVal e As System.EventArgs) Handles tbD_DOC.GotFocus

        tbD_DOC.SelectionLength = 0
        ' Snapshot of the date on entering the box. LostFocus compares against it to decide
        ' whether the code list must be rebuilt.
        strD_DOC = tbD_DOC.Text.Trim

    End Sub

    Private Sub tbD_DOC_KeyDown( _
           ByVal sender As Object, _
           ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_DOC.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

    Private Sub tbD_DOC_LostFocus( _
           ByVal sender As Object, _
           ByVal e As System.EventArgs) Handles tbD_DOC.LostFocus

        Common.FormatInputDate(tbD_DOC)

        ' A date on or after the cutoff forces 138I and disables 117I, leaving only 138I enabled.
        ' Earlier or empty dates let the user pick either button. Changing the check here may
        ' raise the radio handlers, which rebuild the list themselves.
        If tbD_DOC.Text.Trim.Length > 0 Then
            If (Common.FormatDateForEqual(tbD_DOC.Text.Trim) >= Common.FormatDateForEqual("01.10.2012")) Then
                RadioBtn_138I.Checked = True
                RadioBtn_117I.Checked = False
                RadioBtn_138I.Enabled = RadioBtn_138I.Checked
                RadioBtn_117I.Enabled = RadioBtn_117I.Checked
            Else
                RadioBtn_138I.Enabled = True
                RadioBtn_117I.Enabled = True
            End If
        Else
            RadioBtn_138I.Enabled = True
            RadioBtn_117I.Enabled = True
        End If

        ' Rebuilds the list only when the date text changed since GotFocus. For example, tabbing
        ' through an unchanged date skips the rebuild.
        If strD_DOC <> tbD_DOC.Text.Trim Then
            FillCmbKODD()
        End If

    End Sub

#End Region

#Region "cmbKODD"

    ''' <summary>
    ''' Re-derives the dependent fields whenever the code changes. In fixed-list mode (the same 5/6
    ''' test as FillCmbKODD) it leaves everything as FillCmbKODD set it. Otherwise it rebuilds the
    ''' direction list, preselects a direction when Priz_ADD is set, and opens or locks PRIZ_POST,
    ''' tbD_OZHID and the country pair by the code's suffix.
    ''' </summary>
    Private Sub cmbKODD_SelectedIndexChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles cmbKODD.SelectedIndexChanged

        Dim strTMP As String = ""

        If tbN_PS.Text.Trim.Length > 0 AndAlso tbN_PS.Text.Length >= 20 Then
            strTMP = tbN_PS.Text.Substring(19, 1)
        End If

        If Not RadioBtn_138I.Checked And _
                (strTMP = "5" Or _
                strTMP = "6") Then
            Exit Sub
        End If

        'ЗАПОЛНЯЕМ НАПРАВЛЕНИЕ ПЕРЕСЫЛКИ 
        cmbDIRECTION.Items.Clear()
        ' Only codes "01", "02", "04" and "14" get a two-item direction list. Any other code
        ' leaves the list empty and the combo disabled.
        Select Case cmbKODD.Text.Trim
            Case "01", "02"
                cmbDIRECTION.Enabled = True
                cmbDIRECTION.Items.Add("1 - ВВОЗ ТОВАРОВ НА ТАМОЖ.ТЕРРИТОРИЮ РФ")
                cmbDIRECTION.Items.Add("2 - ВЫВОЗ ТОВАРОВ С ТАМОЖ.ТЕРРИТОРИИ РФ")
            Case "04"
                cmbDIRECTION.Enabled = True
                cmbDIRECTION.Items.Add("1 - ПОЛУЧЕНИЕ РЕЗИДЕНТОМ УСЛУГ")
                cmbDIRECTION.Items.Add("2 - ОКАЗАНИЕ РЕЗИДЕНТОМ УСЛУГ")
            Case "14"
                cmbDIRECTION.Enabled = True
                cmbDIRECTION.Items.Add("1 - ИСПОЛНЕНИЕ ОБЯЗАТЕЛЬСТВ РЕЗИДЕНТОМ")
                cmbDIRECTION.Items.Add("2 - ИСПОЛНЕНИЕ ОБЯЗАТЕЛЬСТВ НЕРЕЗИДЕНТОМ")

            Case Else
                cmbDIRECTION.Enabled = False
        End Select

        ' Only with Priz_ADD True does the mode character pick a default direction. "1" or "3"
        ' select the second item and "2" or "4" the first, each only for its own codes. Example:
        ' mode "3" with code "04" selects index 1; mode "3" with code "01" leaves nothing
        ' selected.
        If Priz_ADD = True Then
            If strTMP.Trim.Length = 0 Then
                cmbDIRECTION.SelectedIndex = -1
            Else
                Dim strPS As String = strTMP.Trim
                Select Case strPS
                    Case "1"
                        If cmbKODD.Text.Trim = "01" Or _
                            cmbKODD.Text.Trim = "02" Then
                            cmbDIRECTION.SelectedIndex = 1
                        Else
                            cmbDIRECTION.SelectedIndex = -1
                        End If
                    Case "2"
                        If cmbKODD.Text.Trim = "01" Or _
                            cmbKODD.Text.Trim = "02" Then
                            cmbDIRECTION.SelectedIndex = 0
                        Else
                            cmbDIRECTION.SelectedIndex = -1
                        End If
                    Case "3"
                        If cmbKODD.Text.Trim = "04" Then
                            cmbDIRECTION.SelectedIndex = 1
                        Else
                            cmbDIRECTION.SelectedIndex = -1
                        End If
                    Case "4"
                        If cmbKODD.Text.Trim = "04" Then
                            cmbDIRECTION.SelectedIndex = 0
                        Else
                            cmbDIRECTION.SelectedIndex = -1
                        End If
                    Case Else
                        cmbDIRECTION.SelectedIndex = -1
                End Select
            End If
        Else
            cmbDIRECTION.SelectedIndex = -1
        End If

        ' PRIZ_POST stays open only for the eight suffixed codes "01_3" to "04_4". Any other code
        ' deselects and locks it.
        If cmbKODD.Text.Trim = "01_3" Or _
            cmbKODD.Text.Trim = "01_4" Or _
            cmbKODD.Text.Trim = "02_3" Or _
            cmbKODD.Text.Trim = "02_4" Or _
            cmbKODD.Text.Trim = "03_3" Or _
            cmbKODD.Text.Trim = "03_4" Or _
            cmbKODD.Text.Trim = "04_3" Or _
            cmbKODD.Text.Trim = "04_4" Then
            CmbPRIZ_POST.Enabled = True
        Else
            CmbPRIZ_POST.SelectedIndex = -1
            CmbPRIZ_POST.Enabled = False
        End If

        If cmbKODD.Text.Trim.Length > 0 And _
            CmbPRIZ_POST.Text.Trim.Length > 0 Then

            ' tbD_OZHID opens only for a "_3" code whose PRIZ_POST text starts with "2". Every
            ' other combination, including an empty code or PRIZ_POST, clears and locks it. This
            ' runs after the PRIZ_POST block, so for any other code PRIZ_POST has already been
            ' deselected.
            If (cmbKODD.Text.Trim = "01_3" Or _
                cmbKODD.Text.Trim = "02_3" Or _
                cmbKODD.Text.Trim = "03_3" Or _
                cmbKODD.Text.Trim = "04_3") And _
                CmbPRIZ_POST.Text.Substring(0, 1) = "2" Then

                tbD_OZHID.Enabled = True
            Else
                tbD_OZHID.Text = ""
                tbD_OZHID.Enabled = False

            End If
        Else
            tbD_OZHID.Text = ""
            tbD_OZHID.Enabled = False

        End If

        ' The country pair is usable only for "02_3" and "02_4". For any other code the country is
        ' deselected and both combos are locked.
        If cmbKODD.Text.Trim = "02_3" Or _
             cmbKODD.Text.Trim = "02_4" Then
            cmbKODS.Enabled = True
            cmbName_KODS.Enabled = True
        Else
            cmbKODS.SelectedIndex = -1
            cmbKODS.Enabled = False
            cmbName_KODS.Enabled = False
        End If

    End Sub

    Private Sub cmbKODD_KeyDown( _
             ByVal sender As Object, _
             ByVal e As System.Windows.Forms.KeyEventArgs) _
             Handles cmbKODD.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

#End Region

#Region "cmbDIRECTION"
    Private Sub cmbDIRECTION_KeyDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles cmbDIRECTION.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

#End Region

    Private Sub tbSUMP_GotFocus( _
               ByVal sender As Object, _
               ByVal e As System.EventArgs) Handles tbSUMP.GotFocus

        ' Same selection reset as tbN_GTD, so typing in the payment sum does not overwrite it
        ' wholesale.
        tbSUMP.SelectionLength = 0

    End Sub

#Region "cmbNameVALK"

    Private Sub cmbNameVALK_SelectedIndexChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles cmbNameVALK.SelectedIndexChanged

        cmbVALK.SelectedIndex = cmbNameVALK.SelectedIndex

    End Sub

    Private Sub cmbNameVALK_KeyDown( _
              ByVal sender As Object, _
              ByVal e As System.Windows.Forms.KeyEventArgs) _
              Handles cmbNameVALK.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

    ''' <summary>
    ''' Same copy rule as cmbVALK_LostFocus, so leaving either the code or the name combo copies the
    ''' sum when the currencies match.
    ''' </summary>
    Private Sub cmbNameVALK_LostFocus( _
              ByVal sender As Object, _
              ByVal e As System.EventArgs) Handles cmbNameVALK.LostFocus

        If cmbVALP.Text.Trim = cmbVALK.Text.Trim And _
            cmbVALK.Text.Trim.Length > 0 Then

            tbSUMK.Text = tbSUMP.Text

        End If

    End Sub

    Private Sub cmbNameVALK_Validated( _
           ByVal sender As Object, _
           ByVal e As System.EventArgs) Handles cmbNameVALK.Validated

        ' Checks the code box's text rather than the name box's, since the name combo drives
        ' cmbVALK by index. An unmatched code sends focus back to cmbVALK, not to this combo.
        If cmbVALK.Text.Trim.Length <> 0 Then
            cmbVALK.SelectedIndex = cmbVALK.FindStringExact(cmbVALK.Text.Trim)
            If cmbVALK.SelectedIndex < 0 Then
                Common.MsgError("Код валюты отсутствует в списке.", "Сообщение")
                cmbVALK.Focus()
                cmbNameVALK.SelectedIndex = -1
            End If
        Else
            cmbNameVALK.SelectedIndex = -1
        End If

    End Sub

#End Region

    Private Sub tbSUMK_GotFocus( _
               ByVal sender As Object, _
               ByVal e As System.EventArgs) Handles tbSUMK.GotFocus

        tbSUMK.SelectionLength = 0

    End Sub

    Private Sub chkPR_NOT_CALC_KeyDown( _
               ByVal sender As Object, _
               ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkPR_NOT_CALC.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

    ''' <summary>
    ''' Keeps country code and name in step by index, the same way as the currency pairs.
    ''' </summary>
    Private Sub cmbKODS_SelectedIndexChanged( _
             ByVal sender As Object, _
             ByVal e As System.EventArgs) Handles cmbKODS.SelectedIndexChanged

        cmbName_KODS.SelectedIndex = cmbKODS.SelectedIndex

    End Sub

    Private Sub cmbKODS_KeyDown( _
               ByVal sender As Object, _
               ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODS.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

    Private Sub cmbKODS_Validated( _
           ByVal sender As Object, _
           ByVal e As System.EventArgs) Handles cmbKODS.Validated

        If cmbKODS.Text.Trim.Length <> 0 Then
            ' Same exact-match check for the country code. An unknown code shows an error, returns
            ' focus and clears the name.
            cmbKODS.SelectedIndex = cmbKODS.FindStringExact(cmbKODS.Text.Trim)
            If cmbKODS.SelectedIndex < 0 Then
                Common.MsgError("Код страны отсутствует в справочнике.", "Сообщение")
                cmbKODS.Focus()
                cmbName_KODS.SelectedIndex = -1
            End If
        Else
            cmbName_KODS.SelectedIndex = -1
        End If

    End Sub

    Private Sub cmbName_KODS_SelectedIndexChanged( _
             ByVal sender As Object, _
             ByVal e As System.EventArgs) Handles cmbName_KODS.SelectedIndexChanged

        cmbKODS.SelectedIndex = cmbName_KODS.SelectedIndex

    End Sub

    Private Sub cmbName_KODS_KeyDown( _
         ByVal sender As Object, _
         ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbName_KODS.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

End Class
End Namespace
