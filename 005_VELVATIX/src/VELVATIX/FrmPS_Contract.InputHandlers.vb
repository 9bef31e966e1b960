' Keyboard and focus handling for a multi-tab contract form. Enter in most fields moves focus
' along a fixed chain and switches tabs where the chain crosses them, while KeyPress handlers
' swallow the carriage-return character so that only KeyDown acts on it. Date, sum and number
' boxes are filtered on every TextChanged and reformatted on LostFocus through shared helpers. The
' currency combos cmbVALK4 and cmbNameVALK4 are kept on the same index and are refilled each time
' the permissions tab is opened, and the special-info date field works with LbForFocus through the
' RCFortbF1_R63_D_LIST2 flag. CheckResidentRekv checks the resident details in order and stops at
' the first problem.
Namespace VELVATIX
Partial Public Class FrmPS_Contract
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Enter on this signature date selects the resident requisites tab before focusing cmbBanks,
    ''' because a control on a tab page that is not shown is not visible and cannot take focus.
    ''' </summary>
    Private Sub tbDatePodpisiR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDatePodpisiR2.KeyDown
        ' KeyCode 13 is Keys.Enter; every KeyDown handler in this file uses the same test to
        ' decide when to move on.
        If e.KeyCode = 13 Then
            TabPS_Contract.SelectedTab = TabResidentRekvizit
            cmbBanks.Focus()
        End If
    End Sub

    Private Sub tbDEND_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDEND.KeyDown
        If e.KeyCode = 13 Then
            cmbVALK4.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Clearing the selection on entry means a keystroke inserts at the caret instead of replacing
    ''' selected text; each GotFocus handler in this file that sets SelectionLength to 0 follows
    ''' this pattern.
    ''' </summary>
    Private Sub tbDEND_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDEND.GotFocus
        tbDEND.SelectionLength = 0
    End Sub

    Private Sub tbN_PS_DR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS_DR.LostFocus

    End Sub

    Private Sub tbDOLUpolnomB_GotFocus1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDOLUpolnomB.GotFocus
        tbDOLUpolnomB.SelectionLength = 0
    End Sub


    Private Sub tbDOLUpolnomB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomB.KeyDown
        If e.KeyCode = 13 Then
            cmbFIOUpolnomB.Focus()
        End If
    End Sub

    Private Sub tbDOLUpolnomR1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDOLUpolnomR1.GotFocus
        tbDOLUpolnomR1.SelectionLength = 0

    End Sub

    Private Sub tbDOLUpolnomR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomR1.KeyDown
        If e.KeyCode = 13 Then
            cmbFIOUpolnomR1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter walks the chain tbF1_R3_G8, chkF1_R3_G9, chkF1_R3_G10 and on to cmbVID_USLUG, so the
    ''' two check boxes need their own KeyDown handlers to keep the chain going.
    ''' </summary>
    Private Sub tbF1_R3_G8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF1_R3_G8.KeyDown
        If e.KeyCode = 13 Then
            chkF1_R3_G9.Focus()
        End If
    End Sub

    Private Sub chkF1_R3_G9_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkF1_R3_G9.KeyDown
        If e.KeyCode = 13 Then
            chkF1_R3_G10.Focus()
        End If
    End Sub

    Private Sub chkF1_R3_G10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkF1_R3_G10.KeyDown
        If e.KeyCode = 13 Then
            cmbVID_USLUG.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Focus stays where the user moved it; Enter and Tab go on to tbSUMK in KeyDown.
    ''' </summary>
    Private Sub cmbKVALK_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKVALK.Validated
        Dim ret As Integer
        Dim NameValw As String
        ' The lookup gets the trimmed code. A return of 0 counts as success and the returned name
        ' is shown; any other return clears tbNameValw so that no name from an earlier code stays
        ' on screen.
        ret = VK.VALW_GetName(Trim(cmbKVALK.Text), NameValw)
        If ret = 0 Then
            tbNameValw.Text = NameValw
        Else
            tbNameValw.Text = ""
        End If
    End Sub

    Private Sub cmbFIOUpolnomR2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomR2.SelectedIndexChanged
        Dim ind As Integer
        ' The combo's SelectedIndex is used directly as a row index into DS_UpolnomRID.Tables(0),
        ' so the combo items must follow the table rows in the same order. An index of -1 leaves
        ' tbDOLUpolnomR2 as it was.
        ind = cmbFIOUpolnomR2.SelectedIndex
        If ind >= 0 Then
            ' A DBNull position is shown as an empty box, because Trim would fail on DBNull.
            If IsDBNull(DS_UpolnomRID.Tables(0).Rows(ind)("DOL")) Then
                tbDOLUpolnomR2.Text = ""
            Else
                tbDOLUpolnomR2.Text = Trim(DS_UpolnomRID.Tables(0).Rows(ind)("DOL"))
            End If
        End If
    End Sub


    ''' <summary>
    ''' Marking the carriage-return character as handled stops the Enter key from being processed a
    ''' second time as a character after the KeyDown handlers have already moved focus. The combo
    ''' KeyPress handlers below do the same for their own controls.
    ''' </summary>
    Private Sub FrmPS_Contract_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Each date box uses a pair of handlers: FiltrInputDate runs on every edit and FormatInputDate
    ''' runs when focus leaves. The same pair repeats for each date field down to tbDEND.
    ''' </summary>
    Private Sub tbD_KONTR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.TextChanged
        FiltrInputDate(tbD_KONTR)
    End Sub

    Private Sub tbD_KONTR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.LostFocus
        FormatInputDate(tbD_KONTR)
    End Sub

    Private Sub tbD_END_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END.TextChanged
        FiltrInputDate(tbD_END)
    End Sub

    Private Sub tbD_END_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END.LostFocus
        FormatInputDate(tbD_END)
    End Sub

    Private Sub tbD_RAZR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_RAZR.TextChanged
        FiltrInputDate(tbD_RAZR)
    End Sub

    Private Sub tbD_RAZR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_RAZR.LostFocus
        FormatInputDate(tbD_RAZR)
    End Sub

    Private Sub tbD_PS_MOD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS_MOD.TextChanged
        FiltrInputDate(tbD_PS_MOD)
    End Sub

    Private Sub tbD_PS_MOD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS_MOD.LostFocus
        FormatInputDate(tbD_PS_MOD)
    End Sub

    Private Sub tbD_CLOSE_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE.TextChanged
        FiltrInputDate(tbD_CLOSE)
    End Sub

    Private Sub tbD_CLOSE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE.LostFocus
        FormatInputDate(tbD_CLOSE)
    End Sub

    Private Sub tbDatePodpisiB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiB.TextChanged
        FiltrInputDate(tbDatePodpisiB)
    End Sub

    Private Sub tbDatePodpisiB_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiB.LostFocus
        FormatInputDate(tbDatePodpisiB)
    End Sub

    Private Sub tbDatePodpisiR1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR1.TextChanged
        FiltrInputDate(tbDatePodpisiR1)
    End Sub

    Private Sub tbDatePodpisiR1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR1.LostFocus
        FormatInputDate(tbDatePodpisiR1)
    End Sub

    Private Sub tbDatePodpisiR2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR2.TextChanged
        FiltrInputDate(tbDatePodpisiR2)
    End Sub

    Private Sub tbDatePodpisiR2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR2.LostFocus
        FormatInputDate(tbDatePodpisiR2)
    End Sub

    Private Sub tbDEND_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDEND.TextChanged
        FiltrInputDate(tbDEND)
    End Sub

    Private Sub tbDEND_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDEND.LostFocus
        FormatInputDate(tbDEND)
    End Sub

    Private Sub cmbKodContract_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKodContract.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub cmbListInPartner_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbListInPartner.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub cmbKVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKVALK.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub cmbFIOUpolnomB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbFIOUpolnomB.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub cmbFIOUpolnomR1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbFIOUpolnomR1.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    Private Sub cmbFIOUpolnomR2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbFIOUpolnomR2.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Sum boxes follow the same pattern with FiltrInputSum while typing and FormatInputSum on
    ''' leaving.
    ''' </summary>
    Private Sub tbSUMK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged
        FiltrInputSum(tbSUMK)
    End Sub

    Private Sub tbSUMK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus
        FormatInputSum(tbSUMK)
    End Sub

    Private Sub tbR3_G7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbR3_G7.TextChanged
        FiltrInputSum(tbR3_G7)
    End Sub

    Private Sub tbR3_G7_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbR3_G7.LostFocus
        FormatInputSum(tbR3_G7)
    End Sub

    Private Sub tbSUM_RAZR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_RAZR.TextChanged
        FiltrInputSum(tbSUM_RAZR)
    End Sub

    Private Sub tbSUM_RAZR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_RAZR.LostFocus
        FormatInputSum(tbSUM_RAZR)

    End Sub

    Private Sub tbN_PS_MOD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS_MOD.TextChanged
        ' The box is filtered first so that the later CInt sees the filtered text.
        FiltrInputNumber(tbN_PS_MOD)
        ' When the box is not empty, the number is converted into the text used for the printed
        ' form and shown in lbN_PS_MOD with a suffix. An empty box clears the label.
        If tbN_PS_MOD.Text.Trim.Length > 0 Then
            lbN_PS_MOD.Text = ConvertN_PS_MOD_To_Str(CInt(tbN_PS_MOD.Text))
            lbN_PS_MOD.Text = lbN_PS_MOD.Text + " - для печатной формы"
        Else
            lbN_PS_MOD.Text = ""
        End If
        ' Refresh repaints the label at once rather than waiting for the next paint cycle, so it
        ' keeps up with each keystroke.
        lbN_PS_MOD.Refresh()
    End Sub

    Private Sub tbPRIM_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPRIM.GotFocus
        tbPRIM.SelectionLength = 0
    End Sub

    Private Sub tbPRIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPRIM.KeyDown
        If e.KeyCode = 13 Then
            ' Enter on the note field continues the chain on the special-info tab, and the tab is
            ' selected first so that tbF1_R61_USL can take focus.
            TabPS_Contract.SelectedTab = TabSpecInfo
            tbF1_R61_USL.Focus()
        End If

    End Sub

    Private Sub cmbVALK4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK4.SelectedIndexChanged
        ' The code combo and the name combo hold parallel item lists filled together by
        ' VK.DogovorVALKRead. Copying the index keeps code and name on the same row. The echo back
        ' through cmbNameVALK4_SelectedIndexChanged ends there, because setting an unchanged
        ' SelectedIndex raises no event.
        cmbNameVALK4.SelectedIndex = cmbVALK4.SelectedIndex
    End Sub

    Private Sub cmbVALK4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK4.KeyDown
        If e.KeyCode = 13 Then
            tbN_RAZR.Focus()
        End If
    End Sub

    Private Sub cmbVALK4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALK4.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub cmbVALK4_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK4.Validated
        ' An empty code clears the name combo. Otherwise the trimmed text must match an item
        ' exactly: for example, text equal to the item at index 2 selects index 2, and the index
        ' sync above then selects the matching name.
        If Len(cmbVALK4.Text.Trim) = 0 Then
            cmbNameVALK4.SelectedIndex = -1
        Else
            cmbVALK4.SelectedIndex = cmbVALK4.FindStringExact(cmbVALK4.Text.Trim)
            ' With no exact match, FindStringExact returns -1. The user is told that the code is
            ' not in the list, focus is sent back to the code combo, and the name combo is
            ' cleared.
            If cmbVALK4.SelectedIndex < 0 Then
                MsgError("Код валюты отсутствует в списке.", "Сообщение")
                cmbVALK4.Focus()
                cmbNameVALK4.SelectedIndex = -1
            End If
        End If

    End Sub

    Private Sub cmbNameVALK4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK4.SelectedIndexChanged
        ' This is the reverse direction of the index sync, so choosing a name also selects its
        ' code.
        cmbVALK4.SelectedIndex = cmbNameVALK4.SelectedIndex
    End Sub

    Private Sub cmbNameVALK4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALK4.KeyDown
        If e.KeyCode = 13 Then
            ' Enter on either currency combo continues the chain to tbN_RAZR.
            tbN_RAZR.Focus()
        End If
    End Sub

    Private Sub cmbNameVALK4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALK4.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

#Region "Banками"
    Private Sub TabPS_Contract_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPS_Contract.SelectedIndexChanged
        ' The tab name is compared trimmed and upper-cased. The reload happens only when the
        ' permissions tab is both selected and enabled, and it runs every time the tab is entered,
        ' so the currency lists are rebuilt from stored data on each visit.
        If TabPS_Contract.SelectedTab.Name.Trim.ToUpper = "TabRazreshenia".Trim.ToUpper And TabRazreshenia.Enabled Then
            Dim ret As Integer
            ' Both combos are emptied before the read so that the parallel lists start aligned at
            ' index 0.
            cmbVALK4.Items.Clear()
            cmbNameVALK4.Items.Clear()
            ' The read fills both combos for the saved resident and contract IDs. On a return of
            ' 0, selection and text are cleared so that no currency is preselected.
            ret = VK.DogovorVALKRead(RESIDENT_ID_Saved, ID_Saved, 0, cmbVALK4, cmbNameVALK4)
            If ret = 0 Then
                cmbVALK4.SelectedIndex = -1
                cmbVALK4.Text = ""
            End If
            ' Load_Razresh(0) is called whether or not the currency read succeeded.
            Load_Razresh(0)
        End If
    End Sub

#End Region

    Private Sub tbD_PS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PS.KeyDown
        If e.KeyCode = 13 Then
            ' Enter on the deal passport date moves to its number field, tbN_PS.
            tbN_PS.Focus()
        End If

    End Sub

    Private Sub tbD_PS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS.GotFocus
        tbD_PS.SelectionLength = 0
    End Sub

    Private Sub tbD_PS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS.LostFocus
        FormatInputDate(tbD_PS)

    End Sub

    Private Sub tbD_PS_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS.TextChanged
        FiltrInputDate(tbD_PS)

    End Sub

    Private Sub tbF1_R61_USL_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF1_R61_USL.GotFocus
        tbF1_R61_USL.SelectionLength = 0
    End Sub

    Private Sub tbF1_R61_USL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF1_R61_USL.KeyDown
        If e.KeyCode = 13 Then
            ' Enter goes on to the term combo, which in turn leads to the second-list date.
            cmbF1_R62_SROK.Focus()
        End If

    End Sub

    Private Sub tbF1_R63_D_LIST2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF1_R63_D_LIST2.GotFocus

    End Sub

    Private Sub tbF1_R63_D_LIST2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF1_R63_D_LIST2.KeyDown
        If e.KeyCode = 13 Then
            ' LbForFocus acts as a relay. Moving focus there makes this field lose focus first,
            ' which runs the LostFocus handler that sets RCFortbF1_R63_D_LIST2.
            ' LbForFocus_GotFocus then reads that flag to choose where to go.
            LbForFocus.Focus()
        End If
    End Sub

    Private Sub tbF1_R63_D_LIST2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF1_R63_D_LIST2.TextChanged
        FiltrInputDate(tbF1_R63_D_LIST2)
    End Sub

    Private Sub tbF1_R63_D_LIST2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF1_R63_D_LIST2.LostFocus
        ' The flag holds the result of the last format attempt and is set on every loss of focus,
        ' not only when Enter is pressed. When it is False, focus is pulled back so that a bad
        ' date cannot be left behind.
        RCFortbF1_R63_D_LIST2 = FormatInputDateForTab(tbF1_R63_D_LIST2)

        If RCFortbF1_R63_D_LIST2 = False Then
            tbF1_R63_D_LIST2.Focus()
        End If
    End Sub

    Private Sub cmbF1_R62_SROK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbF1_R62_SROK.KeyDown
        If e.KeyCode = 13 Then
            tbF1_R63_D_LIST2.Focus()
        End If

    End Sub

    Private Sub cmbF1_R62_SROK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbF1_R62_SROK.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub LbForFocus_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles LbForFocus.GotFocus
        ' With a good date, the chain crosses to the closing-info tab and tbD_CLOSE. Otherwise the
        ' special-info tab is shown again and the date field gets focus back.
        If RCFortbF1_R63_D_LIST2 Then
            TabPS_Contract.SelectedTab = TabInfClosePs
            tbD_CLOSE.Focus()
        Else
            TabPS_Contract.SelectedTab = TabSpecInfo
            tbF1_R63_D_LIST2.Focus()
        End If
    End Sub

    Private Sub cmbF1_R62_SROK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbF1_R62_SROK.LostFocus
        ' Terms of 1 to 3 characters are left-padded with zeros to 4, so "7" becomes "0007" and
        ' "123" becomes "0123". Empty text and text of 4 or more characters are left unchanged.
        If cmbF1_R62_SROK.Text.Trim.Length > 0 And cmbF1_R62_SROK.Text.Trim.Length < 4 Then
            Dim NewText As String
            NewText = cmbF1_R62_SROK.Text.Trim.PadLeft(4, "0"c)
            cmbF1_R62_SROK.Text = NewText
        End If
    End Sub

    Private Sub gridRAZRESH_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridRAZRESH.Paint
        ' On every paint the current row is selected again, so the highlight follows the current
        ' row. When the grid has no current row, CurrentRowIndex is -1 and nothing is selected.
        If gridRAZRESH.CurrentRowIndex >= 0 Then
            gridRAZRESH.Select(gridRAZRESH.CurrentRowIndex)
        End If
    End Sub

    Private Sub cmbVID_USLUG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVID_USLUG.KeyDown
        If e.KeyCode = 13 Then
            ' Enter leaves the contract tab by one of two routes. If the permissions tab is
            ' enabled, selecting it also triggers the currency reload in
            ' TabPS_Contract_SelectedIndexChanged before cmbVALK4 gets focus. Otherwise the chain
            ' goes to the additional-info tab.
            If TabRazreshenia.Enabled Then
                TabPS_Contract.SelectedTab = TabRazreshenia
                cmbVALK4.Focus()
            Else
                TabPS_Contract.SelectedTab = TabDopInformation
                tbN_PS_OLD.Focus()
            End If
        End If
    End Sub

    Private Sub cmbVID_USLUG_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVID_USLUG.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Typed text is matched to an item exactly. Text with no match is kept, and the Validated
    ''' handler reports it.
    ''' </summary>
    Private Sub cmbVID_USLUG_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.LostFocus
        If Len(cmbVID_USLUG.Text.Trim) <> 0 Then
            If cmbVID_USLUG.FindStringExact(cmbVID_USLUG.Text.Trim) >= 0 Then
                cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindStringExact(cmbVID_USLUG.Text.Trim)
            End If
        End If
    End Sub

    Private Sub cmbVID_USLUG_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.Validated

        ' Non-empty text must match a directory item exactly. Text with no match gets an error
        ' message, and the contract tab is selected again because the Enter chain may already have
        ' switched tabs before this handler runs.
        If cmbVID_USLUG.Text.Trim.Length <> 0 Then
            cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindStringExact(cmbVID_USLUG.Text.Trim)
            If cmbVID_USLUG.SelectedIndex < 0 Then
                MsgError("Код вида работ, услуг, результатов интеллектуальной деятельности отсутствует в справочнике.", "Сообщение")
                TabPS_Contract.SelectedTab = TabContractRekvizit
                cmbVID_USLUG.Focus()
            End If
        End If

    End Sub

    Private Sub cmbVID_USLUG_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbVID_USLUG.MouseMove
        If cmbVID_USLUG.SelectedIndex >= 0 Then
            ' The tooltip text is read from DS_VID_USLUG at the combo's SelectedIndex, which
            ' assumes the combo items follow the table rows in the same order.
            TTKodUsl.SetToolTip(cmbVID_USLUG, DS_VID_USLUG.Tables(0).Rows(cmbVID_USLUG.SelectedIndex)("NAME_USLUG").ToString)
        End If
    End Sub

    Private Sub cmbVID_USLUG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.TextChanged
        ' An empty combo clears the tooltip so that no description of an earlier item remains. A
        ' non-empty change leaves the tooltip until the next mouse move.
        If cmbVID_USLUG.Text.Trim.Length = 0 Then
            TTKodUsl.SetToolTip(cmbVID_USLUG, "")
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when every check passes. The checks run in order and stop at the first
    ''' failure, which beeps, shows a message, switches to the resident tab and focuses the field
    ''' concerned so that the caller can abort.
    ''' </summary>
    Private Function CheckResidentRekv() As Boolean
        CheckResidentRekv = False

        If tbNameR.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует наименование Участника ВЭД.", MsgBoxStyle.Exclamation, Me.Text)
            TabPS_Contract.SelectedTab = TabResidentRekvizit
            tbNameR.Focus()
        ElseIf tbINN.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Идентификационный номер налогоплательщика (ИНН).", MsgBoxStyle.Exclamation, Me.Text)
            TabPS_Contract.SelectedTab = TabResidentRekvizit
            tbINN.Focus()
        ElseIf tbINN.Text.Trim.Length <> 0 AndAlso (tbINN.Text.Trim.Length <> 10 And tbINN.Text.Trim.Length <> 12) Then
            Beep()
            MsgBox("Идентификационный номер налогоплательщика (ИНН) указан не полностью." & Chr(13) & Chr(10) & "ИНН должен быть 10 или 12 символов.", MsgBoxStyle.Exclamation, Me.Text)
            TabPS_Contract.SelectedTab = TabResidentRekvizit
            tbINN.Focus()
        ElseIf tbOGRN.Text.Trim.Length <> 0 AndAlso (tbOGRN.Text.Trim.Length <> 13 And tbOGRN.Text.Trim.Length <> 15) Then
            Beep()
            MsgBox("ОГРН Участника ВЭД указан не полностью." & Chr(13) & Chr(10) & "ОГРН Участника ВЭД должен быть 13 или 15 символов.", MsgBoxStyle.Exclamation, Me.Text)
            TabPS_Contract.SelectedTab = TabResidentRekvizit
            tbOGRN.Focus()
        ElseIf tbOGRN.Text.Trim.Length > 0 And tbDGR.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Дата внесения записи в государственный реестр.", MsgBoxStyle.Exclamation, Me.Text)
            TabPS_Contract.SelectedTab = TabResidentRekvizit
            tbDGR.Focus()
        ElseIf tbOGRN.Text.Trim.Length = 0 And tbDGR.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Отсутствует основной государственный регистрационный номер.", MsgBoxStyle.Exclamation, Me.Text)
            TabPS_Contract.SelectedTab = TabResidentRekvizit
            tbOGRN.Focus()
        Else
            CheckResidentRekv = True
        End If

    End Function

