' A small dialog asks whether to act on a whole certificate of currency operations or on one
' operation in it, in delete or add mode as chosen by the shared qDel flag. Load resets shared
' add/delete flags on the two detail forms and sets captions to match the mode. The button
' handlers copy the current resident, certificate and operation IDs into shared fields of
' FrmSPR_VAL_OPRD or FrmSPR_VAL_OPRD_138I. They then either call Delete_SPR_VAL_OPR or open the
' matching detail form modally, and close this dialog afterwards.
Namespace VELVATIX
Partial Public Class FrmSPR_VAL_OPR_Q
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region


    Private Sub FrmSPR_VAL_OPR_Q_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clears flags left over from an earlier run so a detail form opened later does not see a
        ' stale add or delete request. Only FrmSPR_VAL_OPRD has delete flags reset here.
        FrmSPR_VAL_OPRD.Priz_ADD_Spr = False
        FrmSPR_VAL_OPRD.Priz_ADD_Opr = False

        FrmSPR_VAL_OPRD_138I.Priz_ADD_Spr = False
        FrmSPR_VAL_OPRD_138I.Priz_ADD_Opr = False


        FrmSPR_VAL_OPRD.Priz_DEL_Spr = False
        FrmSPR_VAL_OPRD.Priz_DEL_Opr = False

        If qDel Then
            lbQuestion.Text = "Вы хотите" + Chr(13) + Chr(10) + _
                              "удалить Справку о валютных операциях или" + Chr(13) + Chr(10) + _
                              "текущую валютную операцию" + Chr(13) + Chr(10) + _
                              "?"
            gb138I.Visible = False
            cmdSPR.Text = "Удалить Cправку о ВО"
            cmdVAL_OPR.Text = "Удалить валютную операцию"
        Else
            lbQuestion.Text = "Вы хотите" + Chr(13) + Chr(10) + _
                              "добавить новую Справку о валютных операциях или" + Chr(13) + Chr(10) + _
                              "валютную операцию в текущую Справку о ВО" + Chr(13) + Chr(10) + _
                              "?"
            gb138I.Visible = True
            ' Adding an operation needs an existing certificate, so with no rows in the list
            ' form's first table that button is disabled.
            If (FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows.Count <= 0) Then
                cmdVAL_OPR.Enabled = False
            End If
            cmdSPR.Text = "Добавить новую Справку о ВО"
            cmdVAL_OPR.Text = "Добавить ВО в текущую Справку о ВО"
            ' Both values are compared as strings, so this relies on FormatDateForEqual producing
            ' text that orders like the dates. From the fixed cutoff onward 138I is preselected,
            ' before it 117I.
            Dim s_indate As String = FormatDateForEqual("01.10.2012".Trim())
            Dim indate As String = FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy"))
            If (s_indate <= indate) Then
                RadioBtn_138I.Checked = True
            Else
                RadioBtn_117I.Checked = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Shared, so it survives between dialog instances. Callers set it before showing the dialog,
    ''' and Load and both buttons read it.
    ''' </summary>
    Public Shared qDel As Boolean = False

    Private Sub cmdSPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSPR.Click
        If qDel Then
            ' Index 0 is treated as no certificate chosen. The dialog warns and closes without
            ' deleting anything.
            If FrmSPR_VAL_OPR.FCombobox.SelectedIndex = 0 Then
                MsgBox("Выберите Справку, которую Вы хотите удалить", MsgBoxStyle.Exclamation, "Удаление Справки о валютных операциях")
                Me.Close()
                Exit Sub
            End If
            FrmSPR_VAL_OPRD.Priz_DEL_Spr = True
            FrmSPR_VAL_OPRD.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
            FrmSPR_VAL_OPRD.SPR_ID_Saved = GetCurSPR_VAL_OPR_ID_From_Cmb()
            ' The operation ID is zeroed so Delete_SPR_VAL_OPR is called with Priz_DEL_Spr set and
            ' only the certificate ID filled.
            FrmSPR_VAL_OPRD.VO_ID_Saved = 0
            FrmSPR_VAL_OPRD.Delete_SPR_VAL_OPR()
            Me.Close()
        Else
            ' For a new certificate both add flags are set and both IDs are zero, since nothing
            ' exists yet. ShowDialog blocks until the detail form closes, and only then does this
            ' dialog close.
            If RadioBtn_138I.Checked Then
                Dim CurrForm As New FrmSPR_VAL_OPRD_138I
                FrmSPR_VAL_OPRD_138I.Priz_ADD_Spr = True
                FrmSPR_VAL_OPRD_138I.Priz_ADD_Opr = True
                FrmSPR_VAL_OPRD_138I.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                FrmSPR_VAL_OPRD_138I.SPR_ID_Saved = 0
                FrmSPR_VAL_OPRD_138I.VO_ID_Saved = 0
                CurrForm.Owner = Nothing
                CurrForm.ShowDialog()
                Me.Close()
            Else
                Dim CurrForm As New FrmSPR_VAL_OPRD
                FrmSPR_VAL_OPRD.Priz_ADD_Spr = True
                FrmSPR_VAL_OPRD.Priz_ADD_Opr = True
                FrmSPR_VAL_OPRD.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                FrmSPR_VAL_OPRD.SPR_ID_Saved = 0
                FrmSPR_VAL_OPRD.VO_ID_Saved = 0
                CurrForm.Owner = Nothing
                CurrForm.ShowDialog()
                Me.Close()
            End If
        End If
    End Sub

    Private Sub cmdVAL_OPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVAL_OPR.Click
        If qDel Then
            ' Deleting an operation passes the resident and current operation IDs. Unlike the
            ' certificate path, there is no check of the combo selection.
            FrmSPR_VAL_OPRD.Priz_DEL_Opr = True
            FrmSPR_VAL_OPRD.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
            FrmSPR_VAL_OPRD.VO_ID_Saved = GetCurSPR_VAL_OPR_VO_ID()
            FrmSPR_VAL_OPRD.Delete_SPR_VAL_OPR()
            Me.Close()
        Else
            If (FrmSPR_VAL_OPR.FCombobox.SelectedIndex = 0) Then
                MsgBox("Выберите Справку, в которую Вы хотите добавить валютную операцию", MsgBoxStyle.Exclamation, "Добавление валютной операции")
                Me.Close()
                Exit Sub
            End If
            ' The selected certificate's flag picks the detail form: "1" opens the 138I form, "0"
            ' the other form. An empty or any other value only shows a programmer message and
            ' leaves this dialog open.
            Dim Priz_138 As String = GetCurSPR_VAL_OPR_PRIZ_138_From_Cmb()
            If Priz_138 = "1" Then
                Dim CurrForm As New FrmSPR_VAL_OPRD_138I
                ' Priz_ADD_Spr false, together with the selected certificate's ID, adds the
                ' operation to that existing certificate.
                FrmSPR_VAL_OPRD_138I.Priz_ADD_Spr = False
                FrmSPR_VAL_OPRD_138I.Priz_ADD_Opr = True
                FrmSPR_VAL_OPRD_138I.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                FrmSPR_VAL_OPRD_138I.SPR_ID_Saved = GetCurSPR_VAL_OPR_ID_From_Cmb()
                FrmSPR_VAL_OPRD_138I.VO_ID_Saved = 0
                CurrForm.Owner = Nothing
                CurrForm.ShowDialog()
                Me.Close()
            ElseIf Priz_138 = "0" Then
                Dim CurrForm As New FrmSPR_VAL_OPRD
                FrmSPR_VAL_OPRD.Priz_ADD_Spr = False
                FrmSPR_VAL_OPRD.Priz_ADD_Opr = True
                FrmSPR_VAL_OPRD.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                FrmSPR_VAL_OPRD.SPR_ID_Saved = GetCurSPR_VAL_OPR_ID_From_Cmb()
                FrmSPR_VAL_OPRD.VO_ID_Saved = 0
                CurrForm.Owner = Nothing
                CurrForm.ShowDialog()
                Me.Close()
            ElseIf Priz_138 = "" Then
                MsgError("Не определён признак оформления СВО по 138-И", "Сообщение для программиста")
            Else
                MsgError("Неверный признак оформления СВО по 138-И", "Сообщение для программиста")
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes without acting. The shared flags stay as Load left them.
        Me.Close()
    End Sub
End Class
End Namespace
