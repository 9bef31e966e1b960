Namespace VELVATIX
Partial Class FrmBanks
    Inherits System.Windows.Forms.Form

#Region " Код, автоматически созданный конструктором форм Windows Forms "

    'Форма переопределяет dispose для очистки списка компонентов.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents CntMnuResident As System.Windows.Forms.ContextMenu
    Friend WithEvents MnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_User As System.Windows.Forms.MenuItem
    Private WithEvents GridResidents As System.Windows.Forms.DataGrid
    Friend WithEvents MnuTunGrid_Default As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Mod As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPaste As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmBanks))
        Me.GridResidents = New System.Windows.Forms.DataGrid
        Me.CntMnuResident = New System.Windows.Forms.ContextMenu
        Me.MnuAdd = New System.Windows.Forms.MenuItem
        Me.MnuEdit = New System.Windows.Forms.MenuItem
        Me.MnuDel = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MnuCopy = New System.Windows.Forms.MenuItem
        Me.MnuPaste = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MnuFindL = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_User = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_Default = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_Mod = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        CType(Me.GridResidents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridResidents
        '
        Me.GridResidents.AlternatingBackColor = System.Drawing.Color.Silver
        Me.GridResidents.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridResidents.BackColor = System.Drawing.Color.White
        Me.GridResidents.CaptionBackColor = System.Drawing.Color.Maroon
        Me.GridResidents.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridResidents.CaptionForeColor = System.Drawing.Color.White
        Me.GridResidents.CaptionVisible = False
        Me.GridResidents.ContextMenu = Me.CntMnuResident
        Me.GridResidents.DataMember = ""
        Me.GridResidents.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridResidents.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridResidents.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridResidents.LinkColor = System.Drawing.Color.Maroon
        Me.GridResidents.Location = New System.Drawing.Point(0, 0)
        Me.GridResidents.Name = "GridResidents"
        Me.GridResidents.ParentRowsBackColor = System.Drawing.Color.Silver
        Me.GridResidents.ParentRowsForeColor = System.Drawing.Color.Black
        Me.GridResidents.ReadOnly = True
        Me.GridResidents.SelectionBackColor = System.Drawing.Color.Maroon
        Me.GridResidents.SelectionForeColor = System.Drawing.Color.White
        Me.GridResidents.Size = New System.Drawing.Size(528, 251)
        Me.GridResidents.TabIndex = 0
        '
        'CntMnuResident
        '
        Me.CntMnuResident.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAdd, Me.MnuEdit, Me.MnuDel, Me.MenuItem4, Me.MnuCopy, Me.MnuPaste, Me.MenuItem1, Me.MnuFindL, Me.MenuItem2, Me.MnuTunGrid})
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
        'MnuCopy
        '
        Me.MnuCopy.Index = 4
        Me.MnuCopy.Text = "Копировать ячейку"
        Me.MnuCopy.Visible = False
        '
        'MnuPaste
        '
        Me.MnuPaste.Index = 5
        Me.MnuPaste.Text = "Вставить"
        Me.MnuPaste.Visible = False
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 6
        Me.MenuItem1.Text = "-"
        Me.MenuItem1.Visible = False
        '
        'MnuFindL
        '
        Me.MnuFindL.Index = 7
        Me.MnuFindL.Text = "Поиск локальный"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 8
        Me.MenuItem2.Text = "-"
        '
        'MnuTunGrid
        '
        Me.MnuTunGrid.Index = 9
        Me.MnuTunGrid.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuTunGrid_User, Me.MnuTunGrid_Default, Me.MenuItem3, Me.MnuTunGrid_Mod})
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
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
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
        Me.StatusBar1.TabIndex = 1
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.MinWidth = 0
        Me.StatusBarPanel1.Text = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 0
        '
        'FrmBanks
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(528, 273)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.GridResidents)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(2, 2)
        Me.Name = "FrmBanks"
        Me.Tag = "FrmBanks"
        Me.Text = "Уполномоченные Банки"
        CType(Me.GridResidents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
