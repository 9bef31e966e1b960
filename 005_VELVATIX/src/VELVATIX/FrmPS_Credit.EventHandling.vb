' Handles keyboard, focus and selection events for the form, mainly chaining data entry so that
' pressing Enter in one field moves focus to a named next control, switching tab pages where the
' chain crosses them. Text boxes clear their selection on focus so the caret lands without
' highlighting the existing value. Codes typed or picked in cmbKVALK and cmbKODS are looked up
' through VK methods and rewritten into their name fields. Picking a partner or a signatory, or a
' row of gridRAZRESH, copies values from the matching DataSet or grid row into edit fields.
' btnTransh opens FrmTRANSH, with a shared flag set around the modal dialog.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports VELVATIX.TSSql
Imports VELVATIX.TSGrids
Imports System.Convert

Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

#Region "Обработка событий"

    ''' <summary>
    ''' Copies only the first character of the chosen entry into tbKodContract, so an entry such as
    ''' "2 xyz" yields "2". A blank selection leaves the box unchanged.
    ''' </summary>
    Private Sub cmbKodContract_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKodContract.SelectedIndexChanged
        If cmbKodContract.Text.Trim.Length > 0 Then
            tbKodContract.Text = Mid(Me.cmbKodContract.Text, 1, 1)
        End If
    End Sub

    ''' <summary>
    ''' Uses SelectedIndex directly as the row index into the first table of DS_InPartner, so the
    ''' combo items must be in the same order as those rows, or another row's values appear. NAMES
    ''' goes to tbCountry and KODS goes to tbKod, with DBNull shown as an empty string. An index of
    ''' -1 (nothing selected) changes nothing.
    ''' </summary>
    Private Sub cmbListInPartner_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbListInPartner.SelectedIndexChanged
        Dim N As Integer = cmbListInPartner.SelectedIndex
        If N >= 0 Then
            tbNameP.Text = cmbListInPartner.Text.Trim
            If IsDBNull(DS_InPartner.Tables(0).Rows(N).Item("NAMES")) Then
                tbCountry.Text = ""
            Else
                tbCountry.Text = Trim(DS_InPartner.Tables(0).Rows(N).Item("NAMES"))
            End If
            If IsDBNull(DS_InPartner.Tables(0).Rows(N).Item("KODS")) Then
                tbKod.Text = ""
            Else
                tbKod.Text = Trim(DS_InPartner.Tables(0).Rows(N).Item("KODS"))
            End If
        End If
    End Sub

    Private Sub cmbExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter jumps to tbD_PS. Each KeyDown handler below names its successor explicitly, so
    ''' inserting a field into the chain means editing the handler before it.
    ''' </summary>
    Private Sub cmbKodContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKodContract.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbD_PS.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Select activates the box itself on focus. Unlike the other boxes, it does not reset
    ''' SelectionLength.
    ''' </summary>
    Private Sub tbN_PS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS.GotFocus
        Me.tbN_PS.Select()
    End Sub

    Private Sub tbN_PS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PS.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ChbPriz_Project.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The tab page is selected before Focus is called because a control on a hidden tab page
    ''' cannot take focus. Reversing the two calls would leave focus where it was.
    ''' </summary>
    Private Sub cmbListInPartner_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbListInPartner.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.TabPS_Credit.SelectedTab = Me.TabContractRekvizit
            Me.tbN_KONTR.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Setting SelectionLength to 0 stops the current value from being highlighted on entry, so
    ''' typing does not replace it wholesale. The same pattern repeats for the other text boxes
    ''' here.
    ''' </summary>
    Private Sub tbN_KONTR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_KONTR.GotFocus
        Me.tbN_KONTR.SelectionLength = 0
    End Sub

    Private Sub tbN_KONTR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_KONTR.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbD_KONTR.Focus()
        End If
    End Sub

    Private Sub tbD_KONTR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.GotFocus
        Me.tbD_KONTR.SelectionLength = 0
    End Sub

    Private Sub tbD_KONTR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_KONTR.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.cmbKVALK.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the typed code with VK.VALW_GetName and treats a return of 0 as found. On a hit it
    ''' shows the name, mirrors the code and name into cmbF2_R62_G1 and tbNAMEV only while Priz_ADD
    ''' is set, and reloads cmbF2_R61_G2 through VK.LIBORRead using the code from VALW_GetKodLat. On
    ''' a miss the dependent fields are blanked and the list is reloaded with an empty code. Focus
    ''' moves to tbSUMK in both cases.
    ''' </summary>
    Private Sub cmbKVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKVALK.KeyDown
        Dim STR As String
        Dim STR1 As String
        Dim OBXOD As Integer

        ' Tab is accepted as well as Enter, so the refresh also runs when the key is Tab.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            OBXOD = VK.VALW_GetName(Trim(Me.cmbKVALK.Text), STR)
            If OBXOD = 0 Then
                Me.tbNameValw.Text = STR
                If Priz_ADD Then
                    Me.cmbF2_R62_G1.Text = Me.cmbKVALK.Text.Trim
                    Me.tbNAMEV.Text = STR
                End If
                ' STR1 starts as an empty string, so if VALW_GetKodLat does not assign it,
                ' LIBORRead and the concatenation below receive an empty code. The return value of
                ' that call is not checked.
                STR1 = ""
                OBXOD = VK.VALW_GetKodLat(Trim(Me.cmbKVALK.Text), STR1)
                ' The items are cleared before the reload so entries loaded for an earlier code do
                ' not remain alongside the new ones.
                Me.cmbF2_R61_G2.Items.Clear()
                OBXOD = VK.LIBORRead(Me.cmbF2_R61_G2, STR1)
                '3 пункт таких инструкций .........ЛИБОР......П6 раздел 2
                If Len(cmbF2_R61_G2.Text.Trim) >= 6 Then
                    ' When the combo text is at least six characters after trimming, its first
                    ' three characters are kept and the looked-up code is appended. For example,
                    ' "ABC123" with STR1 "XYZ" becomes "ABCXYZ". Shorter text is left as the
                    ' reload left it.
                    Me.cmbF2_R61_G2.Text = Mid(Me.cmbF2_R61_G2.Text, 1, 3) + STR1
                End If
            Else
                Me.tbNameValw.Text = ""
                If Priz_ADD Then
                    Me.cmbF2_R62_G1.Text = ""
                    Me.tbNAMEV.Text = ""
                End If
                ' Even without a match the list is reloaded with an empty code. Its text is then
                ' cleared so no value chosen for the previous code remains.
                Me.cmbF2_R61_G2.Items.Clear()
                OBXOD = VK.LIBORRead(Me.cmbF2_R61_G2, "")
                Me.cmbF2_R61_G2.Text = ""
            End If
            Me.tbSUMK.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs the same refresh as cmbKVALK_KeyDown, minus the focus move, so picking from the list
    ''' updates the dependent fields. The three cmbKVALK handlers hold identical copies of this
    ''' logic and must be changed together.
    ''' </summary>
    Private Sub cmbKVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.SelectedIndexChanged
        Dim STR As String
        Dim STR1 As String
        Dim OBXOD As Integer
        OBXOD = VK.VALW_GetName(Trim(Me.cmbKVALK.Text), STR)
        If OBXOD = 0 Then
            Me.tbNameValw.Text = STR
            If Priz_ADD Then
                Me.cmbF2_R62_G1.Text = Me.cmbKVALK.Text.Trim
                Me.tbNAMEV.Text = STR
            End If
            STR1 = ""
            OBXOD = VK.VALW_GetKodLat(Trim(Me.cmbKVALK.Text), STR1)
            Me.cmbF2_R61_G2.Items.Clear()
            OBXOD = VK.LIBORRead(Me.cmbF2_R61_G2, STR1)
            '3 пункт таких инструкций .........ЛИБОР......П6 раздел 2
            If Len(cmbF2_R61_G2.Text.Trim) >= 6 Then
                Me.cmbF2_R61_G2.Text = Mid(Me.cmbF2_R61_G2.Text, 1, 3) + STR1
            End If
        Else
            Me.tbNameValw.Text = ""
            If Priz_ADD Then
                Me.cmbF2_R62_G1.Text = ""
                Me.tbNAMEV.Text = ""
            End If
            Me.cmbF2_R61_G2.Items.Clear()
            OBXOD = VK.LIBORRead(Me.cmbF2_R61_G2, "")
            Me.cmbF2_R61_G2.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Repeats the refresh once the combo passes validation on losing focus. This covers a code
    ''' typed and then left by mouse click, without Enter or a list pick.
    ''' </summary>
    Private Sub cmbKVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.Validated
        Dim STR As String
        Dim STR1 As String
        Dim OBXOD As Integer
        OBXOD = VK.VALW_GetName(Trim(Me.cmbKVALK.Text), STR)
        If OBXOD = 0 Then
            Me.tbNameValw.Text = STR
            If Priz_ADD Then
                Me.cmbF2_R62_G1.Text = Me.cmbKVALK.Text.Trim
                Me.tbNAMEV.Text = STR
            End If
            STR1 = ""
            OBXOD = VK.VALW_GetKodLat(Trim(Me.cmbKVALK.Text), STR1)
            Me.cmbF2_R61_G2.Items.Clear()
            OBXOD = VK.LIBORRead(Me.cmbF2_R61_G2, STR1)
            '3 пункт таких инструкций .........ЛИБОР......П6 раздел 2
            If Len(cmbF2_R61_G2.Text.Trim) >= 6 Then
                Me.cmbF2_R61_G2.Text = Mid(Me.cmbF2_R61_G2.Text, 1, 3) + STR1
            End If
        Else
            Me.tbNameValw.Text = ""
            If Priz_ADD Then
                Me.cmbF2_R62_G1.Text = ""
                Me.tbNAMEV.Text = ""
            End If
            Me.cmbF2_R61_G2.Items.Clear()
            OBXOD = VK.LIBORRead(Me.cmbF2_R61_G2, "")
            Me.cmbF2_R61_G2.Text = ""
        End If
    End Sub

    Private Sub tbSUMK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.GotFocus
        Me.tbSUMK.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' tbSUMK is where cmbKVALK_KeyDown sends focus. Enter continues the chain to tbD_END.
    ''' </summary>
    Private Sub tbSUMK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbD_END.Focus()
        End If
    End Sub

    Private Sub tbD_END_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END.GotFocus
        Me.tbD_END.SelectionLength = 0
    End Sub

    Private Sub tbD_END_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_END.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbR3_G7.Focus()
        End If
    End Sub

    Private Sub tbR3_G7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbR3_G7.GotFocus
        Me.tbR3_G7.SelectionLength = 0
    End Sub

    Private Sub tbR3_G7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbR3_G7.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbF2_R3_G8.Focus()
        End If
    End Sub

    Private Sub tbF2_R3_G8_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R3_G8.GotFocus
        Me.tbF2_R3_G8.SelectionLength = 0
    End Sub

    Private Sub tbF2_R3_G8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF2_R3_G8.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.chkF2_R3_G9.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter only moves focus here and does not toggle the checkbox.
    ''' </summary>
    Private Sub chkF2_R3_G9_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkF2_R3_G9.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.cmbF2_R3_G10.Focus()
        End If
    End Sub

    Private Sub cmbF2_R3_G10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbF2_R3_G10.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.cmbVID_USLUG.Focus()
        End If
    End Sub

    Private Sub btnTransh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTransh.Click
        Dim f As New FrmTRANSH
        ' PRIZ_138 is set on the FrmTRANSH class, not on f, so it is shared. It is set to "0"
        ' before the modal dialog opens and reset to "" once ShowDialog returns or throws.
        FrmTRANSH.PRIZ_138 = "0"
        Try
            f.ShowDialog()
        Finally
            FrmTRANSH.PRIZ_138 = ""
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            ' Doing this in Finally also covers an exception thrown from the dialog.
            f.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Enter on the button opens a separate, modeless FrmTRANSH. Unlike the click path, it neither
    ''' sets PRIZ_138 nor waits for the form to close. A form shown this way disposes itself when
    ''' closed.
    ''' </summary>
    Private Sub btnTransh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnTransh.KeyDown
        If e.KeyValue = Keys.Enter Then
            Dim f As New FrmTRANSH
            f.Show()
        End If
    End Sub

    Private Sub tbN_PS_DR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS_DR.GotFocus
        Me.tbN_PS_DR.SelectionLength = 0
    End Sub

    Private Sub tbN_PS_DR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PS_DR.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbD_PRED.Focus()
        End If
    End Sub

    Private Sub tbN_PS_MOD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS_MOD.GotFocus
        Me.tbN_PS_MOD.SelectionLength = 0
    End Sub

    Private Sub tbN_PS_MOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PS_MOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbD_PS_MOD.Focus()
        End If
    End Sub

    Private Sub tbD_PS_MOD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS_MOD.GotFocus
        Me.tbD_PS_MOD.SelectionLength = 0
    End Sub

    Private Sub tbD_PS_MOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PS_MOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbD_PRED_PEREOF.Focus()
        End If
    End Sub

    Private Sub tbD_CLOSE_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE.GotFocus
        Me.tbD_CLOSE.SelectionLength = 0
    End Sub

    Private Sub tbD_CLOSE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_CLOSE.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.cmbO_CLOSE.Focus()
        End If
    End Sub

    Private Sub tbF2_R61_G1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R61_G1.GotFocus
        Me.tbF2_R61_G1.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' tbF2_R61_G1 leads to cmbF2_R61_G2, the list the cmbKVALK handlers reload. When entry has
    ''' followed the chain from cmbKVALK, the list already holds entries for the chosen code.
    ''' </summary>
    Private Sub tbF2_R61_G1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF2_R61_G1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.cmbF2_R61_G2.Focus()
        End If
    End Sub

    Private Sub cmbF2_R61_G2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbF2_R61_G2.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbF2_R61_G3.Focus()
        End If
    End Sub

    Private Sub tbF2_R61_G3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R61_G3.GotFocus
        Me.tbF2_R61_G3.SelectionLength = 0
    End Sub

    Private Sub tbF2_R61_G3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF2_R61_G3.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbF2_R61_G4.Focus()
        End If
    End Sub

    Private Sub tbF2_R61_G4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R61_G4.GotFocus
        Me.tbF2_R61_G4.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' This is the last field of its group. It switches to TabZadolgnost before focusing
    ''' tbF2_R62_G2, for the hidden-tab reason noted above.
    ''' </summary>
    Private Sub tbF2_R61_G4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF2_R61_G4.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.TabPS_Credit.SelectedTab = Me.TabZadolgnost
            Me.tbF2_R62_G2.Focus()
        End If
    End Sub

    Private Sub tbF2_R62_G2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R62_G2.GotFocus
        Me.tbF2_R62_G2.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' The next stop depends on whether TabGrafPayment is enabled. If it is, focus goes to tbD_PLAT
    ''' on that page. Otherwise the page is skipped and entry continues at chkF2_R65_MFK on
    ''' TabInOrganization.
    ''' </summary>
    Private Sub tbF2_R62_G2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF2_R62_G2.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Me.TabGrafPayment.Enabled Then
                Me.TabPS_Credit.SelectedTab = Me.TabGrafPayment
                Me.tbD_PLAT.Focus()
            Else
                Me.TabPS_Credit.SelectedTab = Me.TabInOrganization
                Me.chkF2_R65_MFK.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The checkboxes from chkF2_R65_MFK through chkF2_R65_KRED form a straight Enter chain. The
    ''' last one hands over to the TabLabelInvestirovanie page.
    ''' </summary>
    Private Sub chkF2_R65_MFK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkF2_R65_MFK.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.chkF2_R65_EBRR.Focus()
        End If
    End Sub

    Private Sub chkF2_R65_EBRR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkF2_R65_EBRR.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.chkF2_R65_MB.Focus()
        End If
    End Sub

    Private Sub chkF2_R65_MB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkF2_R65_MB.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.chkF2_R65_DMFO.Focus()
        End If
    End Sub

    Private Sub chkF2_R65_DMFO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkF2_R65_DMFO.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.chkF2_R65_KRED.Focus()
        End If
    End Sub

    Private Sub chkF2_R65_KRED_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkF2_R65_KRED.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.TabPS_Credit.SelectedTab = Me.TabLabelInvestirovanie
            Me.chkF2_R66_INVEST.Focus()
        End If
    End Sub

    Private Sub chkF2_R66_INVEST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkF2_R66_INVEST.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbF2_R67_SUM.Focus()
        End If
    End Sub


    Private Sub tbF2_R67_SUM_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R67_SUM.GotFocus
        Me.tbF2_R67_SUM.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' If TabZAIM is enabled, only the page is switched and no control is focused, so entry
    ''' continues from there by hand. Otherwise the chain skips to tbDOLUpolnomB on TabPodpisi.
    ''' </summary>
    Private Sub tbF2_R67_SUM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF2_R67_SUM.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Me.TabZAIM.Enabled Then
                Me.TabPS_Credit.SelectedTab = Me.TabZAIM
            Else
                Me.TabPS_Credit.SelectedTab = Me.TabPodpisi
                Me.tbDOLUpolnomB.Focus()
            End If
        End If
    End Sub

    Private Sub tbDatePodpisiB_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiB.GotFocus
        Me.tbDatePodpisiB.SelectionLength = 0
    End Sub

    Private Sub tbDatePodpisiB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDatePodpisiB.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbDOLUpolnomR1.Focus()
        End If
    End Sub

    Private Sub cmbFIOUpolnomR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomR1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbDatePodpisiR1.Focus()
        End If
    End Sub

    Private Sub tbDatePodpisiR1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR1.GotFocus
        Me.tbDatePodpisiR1.SelectionLength = 0
    End Sub

    Private Sub tbDatePodpisiR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDatePodpisiR1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbDOLUpolnomR2.Focus()
        End If
    End Sub

    Private Sub tbDOLUpolnomR2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDOLUpolnomR2.GotFocus
        Me.tbDOLUpolnomR2.SelectionLength = 0
    End Sub

    Private Sub tbDOLUpolnomR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomR2.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.cmbFIOUpolnomR2.Focus()
        End If
    End Sub

    Private Sub cmbFIOUpolnomR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomR2.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbDatePodpisiR2.Focus()
        End If
    End Sub

    Private Sub tbDatePodpisiR2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR2.GotFocus
        Me.tbDatePodpisiR2.SelectionLength = 0
    End Sub

    Private Sub tbDatePodpisiR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDatePodpisiR2.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' After the last date of the block, entry continues at cmbBanks on
            ' TabResidentRekvizit.
            Me.TabPS_Credit.SelectedTab = Me.TabResidentRekvizit
            Me.cmbBanks.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The signature block is entered as B, then R1, then R2. Each group runs DOL box, FIO combo,
    ''' date box. This order comes from these KeyDown handlers, independent of the controls' tab
    ''' order.
    ''' </summary>
    Private Sub tbDOLUpolnomB_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDOLUpolnomB.GotFocus
        Me.tbDOLUpolnomB.SelectionLength = 0
    End Sub

    Private Sub tbDOLUpolnomB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomB.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.cmbFIOUpolnomB.Focus()
        End If
    End Sub

    Private Sub tbDOLUpolnomR1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDOLUpolnomR1.GotFocus
        Me.tbDOLUpolnomR1.SelectionLength = 0
    End Sub

    Private Sub tbDOLUpolnomR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomR1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.cmbFIOUpolnomR1.Focus()
        End If
    End Sub

    Private Sub cmbFIOUpolnomB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomB.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbDatePodpisiB.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Fills tbDOLUpolnomB from the DOL column of the matching row in DS_UpolnomBID. SelectedIndex
    ''' is again taken as the row number, so the combo must list the rows in table order. DBNull
    ''' shows as an empty string.
    ''' </summary>
    Private Sub cmbFIOUpolnomB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomB.SelectedIndexChanged
        Dim N As Integer = cmbFIOUpolnomB.SelectedIndex
        If N >= 0 Then
            If IsDBNull(DS_UpolnomBID.Tables(0).Rows(N).Item("DOL")) Then
                Me.tbDOLUpolnomB.Text = ""
            Else
                Me.tbDOLUpolnomB.Text = Trim(DS_UpolnomBID.Tables(0).Rows(N).Item("DOL"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' R1 and R2 both read DS_UpolnomRID, so both combos must list the same rows in the same order.
    ''' Each writes only its own DOL box.
    ''' </summary>
    Private Sub cmbFIOUpolnomR1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomR1.SelectedIndexChanged
        Dim N As Integer = cmbFIOUpolnomR1.SelectedIndex
        If N >= 0 Then
            If IsDBNull(DS_UpolnomRID.Tables(0).Rows(N).Item("DOL")) Then
                Me.tbDOLUpolnomR1.Text = ""
            Else
                Me.tbDOLUpolnomR1.Text = Trim(DS_UpolnomRID.Tables(0).Rows(N).Item("DOL"))
            End If
        End If
    End Sub

    Private Sub cmbFIOUpolnomR2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomR2.SelectedIndexChanged
        Dim N As Integer = cmbFIOUpolnomR2.SelectedIndex
        If N >= 0 Then
            If IsDBNull(DS_UpolnomRID.Tables(0).Rows(N).Item("DOL")) Then
                Me.tbDOLUpolnomR2.Text = ""
            Else
                Me.tbDOLUpolnomR2.Text = Trim(DS_UpolnomRID.Tables(0).Rows(N).Item("DOL"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up the code with VK.OKSMT_GetName and shows the name in tbNAMES, or blanks it when the
    ''' call does not return 0. The KeyDown and Validated handlers below repeat the same lookup, so
    ''' all three must be changed together.
    ''' </summary>
    Private Sub cmbKODS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODS.SelectedIndexChanged
        Dim STR As String
        Dim OBXOD As Integer

        OBXOD = VK.OKSMT_GetName(Trim(Me.cmbKODS.Text), STR)
        If OBXOD = 0 Then
            Me.tbNAMES.Text = STR
        Else
            Me.tbNAMES.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' On Enter it refreshes tbNAMES before moving focus to tbDEND, so the name is current even if
    ''' the list selection never changed.
    ''' </summary>
    Private Sub cmbKODS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODS.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim STR As String
            Dim OBXOD As Integer
            OBXOD = VK.OKSMT_GetName(Trim(Me.cmbKODS.Text), STR)
            If OBXOD = 0 Then
                Me.tbNAMES.Text = STR
            Else
                Me.tbNAMES.Text = ""
            End If
            Me.tbDEND.Focus()
        End If
    End Sub

    Private Sub cmbKODS_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODS.Validated
        Dim STR As String
        Dim OBXOD As Integer
        OBXOD = VK.OKSMT_GetName(Trim(Me.cmbKODS.Text), STR)
        If OBXOD = 0 Then
            Me.tbNAMES.Text = STR
        Else
            Me.tbNAMES.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The chain tbN_RAZR, tbD_RAZR, tbSUM_RAZR, cmbKODS, tbDEND, cmbVALK4 covers the same fields
    ''' that gridRAZRESH_CurrentCellChanged fills from the grid.
    ''' </summary>
    Private Sub tbN_RAZR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_RAZR.GotFocus
        Me.tbN_RAZR.SelectionLength = 0
    End Sub

    Private Sub tbN_RAZR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_RAZR.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbD_RAZR.Focus()
        End If
    End Sub

    Private Sub tbD_RAZR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_RAZR.GotFocus
        Me.tbD_RAZR.SelectionLength = 0
    End Sub

    Private Sub tbD_RAZR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_RAZR.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbSUM_RAZR.Focus()
        End If
    End Sub

    Private Sub tbSUM_RAZR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_RAZR.GotFocus
        Me.tbSUM_RAZR.SelectionLength = 0
    End Sub

    Private Sub tbSUM_RAZR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUM_RAZR.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.cmbKODS.Focus()
        End If
    End Sub

    Private Sub tbDEND_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDEND.GotFocus
        Me.tbDEND.SelectionLength = 0
    End Sub

    Private Sub tbDEND_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDEND.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.cmbVALK4.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Copies the current grid row into the edit fields. Each column index is found by name through
    ''' GetColNumberByName rather than by fixed position. CurrentRowIndex is -1 when no row is
    ''' current, and then nothing is copied.
    ''' </summary>
    Private Sub gridRAZRESH_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridRAZRESH.CurrentCellChanged
        If gridRAZRESH.CurrentRowIndex >= 0 Then
            If IsDBNull(gridRAZRESH(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "N_RAZR"))) Then
                Me.tbN_RAZR.Text = ""
            Else
                Me.tbN_RAZR.Text = gridRAZRESH(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "N_RAZR"))
            End If

            If IsDBNull(gridRAZRESH(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "D_RAZR"))) Then
                Me.tbD_RAZR.Text = ""
            Else
                ' CDate followed by Format with "dd.MM.yyyy" pads day and month to two digits. For
                ' example, day 5 of month 3 becomes "05.03" followed by the four-digit year. D_END
                ' below uses the same format.
                Me.tbD_RAZR.Text = Format(CDate(gridRAZRESH(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "D_RAZR"))), "dd.MM.yyyy")
            End If

            If IsDBNull(gridRAZRESH(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "SUM_RAZR"))) Then
                Me.tbSUM_RAZR.Text = ""
            Else
                Me.tbSUM_RAZR.Text = gridRAZRESH(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "SUM_RAZR"))
            End If

            If IsDBNull(gridRAZRESH(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "KODS"))) Then
                Me.cmbKODS.Text = ""
            Else
                Me.cmbKODS.Text = gridRAZRESH(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "KODS"))
            End If

            If IsDBNull(gridRAZRESH(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "D_END"))) Then
                Me.tbDEND.Text = ""
            Else
                Me.tbDEND.Text = Format(CDate(gridRAZRESH(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "D_END"))), "dd.MM.yyyy")
            End If

            ' FindStringExact returns -1 when no item matches. So a VALK value absent from
            ' cmbVALK4 clears the selection, just as DBNull does.
            If IsDBNull(gridRAZRESH(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "VALK"))) Then
                Me.cmbVALK4.SelectedIndex = -1
            Else
                Me.cmbVALK4.SelectedIndex = Me.cmbVALK4.FindStringExact(gridRAZRESH(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "VALK")))
            End If
        End If
    End Sub

    ''' <summary>
    ''' When the form receives the key press, Enter is marked as handled, so the carriage return
    ''' goes no further after the KeyDown handlers have already moved focus.
    ''' </summary>
    Private Sub FrmPS_Credit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If CStr(e.KeyChar) = Chr(13) Then
            e.Handled = True
        End If
    End Sub

#End Region
    
    Private Sub tbD_PLAT_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PLAT.GotFocus
        Me.tbD_PLAT.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' tbD_PLAT is reached from tbF2_R62_G2 when TabGrafPayment is enabled. Enter leads from here
    ''' through tbSUMP to CmbVALK63.
    ''' </summary>
    Private Sub tbD_PLAT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PLAT.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbSUMP.Focus()
        End If
    End Sub

    Private Sub tbSUMP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMP.GotFocus
        Me.tbSUMP.SelectionLength = 0
    End Sub

    Private Sub tbSUMP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMP.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.CmbVALK63.Focus()
        End If
    End Sub

End Class
End Namespace
