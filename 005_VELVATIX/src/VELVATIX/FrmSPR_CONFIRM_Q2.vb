' Shows a question offering four actions and passes the chosen one to routines on other forms.
' Load clears the add and delete flags on FrmSPR_CONFIRMD. Each delete button sets one flag and
' fills the saved ID fields before calling Delete_SPR_CONFIRM, so those fields must be set before
' that call. The two remove buttons pass the current IDs straight to FrmPD. Every button closes
' the dialog afterwards.
Namespace VELVATIX
Public Class FrmSPR_CONFIRM_Q2

  ''' <summary>
  ''' Clearing all four flags on each load keeps a flag set during an earlier opening from carrying
  ''' into this one.
  ''' </summary>
  Private Sub FrmSPR_CONFIRM_Q2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    FrmSPR_CONFIRMD.Priz_ADD_Spr = False
    FrmSPR_CONFIRMD.Priz_ADD_Opr = False

    FrmSPR_CONFIRMD.Priz_DEL_Spr = False
    FrmSPR_CONFIRMD.Priz_DEL_Opr = False

    lbQuestion.Text = "Вы хотите" + Chr(13) + Chr(10) + _
                      "удалить Справку о ПД," + Chr(13) + Chr(10) + _
                      "удалить текущий подтверждающий документ," + Chr(13) + Chr(10) + _
                      "исключить все подтверждающие документы из Справки о ПД или" + Chr(13) + Chr(10) + _
                      "исключить текущий подтверждающий документ из Справки о ПД" + Chr(13) + Chr(10) + _
                       "?"

  End Sub

  Private Sub cmdSPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSPR.Click

    ' Index 0 counts as no selection, so the user is warned and the dialog closes without deleting
    ' anything.
    If FrmSPR_CONFIRM.FCombobox.SelectedIndex = 0 Then
      MsgBox("Выберите Справку, которую Вы хотите удалить", 48, "Удаление Справки о ПД")
      Me.Close()
      Exit Sub
    End If

    FrmSPR_CONFIRMD.Priz_DEL_Spr = True

    FrmSPR_CONFIRMD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
    ' The PD ID is zeroed because this path identifies the record by its PS and SPR IDs from the
    ' combo box; cmdDOC_Click does the reverse.
    FrmSPR_CONFIRMD.PD_ID_Saved = 0
    FrmSPR_CONFIRMD.PS_ID_Saved = VELVATIX.REFRESH.GetCurPS_ID_From_Cmb()
    FrmSPR_CONFIRMD.SPR_ID_Saved = VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb()

    FrmSPR_CONFIRMD.Delete_SPR_CONFIRM()

    Me.Close()

  End Sub

  Private Sub cmdDOC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDOC.Click

    FrmSPR_CONFIRMD.Priz_DEL_Opr = True

    FrmSPR_CONFIRMD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
    FrmSPR_CONFIRMD.PD_ID_Saved = VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID()
    FrmSPR_CONFIRMD.PS_ID_Saved = 0
    FrmSPR_CONFIRMD.SPR_ID_Saved = 0

    FrmSPR_CONFIRMD.Delete_SPR_CONFIRM()

    Me.Close()

  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.Close()
  End Sub

  Private Sub cmdRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveAll.Click

    ' This is the same no-selection guard as in cmdSPR_Click.
    If FrmSPR_CONFIRM.FCombobox.SelectedIndex = 0 Then
      MsgBox("Выберите Справку, из которой Вы хотите исключить все ПД", 48, "Исключение всех ПД из Справки о ПД")
      Me.Close()
      Exit Sub
    End If

    FrmPD.PDRemoveALLFromSPR(VELVATIX.REFRESH.GetCurRESIDENT_ID(), VELVATIX.REFRESH.GetCurPS_ID_From_Cmb(), VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb())
    Me.Close()

  End Sub

  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    ' This runs with no combo box check and uses only the resident ID and the current PD ID.
    FrmPD.PDRemoveFromSPR(VELVATIX.REFRESH.GetCurRESIDENT_ID(), VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID())
    Me.Close()

  End Sub

End Class
End Namespace
