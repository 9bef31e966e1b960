' Main MDI window of the user administration program. Its menu shows one reused change child form,
' opens modal access-type and about dialogs, and launches a help file. Both the Exit item and
' closing the window ask for confirmation before ending the process.
Imports System.ComponentModel
Public Class FrmUSER_ADM
    ''' <summary>
    ''' Created once with this form and reused, so repeated menu clicks bring back the same child
    ''' rather than new copies.
    ''' </summary>
    Dim FFrmChange As New FrmChange

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub mnuChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChange.Click

        ' Mono centres the child in the MDI area before its Load widens it (AutoScaleBaseSize) and moves it
        ' with that scaling, so on its first showing it is centred again in the MDI area.
        Dim blnFirst As Boolean = Not FFrmChange.Created
        FFrmChange.MdiParent = Me
        FFrmChange.Show()
        ' Integer division centres the child: a client area 800 wide and a child 400 wide give x =
        ' (800 - 400) \ 2 = 200.
        If blnFirst Then FFrmChange.Location = New Point((FFrmChange.Parent.ClientSize.Width - FFrmChange.Width) \ 2, (FFrmChange.Parent.ClientSize.Height - FFrmChange.Height) \ 2)

    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click

        Dim intReturn As Integer
        intReturn = MsgBox("Вы действительно хотите выйти из приложения " & ChrW(34).ToString().Substring(0, 1) & _
                                            "Администратор Пользователей программных средств ВК УВЭД" & ChrW(34).ToString().Substring(0, 1) & " ?", MsgBoxStyle.OkCancel _
                                            + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, Me.Text)

        ' Cancel is the default button, so pressing Enter keeps the program running; End stops the
        ' whole process at once.
        If intReturn = vbOK Then
            End
        End If


    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Shell("hh.exe" & " ADMIN.CHM", AppWinStyle.NormalNoFocus)

    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles mnuAbout.Click
        Dim ff As New FrmAboutProgramm
        ff.ShowDialog()
    End Sub

    Private Sub MnuDost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDost.Click
        Dim ff As New FrmAccessTypeTuner
        ff.ShowDialog()
    End Sub

    Private Sub FrmUSER_ADM_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The close is cancelled first, so the window stays open unless the user confirms and End
        ' ends the process.
        e.Cancel = True
        Dim intReturn As Integer
        intReturn = MsgBox("Вы действительно хотите выйти из приложения " & ChrW(34).ToString().Substring(0, 1) & _
                                        "Администратор Пользователей программных средств ВК УВЭД" & ChrW(34).ToString().Substring(0, 1) & " ?", MsgBoxStyle.OkCancel _
                                        + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, Me.Text)

        If intReturn = vbOK Then
            End
        End If
    End Sub

End Class
