Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmKREDIT
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GridKREDIT As System.Windows.Forms.DataGrid
    Friend WithEvents CnttMnuKredit As System.Windows.Forms.ContextMenu
    Friend WithEvents MnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents MnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindl As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_User As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Default As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Mod As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmKREDIT))
        Me.GridKREDIT = New System.Windows.Forms.DataGrid
        Me.CnttMnuKredit = New System.Windows.Forms.ContextMenu
        Me.MnuAdd = New System.Windows.Forms.MenuItem
        Me.MnuEdit = New System.Windows.Forms.MenuItem
        Me.MnuDel = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MnuFindl = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_User = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_Default = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_Mod = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        CType(Me.GridKREDIT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridKREDIT
        '
        Me.GridKREDIT.AlternatingBackColor = System.Drawing.Color.Silver
        Me.GridKREDIT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridKREDIT.BackColor = System.Drawing.Color.White
        Me.GridKREDIT.CaptionBackColor = System.Drawing.Color.Maroon
        Me.GridKREDIT.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridKREDIT.CaptionForeColor = System.Drawing.Color.White
        Me.GridKREDIT.CaptionVisible = False
        Me.GridKREDIT.ContextMenu = Me.CnttMnuKredit
        Me.GridKREDIT.DataMember = ""
        Me.GridKREDIT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridKREDIT.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridKREDIT.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridKREDIT.Location = New System.Drawing.Point(0, 0)
        Me.GridKREDIT.Name = "GridKREDIT"
        Me.GridKREDIT.ParentRowsBackColor = System.Drawing.Color.Silver
        Me.GridKREDIT.ParentRowsForeColor = System.Drawing.Color.Black
        Me.GridKREDIT.PreferredRowHeight = 19
        Me.GridKREDIT.ReadOnly = True
        Me.GridKREDIT.SelectionBackColor = System.Drawing.Color.Maroon
        Me.GridKREDIT.SelectionForeColor = System.Drawing.Color.White
        Me.GridKREDIT.Size = New System.Drawing.Size(527, 248)
        Me.GridKREDIT.TabIndex = 3
        '
        'CnttMnuKredit
        '
        Me.CnttMnuKredit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAdd, Me.MnuEdit, Me.MnuDel, Me.MenuItem4, Me.MnuFindl, Me.MenuItem1, Me.MnuTunGrid})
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
        'MnuFindl
        '
        Me.MnuFindl.Index = 4
        Me.MnuFindl.Text = "Поиск локальный"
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
        Me.StatusBar1.Location = New System.Drawing.Point(0, 250)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(527, 22)
        Me.StatusBar1.TabIndex = 4
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.MinWidth = 0
        Me.StatusBarPanel1.Width = 0
        '
        'FrmKREDIT
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(527, 272)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.GridKREDIT)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmKREDIT"
        Me.Tag = "FrmKREDIT"
        Me.Text = "Предоставленный кредит в виде предварительной оплаты или отсрочки платежа"
        CType(Me.GridKREDIT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
