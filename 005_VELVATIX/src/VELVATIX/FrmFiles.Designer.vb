Namespace VELVATIX
Partial Class FrmFiles
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents MnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents MnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents MnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorOff As System.Windows.Forms.MenuItem
    Friend WithEvents MnuView As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuShowLeg As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Default As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents CntMnuGraficFiles As System.Windows.Forms.ContextMenu
    Friend WithEvents MnuTunGrid_Mod As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_User As System.Windows.Forms.MenuItem
    Friend WithEvents GridGRAFIC_FILES As System.Windows.Forms.DataGrid
    Friend WithEvents MnuViewAs As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColor As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmFiles))
        Me.GridGRAFIC_FILES = New System.Windows.Forms.DataGrid
        Me.CntMnuGraficFiles = New System.Windows.Forms.ContextMenu
        Me.MnuAdd = New System.Windows.Forms.MenuItem
        Me.MnuEdit = New System.Windows.Forms.MenuItem
        Me.MnuDel = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MnuFindL = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MnuView = New System.Windows.Forms.MenuItem
        Me.MnuViewAs = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_User = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_Default = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_Mod = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.MnuColor = New System.Windows.Forms.MenuItem
        Me.MnuShowLeg = New System.Windows.Forms.MenuItem
        Me.MnuColorOff = New System.Windows.Forms.MenuItem
        CType(Me.GridGRAFIC_FILES, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridGRAFIC_FILES
        '
        Me.GridGRAFIC_FILES.AlternatingBackColor = System.Drawing.Color.Silver
        Me.GridGRAFIC_FILES.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.GridGRAFIC_FILES.BackColor = System.Drawing.Color.White
        Me.GridGRAFIC_FILES.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.GridGRAFIC_FILES.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridGRAFIC_FILES.CaptionForeColor = System.Drawing.Color.Blue
        Me.GridGRAFIC_FILES.CaptionVisible = False
        Me.GridGRAFIC_FILES.ContextMenu = Me.CntMnuGraficFiles
        Me.GridGRAFIC_FILES.DataMember = ""
        Me.GridGRAFIC_FILES.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridGRAFIC_FILES.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridGRAFIC_FILES.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridGRAFIC_FILES.LinkColor = System.Drawing.Color.Maroon
        Me.GridGRAFIC_FILES.Location = New System.Drawing.Point(0, 0)
        Me.GridGRAFIC_FILES.Name = "GridGRAFIC_FILES"
        Me.GridGRAFIC_FILES.ParentRowsBackColor = System.Drawing.Color.Silver
        Me.GridGRAFIC_FILES.ParentRowsForeColor = System.Drawing.Color.Black
        Me.GridGRAFIC_FILES.PreferredRowHeight = 19
        Me.GridGRAFIC_FILES.ReadOnly = True
        Me.GridGRAFIC_FILES.SelectionBackColor = System.Drawing.Color.Maroon
        Me.GridGRAFIC_FILES.SelectionForeColor = System.Drawing.Color.White
        Me.GridGRAFIC_FILES.Size = New System.Drawing.Size(528, 248)
        Me.GridGRAFIC_FILES.TabIndex = 3
        '
        'CntMnuGraficFiles
        '
        Me.CntMnuGraficFiles.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAdd, Me.MnuEdit, Me.MnuDel, Me.MenuItem4, Me.MnuFindL, Me.MenuItem1, Me.MnuView, Me.MnuViewAs, Me.MenuItem3, Me.MnuColor, Me.MnuTunGrid})
        '
        'MnuAdd
        '
        Me.MnuAdd.Index = 0
        Me.MnuAdd.Text = "Добавить"
        '
        'MnuEdit
        '
        Me.MnuEdit.Index = 1
        Me.MnuEdit.Text = "Изменить"
        '
        'MnuDel
        '
        Me.MnuDel.Index = 2
        Me.MnuDel.Text = "Удалить"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "-"
        '
        'MnuFindL
        '
        Me.MnuFindL.Index = 4
        Me.MnuFindL.Text = "Поиск локальный"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 5
        Me.MenuItem1.Text = "-"
        '
        'MnuView
        '
        Me.MnuView.Index = 6
        Me.MnuView.Text = "Просмотр"
        '
        'MnuViewAs
        '
        Me.MnuViewAs.Index = 7
        Me.MnuViewAs.Text = "Выбор программы для просмотра"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 8
        Me.MenuItem3.Text = "-"
        '
        'MnuTunGrid
        '
        Me.MnuTunGrid.Index = 10
        Me.MnuTunGrid.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuTunGrid_User, Me.MnuTunGrid_Default, Me.MenuItem2, Me.MnuTunGrid_Mod})
        Me.MnuTunGrid.Text = "Настройка формы"
        '
        'MnuTunGrid_User
        '
        Me.MnuTunGrid_User.Checked = True
        Me.MnuTunGrid_User.Index = 0
        Me.MnuTunGrid_User.Text = "Пользовательская"
        '
        'MnuTunGrid_Default
        '
        Me.MnuTunGrid_Default.Index = 1
        Me.MnuTunGrid_Default.Text = "По умолчанию"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        '
        'MnuTunGrid_Mod
        '
        Me.MnuTunGrid_Mod.Index = 3
        Me.MnuTunGrid_Mod.Text = "Изменить пользовательскую настройку"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 251)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(528, 22)
        Me.StatusBar1.TabIndex = 4
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.MinWidth = 0
        Me.StatusBarPanel1.Width = 0
        '
        'MnuColor
        '
        Me.MnuColor.Index = 9
        Me.MnuColor.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuShowLeg, Me.MnuColorOff})
        Me.MnuColor.Text = "Цветовая поддержка"
        '
        'MnuShowLeg
        '
        Me.MnuShowLeg.Index = 0
        Me.MnuShowLeg.Text = "Условные обозначения"
        '
        'MnuColorOff
        '
        Me.MnuColorOff.Index = 1
        Me.MnuColorOff.Text = "Отключить"
        '
        'FrmFiles
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(528, 273)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.GridGRAFIC_FILES)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmFiles"
        Me.Tag = "FrmFiles"
        Me.Text = "Графические образы документов"
        CType(Me.GridGRAFIC_FILES, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