#Region "REKV RESIDENT Format"
    Private Sub tbNameR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNameR.GotFocus
        tbNameR.SelectionLength = 0
    End Sub

    Private Sub tbSub_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSub.GotFocus
        tbSub.SelectionLength = 0
    End Sub

    Private Sub tbRegion_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbRegion.GotFocus
        tbRegion.SelectionLength = 0
    End Sub

    Private Sub tbCity_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbCity.GotFocus
        tbCity.SelectionLength = 0
    End Sub

    Private Sub tbPunkt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPunkt.GotFocus
        tbPunkt.SelectionLength = 0
    End Sub

    Private Sub tbStreet_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbStreet.GotFocus
        tbStreet.SelectionLength = 0
    End Sub

    Private Sub tbHouse_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbHouse.GotFocus
        tbHouse.SelectionLength = 0
    End Sub

    Private Sub tbKorpus_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKorpus.GotFocus
        tbKorpus.SelectionLength = 0
    End Sub
    Private Sub tbOffice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbOffice.GotFocus
        tbOffice.SelectionLength = 0
    End Sub

    Private Sub tbOGRN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbOGRN.GotFocus
        tbOGRN.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' The OGRN, INN and KPP boxes pass through FiltrInputNumber on each edit, so the lengths
    ''' checked in CheckResidentRekv are measured on the filtered text.
    ''' </summary>
    Private Sub tbOGRN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbOGRN.TextChanged
        FiltrInputNumber(tbOGRN)
    End Sub

    Private Sub tbDGR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDGR.GotFocus
        tbDGR.SelectionLength = 0
    End Sub

    Private Sub tbDGR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDGR.LostFocus
        FormatInputDate(tbDGR)
    End Sub

    Private Sub tbDGR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDGR.TextChanged
        FiltrInputDate(tbDGR)
    End Sub

    Private Sub tbINN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbINN.GotFocus
        tbINN.SelectionLength = 0
    End Sub

    Private Sub tbINN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbINN.TextChanged
        FiltrInputNumber(tbINN)
    End Sub

    Private Sub tbKPP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKPP.GotFocus
        tbKPP.SelectionLength = 0
    End Sub

    Private Sub tbKPP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKPP.TextChanged
        FiltrInputNumber(tbKPP)
    End Sub

    Private Sub tbNameR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNameR.KeyDown
        If e.KeyCode = 13 Then
            ' Marking the key as handled stops further default processing of Enter in this box.
            e.Handled = True
            ' SelectNextControl moves forward in tab order, counts only tab-stop controls, looks
            ' into nested containers and wraps at the end, so Enter acts like Tab through the
            ' resident address and registration fields.
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbSub_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSub.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbRegion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbRegion.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbCity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbCity.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbPunkt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPunkt.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbStreet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbStreet.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbHouse_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbHouse.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbKorpus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKorpus.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbOffice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbOffice.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbOGRN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbOGRN.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

#End Region
End Class
End Namespace
