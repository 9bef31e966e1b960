' Event handlers and helpers for a form that picks operation codes, bank accounts, bank countries
' and payment directions, and that filters and formats typed dates. Several controls exclude each
' other: a PS number in cmbPS clears and locks the contract number and date fields, and the
' reverse also holds. A bank country code clears and locks the account controls. Each change to
' the account or country choice rebuilds the direction list through FillDIRECTION, and the chosen
' direction decides which dependent date fields are enabled. CHECK_D_END_PS asks the database for
' a PS end date through a stored procedure and reports the outcome as a Boolean.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmSPR_VAL_OPRD_138I
    Inherits System.Windows.Forms.Form

    Private Sub btnTuningKODOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTuningKODOP.Click
        Dim FrmTunerVIDOP As New FrmTunerVIDOP

        ' Runs only for a 22-character PS number. The character at index 19 picks the tuner's
        ' mode: for example a "5" gives "KODOP_FOR_KREDIT" and a "2" gives "KODOP_FOR_KONTRAKT".
        ' Any other digit leaves Tag unset.
        If cmbPS.Text.Length = 22 Then

            Select Case cmbPS.Text.Substring(19, 1)
                Case "1", "2", "3", "4", "9"
                    FrmTunerVIDOP.Tag = "KODOP_FOR_KONTRAKT"
                Case "5", "6"
                    FrmTunerVIDOP.Tag = "KODOP_FOR_KREDIT"
            End Select

            FrmTunerVIDOP.ShowDialog()

            ' After the tuner closes, the combo and its backing dataset are emptied together so
            ' that they are reloaded in the same order. When the reload call returns 0, the combo
            ' is left with no selection.
            cmbKODOP.Items.Clear()
            DS_KODOP.Clear()
            If Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, cmbPS.Text.Substring(19, 1), "01.10.2012") = 0 Then cmbKODOP.SelectedIndex = -1
        End If
    End Sub

    Private Sub btnAddSchet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSchet.Click
        Dim i As Integer
        If Not (cmbBanks.Text.Trim.Length > 0) Then
            Beep()
            MsgBox("Не выбран Уполномоченный Банк.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            cmbBanks.Focus()
            Exit Sub

        End If
        ' SCHET_ID is reset to 0 so that a positive value after the dialog can only come from the
        ' account the dialog just added.
        gLastAddedID.SCHET_ID = 0
        ' The bank row is read by the combo's index, which relies on cmbBanks items and DS_Banks
        ' rows sharing one order.
        gLastAddedID.BANK_ID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")

        Dim FrmF As New FrmSchetaD()
        FrmSchetaD.Priz_ADD = True
        FrmSchetaD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmSchetaD.Priz_ADD_from_Forms = 1
        FrmF.ShowDialog()

        ' The account list is refilled for the bank, and the new account is selected by finding
        ' its SCHET_ID. This also assumes DS_SCHET rows line up with cmbNumSchet items.
        If gLastAddedID.SCHET_ID > 0 Then
            FillSchets_For_Bank()
            For i = 0 To DS_SCHET.Tables(0).Rows.Count - 1
                If DS_SCHET.Tables(0).Rows(i).Item("SCHET_ID") = gLastAddedID.SCHET_ID Then
                    cmbNumSchet.SelectedIndex = i
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub btnFindSchet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindSchet.Click
        FindInCmb(cmbNumSchet, True)
    End Sub

    ''' <summary>
    ''' Finds the exact code among the combo items and reads NAMEOP from the DS_KODOP row at the
    ''' same index. It returns an empty string when the code is not in the list.
    ''' </summary>
    Private Function KodopName(ByVal pKOD As String) As String
        Dim i As Integer
        Dim RetVal As String = ""

        i = cmbKODOP.FindStringExact(pKOD)
        If i >= 0 Then
            RetVal = DS_KODOP.Tables(0).Rows(i).Item("NAMEOP").ToString.Trim
        End If

        Return RetVal
    End Function

    Private Sub btnSelectKODOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectKODOP.Click
        Dim FrmT As New FrmVidopOrVid_Uslug

        ' The search and result fields are cleared before the dialog opens, so a result left from
        ' an earlier use cannot be taken as a new selection.
        FrmT.sKODForFind = ""
        FrmVidopOrVid_Uslug.sKODSelected = ""
        FrmVidopOrVid_Uslug.sD_DOC = ""

        If cmbKODOP.Text.Trim.Length > 0 Then FrmT.sKODForFind = cmbKODOP.Text.Trim

        FrmVidopOrVid_Uslug.sD_DOC = "01.10.2012"

        FrmT.Tag = "List_KODOP"
        FrmT.ShowDialog()

        ' The code is applied only when the dialog returned a non-empty selection. Its name stays
        ' empty if the code is not among cmbKODOP's loaded items.
        If FrmVidopOrVid_Uslug.sKODSelected.Trim.Length > 0 Then
            cmbKODOP.Text = FrmVidopOrVid_Uslug.sKODSelected
            tbKODOP.Text = KodopName(FrmVidopOrVid_Uslug.sKODSelected)
        End If
    End Sub

    Private Sub cmbNameVALK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK.LostFocus

        ' When both currency codes are the same and not empty, no conversion is needed: the rate
        ' becomes 1 with eight decimals ("1.00000000" in a culture that uses a dot) and the amount
        ' is copied over.
        If cmbVALP.Text.Trim = cmbVALK.Text.Trim And cmbVALK.Text.Trim.Length > 0 Then
            tbKKURS.Text = CDec("1").ToString("N8")
            tbSUMK.Text = tbSUMP.Text
        End If

    End Sub

    'ВЫДЕЛЯЕМ КОРРЕКТИРУЮЩУЮ ОПЕРАЦИЮ ЦВЕТОМ
    Private Sub chkKOR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKOR.CheckedChanged
        If chkKOR.Checked Then
            lbKOR.ForeColor = Color.Blue
        Else

            lbKOR.ForeColor = Color.Black
        End If

        ' The correction-change date is usable only for a correcting operation. Unchecking the box
        ' also discards any date already typed.
        If chkKOR.Checked = False Then
            tbD_IZM_FOR_KOR.Text = ""
            tbD_IZM_FOR_KOR.Enabled = False
        Else
            tbD_IZM_FOR_KOR.Enabled = True
        End If
    End Sub

    Private Sub btnClearSchet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSchet.Click
        cmbNumSchet.SelectedIndex = -1
    End Sub

    Private Sub cmbKODS_IN_BANK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODS_IN_BANK.SelectedIndexChanged
        ' The code and name combos are kept on the same index. The mirror handler below sets the
        ' index back, but it already holds that value, so the exchange stops there.
        cmbNameCountry_IN_BANK.SelectedIndex = cmbKODS_IN_BANK.SelectedIndex
        ' An account and a bank country are mutually exclusive. With no country, the account
        ' controls are re-enabled only when Parent_Form is empty. Entering a country drops any
        ' chosen account and locks those controls.
        If cmbKODS_IN_BANK.Text.Trim.Length = 0 Then
            If Parent_Form.Trim.Length = 0 Then
                cmbNumSchet.Enabled = True
                btnAddSchet.Enabled = True
                btnFindSchet.Enabled = True
                btnClearSchet.Enabled = True
            End If
        Else

            cmbNumSchet.SelectedIndex = -1
            cmbNumSchet.Enabled = False
            btnAddSchet.Enabled = False
            btnFindSchet.Enabled = False
            btnClearSchet.Enabled = False
        End If
        ' The direction list depends on the account and country fields, so it is rebuilt after
        ' each change to them.
        FillDIRECTION()
    End Sub

    Private Sub cmbNameCountry_IN_BANK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNameCountry_IN_BANK.SelectedIndexChanged
        cmbKODS_IN_BANK.SelectedIndex = cmbNameCountry_IN_BANK.SelectedIndex
    End Sub

    Private Sub cmbKODS_IN_BANK_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODS_IN_BANK.KeyDown
        ' Enter acts like Tab and moves to the next tab-stop control. Setting Handled stops
        ' further processing of the key. The other KeyDown handlers in this form follow the same
        ' pattern.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub


    Private Sub cmbNameCountry_IN_BANK_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameCountry_IN_BANK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_SPR_DR_BANK_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_SPR_DR_BANK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_SPR_DR_BANK_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_SPR_DR_BANK.TextChanged
        ' Each date box filters its text on every change and is formatted when it loses focus.
        ' GotFocus clears any selection so that typing does not replace the whole date.
        FiltrInputDate(tbD_SPR_DR_BANK)
    End Sub

    Private Sub tbD_SPR_DR_BANK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_SPR_DR_BANK.GotFocus
        tbD_SPR_DR_BANK.SelectionLength = 0
    End Sub

    Private Sub tbD_SPR_DR_BANK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_SPR_DR_BANK.LostFocus
        FormatInputDate(tbD_SPR_DR_BANK)
    End Sub

    Private Sub tbD_IZM_FOR_KOR_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_IZM_FOR_KOR.TextChanged
        FiltrInputDate(tbD_IZM_FOR_KOR)
    End Sub

    Private Sub tbD_IZM_FOR_KOR_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_IZM_FOR_KOR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_IZM_FOR_KOR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_IZM_FOR_KOR.GotFocus
        tbD_IZM_FOR_KOR.SelectionLength = 0
    End Sub

    Private Sub tbD_IZM_FOR_KOR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_IZM_FOR_KOR.LostFocus
        FormatInputDate(tbD_IZM_FOR_KOR)
    End Sub


    Private Sub cmbNameVALP_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_DOG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_DOG.TextChanged
        FiltrInputDate(tbD_DOG)

        ' A contract number or date and a PS number are mutually exclusive. Any text in either
        ' contract field clears and locks cmbPS, and the PS combo is unlocked only when both are
        ' empty.
        If tbN_DOG.Text.Trim.Length = 0 And tbD_DOG.Text.Trim.Length = 0 Then
            cmbPS.Enabled = True

        Else
            cmbPS.Text = ""
            cmbPS.Enabled = False
        End If
    End Sub

    Private Sub tbD_DOG_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_DOG.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_DOG_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_DOG.GotFocus
        tbD_DOG.SelectionLength = 0
    End Sub

    Private Sub tbD_DOG_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_DOG.LostFocus
        FormatInputDate(tbD_DOG)
    End Sub

    Private Sub tbD_OZHID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_OZHID.TextChanged
        FiltrInputDate(tbD_OZHID)
    End Sub

    Private Sub tbD_OZHID_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_OZHID.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_OZHID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_OZHID.GotFocus
        tbD_OZHID.SelectionLength = 0
    End Sub

    Private Sub tbD_OZHID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_OZHID.LostFocus
        FormatInputDate(tbD_OZHID)
    End Sub

    Private Sub cmbKODS_IN_BANK_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODS_IN_BANK.Validated
        ' The text length converts to a Boolean, so any non-empty code takes the lookup branch.
        If cmbKODS_IN_BANK.Text.Trim.Length Then

            ' A typed code must match a list item exactly. If none matches, focus returns to the
            ' field after the message and the country name is cleared.
            cmbKODS_IN_BANK.SelectedIndex = cmbKODS_IN_BANK.FindStringExact(cmbKODS_IN_BANK.Text.Trim)
            If cmbKODS_IN_BANK.SelectedIndex < 0 Then
                MsgError("Код страны отсутствует в справочнике.", "Сообщение")
                cmbKODS_IN_BANK.Focus()
                cmbNameCountry_IN_BANK.SelectedIndex = -1
            End If
        Else
            cmbNameCountry_IN_BANK.SelectedIndex = -1
        End If


        ' Applies the same account and country exclusion as the SelectedIndexChanged handler,
        ' because typed text can leave the field without changing the selected index.
        If cmbKODS_IN_BANK.Text.Trim.Length = 0 Then
            If Parent_Form.Trim.Length = 0 Then
                cmbNumSchet.Enabled = True
                btnAddSchet.Enabled = True
                btnFindSchet.Enabled = True
                btnClearSchet.Enabled = True
            End If
        Else

            cmbNumSchet.SelectedIndex = -1
            cmbNumSchet.Enabled = False
            btnAddSchet.Enabled = False
            btnFindSchet.Enabled = False
            btnClearSchet.Enabled = False
        End If
        FillDIRECTION()
    End Sub

    Private Sub tbN_DOG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbN_DOG.TextChanged
        If tbN_DOG.Text.Trim.Length = 0 And tbD_DOG.Text.Trim.Length = 0 Then
            cmbPS.Enabled = True

        Else
            cmbPS.Text = ""
            cmbPS.Enabled = False
        End If
    End Sub

    Private Sub tbPrim_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPrim.TextChanged

    End Sub

    Private Sub cmbPS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPS.TextChanged
        ' Choosing a PS clears and locks the contract number and date. Clearing the PS unlocks
        ' them.
        If cmbPS.Text.Trim.Length = 0 Then
            tbN_DOG.Enabled = True
            tbD_DOG.Enabled = True
        Else
            tbN_DOG.Text = ""
            tbD_DOG.Text = ""
            tbN_DOG.Enabled = False
            tbD_DOG.Enabled = False
        End If
    End Sub

    Private Sub cmbDIRECTION_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDIRECTION.SelectedIndexChanged

        SetEnabled_D_OZHID()

        ' Only directions whose text starts with "9" need the date of the other resident's bank
        ' certificate. Any other direction, or none, clears and disables that field.
        If Mid(cmbDIRECTION.Text.Trim, 1, 1) = "9" Then
            tbD_SPR_DR_BANK.Enabled = True
        Else
            tbD_SPR_DR_BANK.Text = ""
            tbD_SPR_DR_BANK.Enabled = False
        End If

    End Sub


    Private Sub SetEnabled_D_OZHID()
        ' The expected date is open only when a PS is set, the direction does not start with "1"
        ' (an empty direction also passes), and the operation code is one of the four listed. For
        ' example, a PS with direction "2 - ..." and code "21100" enables it, while direction "1 –
        ' ..." clears and disables it.
        If cmbPS.Text.Trim.Length > 0 And Mid(cmbDIRECTION.Text.Trim, 1, 1) <> "1" And (cmbKODOP.Text.Trim = "11100" Or cmbKODOP.Text.Trim = "21100" Or cmbKODOP.Text.Trim = "23100" Or cmbKODOP.Text.Trim = "23110") Then
            tbD_OZHID.Enabled = True
        Else
            tbD_OZHID.Text = ""
            tbD_OZHID.Enabled = False
        End If
    End Sub

    Private Sub FillDIRECTION()
        Dim sDIRECTION_OLD As String = ""

        ' Only the first character of the current direction is kept, so the choice can be restored
        ' by prefix after the list is rebuilt.
        sDIRECTION_OLD = Mid(cmbDIRECTION.Text.Trim, 1, 1)


        cmbDIRECTION.Items.Clear()

        cmbDIRECTION.Items.Add("1 – зачисление денежных средств на счет резидента")
        cmbDIRECTION.Items.Add("2 - списание денежных средств со счета резидента")


        ' Directions "9" and "0" are offered only when no account and no bank country is selected
        ' or typed.
        If Not (cmbNumSchet.SelectedIndex >= 0 Or cmbNumSchet.Text.Trim.Length > 0 Or cmbKODS_IN_BANK.SelectedIndex >= 0 Or cmbKODS_IN_BANK.Text.Trim.Length > 0) Then
            cmbDIRECTION.Items.Add("9 - осуществление валютной операции третьим лицом–резидентом, другим лицом–резидентом, резидентом, который не оформляет ПС, – при заполнении СВО резидентом, оформившим ПС")

            cmbDIRECTION.Items.Add("0 - перевод денежных средств при исполнении аккредитива в пользу получателя-нерезидента")
        End If
        cmbDIRECTION.SelectedIndex = -1

        ' FindString restores the old choice by its leading digit. If the old choice was "9" or
        ' "0" and those options are no longer listed, FindString gives -1 and the direction is
        ' left empty.
        If sDIRECTION_OLD.Trim.Length > 0 Then
            cmbDIRECTION.SelectedIndex = cmbDIRECTION.FindString(sDIRECTION_OLD)
        End If

    End Sub


    ''' <summary>
    ''' Runs U_CHECK_D_END for the saved resident, the given PS and the operation date, and reads
    ''' the first row it returns. D_END is overwritten only when that row has a non-null D_END. RC 0
    ''' gives True, RC 10 shows a "not found" message and gives False, and RC 100 gives False
    ''' silently. Any other RC, or an exception, falls through to the initial False.
    ''' </summary>
    Private Function CHECK_D_END_PS(ByRef D_END As Date, ByVal pPS_ID As Integer, ByVal pD_FOR_CHECK As String) As Boolean

        Dim DS As New DataSet

        Dim sSQL As String
        Dim RC As Integer
        CHECK_D_END_PS = False

        Try

            sSQL = "EXECUTE U_CHECK_D_END " & _
                " @RESIDENT_ID  = " & RESIDENT_ID_Saved.ToString & ", " & _
                " @PS_ID        = " & pPS_ID.ToString & ", " & _
                "@D_OPER       = " & FormatDateForSQL(pD_FOR_CHECK.Trim) & ", " & _
                " @D_END        = " & "NULL" & " , " & _
                " @RC           = 0"

            Dim adp As New SqlClient.SqlDataAdapter(sSQL, gConString)


            ' The code reads the first row without checking for one, so an empty result lands in
            ' the Catch block and the function returns False.
            adp.Fill(DS)
            If Not Convert.IsDBNull(DS.Tables(0).Rows(0).Item("D_END")) Then D_END = DS.Tables(0).Rows(0).Item("D_END")

            RC = DS.Tables(0).Rows(0).Item("RC")
            Select Case RC
                Case 10
                    MsgError("Паспорт сделки не найден в базе данных.", Me.Text)
                    Return False
                Case 100
                    Return False
                Case 0
                    Return True
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_CHECK_D_END: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally

            gConString.Close()

        End Try

    End Function

    Private Sub tbD_ACCEPT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_ACCEPT.TextChanged
        FiltrInputDate(tbD_ACCEPT)
    End Sub

    Private Sub tbD_ACCEPT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_ACCEPT.LostFocus
        FormatInputDate(tbD_ACCEPT)
    End Sub

    Private Sub tbD_ACCEPT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_ACCEPT.KeyDown
        ' Enter goes to the bank combo when it is enabled. Otherwise it goes to the ready-to-bank
        ' flag when tbD_PRED_BANK is empty, and to tbNPP when it is not.
        If e.KeyCode = Keys.Enter Then


            If cmbBanks.Enabled Then
                cmbBanks.Focus()
                Exit Sub
            End If

            If tbD_PRED_BANK.Text.Trim.Length = 0 Then
                ChbFlagReadyToBank.Focus()
            Else
                tbNPP.Focus()
            End If
        End If
    End Sub
End Class
End Namespace
