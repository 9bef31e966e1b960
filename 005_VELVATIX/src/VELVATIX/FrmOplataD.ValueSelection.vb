' Keeps the payment form's dependent controls consistent with the chosen deal passport, operation
' code and account. PS_Validation checks the passport text against its list, reloads operation
' codes when the passport changes, then sets the type selectors, rebuilds the currency list from
' the passport's DS_PS row and toggles the bank country and contract search controls. The
' operation code handler applies the same type selector rules, so either order of entry leads to
' the same state. The account handler fills the account fields from DS_SCHET and then calls
' FillDIRECTION, which rebuilds the direction list for the active radio mode and keeps the
' previously chosen digit. FillSchets_For_Bank reloads the account list for the selected bank.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Namespace VELVATIX
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form
#Region "Declarations"

    ' признаки резидентности на форме 
#End Region
#Region " Windows Form Designer generated code "

#End Region
#Region " Выбор значений для Контактного номера "
    ''' <summary>
    ''' A nonblank passport must exactly match a list item; FindStringExact ignores case. With no
    ''' match, an error is shown, the payment tab is brought forward and focus returns to the combo.
    ''' Blank text resets the dependent controls instead.
    ''' </summary>
    Private Sub PS_Validation()
        If cmbPS.Text.Trim.Length > 0 Then
            ' The index is saved before it is reassigned so that a change of passport can be
            ' detected below.
            Dim PrevPS As Integer = cmbPS.SelectedIndex
            cmbPS.SelectedIndex = cmbPS.FindStringExact(cmbPS.Text)
            If cmbPS.SelectedIndex < 0 Then
                MsgError("Паспорт сделки не найден.", "Сообщение")
                tabOPLATA_D.SelectedTab = tabOPLATA
                cmbPS.Focus()
            Else
                ' Leaving the same passport keeps the operation code list, and with it the type and term chosen for
                ' the code. A typed passport leaves SelectedIndex at -1, so it is reloaded.
                If cmbPS.SelectedIndex <> PrevPS Then FillCmbKODOP()

                ' The type combo is open only for these two codes, and only while a passport or
                ' contract kind is given. Otherwise its selection is cleared before it is
                ' disabled, so no stale value is kept.
                If cmbKODOP.Text.Trim = "35010" Or
                  cmbKODOP.Text.Trim = "35020" Then
                    If cmbPS.Text.Trim.Length > 0 Or tbVID_KONTR.Text.Trim.Length > 0 Then
                        cmbTYPE.Enabled = True
                    Else
                        cmbTYPE.SelectedIndex = -1
                        cmbTYPE.Enabled = False
                    End If
                Else
                    cmbTYPE.SelectedIndex = -1
                    cmbTYPE.Enabled = False
                End If

                ' cmbTYPE_99010 opens for code 99010 when either the passport is exactly 22
                ' characters with "5" or "6" at position 20, or the contract kind starts with "5"
                ' or "6". For example, a 21-character passport never qualifies. Unlike the
                ' operation code handler, this check also requires cmbKODOP to be enabled.
                If cmbKODOP.Enabled = True AndAlso cmbKODOP.Text.Trim = "99010" AndAlso (
                    (cmbPS.Text.Length = 22 AndAlso
                     (Mid(cmbPS.Text, 20, 1) = "5" OrElse
                      Mid(cmbPS.Text, 20, 1) = "6")) OrElse
                      (tbVID_KONTR.Text.Trim.Length > 0 AndAlso
                       (Mid(tbVID_KONTR.Text.Trim(), 1, 1) = "5" OrElse
                        Mid(tbVID_KONTR.Text.Trim(), 1, 1) = "6"))
                   ) Then
                    cmbTYPE_99010.Enabled = True
                Else
                    cmbTYPE_99010.SelectedIndex = -1
                    cmbTYPE_99010.Enabled = False
                End If

                ' ========================================================
                ' ===========  Заполнение списка валют ===================
                ' ========================================================
                Dim SVTxT As String
                ' The currency text is saved before both lists are cleared and reloaded for the
                ' passport's PS_ID, then re-selected by exact text. A currency not valid for that
                ' passport is blanked. The DS_PS row is taken at cmbPS.SelectedIndex, so the combo
                ' items must follow the row order of DS_PS.Tables(0).
                SVTxT = cmbVALK.Text.Trim()
                cmbVALK.Items.Clear()
                cmbNameVALK.Items.Clear()
                Dim ud As Integer = VK.DogovorVALKRead(RESIDENT_ID_Saved, DS_PS.Tables(0).Rows(cmbPS.SelectedIndex)("PS_ID"), 0, cmbVALK, cmbNameVALK)
                cmbVALK.SelectedIndex = cmbVALK.FindStringExact(SVTxT)
                If cmbVALK.SelectedIndex < 0 Then cmbVALK.Text = ""
                'End 03/11/2004
                'End 28/02/2004
                If RadioBtn_117I.Checked = True Then
                    ' Mid returns an empty string for shorter text, so a short passport simply
                    ' leaves the bank country controls disabled and cleared.
                    If ChkPRIZ_OUT.Checked = True AndAlso
                       (Mid(cmbPS.Text, 20, 1) = "5" OrElse
                        Mid(cmbPS.Text, 20, 1) = "6") Then
                        cmbKODS_IN_BANK.Enabled = True
                        cmbNameCountry_IN_BANK.Enabled = True
                    Else
                        cmbKODS_IN_BANK.SelectedIndex = -1 : cmbKODS_IN_BANK.Text = ""
                        cmbKODS_IN_BANK.Enabled = False
                        cmbNameCountry_IN_BANK.SelectedIndex = -1
                        cmbNameCountry_IN_BANK.Enabled = False
                    End If
                End If
                ' A null term gives an empty box instead of a DBNull conversion.
                If IsDBNull(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex)!F1_R62_SROK) Then
                    tbKONTR_SROK_PS.Text = ""
                Else
                    tbKONTR_SROK_PS.Text = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex)!F1_R62_SROK.ToString.Trim
                End If
                ' With a passport chosen, contract search and clear are locked. The blank branch
                ' below unlocks them again.
                btnFindDOGOVOR.Enabled = False
                BtnClrDogovor.Enabled = False
                LblLinkPSorDOGInfo.Visible = True
            End If
        Else
            FillCmbKODOP()
            cmbTYPE.SelectedIndex = -1
            cmbTYPE.Enabled = False
            cmbTYPE_99010.SelectedIndex = -1
            cmbTYPE_99010.Enabled = False
            If RadioBtn_117I.Checked = True Then
                cmbKODS_IN_BANK.SelectedIndex = -1
                cmbKODS_IN_BANK.Text = ""
                cmbKODS_IN_BANK.Enabled = False
                cmbNameCountry_IN_BANK.SelectedIndex = -1
                cmbNameCountry_IN_BANK.Enabled = False
            End If
            tbN_PS_OLD.Text = "" : tbKONTR_SROK_PS.Text = ""
            ' Text here is blank after trimming, so only truly empty text unlocks the buttons.
            ' Whitespace-only text leaves them as they were.
            If cmbPS.Text.Length = 0 Then
                btnFindDOGOVOR.Enabled = True
                BtnClrDogovor.Enabled = True
                LblLinkPSorDOGInfo.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clearing the account unlocks ChkPRIZ_OUT. Picking a listed account fills the currency and
    ''' type from the DS_SCHET row at the same index, then unchecks and locks ChkPRIZ_OUT. Typed
    ''' text that is not in the list changes neither. FillDIRECTION runs last because its extra
    ''' options depend on these values.
    ''' </summary>
    Private Sub cmbNumSchet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNumSchet.SelectedIndexChanged

        tbTypeSchet.Text = ""
        If cmbNumSchet.Text.Trim.Length = 0 Then
            tbKodValwSchet.Text = "" : ChkPRIZ_OUT.Enabled = True
        ElseIf cmbNumSchet.SelectedIndex >= 0 Then
            tbKodValwSchet.Text = DS_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex)!KODV
            ' tbTypeSchet stays blank for a null NAME_TYPE, since it was cleared above.
            If Not IsDBNull(DS_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex)!NAME_TYPE) Then
                tbTypeSchet.Text = DS_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex)!NAME_TYPE
            End If
            'patch 02/03/2004
            ChkPRIZ_OUT.Enabled = False
            ChkPRIZ_OUT.Checked = False
            'End patch 02/03/2004
        End If
        FillDIRECTION()
    End Sub

    Private Sub FillDIRECTION()
        Dim SVTxT As String = ""
        ' Only the first character is kept because each item starts with its code digit.
        ' FindString then matches by prefix after the rebuild, so "2" re-selects "2 - списание".
        SVTxT = Mid(cmbDIRECTION.Text.Trim, 1, 1)
        If RadioBtn_138I.Checked = True Then
            cmbDIRECTION.Items.Clear()
            cmbDIRECTION.Items.Add("1 – зачисление")
            cmbDIRECTION.Items.Add("2 - списание")
            ' In 138I mode, options 9 and 0 are offered only when ChkPRIZ_OUT is unchecked and no
            ' account or bank country is selected or typed.
            If ChkPRIZ_OUT.Checked = False And Not (cmbNumSchet.SelectedIndex >= 0 Or
                                                    cmbNumSchet.Text.Trim.Length > 0 Or
                                                    cmbKODS_IN_BANK.SelectedIndex >= 0 Or
                                                    cmbKODS_IN_BANK.Text.Trim.Length > 0
                                                    ) Then
                cmbDIRECTION.Items.Add("9 - осуществление валютной операции третьим лицом–резидентом, другим лицом–резидентом, резидентом, который не оформляет ПС, – при заполнении СВО резидентом, оформившим ПС")
                cmbDIRECTION.Items.Add("0 - перевод денежных средств при исполнении аккредитива в пользу получателя-нерезидента")
            End If
        End If
        ' In 117I mode only options 1 and 2 are offered. If neither mode is checked, the items are
        ' left as they are and only re-selected.
        If RadioBtn_117I.Checked = True Then
            cmbDIRECTION.Items.Clear()
            cmbDIRECTION.Items.Add("1 – зачисление")
            cmbDIRECTION.Items.Add("2 - списание")
        End If
        ' Selection is reset first, so a saved digit whose item is no longer listed, for example
        ' "9" after those options were dropped, leaves nothing selected.
        cmbDIRECTION.SelectedIndex = -1
        If SVTxT.Trim.Length > 0 Then
            cmbDIRECTION.SelectedIndex = cmbDIRECTION.FindString(SVTxT)

        End If
    End Sub

    Private Sub cmbKODOP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.SelectedIndexChanged
        ' NAMEOP is taken from the DS_KODOP row at the index found by exact text, so the combo
        ' items must follow the row order of DS_KODOP.Tables(0).
        Dim Ind As Integer = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim())
        If Ind >= 0 Then
            ToolTipKODOP.Active = False
            ToolTipKODOP.SetToolTip(cmbKODOP, DS_KODOP.Tables(0).Rows(Ind)("NAMEOP"))
            ToolTipKODOP.Active = True
        End If
        If cmbKODOP.Text.Trim = "35010" OrElse
           cmbKODOP.Text.Trim = "35020" Then
            If cmbPS.Text.Trim.Length > 0 OrElse
               tbVID_KONTR.Text.Trim.Length > 0 Then
                cmbTYPE.Enabled = True
            Else
                cmbTYPE.SelectedIndex = -1
                cmbTYPE.Enabled = False
            End If
        Else
            cmbTYPE.SelectedIndex = -1
            cmbTYPE.Enabled = False
        End If

        If cmbKODOP.Text.Trim = "99010" AndAlso (
           (cmbPS.Text.Length = 22 AndAlso
            (Mid(cmbPS.Text, 20, 1) = "5" OrElse
             Mid(cmbPS.Text, 20, 1) = "6")) OrElse
            (tbVID_KONTR.Text.Trim.Length > 0 AndAlso
             (Mid(tbVID_KONTR.Text.Trim(), 1, 1) = "5" OrElse
              Mid(tbVID_KONTR.Text.Trim(), 1, 1) = "6"))
            ) Then
            cmbTYPE_99010.Enabled = True
        Else
            cmbTYPE_99010.SelectedIndex = -1
            cmbTYPE_99010.Enabled = False
        End If

        ' Начало 28/02/2004

        If VK.IsOplataAdvance(cmbKODOP.Text.Trim) Then
            cmbKONTR_SROK.Enabled = True
        Else
            cmbKONTR_SROK.Text = ""
            cmbKONTR_SROK.Enabled = False
        End If
        'end 28/02/2004
        If cmbKODOP.Text.Trim.Length > 0 Then
            tbKODOP.Text = KodopName(cmbKODOP.Text.Trim)
        Else
            tbKODOP.Text = ""
        End If

        'новые строки 30/09/2004
        SetEnabled_D_OZHID()
        'Конец новых строк 30/09/2004
    End Sub
    'End 28/02/2004
    Private Sub FillSchets_For_Bank()
        ' The currency box, account list and DS_SCHET are emptied before reading, so a blank bank
        ' leaves no accounts. BANK_ID comes from the DS_Banks row at cmbBanks.SelectedIndex. When
        ' Read_Schet returns 0, no account is preselected.
        tbKodValwSchet.Text = ""
        cmbNumSchet.Items.Clear()
        DS_SCHET.Clear()
        If cmbBanks.Text.Trim.Length > 0 Then
            If VK.Read_Schet(cmbNumSchet, DS_SCHET, DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)!BANK_ID) = 0 Then
                cmbNumSchet.SelectedIndex = -1
            End If
        End If
    End Sub


#End Region

End Class
End Namespace
