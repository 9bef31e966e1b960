' A dialog that asks whether to act on a whole certificate of confirming documents or on one
' document within it, in add or delete mode chosen by the shared qDel flag. On load it clears the
' four shared action flags on FrmSPR_CONFIRMD and sets the captions. Each button then sets the
' matching flags and saved IDs, read through REFRESH. A delete calls
' FrmSPR_CONFIRMD.Delete_SPR_CONFIRM directly, while an add opens FrmSPR_CONFIRMD modally, and
' every path then closes this dialog.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Namespace LANMERIA
Public Class FrmSPR_CONFIRM_Q
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared, so a caller must set it before showing the form; nothing here resets it, so the
    ''' value carries over to later instances.
    ''' </summary>
    Public Shared qDel As Boolean = False
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
        InitializeComponent()
		'Add any initialization after the InitializeComponent() call
    End Sub


#End Region

#Region "Процедуры обработки событий формы 'Справка о подтверждающих документах'"
    Private Sub FrmSPR_CONFIRM_Q_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clearing all flags first keeps an action from an earlier dialog from carrying over; only
        ' the button handlers set them back to True.
        FrmSPR_CONFIRMD.Priz_ADD_Spr = False
        FrmSPR_CONFIRMD.Priz_ADD_Opr = False
        FrmSPR_CONFIRMD.Priz_DEL_Spr = False
        FrmSPR_CONFIRMD.Priz_DEL_Opr = False

        If qDel Then
            lbQuestion.Text = "Вы хотите удалить справку о подтверждающих документах или текущий подтверждающий документ ?"
            cmdSPR.Text = "Удалить справку"
            cmdDOC.Text = "Удалить подтверждающий документ"
        Else
            lbQuestion.Text = "Вы хотите добавить новую справку о подтверждающих документах или подтверждающий документ в текущую справку ?"
            ' With no rows in the first table of DS_SPR there is no current certificate to add a
            ' document to, so the document button is disabled.
            If FrmSPR_CONFIRM.DS_SPR.Tables(0).Rows.Count <= 0 Then
                cmdDOC.Enabled = False
            End If
            cmdSPR.Text = "Добавить справку"
            cmdDOC.Text = "Добавить подтверждающий документ"
        End If

    End Sub
    Private Sub cmdSPR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSPR.Click
        If qDel = True Then
            ' Index 0 of the combobox is treated as no certificate chosen; the user is warned and
            ' the dialog closes with no action taken.
            If FrmSPR_CONFIRM.FCombobox.SelectedIndex = 0 Then
                MsgBox("Выберите Справку, которую Вы хотите удалить", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Удаление Справки о подтверждающих документах")
                Me.Close()
            Else
                FrmSPR_CONFIRMD.Priz_DEL_Spr = True
                ' The saved IDs are set before Delete_SPR_CONFIRM runs; the PS and certificate IDs
                ' come from the combobox selection.
                FrmSPR_CONFIRMD.RESIDENT_ID_Saved = REFRESH.GetCurRESIDENT_ID()
                FrmSPR_CONFIRMD.PS_ID_Saved = REFRESH.GetCurPS_ID_From_Cmb()
                FrmSPR_CONFIRMD.SPR_ID_Saved = REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb()
                FrmSPR_CONFIRMD.Delete_SPR_CONFIRM()
                Me.Close()
            End If
        Else
            ' A new certificate sets both add flags and leaves SPR_ID_Saved unset.
            Dim FSPR As New FrmSPR_CONFIRMD
            FrmSPR_CONFIRMD.Priz_ADD_Spr = True
            FrmSPR_CONFIRMD.Priz_ADD_Opr = True
            FrmSPR_CONFIRMD.RESIDENT_ID_Saved = REFRESH.GetCurRESIDENT_ID()
            FrmSPR_CONFIRMD.PS_ID_Saved = REFRESH.GetCurPS_ID_From_Cmb()
            FSPR.ShowDialog()
            FSPR.Dispose()
            Me.Close()
        End If
    End Sub
    Private Sub cmdDOC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDOC.Click
        If qDel = True Then
            FrmSPR_CONFIRMD.Priz_DEL_Opr = True
            FrmSPR_CONFIRMD.RESIDENT_ID_Saved = REFRESH.GetCurRESIDENT_ID()
            ' Deleting a single document takes its IDs and NPP from the current document rather
            ' than from the combobox.
            FrmSPR_CONFIRMD.PS_ID_Saved = REFRESH.GetCurSPR_CONFIRM_PS_ID()
            FrmSPR_CONFIRMD.SPR_ID_Saved = REFRESH.GetCurSPR_CONFIRM_ID()
            FrmSPR_CONFIRMD.NPP_Saved = REFRESH.GetCurSPR_CONFIRM_NPP()
            FrmSPR_CONFIRMD.Delete_SPR_CONFIRM()
            Me.Close()
        Else
            If FrmSPR_CONFIRM.FCombobox.SelectedIndex = 0 Then
                MsgBox("Выберите Справку, в которую Вы хотите добавить подтверждающий документ", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Добавление подтверждающего документа")
                Me.Close()
            Else
                Dim FSPR As New FrmSPR_CONFIRMD
                ' Adding a document only, to the certificate chosen in the combobox.
                FrmSPR_CONFIRMD.Priz_ADD_Spr = False
                FrmSPR_CONFIRMD.Priz_ADD_Opr = True
                FrmSPR_CONFIRMD.RESIDENT_ID_Saved = REFRESH.GetCurRESIDENT_ID()
                FrmSPR_CONFIRMD.PS_ID_Saved = REFRESH.GetCurPS_ID_From_Cmb()
                FrmSPR_CONFIRMD.SPR_ID_Saved = REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb()
                FSPR.ShowDialog()
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here.
                FSPR.Dispose()
                Me.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Cancel sets no flag, so all four stay False as set on load.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
#End Region

End Class
End Namespace
