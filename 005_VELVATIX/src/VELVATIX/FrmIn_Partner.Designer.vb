Namespace VELVATIX
Partial Class FrmIn_Partner
    Inherits System.Windows.Forms.Form

    'Форма переопределяет метод dispose для очистки списка компонентов.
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

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmIn_Partner))
        Me.GridIn_Partner = New System.Windows.Forms.DataGrid
        Me.CntMnuIn_Part = New System.Windows.Forms.ContextMenu
        Me.MnuAdd = New System.Windows.Forms.MenuItem
        Me.MnuEdit = New System.Windows.Forms.MenuItem
        Me.MnuDel = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MnuFindL = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_User = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_Default = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_Mod = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        CType(Me.GridIn_Partner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridIn_Partner
        '
        Me.GridIn_Partner.AlternatingBackColor = System.Drawing.Color.Silver
        Me.GridIn_Partner.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridIn_Partner.BackColor = System.Drawing.Color.White
        Me.GridIn_Partner.CaptionBackColor = System.Drawing.Color.Maroon
        Me.GridIn_Partner.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridIn_Partner.CaptionForeColor = System.Drawing.Color.White
        Me.GridIn_Partner.CaptionVisible = False
        Me.GridIn_Partner.ContextMenu = Me.CntMnuIn_Part
        Me.GridIn_Partner.DataMember = ""
        Me.GridIn_Partner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridIn_Partner.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridIn_Partner.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridIn_Partner.Location = New System.Drawing.Point(0, 0)
        Me.GridIn_Partner.Name = "GridIn_Partner"
        Me.GridIn_Partner.ParentRowsBackColor = System.Drawing.Color.Silver
        Me.GridIn_Partner.ParentRowsForeColor = System.Drawing.Color.Black
        Me.GridIn_Partner.PreferredRowHeight = 19
        Me.GridIn_Partner.ReadOnly = True
        Me.GridIn_Partner.SelectionForeColor = System.Drawing.Color.White
        Me.GridIn_Partner.Size = New System.Drawing.Size(528, 248)
        Me.GridIn_Partner.TabIndex = 1
        '
        'CntMnuIn_Part
        '
        Me.CntMnuIn_Part.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAdd, Me.MnuEdit, Me.MnuDel, Me.MenuItem4, Me.MnuFindL, Me.MenuItem1, Me.MnuTunGrid})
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
        'MnuTunGrid
        '
        Me.MnuTunGrid.Index = 6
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
        Me.StatusBar1.TabIndex = 2
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.MinWidth = 0
        Me.StatusBarPanel1.Text = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 0
        '
        'FrmIn_Partner
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(528, 273)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.GridIn_Partner)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmIn_Partner"
        Me.Tag = "FrmIn_Partner"
        Me.Text = "Иностранные контрагенты"
        CType(Me.GridIn_Partner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridIn_Partner As System.Windows.Forms.DataGrid
    Friend WithEvents CntMnuIn_Part As System.Windows.Forms.ContextMenu
    Friend WithEvents MnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents MnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_User As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Default As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Mod As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
End Class
End Namespace
