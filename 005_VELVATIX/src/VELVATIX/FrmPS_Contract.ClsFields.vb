' Resets every input on the contract form to a blank state, but only when the Priz_Clear_Fields
' flag is set; otherwise the call changes nothing. Alongside the visible fields, it zeroes the
' stored ids of the saved contract and disables the buttons that act on it.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmPS_Contract
    Inherits System.Windows.Forms.Form

#Region "Отчистить Поля"
    Private Function ClsFields()
        If Priz_Clear_Fields = True Then
            tbD_PS.Text = ""
            ' The contract-code list goes back to its first item, unlike the other lists, which
            ' are left with no selection. This throws if the list has no items.
            cmbKodContract.SelectedIndex = 0L
            cmbBanks.SelectedIndex = -1L
            ChbPriz_Project.Checked = False

            tbN_PS.Text = ""
            cmbListInPartner.SelectedIndex = -1L
            tbCountry.Text = ""
            tbKod.Text = ""
            ' Both buttons are disabled at the same time as the saved ids are zeroed, so the form
            ' no longer points at a stored contract.
            btnAddDOG_NPP.Enabled = False
            btnEditDogovor.Enabled = False
            DOG_ID_Saved = 0
            DOG_NPP_Saved = 0

            'Контракт
            tbNameP.Text = ""

            tbN_KONTR.Text = ""
            tbD_KONTR.Text = ""

            tbN_DOPSOGL.Text = ""
            tbD_DOPSOGL.Text = ""

            ' Clearing Text first and then setting SelectedIndex to -1 removes both typed text and
            ' any chosen item.
            cmbKVALK.Text = ""
            cmbKVALK.SelectedIndex = -1L
            tbNameValw.Text = ""
            tbSUMK.Text = ""
            tbD_END.Text = ""
            tbR3_G7.Text = ""
            tbF1_R3_G8.Checked = False
            chkF1_R3_G9.Checked = False
            chkF1_R3_G10.Checked = False
            tbN_PS_OLD.Text = ""
            tbN_PS_DR.Text = ""


            tbD_PRED.Text = ""
            tbD_PRED_PEREOF.Text = ""

            tbPRIM.Text = ""

            tbN_PS_MOD.Text = ""
            tbD_PS_MOD.Text = ""
            tbD_CLOSE.Text = ""

            cmbO_CLOSE.Text = ""

            cmbFIOUpolnomB.Text = ""
            tbDOLUpolnomB.Text = ""
            tbDatePodpisiB.Text = ""

            cmbFIOUpolnomR1.Text = ""
            tbDOLUpolnomR1.Text = ""
            tbDatePodpisiR1.Text = ""

            cmbFIOUpolnomR2.Text = ""
            tbDOLUpolnomR2.Text = ""
            tbDatePodpisiR2.Text = ""

            cmbVID_USLUG.Text = ""
            tbF1_R61_USL.Text = ""
            cmbF1_R62_SROK.Text = ""
            tbF1_R63_D_LIST2.Text = ""


        End If
    End Function


#End Region

End Class
End Namespace
