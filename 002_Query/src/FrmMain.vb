''' <summary>
''' Main window that restores its saved size, position and window state on load, and opens query,
''' settings and about dialogs from the menus and toolbar. The new-query and open-query paths both
''' set the shared blnFlagNewQuery flag before showing frmQuery modally. The open path also stores
''' the chosen file in gQueryFileName first. Every close attempt goes through ExitApplication, which
''' asks for confirmation and records the restorable bounds and window state in shared settings
''' before SaveAndExit.
''' </summary>
Public Class FrmMain

    Public Shared FToolBarAdd As New ToolBarButton
    Public Shared FToolBarEdit As New ToolBarButton
    Public Shared FToolBarDelete As New ToolBarButton
    Public Shared FToolBarRun As New ToolBarButton
    Public Shared FToolBarRefresh As New ToolBarButton
    Public Shared FStatusBarPanel As New StatusBarPanel

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Width = sStartWight
        Me.Height = sStartHeight
        Me.Top = s_Top
        Me.Left = s_Left

        ' s_WinStatus uses 0 for minimized and 2 for maximized; any other value keeps the window
        ' state set in the designer.
        If s_WinStatus = 0 Then
            Me.WindowState = FormWindowState.Minimized
        End If

        If s_WinStatus = 2 Then
            Me.WindowState = FormWindowState.Maximized
        End If

        ' Replaces the shared panel with the designer's StatusBarPanel1, so other code can reach
        ' this status bar through FrmMain.FStatusBarPanel.
        FStatusBarPanel = StatusBarPanel1
    End Sub

    Private Sub MnuNewReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuNewReport.Click
        blnFlagNewQuery = True
        OpenFrmQuery()
    End Sub

    Private Sub OpenFrmQuery()

        Dim frmQ As New frmQuery

        frmQ.Owner = Me
        frmQ.ShowDialog()

    End Sub

    Private Sub MnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuExit.Click
        ExitApplication()
    End Sub

    Private Sub FrmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The close is cancelled first, so the form stays open if the user declines; the program
        ' shuts down only through SaveAndExit.
        e.Cancel = True
        ExitApplication()
    End Sub

    Private Sub ExitApplication()

        Dim erra As Integer = MsgBox("Вы действительно хотите выйти из приложения """ & Me.Text & """" & " ?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, Me.Text)
        If erra <> MsgBoxResult.Ok Then Exit Sub

        Dim b As System.Drawing.Rectangle = Me.Bounds
        ' When the window is maximized or minimized, Bounds holds that state's rectangle, so
        ' RestoreBounds is saved instead; a maximized window therefore reopens at its pre-maximize
        ' normal size.
        If Me.WindowState <> FormWindowState.Normal Then b = Me.RestoreBounds
        sStartWight = b.Width
        sStartHeight = b.Height
        s_Top = b.Top
        s_Left = b.Left

        If Me.WindowState = FormWindowState.Maximized Then
            ' The state is stored as the strings "2", "0" and "1", matching the numbers 0 and 2
            ' that the Load handler compares against.
            s_WinStatus = "2"
        ElseIf Me.WindowState = FormWindowState.Minimized Then
            s_WinStatus = "0"
        Else
            s_WinStatus = "1"
        End If

        SaveAndExit()
    End Sub

    Private Sub MnuOpenQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuOpenQuery.Click
        blnFlagNewQuery = False
        LoadSavedQuery()
    End Sub

    'Open Saved query from file
    Private Sub LoadSavedQuery()

        If gQueryPath.Trim.Length > 0 Then
            ' Adds a trailing backslash when it is missing, so C:\Q becomes C:\Q\.
            If gQueryPath.Trim.Substring(gQueryPath.Trim.Length - 1, 1) <> "\" Then
                OpenFileDialog1.InitialDirectory = gQueryPath + "\"
            Else
                OpenFileDialog1.InitialDirectory = gQueryPath
            End If
        End If

        OpenFileDialog1.Title = "Открыть сохраненный запрос"
        OpenFileDialog1.Filter = "Сохраненные запросы (*.QDF)|*QDF"

        ' If the dialog is cancelled, gQueryFileName stays unchanged and no query form opens.
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            gQueryFileName = OpenFileDialog1.FileName
            OpenFrmQuery()
        End If

        OpenFileDialog1.Dispose()
    End Sub

    Private Sub MnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAbout.Click
        Dim frm As New FrmAboutProgramm
        frm.ShowDialog()
    End Sub

    Public Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Buttons are told apart by image index: 0 starts a new query, 1 opens a saved one and 2
        ' exits; other indices do nothing.
        Select Case e.Button.ImageIndex
            Case 0
                blnFlagNewQuery = True
                OpenFrmQuery()
            Case 1
                blnFlagNewQuery = False
                LoadSavedQuery()
            Case 2
                ExitApplication()
        End Select
    End Sub

    Private Sub MnuTuning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTuning.Click
        Dim fts As New FrmTuning
        fts.ShowDialog()
    End Sub

End Class
