Partial Class FrmUSER_ADM
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuAdm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpr As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDost As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmUSER_ADM))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuAdm = New System.Windows.Forms.MenuItem
        Me.mnuChange = New System.Windows.Forms.MenuItem
        Me.mnuView = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuSpr = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.MnuDost = New System.Windows.Forms.MenuItem
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAdm, Me.MnuDost, Me.mnuSpr})
        '
        'mnuAdm
        '
        Me.mnuAdm.Index = 0
        Me.mnuAdm.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuChange, Me.mnuView, Me.MenuItem5, Me.mnuExit})
        Me.mnuAdm.Text = "&Администрирование"
        '
        'mnuChange
        '
        Me.mnuChange.Index = 0
        Me.mnuChange.Text = "&Изменение списка Пользователей"
        '
        'mnuView
        '
        Me.mnuView.Index = 1
        Me.mnuView.Text = "&Просмотр Журнала событий"
        Me.mnuView.Visible = False
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 2
        Me.MenuItem5.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 3
        Me.mnuExit.Text = "В&ыход"
        '
        'mnuSpr
        '
        Me.mnuSpr.Index = 2
        Me.mnuSpr.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp, Me.MenuItem6, Me.mnuAbout})
        Me.mnuSpr.Text = "&Справка"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 0
        Me.mnuHelp.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.mnuHelp.Text = "&Содержание"
        Me.mnuHelp.Visible = False
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.Text = "-"
        Me.MenuItem6.Visible = False
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 2
        Me.mnuAbout.Text = "&О программе"
        '
        'MnuDost
        '
        Me.MnuDost.Index = 1
        Me.MnuDost.Text = "Управление доступом"
        '
        'FrmUSER_ADM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(692, 567)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Menu = Me.MainMenu1
        Me.Name = "FrmUSER_ADM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Администратор Пользователей программных средств ВК УВЭД"

    End Sub

End Class
