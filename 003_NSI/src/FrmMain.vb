''' <summary>
''' Main MDI window of NSI: a menu that opens each reference list once as an MDI child, and the
''' toolbar and status panel the lists switch on and off through the Shared fields below. The
''' toolbar acts on the list named in [GLOBAL].strLastMDIForm (set by each list's Activated).
''' </summary>
Public Class FrmMain

    ''' <summary>
    ''' These hold placeholder buttons until FrmMain_Load replaces them with the real toolbar
    ''' buttons. Any change made through them before Load does not reach the visible toolbar.
    ''' </summary>
    Public Shared FToolBarAdd As New ToolBarButton
    Public Shared FToolBarEdit As New ToolBarButton
    Public Shared FToolBarDelete As New ToolBarButton
    Public Shared FToolBarFind As New ToolBarButton
    Public Shared FToolBarLoadKurs As New ToolBarButton
    Public Shared FToolBarLoadNSIFromDBF As New ToolBarButton
    ''' <summary>
    ''' The list forms write their "row / count" text through this shared panel.
    ''' </summary>
    Public Shared FStatusBarPanel As New StatusBarPanel

    ' The lists only hide on Close, so each is created once and shown again.
    Private FFrmVALW As New FrmVALW
    Private FFrmVALUTA As New FrmVALUTA
    Private FFrmKTAM As New FrmKTAM
    Private FFrmOKSMT As New FrmOKSMT
    Private FFrmBIK As New FrmBIK
    Private FFrmSWIFT As New FrmSWIFT
    Private FFrmVIDOP As New FrmVIDOP
    Private FFrmVIDOB As New FrmVIDOB
    Private FFrmPOGASHEN As New FrmPOGASHEN
    Private FFrmConfirm_Doc As New FrmConfirm_Doc
    Private FFrmIZMEN_ZADOL As New FrmIZMEN_ZADOL
    Private FFrmLIBOR As New FrmLIBOR
    Private FFrmVID_KONTR As New FrmVID_KONTR
    Private FFrmVID_USLUG As New FrmVID_USLUG

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Publishes the designer's buttons and panel through the Shared fields. The list forms reach
    ''' the toolbar only through these fields, so no list can be shown before this has run.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FToolBarAdd = ToolBarAdd
        FToolBarEdit = ToolBarEdit
        FToolBarDelete = ToolBarDelete
        FToolBarFind = ToolBarFind
        FToolBarLoadKurs = ToolBarLoadKurs
        FToolBarLoadNSIFromDBF = ToolBarLoadNSIFromDBF
        FStatusBarPanel = StatusBarPanel1
    End Sub

    ''' <summary>
    ''' MdiParent is assigned again on each call. Activate brings an already open list to the front,
    ''' so its Activated handler runs again and resets the toolbar for that list.
    ''' </summary>
    Private Sub RunForm(ByVal F As Form)
        F.MdiParent = Me
        F.Show()
        F.Activate()
    End Sub

    Private Sub MnuVALW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuVALW.Click
        RunForm(FFrmVALW)
    End Sub

    Private Sub MnuVALUTA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuVALUTA.Click
        RunForm(FFrmVALUTA)
    End Sub

    Private Sub MnuKTAM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuKTAM.Click
        RunForm(FFrmKTAM)
    End Sub

    Private Sub MnuOKSMT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuOKSMT.Click
        RunForm(FFrmOKSMT)
    End Sub

    Private Sub MnuBIK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuBIK.Click
        RunForm(FFrmBIK)
    End Sub

    Private Sub MnuSWIFT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSWIFT.Click
        RunForm(FFrmSWIFT)
    End Sub

    Private Sub MnuVIDOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuVIDOP.Click
        RunForm(FFrmVIDOP)
    End Sub

    Private Sub MnuVIDOB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuVIDOB.Click
        RunForm(FFrmVIDOB)
    End Sub

    Private Sub MnuPOGASHEN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPOGASHEN.Click
        RunForm(FFrmPOGASHEN)
    End Sub

    Private Sub MnuConfirm_Doc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuConfirm_Doc.Click
        RunForm(FFrmConfirm_Doc)
    End Sub

    Private Sub MnuIZMEN_ZADOL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuIZMEN_ZADOL.Click
        RunForm(FFrmIZMEN_ZADOL)
    End Sub

    Private Sub MnuLIBOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuLIBOR.Click
        RunForm(FFrmLIBOR)
    End Sub

    Private Sub MnuVID_KONTR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuVID_KONTR.Click
        RunForm(FFrmVID_KONTR)
    End Sub

    Private Sub MnuVID_USLUG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuVID_USLUG.Click
        RunForm(FFrmVID_USLUG)
    End Sub

    ''' <summary>
    ''' Buttons are told apart by reference. Add, Edit and Delete go through the Shared handlers,
    ''' which act on the last activated list. Find and rate loading open modal dialogs that are
    ''' disposed once closed.
    ''' </summary>
    Public Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        If e.Button Is ToolBarAdd Then
            ButtonAddClick()
        ElseIf e.Button Is ToolBarEdit Then
            ButtonEditClick()
        ElseIf e.Button Is ToolBarDelete Then
            ButtonDeleteClick()
        ElseIf e.Button Is ToolBarFind Then
            Using frmFindInCol1 As New FrmFindInCol
                frmFindInCol1.ShowDialog()
            End Using
        ElseIf e.Button Is ToolBarLoadKurs Then
            Using FLoadKursFromCB As New FrmLoadKursFromCB
                FLoadKursFromCB.ShowDialog()
            End Using
        ElseIf e.Button Is ToolBarExit Then
            QuestBeforeExit()
        End If
    End Sub

    Private Sub MnuLoadKursFromCB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuLoadKursFromCB.Click
        Using FLoadKursFromCB As New FrmLoadKursFromCB
            FLoadKursFromCB.ShowDialog()
        End Using
    End Sub

    Private Sub MnuLoadKursFromDBF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuLoadKursFromDBF.Click
        Using FLoadKurs As New FrmLoadKurs
            FLoadKurs.ShowDialog()
        End Using
    End Sub

    ' Each dialog is disposed once closed: under Mono a closed dialog left to the finalizer lays out its owner
    ' on the finalizer thread.

    'Добавление
    Public Shared Sub ButtonAddClick()
        ' The match ignores case and surrounding spaces, so " frmValuta " selects the rates list.
        ' Only four lists have add dialogs, and any other name does nothing. The flag is set
        ' before the dialog is created so the dialog opens in add mode.
        Select Case [GLOBAL].strLastMDIForm.Trim().ToUpper
            Case "FrmVALW".ToUpper
                ValwAdd = True
                Using FFrmVALWD As New FrmVALWD
                    FFrmVALWD.ShowDialog()
                End Using
            Case "FrmVALUTA".ToUpper
                VALUTAAdd = True
                Using FFrmVALUTAD As New FrmVALUTAD
                    FFrmVALUTAD.ShowDialog()
                End Using
            Case "FrmKTAM".ToUpper
                KtamAdd = True
                Using FFrmKTAMD As New FrmKTAMD
                    FFrmKTAMD.ShowDialog()
                End Using
            Case "FrmOKSMT".ToUpper
                OKSMTAdd = True
                Using FFrmOKSMTD As New FrmOKSMTD
                    FFrmOKSMTD.ShowDialog()
                End Using
        End Select
    End Sub

    'Коррекция
    Public Shared Sub ButtonEditClick()
        ' Uses the same dispatch as adding, but clears the flag so the dialog opens in edit mode.
        Select Case [GLOBAL].strLastMDIForm.Trim().ToUpper
            Case "FrmVALW".ToUpper
                ValwAdd = False
                Using FFrmVALWD As New FrmVALWD
                    FFrmVALWD.ShowDialog()
                End Using
            Case "FrmVALUTA".ToUpper
                VALUTAAdd = False
                Using FFrmVALUTAD As New FrmVALUTAD
                    FFrmVALUTAD.ShowDialog()
                End Using
            Case "FrmKTAM".ToUpper
                KtamAdd = False
                Using FFrmKTAMD As New FrmKTAMD
                    FFrmKTAMD.ShowDialog()
                End Using
            Case "FrmOKSMT".ToUpper
                OKSMTAdd = False
                Using FFrmOKSMTD As New FrmOKSMTD
                    FFrmOKSMTD.ShowDialog()
                End Using
        End Select
    End Sub

    'Удаление
    Public Shared Sub ButtonDeleteClick()
        ' Deletes through Shared methods on the dialog classes, without opening any dialog.
        Select Case [GLOBAL].strLastMDIForm.Trim().ToUpper
            Case "FrmVALW".ToUpper : FrmVALWD.DeleteVALW()
            Case "FrmVALUTA".ToUpper : FrmVALUTAD.DeleteVALUTA()
            Case "FrmKTAM".ToUpper : FrmKTAMD.DeleteKTAM()
            Case "FrmOKSMT".ToUpper : FrmOKSMTD.DeleteOKSMT()
        End Select
    End Sub

    Private Sub MnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuExit.Click
        QuestBeforeExit()
    End Sub

    ''' <summary>
    ''' Closing is always cancelled. The application exits only through the confirmation in
    ''' QuestBeforeExit.
    ''' </summary>
    Private Sub FrmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        e.Cancel = True
        QuestBeforeExit()
    End Sub

    ''' <summary>
    ''' End stops the program at once when the user confirms. Cancel does nothing, and the window
    ''' stays open because Closing was cancelled.
    ''' </summary>
    Private Sub QuestBeforeExit()
        ' DefaultButton2 makes Cancel the default, so pressing Enter does not quit.
        If MsgBox("Вы действительно хотите выйти из приложения """ & Me.Text & """ ?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Ok Then End
    End Sub

End Class
