' Lets the user choose, per data-entry form, whether that form clears its fields, using the
' Priz_Clear_Fields flag the forms expose. On load, each checkbox is filled from one form's flag.
' The save button copies the checkboxes back to the forms and closes the dialog. The other button
' closes without writing anything, so the forms' flags stay as they were.
Imports CrystalDecisions.CrystalReports.Engine
Namespace VELVATIX
Public Class FrmClear_Tuning

    '*****************************************************************************************************************************

    Private Sub FrmClear_Tuning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        'переоценка общих переменных 
        ChckBoxBanks.Checked = FrmBankD.Priz_Clear_Fields
        ' Only the base forms are read here. The _138I variants and FrmPDD are not consulted, so
        ' the dialog always shows the base form's value for each checkbox.
        ChckBoxUpolnomr.Checked = FrmUpolnomRD.Priz_Clear_Fields
        ChckBoxSchet.Checked = FrmSchetaD.Priz_Clear_Fields
        ChckBoxIn_Part.Checked = FrmIn_PartnerD.Priz_Clear_Fields
        ChckBoxPS_KONTR.Checked = FrmPS_Contract.Priz_Clear_Fields
        ChckBoxPS_KRED.Checked = FrmPS_Credit.Priz_Clear_Fields
        ChckBoxOplata.Checked = FrmOplataD.Priz_Clear_Fields

        ChckBoxSPR_VO.Checked = FrmSPR_VAL_OPRD.Priz_Clear_Fields
        ChckBoxSPR_PD.Checked = FrmSPR_CONFIRMD.Priz_Clear_Fields
        ChckBoxSPR_RUB.Checked = FrmSPR_RUBD.Priz_Clear_Fields
        ChckBoxOBESPECH.Checked = FrmOBESPECHD.Priz_Clear_Fields
        ChckBoxKredit.Checked = FrmKREDITD.Priz_Clear_Fields
        ChckBoxISPOLNENIE.Checked = FrmISPOLNEND.Priz_Clear_Fields
        ChckBoxDOGOVOR_KONTR.Checked = FrmDOGOVOR_Contract.Priz_Clear_Fields
        ChckBoxDOGOVOR_KRED.Checked = FrmDOGOVOR_Credit.Priz_Clear_Fields


    End Sub

    '****************************************************************************************************************************
    Private Sub BtnSaveAndExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSaveAndExit.Click

        ' Flags are written back only here, so checkbox changes take effect when this button is
        ' pressed.
        FrmBankD.Priz_Clear_Fields = ChckBoxBanks.Checked
        FrmUpolnomRD.Priz_Clear_Fields = ChckBoxUpolnomr.Checked
        FrmSchetaD.Priz_Clear_Fields = ChckBoxSchet.Checked
        FrmIn_PartnerD.Priz_Clear_Fields = ChckBoxIn_Part.Checked
        FrmPS_Contract.Priz_Clear_Fields = ChckBoxPS_KONTR.Checked
        ' One checkbox feeds both a form and its _138I counterpart, so after saving the two hold
        ' the same flag even if they differed before.
        FrmPS_Contract_138I.Priz_Clear_Fields = ChckBoxPS_KONTR.Checked
        FrmPS_Credit.Priz_Clear_Fields = ChckBoxPS_KRED.Checked
        FrmPS_Credit_138I.Priz_Clear_Fields = ChckBoxPS_KRED.Checked
        FrmOplataD.Priz_Clear_Fields = ChckBoxOplata.Checked

        ' ChckBoxSPR_PD drives three forms: FrmPDD here, plus FrmSPR_CONFIRMD and its _138I
        ' variant below.
        FrmPDD.Priz_Clear_Fields = ChckBoxSPR_PD.Checked

        FrmSPR_VAL_OPRD.Priz_Clear_Fields = ChckBoxSPR_VO.Checked
        FrmSPR_VAL_OPRD_138I.Priz_Clear_Fields = ChckBoxSPR_VO.Checked

        FrmSPR_CONFIRMD.Priz_Clear_Fields = ChckBoxSPR_PD.Checked
        FrmSPR_CONFIRMD_138I.Priz_Clear_Fields = ChckBoxSPR_PD.Checked

        FrmSPR_RUBD.Priz_Clear_Fields = ChckBoxSPR_RUB.Checked
        FrmOBESPECHD.Priz_Clear_Fields = ChckBoxOBESPECH.Checked
        FrmKREDITD.Priz_Clear_Fields = ChckBoxKredit.Checked
        FrmISPOLNEND.Priz_Clear_Fields = ChckBoxISPOLNENIE.Checked
        FrmDOGOVOR_Contract.Priz_Clear_Fields = ChckBoxDOGOVOR_KONTR.Checked
        FrmDOGOVOR_Credit.Priz_Clear_Fields = ChckBoxDOGOVOR_KRED.Checked

        Me.Close()

    End Sub

    '*****************************************************************************************************************************
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Closes without copying the checkbox states back, so any changes made in this dialog are
        ' discarded.
        Me.Close()
    End Sub

End Class
End Namespace
