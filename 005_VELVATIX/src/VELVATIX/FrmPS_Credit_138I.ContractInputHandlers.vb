' Handlers for keyboard data entry on the form. Pressing Enter in one field moves focus to a fixed
' next field, switching tab pages when that field is on another page, and most text boxes clear
' any selection when focused. Choosing an entry in several combo boxes copies values from the
' DataSet row at the same index into neighbouring text boxes, so each combo's items must stay in
' the same order as its table's rows. The currency combo runs one lookup from three events and
' rebuilds the dependent cmbF2_R61_G2 list. A grid fills detail boxes from its current row, and a
' button opens FrmTRANSH.
Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies only the first character of the combo text, so selecting "3 something" sets
    ''' tbKodContract to "3". Mid works on the untrimmed text; the trim only decides whether blank
    ''' text leaves tbKodContract unchanged.
    ''' </summary>
    Private Sub cmbKodContract_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKodContract.SelectedIndexChanged
        If cmbKodContract.Text.Trim.Length > 0 Then tbKodContract.Text = Mid(cmbKodContract.Text, 1, 1)
    End Sub

    ''' <summary>
    ''' The selected index is used directly as a row number in DS_InPartner.Tables(0). The combo
    ''' items must therefore have been loaded from that table in the same order; otherwise another
    ''' row's data is shown, or the read throws when the index passes the row count.
    ''' </summary>
    Private Sub cmbListInPartner_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbListInPartner.SelectedIndexChanged
        Dim ind As Integer
        ind = cmbListInPartner.SelectedIndex
        ' SelectedIndex is -1 when nothing is selected, so no row is read then and the text boxes
        ' keep their values.
        If ind >= 0 Then
            tbNameP.Text = cmbListInPartner.Text.Trim
            ' NAMES goes to tbCountry and KODS to tbKod. A DBNull value becomes an empty string,
            ' because Trim cannot convert DBNull to a string.
            If IsDBNull(DS_InPartner.Tables(0).Rows(ind).Item("NAMES")) Then
                tbCountry.Text = ""
            Else
                tbCountry.Text = Trim(DS_InPartner.Tables(0).Rows(ind).Item("NAMES"))
            End If
            If IsDBNull(DS_InPartner.Tables(0).Rows(ind).Item("KODS")) Then
                tbKod.Text = ""
            Else
                tbKod.Text = Trim(DS_InPartner.Tables(0).Rows(ind).Item("KODS"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Despite its cmb prefix, this handler is wired to btnExit.Click.
    ''' </summary>
    Private Sub cmbExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' Enter jumps straight to tbD_PS instead of the next control in tab order.
    ''' </summary>
    Private Sub cmbKodContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKodContract.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_PS.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Select() activates the box itself when it gains focus; unlike the other boxes, it does not
    ''' clear SelectionLength.
    ''' </summary>
    Private Sub tbN_PS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS.GotFocus
        tbN_PS.Select()
    End Sub

    ''' <summary>
    ''' The key is marked handled before SelectNextControl, so the text box does not process the
    ''' Enter further. The arguments move forward, only to tab-stop controls, include nested
    ''' containers, and wrap from the last control to the first. Several handlers below repeat this
    ''' pattern.
    ''' </summary>
    Private Sub tbN_PS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The tab page is switched first so that tbN_KONTR is showing; a control on a hidden page
    ''' cannot take focus.
    ''' </summary>
    Private Sub cmbListInPartner_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbListInPartner.KeyDown
        If e.KeyCode = Keys.Enter Then
            TabPS_Credit.SelectedTab = TabContractRekvizit
            tbN_KONTR.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Setting SelectionLength to 0 leaves no highlighted text on entry, so typing inserts instead
    ''' of replacing the whole value. Every GotFocus handler below that does this works the same
    ''' way.
    ''' </summary>
    Private Sub tbN_KONTR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_KONTR.GotFocus
        tbN_KONTR.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter chain for this page: tbN_KONTR, tbD_KONTR, cmbKVALK, tbSUMK, tbD_END, tbR3_G7,
    ''' tbF2_R3_G8, chkF2_R3_G9, cmbF2_R3_G10, then cmbVID_USLUG.
    ''' </summary>
    Private Sub tbN_KONTR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_KONTR.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_KONTR.Focus()
        End If
    End Sub

    Private Sub tbD_KONTR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.GotFocus
        tbD_KONTR.SelectionLength = 0
    End Sub

    Private Sub tbD_KONTR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_KONTR.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbKVALK.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter or Tab confirms a typed currency code and then moves on to tbSUMK. The lookup is the
    ''' same one the SelectedIndexChanged and Validated handlers run, so any change to it must be
    ''' made in all three places.
    ''' </summary>
    Private Sub cmbKVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKVALK.KeyDown
        Dim ret As Integer
        Dim NameKod As String
        Dim NameValw As String
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            ' A return of 0 is the only case treated as a found code, and the name left in
            ' NameValw is shown. Any other return clears the name boxes and reloads cmbF2_R61_G2
            ' with an empty key.
            ret = VALW_GetName(Trim(cmbKVALK.Text), NameValw)
            If ret = 0 Then
                tbNameValw.Text = NameValw
                ' Only while Priz_ADD is True are the code and name also copied to cmbF2_R62_G1
                ' and tbNAMEV; otherwise those fields keep their existing values.
                If Priz_ADD = True Then
                    cmbF2_R62_G1.Text = cmbKVALK.Text.Trim
                    tbNAMEV.Text = NameValw
                End If
                NameKod = ""
                ' Neither this return nor LIBORRead's is checked. If VALW_GetKodLat sets nothing,
                ' NameKod stays the empty string assigned just above.
                ret = VALW_GetKodLat(Trim(cmbKVALK.Text), NameKod)
                ' The items are cleared first, so the list holds only what LIBORRead adds for this
                ' code and not entries left from the previous one.
                cmbF2_R61_G2.Items.Clear()
                ret = LIBORRead(cmbF2_R61_G2, NameKod)
                ' When the reloaded combo text is at least six characters long, its first three
                ' characters are kept and NameKod replaces the rest. For example, "ABC123" with
                ' NameKod "XYZ" becomes "ABCXYZ". Shorter text is left as it is.
                If Len(cmbF2_R61_G2.Text.Trim) >= 6 Then
                    cmbF2_R61_G2.Text = Mid(cmbF2_R61_G2.Text, 1, 3) + NameKod
                End If
            Else
                tbNameValw.Text = ""
                If Priz_ADD = True Then
                    cmbF2_R62_G1.Text = ""
                    tbNAMEV.Text = ""
                End If
                cmbF2_R61_G2.Items.Clear()
                ' With no matching code, the list is reloaded with an empty key and its text is
                ' cleared, so no value from the previous code remains visible.
                ret = LIBORRead(cmbF2_R61_G2, "")
                cmbF2_R61_G2.Text = ""
            End If
            ' Focus moves on whether or not the code was found.
            tbSUMK.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Fires on list selection, including when SelectedIndex is set from code. It repeats the
    ''' KeyDown lookup but does not move focus.
    ''' </summary>
    Private Sub cmbKVALK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKVALK.SelectedIndexChanged
        Dim ret As Integer
        Dim NameKod As String
        Dim NameValw As String
        ret = VALW_GetName(Trim(cmbKVALK.Text), NameValw)
        If ret = 0 Then
            tbNameValw.Text = NameValw
            If Priz_ADD = True Then
                cmbF2_R62_G1.Text = cmbKVALK.Text.Trim
                tbNAMEV.Text = NameValw
            End If
            NameKod = ""
            ret = VALW_GetKodLat(Trim(cmbKVALK.Text), NameKod)
            cmbF2_R61_G2.Items.Clear()
            ret = LIBORRead(cmbF2_R61_G2, NameKod)
            If Len(cmbF2_R61_G2.Text.Trim) >= 6 Then
                cmbF2_R61_G2.Text = Mid(cmbF2_R61_G2.Text, 1, 3) + NameKod
            End If
        Else
            tbNameValw.Text = ""
            If Priz_ADD = True Then
                cmbF2_R62_G1.Text = ""
                tbNAMEV.Text = ""
            End If
            cmbF2_R61_G2.Items.Clear()
            ret = LIBORRead(cmbF2_R61_G2, "")
            cmbF2_R61_G2.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Validated runs whenever the combo loses focus with validation. The lookup is repeated here
    ''' for currencies typed and left by mouse; focus stays where the user moved it.
    ''' </summary>
    Private Sub cmbKVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.Validated
        Dim ret As Integer
        Dim NameKod As String
        Dim NameValw As String
        ' After the Enter handler moves focus to tbSUMK, leaving the combo raises this event as
        ' well, so the lookup runs a second time and cmbF2_R61_G2 is rebuilt again.
        ret = VALW_GetName(Trim(cmbKVALK.Text), NameValw)
        If ret = 0 Then
            tbNameValw.Text = NameValw
            If Priz_ADD = True Then
                cmbF2_R62_G1.Text = cmbKVALK.Text.Trim
                tbNAMEV.Text = NameValw
            End If
            NameKod = ""
            ret = VALW_GetKodLat(Trim(cmbKVALK.Text), NameKod)
            cmbF2_R61_G2.Items.Clear()
            ret = LIBORRead(cmbF2_R61_G2, NameKod)
            If Len(cmbF2_R61_G2.Text.Trim) >= 6 Then
                cmbF2_R61_G2.Text = Mid(cmbF2_R61_G2.Text, 1, 3) + NameKod
            End If
        Else
            tbNameValw.Text = ""
            If Priz_ADD = True Then
                cmbF2_R62_G1.Text = ""
                tbNAMEV.Text = ""
            End If
            cmbF2_R61_G2.Items.Clear()
            ret = LIBORRead(cmbF2_R61_G2, "")
            cmbF2_R61_G2.Text = ""
        End If
    End Sub

    Private Sub tbSUMK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.GotFocus
        tbSUMK.SelectionLength = 0
    End Sub

    Private Sub tbSUMK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_END.Focus()
        End If
    End Sub

    Private Sub tbD_END_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END.GotFocus
        tbD_END.SelectionLength = 0
    End Sub

    Private Sub tbD_END_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_END.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbR3_G7.Focus()
        End If
    End Sub

    Private Sub tbR3_G7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbR3_G7.GotFocus
        tbR3_G7.SelectionLength = 0
    End Sub

    Private Sub tbR3_G7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbR3_G7.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbF2_R3_G8.Focus()
        End If
    End Sub

    Private Sub tbF2_R3_G8_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R3_G8.GotFocus
        tbF2_R3_G8.SelectionLength = 0
    End Sub

    Private Sub tbF2_R3_G8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF2_R3_G8.KeyDown
        If e.KeyCode = Keys.Enter Then
            chkF2_R3_G9.Focus()
        End If
    End Sub

    Private Sub chkF2_R3_G9_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkF2_R3_G9.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbF2_R3_G10.Focus()
        End If
    End Sub

    Private Sub cmbF2_R3_G10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbF2_R3_G10.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbVID_USLUG.Focus()
        End If
    End Sub


    ''' <summary>
    ''' KeyValue 13 is the Enter key code. This opens a modeless FrmTRANSH without setting
    ''' FrmTRANSH.PRIZ_138, unlike the Click handler below.
    ''' </summary>
    Private Sub btnTransh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnTransh.KeyDown
        If e.KeyValue = 13 Then
            Dim trans As New FrmTRANSH
            trans.Show()
        End If
    End Sub

    Private Sub tbN_PS_DR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS_DR.GotFocus
        tbN_PS_DR.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter leaves for TabDopInformation and cmbTYPE_DOC_PRED, switching the page first so that
    ''' the combo can take focus.
    ''' </summary>
    Private Sub tbN_PS_DR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PS_DR.KeyDown
        If e.KeyCode = Keys.Enter Then
            TabPS_Credit.SelectedTab = TabDopInformation
            cmbTYPE_DOC_PRED.Focus()
        End If
    End Sub

    Private Sub tbN_PS_MOD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS_MOD.GotFocus
        tbN_PS_MOD.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' From here, these fields follow tab order instead of fixed targets, so changing a control's
    ''' TabIndex changes where Enter leads.
    ''' </summary>
    Private Sub tbN_PS_MOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PS_MOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_PS_MOD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS_MOD.GotFocus
        tbD_PS_MOD.SelectionLength = 0
    End Sub

    Private Sub tbD_PS_MOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PS_MOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_CLOSE_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE.GotFocus
        tbD_CLOSE.SelectionLength = 0
    End Sub

    Private Sub tbD_CLOSE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_CLOSE.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbF2_R61_G1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R61_G1.GotFocus
        tbF2_R61_G1.SelectionLength = 0
    End Sub

    Private Sub tbF2_R61_G1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF2_R61_G1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' cmbF2_R61_G2, which the currency handlers refill, advances the same way as the text boxes
    ''' around it.
    ''' </summary>
    Private Sub cmbF2_R61_G2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbF2_R61_G2.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbF2_R61_G3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R61_G3.GotFocus
        tbF2_R61_G3.SelectionLength = 0
    End Sub

    Private Sub tbF2_R61_G3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF2_R61_G3.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbF2_R61_G4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R61_G4.GotFocus
        tbF2_R61_G4.SelectionLength = 0
    End Sub

    Private Sub tbF2_R61_G4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF2_R61_G4.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbF2_R62_G2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R62_G2.GotFocus
        tbF2_R62_G2.SelectionLength = 0
    End Sub

    Private Sub tbF2_R62_G2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF2_R62_G2.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub chkF2_R66_INVEST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkF2_R66_INVEST.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbF2_R67_SUM_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R67_SUM.GotFocus
        tbF2_R67_SUM.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter leaves the last field of the page. It goes to cmbInPartner on TabZAIM only when that
    ''' page is enabled; otherwise it skips straight to tbDOLUpolnomB on TabPodpisi.
    ''' </summary>
    Private Sub tbF2_R67_SUM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF2_R67_SUM.KeyDown
        If e.KeyCode = Keys.Enter Then
            If TabZAIM.Enabled = True Then
                TabPS_Credit.SelectedTab = TabZAIM
                cmbInPartner.Focus()
            Else
                TabPS_Credit.SelectedTab = TabPodpisi
                tbDOLUpolnomB.Focus()
            End If
        End If

    End Sub

    Private Sub tbDatePodpisiB_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiB.GotFocus
        tbDatePodpisiB.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' tbDatePodpisiB passes Enter on to the R1 group, linking the two signature groups.
    ''' </summary>
    Private Sub tbDatePodpisiB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDatePodpisiB.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbDOLUpolnomR1.Focus()
        End If
    End Sub

    Private Sub cmbFIOUpolnomR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomR1.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbDatePodpisiR1.Focus()
        End If
    End Sub

    Private Sub tbDatePodpisiR1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR1.GotFocus
        tbDatePodpisiR1.SelectionLength = 0
    End Sub

    Private Sub tbDatePodpisiR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDatePodpisiR1.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbDOLUpolnomR2.Focus()
        End If
    End Sub

    Private Sub tbDOLUpolnomR2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDOLUpolnomR2.GotFocus
        tbDOLUpolnomR2.SelectionLength = 0
    End Sub

    Private Sub tbDOLUpolnomR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomR2.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbFIOUpolnomR2.Focus()
        End If
    End Sub

    Private Sub cmbFIOUpolnomR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomR2.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbDatePodpisiR2.Focus()
        End If
    End Sub

    Private Sub tbDatePodpisiR2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR2.GotFocus
        tbDatePodpisiR2.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' tbDatePodpisiR2 ends the fixed signature chain and falls back to tab order.
    ''' </summary>
    Private Sub tbDatePodpisiR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDatePodpisiR2.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbDOLUpolnomB_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDOLUpolnomB.GotFocus
        tbDOLUpolnomB.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Signature Enter chain, whose handlers appear out of order in this file: tbDOLUpolnomB,
    ''' cmbFIOUpolnomB, tbDatePodpisiB, tbDOLUpolnomR1, cmbFIOUpolnomR1, tbDatePodpisiR1,
    ''' tbDOLUpolnomR2, cmbFIOUpolnomR2, tbDatePodpisiR2.
    ''' </summary>
    Private Sub tbDOLUpolnomB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomB.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbFIOUpolnomB.Focus()
        End If
    End Sub

    Private Sub tbDOLUpolnomR1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDOLUpolnomR1.GotFocus
        tbDOLUpolnomR1.SelectionLength = 0
    End Sub

    Private Sub tbDOLUpolnomR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomR1.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbFIOUpolnomR1.Focus()
        End If
    End Sub

    Private Sub cmbFIOUpolnomB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomB.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbDatePodpisiB.Focus()
        End If
    End Sub

    ''' <summary>
    ''' DOL from the row at the selected index of DS_UpolnomBID fills tbDOLUpolnomB. The Enter chain
    ''' visits that box before this combo, so choosing a name overwrites whatever was typed there.
    ''' </summary>
    Private Sub cmbFIOUpolnomB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomB.SelectedIndexChanged
        Dim ind As Integer
        ind = cmbFIOUpolnomB.SelectedIndex
        If ind >= 0 Then
            If IsDBNull(DS_UpolnomBID.Tables(0).Rows(ind).Item("DOL")) Then
                tbDOLUpolnomB.Text = ""
            Else
                tbDOLUpolnomB.Text = Trim(DS_UpolnomBID.Tables(0).Rows(ind).Item("DOL"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' The R1 and R2 combos both read DS_UpolnomRID, so each must list that table's rows in the
    ''' same order. An index of -1 leaves the DOL box untouched.
    ''' </summary>
    Private Sub cmbFIOUpolnomR1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomR1.SelectedIndexChanged
        Dim ind As Integer
        ind = cmbFIOUpolnomR1.SelectedIndex
        If ind >= 0 Then
            If IsDBNull(DS_UpolnomRID.Tables(0).Rows(ind).Item("DOL")) Then
                tbDOLUpolnomR1.Text = ""
            Else
                tbDOLUpolnomR1.Text = Trim(DS_UpolnomRID.Tables(0).Rows(ind).Item("DOL"))
            End If
        End If
    End Sub

    Private Sub cmbFIOUpolnomR2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomR2.SelectedIndexChanged
        Dim ind As Integer
        ind = cmbFIOUpolnomR2.SelectedIndex
        If ind >= 0 Then
            If IsDBNull(DS_UpolnomRID.Tables(0).Rows(ind).Item("DOL")) Then
                tbDOLUpolnomR2.Text = ""
            Else
                tbDOLUpolnomR2.Text = Trim(DS_UpolnomRID.Tables(0).Rows(ind).Item("DOL"))
            End If
        End If
    End Sub


    ''' <summary>
    ''' Runs whenever the grid's current cell moves, including within the same row, and copies that
    ''' row's fields into the detail boxes. A DBNull field clears its box.
    ''' </summary>
    Private Sub gridPS_PEREVOD_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridPS_PEREVOD.CurrentCellChanged
        Dim Ptr As Integer

        ' CurrentRowIndex is -1 when the grid has no current row, and then the boxes keep their
        ' previous contents.
        Ptr = gridPS_PEREVOD.CurrentRowIndex
        If Ptr >= 0 Then
            ' Each cell is read at the column index that GetColNumberByName returns for
            ' tsgridPS_PEREVOD, its column count and the field name, not at a fixed position.
            If IsDBNull(gridPS_PEREVOD(Ptr, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "NPP"))) Then
                tbNPP_PS_PEREVOD.Text = ""
            Else
                tbNPP_PS_PEREVOD.Text = gridPS_PEREVOD(Ptr, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "NPP"))
            End If
            ' REGNB is split in two: characters 1 to 4 go to tbREGNB1 and characters 6 to 9 go to
            ' tbREGNB2, skipping the fifth. For example, "1234/5678" gives "1234" and "5678". A
            ' value of five characters or fewer leaves the second box empty, because Mid returns
            ' "" past the end.
            If IsDBNull(gridPS_PEREVOD(Ptr, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "REGNB"))) Then
                tbREGNB1_PS_PEREVOD.Text = ""
            Else
                tbREGNB1_PS_PEREVOD.Text = Mid(gridPS_PEREVOD(Ptr, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "REGNB")), 1, 4)
            End If
            If IsDBNull(gridPS_PEREVOD(Ptr, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "REGNB"))) Then
                tbREGNB2_PS_PEREVOD.Text = ""
            Else
                tbREGNB2_PS_PEREVOD.Text = Mid(gridPS_PEREVOD(Ptr, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "REGNB")), 6, 4)
            End If
            ' Both dates are shown as two-digit day, two-digit month and four-digit year,
            ' separated by dots.
            If IsDBNull(gridPS_PEREVOD(Ptr, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "D_OFORM_PEREVOD"))) Then
                tbD_OFORM_PEREVOD_PS_PEREVOD.Text = ""
            Else
                tbD_OFORM_PEREVOD_PS_PEREVOD.Text = Format(gridPS_PEREVOD(Ptr, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "D_OFORM_PEREVOD")), "dd.MM.yyyy")
            End If
            If IsDBNull(gridPS_PEREVOD(Ptr, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "D_CLOSE"))) Then
                tbD_CLOSE_PS_PEREVOD.Text = ""
            Else
                tbD_CLOSE_PS_PEREVOD.Text = Format(gridPS_PEREVOD(Ptr, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "D_CLOSE")), "dd.MM.yyyy")
            End If
            ' O_CLOSE is copied without trimming or formatting.
            If IsDBNull(gridPS_PEREVOD(Ptr, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "O_CLOSE"))) Then
                tbO_CLOSE_PS_PEREVOD.Text = ""
            Else
                tbO_CLOSE_PS_PEREVOD.Text = gridPS_PEREVOD(Ptr, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "O_CLOSE"))
            End If

        End If
    End Sub

    ''' <summary>
    ''' Opens FrmTRANSH modally. PRIZ_138 is set on FrmTRANSH itself, not on the Transh variable,
    ''' before the dialog is shown.
    ''' </summary>
    Private Sub btnTransh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransh.Click
        Dim Transh As New FrmTRANSH
        FrmTRANSH.PRIZ_138 = "1"
        Try
            Transh.ShowDialog()
        Finally
            FrmTRANSH.PRIZ_138 = ""
            ' Dispose is needed because a form shown with ShowDialog is hidden, not disposed, when
            ' it closes.
            Transh.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A carriage return reaching the form's KeyPress is marked handled, so the Enter keys used for
    ''' moving between fields are not processed further as characters.
    ''' </summary>
    Private Sub FrmPS_Credit_138I_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub
End Class
End Namespace
