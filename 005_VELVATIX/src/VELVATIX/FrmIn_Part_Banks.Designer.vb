Namespace VELVATIX
Partial Class FrmIn_Part_Banks
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents MnuTunGrid_Mod As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Default As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_User As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents MnuFindL As System.Windows.Forms.MenuItem
    Friend WithEvents cmbListPARTNER_ID As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents GridIn_Part_Banks As System.Windows.Forms.DataGrid
    Friend WithEvents MnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents cmbListInPartner As System.Windows.Forms.ComboBox
    Friend WithEvents MnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents CntMnuIn_Part As System.Windows.Forms.ContextMenu

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmIn_Part_Banks))
        Me.GridIn_Part_Banks = New System.Windows.Forms.DataGrid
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbListPARTNER_ID = New System.Windows.Forms.ComboBox
        Me.cmbListInPartner = New System.Windows.Forms.ComboBox
        CType(Me.GridIn_Part_Banks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridIn_Part_Banks
        '
        Me.GridIn_Part_Banks.AlternatingBackColor = System.Drawing.Color.Silver
        Me.GridIn_Part_Banks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridIn_Part_Banks.BackColor = System.Drawing.Color.White
        Me.GridIn_Part_Banks.CaptionBackColor = System.Drawing.Color.Maroon
        Me.GridIn_Part_Banks.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridIn_Part_Banks.CaptionForeColor = System.Drawing.Color.White
        Me.GridIn_Part_Banks.CaptionVisible = False
        Me.GridIn_Part_Banks.ContextMenu = Me.CntMnuIn_Part
        Me.GridIn_Part_Banks.DataMember = ""
        Me.GridIn_Part_Banks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridIn_Part_Banks.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridIn_Part_Banks.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridIn_Part_Banks.Location = New System.Drawing.Point(8, 16)
        Me.GridIn_Part_Banks.Name = "GridIn_Part_Banks"
        Me.GridIn_Part_Banks.ParentRowsBackColor = System.Drawing.Color.Silver
        Me.GridIn_Part_Banks.ParentRowsForeColor = System.Drawing.Color.Black
        Me.GridIn_Part_Banks.PreferredRowHeight = 19
        Me.GridIn_Part_Banks.ReadOnly = True
        Me.GridIn_Part_Banks.SelectionForeColor = System.Drawing.Color.White
        Me.GridIn_Part_Banks.Size = New System.Drawing.Size(496, 155)
        Me.GridIn_Part_Banks.TabIndex = 3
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
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.StatusBar1)
        Me.GroupBox1.Controls.Add(Me.GridIn_Part_Banks)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(512, 195)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Список Банков Иностранного контрагента"
        '
        'StatusBar1
        '
        Me.StatusBar1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.StatusBar1.Location = New System.Drawing.Point(3, 170)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(506, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 4
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.MinWidth = 0
        Me.StatusBarPanel1.Width = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.cmbListPARTNER_ID)
        Me.GroupBox2.Controls.Add(Me.cmbListInPartner)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(512, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Иностранный контрагент"
        '
        'cmbListPARTNER_ID
        '
        Me.cmbListPARTNER_ID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbListPARTNER_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbListPARTNER_ID.Location = New System.Drawing.Point(472, 16)
        Me.cmbListPARTNER_ID.Name = "cmbListPARTNER_ID"
        Me.cmbListPARTNER_ID.Size = New System.Drawing.Size(8, 21)
        Me.cmbListPARTNER_ID.TabIndex = 2
        Me.cmbListPARTNER_ID.Visible = False
        '
        'cmbListInPartner
        '
        Me.cmbListInPartner.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbListInPartner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbListInPartner.Location = New System.Drawing.Point(8, 16)
        Me.cmbListInPartner.Name = "cmbListInPartner"
        Me.cmbListInPartner.Size = New System.Drawing.Size(496, 21)
        Me.cmbListInPartner.TabIndex = 1
        '
        'FrmIn_Part_Banks
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(528, 273)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmIn_Part_Banks"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Tag = "FrmIn_Part_Banks"
        Me.Text = "Банки Иностранных Контрагентов"
        CType(Me.GridIn_Part_Banks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
