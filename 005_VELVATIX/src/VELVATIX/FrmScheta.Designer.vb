Namespace VELVATIX
Partial Class FrmScheta
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Форма переопределяет Dispose для очистки списка компонентов.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents GridScheta As System.Windows.Forms.DataGrid
    Friend WithEvents CntMnuSchet As System.Windows.Forms.ContextMenu
    Friend WithEvents MnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents MnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_User As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Default As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Mod As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPaste As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem

    'Требуется для поддержки конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура требуется для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmScheta))
        Me.GridScheta = New System.Windows.Forms.DataGrid()
        Me.CntMnuSchet = New System.Windows.Forms.ContextMenu()
        Me.MnuAdd = New System.Windows.Forms.MenuItem()
        Me.MnuEdit = New System.Windows.Forms.MenuItem()
        Me.MnuDel = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MnuCopy = New System.Windows.Forms.MenuItem()
        Me.MnuPaste = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MnuFindL = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MnuTunGrid = New System.Windows.Forms.MenuItem()
        Me.MnuTunGrid_User = New System.Windows.Forms.MenuItem()
        Me.MnuTunGrid_Default = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MnuTunGrid_Mod = New System.Windows.Forms.MenuItem()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        CType(Me.GridScheta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridScheta
        '
        Me.GridScheta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridScheta.CaptionVisible = False
        Me.GridScheta.ContextMenu = Me.CntMnuSchet
        Me.GridScheta.DataMember = ""
        Me.GridScheta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridScheta.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 25.26!)
        Me.GridScheta.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridScheta.Location = New System.Drawing.Point(0, 0)
        Me.GridScheta.Name = "GridScheta"
        Me.GridScheta.PreferredRowHeight = 19
        Me.GridScheta.ReadOnly = True
        Me.GridScheta.Size = New System.Drawing.Size(528, 248)
        Me.GridScheta.TabIndex = 2
        '
        'CntMnuSchet
        '
        Me.CntMnuSchet.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAdd, Me.MnuEdit, Me.MnuDel, Me.MenuItem4, Me.MnuCopy, Me.MnuPaste, Me.MenuItem3, Me.MnuFindL, Me.MenuItem1, Me.MnuTunGrid})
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
        'MenuItem3
        '
        Me.MenuItem3.Index = 6
        Me.MenuItem3.Text = "-"
        Me.MenuItem3.Visible = False
        '
        'MnuFindL
        '
        Me.MnuFindL.Index = 7
        Me.MnuFindL.Text = "Поиск локальный"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 8
        Me.MenuItem1.Text = "-"
        '
        'MnuTunGrid
        '
        Me.MnuTunGrid.Index = 9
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
        Me.StatusBar1.TabIndex = 3
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.MinWidth = 0
        Me.StatusBarPanel1.Width = 0
        '
        'FrmScheta
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(528, 273)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.GridScheta)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmScheta"
        Me.Tag = "FrmScheta"
        Me.Text = "Счета Участника ВЭД"
        CType(Me.GridScheta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
