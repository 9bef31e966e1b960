' Asks whether to work on a whole RUB receipt certificate or on one receipt entry in it, in either
' add or delete mode depending on the shared qDel flag. On load it clears FrmSPR_RUBD's four
' shared action flags and labels the two buttons for the mode. The chosen button sets those flags
' and the saved resident, certificate and entry IDs on FrmSPR_RUBD. It then either calls
' Delete_SPR_RUB or opens FrmSPR_RUBD modally, and closes itself.
Option Strict Off
Option Explicit On
Namespace VELVATIX
Public Class FrmSPR_RUB_Q
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' True selects delete mode and False selects add mode; being shared, the caller sets it before
    ''' showing, and nothing here resets it.
    ''' </summary>
    Public Shared qDel As Boolean = False
    Private Sub FrmSPR_RUBQ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clearing all flags first keeps an earlier choice from carrying over when this dialog is
        ' cancelled.
        FrmSPR_RUBD.Priz_ADD_Spr = False
        FrmSPR_RUBD.Priz_ADD_Opr = False
        FrmSPR_RUBD.Priz_DEL_Spr = False
        FrmSPR_RUBD.Priz_DEL_Opr = False
        Me.Text = "Справка о поступлении валюты РФ"
        If qDel = True Then
            lbQuestion.Text = "Вы хотите удалить справку о поступлении валюты РФ или поступление валюты РФ ?"
            cmdSPR.Text = "Удалить справку"
            cmdOPR.Text = "Удалить поступление валюты РФ"
        Else
            lbQuestion.Text = "Вы хотите добавить новую справку о поступлении валюты РФ или поступление валюты РФ в текущую справку ?"
            ' Adding an entry needs an existing certificate, so with no rows in FrmSPR_RUB's first
            ' table only the new-certificate option stays enabled.
            If FrmSPR_RUB.DS_RUB.Tables(0).Rows.Count <= 0 Then cmdOPR.Enabled = False
            cmdSPR.Text = "Добавить справку"
            cmdOPR.Text = "Добавить поступление валюты РФ"
        End If
    End Sub
    Private Sub cmdSPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSPR.Click
        If qDel = True Then
            ' Index 0 is treated as no certificate chosen, so the dialog warns and closes without
            ' deleting.
            If FrmSPR_RUB.FCombobox.SelectedIndex = 0 Then
                MsgBox("Выберите Справку, которую Вы хотите удалить", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Удаление Справки о поступлении валюты РФ")
                Me.Close()
            Else
                FrmSPR_RUBD.Priz_DEL_Spr = True
                FrmSPR_RUBD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
                ' Certificate ID comes from the combobox and NPP is 0, marking the whole
                ' certificate rather than one entry.
                FrmSPR_RUBD.SPR_ID_Saved = VELVATIX.REFRESH.GetCurSPR_RUB_ID_From_Cmb()
                FrmSPR_RUBD.NPP_Saved = 0
                FrmSPR_RUBD.Delete_SPR_RUB()
                Me.Close()
            End If
        Else
            Dim nF As New FrmSPR_RUBD()
            ' A new certificate sets both add flags and SPR_ID 0, as no certificate ID exists yet.
            FrmSPR_RUBD.Priz_ADD_Spr = True
            FrmSPR_RUBD.Priz_ADD_Opr = True
            FrmSPR_RUBD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
            FrmSPR_RUBD.SPR_ID_Saved = 0
            FrmSPR_RUBD.NPP_Saved = 0
            nF.Owner = Nothing
            nF.ShowDialog()
            nF.Dispose()
            Me.Close()
        End If
    End Sub
    Private Sub cmdOPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOPR.Click
        If qDel = True Then
            FrmSPR_RUBD.Priz_DEL_Opr = True
            FrmSPR_RUBD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
            ' Deleting one entry takes the ID and NPP of the current row instead of the combobox.
            FrmSPR_RUBD.SPR_ID_Saved = VELVATIX.REFRESH.GetCurSPR_RUB_ID()
            FrmSPR_RUBD.NPP_Saved = VELVATIX.REFRESH.GetCurSPR_RUB_NPP()
            FrmSPR_RUBD.Delete_SPR_RUB()
            Me.Close()
        Else
            If FrmSPR_RUB.FCombobox.SelectedIndex = 0 Then
                MsgBox("Выберите Справку, в которую Вы хотите добавить поступление валюты РФ", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Добавление поступления валюты РФ")
                Me.Close()
            Else
                Dim nF As New FrmSPR_RUBD()
                ' Only the entry flag is set here, adding to the certificate picked in the
                ' combobox.
                FrmSPR_RUBD.Priz_ADD_Spr = False
                FrmSPR_RUBD.Priz_ADD_Opr = True
                FrmSPR_RUBD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
                FrmSPR_RUBD.SPR_ID_Saved = VELVATIX.REFRESH.GetCurSPR_RUB_ID_From_Cmb()
                FrmSPR_RUBD.NPP_Saved = 0
                nF.Owner = Nothing
                nF.ShowDialog()
                nF.Dispose()
                Me.Close()
            End If
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
End Namespace
