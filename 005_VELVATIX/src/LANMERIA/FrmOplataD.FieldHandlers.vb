' Handles the field-level events of a data-entry form. Pressing Enter moves focus through the
' fields and across the tabs tabIN_PART, tabUSLUGI, tabDOP_INFO and tabOPLATA. Date, number and
' sum boxes are filtered while typing and reformatted when they lose focus. Paired code and name
' combo boxes are kept on the same index. Choosing a bank refills the dependent account and cmbPS
' lists, in that order. Shared datasets such as DS_Banks, DS_SCHET, DS_PS and DS_KODOP must keep
' their rows aligned with the items of their combo boxes, because rows are looked up by
' SelectedIndex.
Imports System.Data.SqlClient
Imports System.Drawing.Color


Namespace LANMERIA
Partial Public Class FrmOplataD
	Inherits System.Windows.Forms.Form

    Private Sub tbD_REFER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_REFER.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marking the key handled stops the control's own Enter processing. SelectNextControl
            ' then moves forward to the next tab-stop control, searching nested containers and
            ' wrapping past the last control. The same pattern repeats in the other KeyDown
            ' handlers below.
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_REFER_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_REFER.LostFocus
        ' Reformats the finished date on exit, while FiltrInputDate in the TextChanged handlers
        ' restricts what can be typed.
        Call FormatInputDate(tbD_REFER)
    End Sub


    Private Sub tbN_REFER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_REFER.KeyDown

        ' Enter here jumps across to the partner tab instead of following tab order. This handler
        ' does not set e.Handled.
        If e.KeyCode = Keys.Enter Then
            tabOPLATA_D.SelectedTab = tabIN_PART
            cmbListInPartner.Focus()
        End If
    End Sub


    Private Sub tbD_PLAT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PLAT.TextChanged
        ' Filtering runs on every text change, so it also applies to text that is pasted or set
        ' from code.
        Call FiltrInputDate(tbD_PLAT)
    End Sub

    Private Sub tbD_PLAT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PLAT.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_PLAT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PLAT.LostFocus
        Call FormatInputDate(tbD_PLAT)
    End Sub

    Private Sub tbN_PLAT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PLAT.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbN_PS_OLD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PS_OLD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbN_KONTR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_KONTR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbPRIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPRIM.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbNumSchet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNumSchet.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbDIRECTION_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDIRECTION.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub FrmOplataD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Swallows the carriage-return character that Enter produces, at form level, after the
        ' KeyDown handlers have already moved focus.
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub

    Private Sub tbNPP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNPP.TextChanged
        Call FiltrInputNumber(tbNPP)
    End Sub

    Private Sub tbNPP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNPP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbTYPE_99010_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTYPE_99010.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbKODS_IN_BANK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODS_IN_BANK.SelectedIndexChanged
        ' Keeps the code list and the country-name list on the same position, so both lists must
        ' hold the same items in the same order. The two handlers do not loop forever, because
        ' assigning an unchanged SelectedIndex raises no further SelectedIndexChanged event.
        cmbNameCountry_IN_BANK.SelectedIndex = cmbKODS_IN_BANK.SelectedIndex
    End Sub

    Private Sub cmbNameCountry_IN_BANK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameCountry_IN_BANK.SelectedIndexChanged
        cmbKODS_IN_BANK.SelectedIndex = cmbNameCountry_IN_BANK.SelectedIndex
    End Sub

    Private Sub cmbKODS_IN_BANK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODS_IN_BANK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub ChkPRIZ_OUT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkPRIZ_OUT.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbNameCountry_IN_BANK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameCountry_IN_BANK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbListInPartner_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbListInPartner.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Enter here goes straight to the partner's bank list, skipping tab order.
            cmbIN_PART_BANKS.Focus()
        End If
    End Sub

    Private Sub cmbIN_PART_BANKS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbIN_PART_BANKS.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' When the country list is disabled, focus leaves this tab and moves to the services
            ' tab.
            If cmbCountry.Enabled Then
                cmbCountry.Focus()
            Else
                tabOPLATA_D.SelectedTab = tabUSLUGI
                cmbVID_USLUG.Focus()
            End If
        End If
    End Sub

    Private Sub cmbKODUSL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVID_USLUG.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbKODUSL_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.LostFocus
        ' Resolves typed text to the exactly matching list item. With no match, FindStringExact
        ' gives -1 and the selection is cleared. Empty text is left as it is.
        If cmbVID_USLUG.Text.Trim.Length = 0 Then Exit Sub
        cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindStringExact(cmbVID_USLUG.Text.Trim)
    End Sub

    Private Sub cmbKODUSL_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.Validated
        ' Repeats the exact-match lookup after validation. An unknown code shows an error and
        ' returns focus to the services tab. Empty text is accepted without a message.
        If cmbVID_USLUG.Text.Trim.Length <> 0 Then
            cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindStringExact(cmbVID_USLUG.Text.Trim)
            If cmbVID_USLUG.SelectedIndex < 0 Then
                Call MsgError("Код вида работ, услуг, результатов интеллектуальной деятельности отсутствует в справочнике.", "Сообщение")
                tabOPLATA_D.SelectedTab = tabUSLUGI
                cmbVID_USLUG.Focus()
            End If
        End If
    End Sub

    Private Sub cmbKODUSL_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbVID_USLUG.MouseMove
        If cmbVID_USLUG.SelectedIndex < 0 Then Exit Sub
        ' The list index is used directly as the row index into DS_VID_USLUG, so the items and the
        ' dataset rows must correspond one-to-one.
        TTKodUsl.SetToolTip(cmbVID_USLUG, DS_VID_USLUG.Tables(0).Rows(cmbVID_USLUG.SelectedIndex)("NAME_USLUG").ToString)
    End Sub

    Private Sub cmbDIRECTION_USL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVID_DIRECTION.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
       End If

    End Sub

    Private Sub tbPRIM_USL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPRIM_USL.KeyDown
        ' Enter in the services note moves on to the additional-info tab and does not set
        ' e.Handled.
        If e.KeyCode = Keys.Enter Then
            tabOPLATA_D.SelectedTab = tabDOP_INFO
            tbN_PS_OLD.Focus()
        End If
    End Sub

    Private Sub tbPRIM_BANKS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPRIM_BANK.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Returns to the main tab and focuses the bank list. When the bank list is disabled,
            ' focus goes to the sequence-number box instead.
            tabOPLATA_D.SelectedTab = tabOPLATA
            If cmbBanks.Enabled Then
                cmbBanks.Focus()
            Else
                tbNPP.Focus()
            End If
        End If
    End Sub

    Private Sub cmbVID_DIRECTION_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbVID_DIRECTION.MouseMove
        ' Item 0 of this list has no dataset row, so list index n maps to row n-1. For example,
        ' selecting index 3 shows NAME_DIRECTION from row 2, and index 0 shows no tooltip.
        If cmbVID_DIRECTION.SelectedIndex <= 0 Then Exit Sub
        TTKodUsl.SetToolTip(cmbVID_DIRECTION, DS_VID_DIRECTION.Tables(0).Rows(cmbVID_DIRECTION.SelectedIndex - 1)("NAME_DIRECTION").ToString)
    End Sub

    Private Sub tbD_VAL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_VAL.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_VAL_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_VAL.LostFocus
        Call FormatInputDate(tbD_VAL)
    End Sub

    Private Sub tbD_VAL_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_VAL.TextChanged
        Call FiltrInputDate(tbD_VAL)
    End Sub

    Private Sub cmbNumSchet_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNumSchet.LostFocus
        ' An empty account clears the displayed currency code of the account. A non-empty account
        ' leaves it unchanged here.
        If cmbNumSchet.Text.Trim.Length = 0 Then
            tbKodValwSchet.Text = ""
            Exit Sub
        End If
    End Sub

    Private Sub cmbKOD_VAL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKOD_VAL.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbKOD_VAL_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKOD_VAL.LostFocus
        ' Copies an amount into the currency-sum box when the chosen currency matches one of the
        ' two amount currencies, checking cmbVALP first. If cmbVALP and cmbKOD_VAL both hold "X",
        ' tbSUMP is copied. If only cmbVALK matches, tbSUMK is copied. With no match, tbSUM_VAL
        ' keeps its text.
        If cmbVALP.Text.Trim = cmbKOD_VAL.Text.Trim Then
            tbSUM_VAL.Text = tbSUMP.Text
        ElseIf cmbVALK.Text.Trim = cmbKOD_VAL.Text.Trim Then
            tbSUM_VAL.Text = tbSUMK.Text
            End If
    End Sub

    Private Sub cmbKOD_VAL_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKOD_VAL.SelectedIndexChanged
        cmbNameKOD_VAL.SelectedIndex = cmbKOD_VAL.SelectedIndex
    End Sub

    Private Sub cmbKOD_VAL_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKOD_VAL.Validated
        ' An unknown code shows an error, keeps focus on the field and clears the name list. Empty
        ' text clears the name list silently.
        If cmbKOD_VAL.Text.Trim.Length <> 0 Then
            cmbKOD_VAL.SelectedIndex = cmbKOD_VAL.FindStringExact(cmbKOD_VAL.Text.Trim)
            If cmbKOD_VAL.SelectedIndex < 0 Then
                Call MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
                cmbKOD_VAL.Focus()
                cmbNameKOD_VAL.SelectedIndex = -1
            End If
        Else
            cmbNameKOD_VAL.SelectedIndex = -1
        End If
    End Sub

    Private Sub cmbNameKOD_VAL_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameKOD_VAL.SelectedIndexChanged
        cmbKOD_VAL.SelectedIndex = cmbNameKOD_VAL.SelectedIndex
    End Sub

    Private Sub cmbNameKOD_VAL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameKOD_VAL.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbSUM_VAL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUM_VAL.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbSUM_VAL_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_VAL.LostFocus
        Call FormatInputSum(tbSUM_VAL)
    End Sub

    Private Sub tbSUM_VAL_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_VAL.TextChanged
        Call FiltrInputSum(tbSUM_VAL)
    End Sub

    Private Sub cmbPS_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPS.TextChanged
        ' Any change to the cmbPS text refreshes the services and foreign-partner fields through
        ' the two AutoFill routines.
        AutoFillVID_USLUG()
        AutoFillIN_PARTNER()
    End Sub

    Private Sub cmbVID_USLUG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.TextChanged
        ' Clears the stale tooltip when the field is emptied, since the MouseMove handler only
        ' updates it while a valid item is selected.
        If cmbVID_USLUG.Text.Trim.Length = 0 Then
            TTKodUsl.SetToolTip(cmbVID_USLUG, "")
        End If
    End Sub

    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        ' The accounts are refilled before the cmbPS list, and both depend on the bank now
        ' selected.
        Call FillSchets_For_Bank()
        Call FillPS_For_Bank()
    End Sub
    ''' <summary>
    ''' Empties the combo box, its text and DS_PS first, so no items from the previous bank remain.
    ''' It then reads the entries for the selected bank's BANK_ID from DS_Banks. With no bank text,
    ''' the list stays empty, and PS_Validation runs in every case. If the bank text is non-empty
    ''' while nothing is selected, indexing row -1 raises an exception.
    ''' </summary>
    Private Sub FillPS_For_Bank()
        Dim RetVar As Integer

        cmbPS.Items.Clear()
        cmbPS.Text = ""
        DS_PS.Clear()

        If cmbBanks.Text.Trim.Length > 0 Then
            RetVar = VK.Read_PS_For_Bank(cmbPS, DS_PS, CInt(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("BANK_ID")))
            ' A non-zero return from the reader leaves the list loaded but unselected.
            If RetVar <> 0 Then
                cmbPS.SelectedIndex = -1
            End If
        End If

        Call PS_Validation()

    End Sub

    ''' <summary>
    ''' Asks the stored procedure U_OPLATA_DEF_NPP for the next sequence number for
    ''' RESIDENT_ID_Saved, taking NPP from the first returned row. Any failure, including an empty
    ''' result, shows the error text and returns -1, so callers must treat -1 as "no number".
    ''' </summary>
    Private Function NextFreeOplataNPP() As Integer

        Dim da As SqlDataAdapter

        Dim DS_NextNPP As New DataSet
        Dim rslt_NextNPP As Integer = -1
        Try
            da = New SqlDataAdapter("EXECUTE U_OPLATA_DEF_NPP @RESIDENT_ID = @RESIDENT_ID", gConString)
            da.SelectCommand.Parameters.Add("@RESIDENT_ID", SqlDbType.Int).Value = RESIDENT_ID_Saved
            da.Fill(DS_NextNPP)
            rslt_NextNPP = Convert.ToInt32(DS_NextNPP.Tables(0).Rows(0)("NPP"))
        Catch ex As Exception
            rslt_NextNPP = -1
            MsgError("Ошибка чтения информации из таблицы U_OPLATA." & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            ' The shared connection gConString is closed whether the query succeeded or failed.
            gConString.Close()
        End Try
        Return rslt_NextNPP
    End Function

    Private Sub SetDisFieldsForRaspredPD()
        ' Disables the bank, cmbPS, currency, direction, cmbKODOP and cmbTYPE selectors.
        ' SetDisFieldsForRaspredVozv below disables exactly the same set.
        cmbBanks.Enabled = False
        cmbPS.Enabled = False
        cmbVALK.Enabled = False
        cmbNameVALK.Enabled = False
        cmbDIRECTION.Enabled = False
        cmbKODOP.Enabled = False
        cmbTYPE.Enabled = False
    End Sub

    Private Sub SetDisFieldsForRaspredVozv()
        cmbBanks.Enabled = False
        cmbPS.Enabled = False
        cmbVALK.Enabled = False
        cmbNameVALK.Enabled = False
        cmbDIRECTION.Enabled = False
        cmbKODOP.Enabled = False
        cmbTYPE.Enabled = False
    End Sub
    Private Sub RecalcOstatok()
        ' Mirrors the total into the distribution panel. The remainder is then the total minus the
        ' amount distributed so far, for example 1000.00 - 250.00 = 750, reformatted as a sum.
        ' tbSUMK must hold a number whenever a distributed amount is present, or CDbl throws.
        Me.TxtRasp_SUMK.Text = tbSUMK.Text

        If TxtRasp_SUMK_Raspred_All.Text.Trim.Length > 0 Then
            TxtRasp_SUMK_Ostatok.Text = (CDbl(tbSUMK.Text.Trim) - CDbl(TxtRasp_SUMK_Raspred_All.Text.Trim)).ToString()
            FormatInputSum(Me.TxtRasp_SUMK_Ostatok)
        End If
    End Sub

    Private Sub TxtRasp_SUMK_Raspred_All_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRasp_SUMK_Raspred_All.TextChanged
        FiltrInputSum(TxtRasp_SUMK_Raspred_All)
    End Sub

    Private Sub TxtRasp_SUMK_Ostatok_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRasp_SUMK_Ostatok.TextChanged
        FiltrInputSum(TxtRasp_SUMK_Ostatok)
    End Sub

    Private Sub TxtRasp_SUMK_Raspred_PD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRasp_SUMK_Raspred_PD.TextChanged
        FiltrInputSum(TxtRasp_SUMK_Raspred_PD)
    End Sub

    Private Sub TxtRasp_SUMK_Raspred_Vozvrat_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRasp_SUMK_Raspred_Vozvrat.TextChanged
        FiltrInputSum(TxtRasp_SUMK_Raspred_Vozvrat)
    End Sub

    Private Sub btnTuningKODOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTuningKODOP.Click

        Dim DelVar As Integer
        Dim KODOP_Tag As String
        Dim FrmTunerVIDOP1 As New FrmTunerVIDOP
        ' Acts only when the cmbPS text is exactly 22 characters. The character at position 19,
        ' the twentieth, picks the mode. "1", "2", "3", "4" or "9" select KODOP_FOR_KONTRAKT, and
        ' "5" or "6" select KODOP_FOR_KREDIT. With any other character the dialog opens with no
        ' Tag set.
        If cmbPS.Text.Length = 22 Then
            KODOP_Tag = cmbPS.Text.Substring(19, 1)
            If KODOP_Tag = "1" _
                OrElse KODOP_Tag = "2" _
                OrElse KODOP_Tag = "3" _
                OrElse KODOP_Tag = "4" _
                OrElse KODOP_Tag = "9" Then

                FrmTunerVIDOP1.Tag = "KODOP_FOR_KONTRAKT"
            ElseIf KODOP_Tag = "5" _
                OrElse KODOP_Tag = "6" Then

                FrmTunerVIDOP1.Tag = "KODOP_FOR_KREDIT"
            End If
            FrmTunerVIDOP1.ShowDialog()
            ' After the dialog closes, the operation codes are reloaded for the same character,
            ' because the dialog may have changed them. A zero return leaves the list unselected.
            cmbKODOP.Items.Clear()

            DS_KODOP.Clear()
            DelVar = VK.Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, cmbPS.Text.Substring(19, 1))
            If DelVar = 0 Then
                cmbKODOP.SelectedIndex = -1
            End If
        End If
    End Sub

    Private Sub btnAddSchet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSchet.Click
        If cmbBanks.Text.Trim.Length > 0 Then
            ' Setting SCHET_ID to 0 first lets the code tell afterwards whether the dialog added
            ' an account, since a new one leaves a positive ID in gLastAddedID.
            gLastAddedID.SCHET_ID = 0
            gLastAddedID.BANK_ID = CInt(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("BANK_ID"))
            Dim FrmSchetaD1 As New FrmSchetaD
            ' These settings go on FrmSchetaD members accessed through the class, not on the
            ' FrmSchetaD1 instance that is then shown.
            FrmSchetaD.Priz_ADD = True
            FrmSchetaD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
            FrmSchetaD.Priz_ADD_from_Forms = 1
            FrmSchetaD1.ShowDialog()
            If gLastAddedID.SCHET_ID > 0 Then
                Call FillSchets_For_Bank()
                Dim Ind1 As Int32
                For Ind1 = 0 To DS_SCHET.Tables(0).Rows.Count - 1
                    If DS_SCHET.Tables(0).Rows(Ind1)("SCHET_ID") = gLastAddedID.SCHET_ID Then
                        ' The account list has one extra leading item before the dataset rows, so
                        ' row n is item n+1. For example, the new account in row 2 is selected as
                        ' index 3.
                        cmbNumSchet.SelectedIndex = Ind1 + 1
                        Exit For
                    End If
                Next
            End If
        Else
            ' Without a bank, no account can be added. The user is warned and focus returns to the
            ' bank list.
            Beep()
            MsgBox("Не выбран Уполномоченный Банк.", MsgBoxStyle.Exclamation, Me.Text)
            cmbBanks.Focus()
            Exit Sub
        End If

    End Sub

    Private Sub btnTuner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTuner.Click
        Dim FrmTunerOplataD1 As New FrmTunerOplataD
        ' Opens the settings dialog modally. Nothing on this form is reloaded after it closes.
        FrmTunerOplataD1.ShowDialog()
    End Sub

End Class
End Namespace
