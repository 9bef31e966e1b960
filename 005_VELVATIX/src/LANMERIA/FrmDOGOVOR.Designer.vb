Namespace VELVATIX
Partial Class FrmDOGOVOR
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents MnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents MnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_User As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Default As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Mod As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents cmbDOGOVOR_ID As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltr As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrAll As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrEnh As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColor As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorShowLeg As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorOnOff As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrCurPS As System.Windows.Forms.MenuItem
    Friend WithEvents CntMnuDOGOVOR As System.Windows.Forms.ContextMenu
    Friend WithEvents cmbDOGOVOR As System.Windows.Forms.ComboBox
    Friend WithEvents GridDOGOVOR As System.Windows.Forms.DataGrid
    Friend WithEvents MnuFiltrPoPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrBezPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrCurPartner As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrContract As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrCredit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrCurPSplus As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmDOGOVOR))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbDOGOVOR = New System.Windows.Forms.ComboBox
        Me.cmbDOGOVOR_ID = New System.Windows.Forms.ComboBox
        Me.GridDOGOVOR = New System.Windows.Forms.DataGrid
        Me.CntMnuDOGOVOR = New System.Windows.Forms.ContextMenu
        Me.MnuAdd = New System.Windows.Forms.MenuItem
        Me.MnuEdit = New System.Windows.Forms.MenuItem
        Me.MnuDel = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MnuFiltr = New System.Windows.Forms.MenuItem
        Me.MnuFiltrAll = New System.Windows.Forms.MenuItem
        Me.MnuFiltrCurPS = New System.Windows.Forms.MenuItem
        Me.MnuFiltrCurPSplus = New System.Windows.Forms.MenuItem
        Me.MnuFiltrPoPS = New System.Windows.Forms.MenuItem
        Me.MnuFiltrBezPS = New System.Windows.Forms.MenuItem
        Me.MnuFiltrContract = New System.Windows.Forms.MenuItem
        Me.MnuFiltrCredit = New System.Windows.Forms.MenuItem
        Me.MnuFiltrCurPartner = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MnuFiltrEnh = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MnuFindL = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MnuColor = New System.Windows.Forms.MenuItem
        Me.MnuColorShowLeg = New System.Windows.Forms.MenuItem
        Me.MnuColorOnOff = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_User = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_Default = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_Mod = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.GroupBox1.SuspendLayout()
        CType(Me.GridDOGOVOR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbDOGOVOR)
        Me.GroupBox1.Controls.Add(Me.cmbDOGOVOR_ID)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(523, 48)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Список договоров"
        '
        'cmbDOGOVOR
        '
        Me.cmbDOGOVOR.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmbDOGOVOR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDOGOVOR.Location = New System.Drawing.Point(8, 16)
        Me.cmbDOGOVOR.MaxDropDownItems = 20
        Me.cmbDOGOVOR.Name = "cmbDOGOVOR"
        Me.cmbDOGOVOR.Size = New System.Drawing.Size(511, 21)
        Me.cmbDOGOVOR.TabIndex = 1
        '
        'cmbDOGOVOR_ID
        '
        Me.cmbDOGOVOR_ID.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmbDOGOVOR_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDOGOVOR_ID.Location = New System.Drawing.Point(496, 16)
        Me.cmbDOGOVOR_ID.Name = "cmbDOGOVOR_ID"
        Me.cmbDOGOVOR_ID.Size = New System.Drawing.Size(8, 21)
        Me.cmbDOGOVOR_ID.TabIndex = 3
        Me.cmbDOGOVOR_ID.Visible = False
        '
        'GridDOGOVOR
        '
        Me.GridDOGOVOR.AlternatingBackColor = System.Drawing.Color.Silver
        Me.GridDOGOVOR.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
        Me.GridDOGOVOR.BackColor = System.Drawing.Color.White
        Me.GridDOGOVOR.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.GridDOGOVOR.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridDOGOVOR.CaptionForeColor = System.Drawing.Color.Firebrick
        Me.GridDOGOVOR.CaptionText = "Поступления валюты РФ по текущей справке"
        Me.GridDOGOVOR.CaptionVisible = False
        Me.GridDOGOVOR.DataMember = ""
        Me.GridDOGOVOR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridDOGOVOR.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridDOGOVOR.HeaderForeColor = System.Drawing.Color.Black
        Me.GridDOGOVOR.Location = New System.Drawing.Point(0, 48)
        Me.GridDOGOVOR.Name = "GridDOGOVOR"
        Me.GridDOGOVOR.ParentRowsBackColor = System.Drawing.Color.Silver
        Me.GridDOGOVOR.ParentRowsForeColor = System.Drawing.Color.Black
        Me.GridDOGOVOR.ReadOnly = True
        Me.GridDOGOVOR.SelectionBackColor = System.Drawing.Color.Maroon
        Me.GridDOGOVOR.SelectionForeColor = System.Drawing.Color.White
        Me.GridDOGOVOR.Size = New System.Drawing.Size(523, 200)
        Me.GridDOGOVOR.TabIndex = 2
        '
        'CntMnuDOGOVOR
        '
        Me.CntMnuDOGOVOR.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAdd, Me.MnuEdit, Me.MnuDel, Me.MenuItem1, Me.MnuFiltr, Me.MenuItem5, Me.MnuFindL, Me.MenuItem3, Me.MnuColor, Me.MnuTunGrid})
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
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'MnuFiltr
        '
        Me.MnuFiltr.Index = 4
        Me.MnuFiltr.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuFiltrAll, Me.MnuFiltrCurPS, Me.MnuFiltrCurPSplus, Me.MnuFiltrPoPS, Me.MnuFiltrBezPS, Me.MnuFiltrContract, Me.MnuFiltrCredit, Me.MnuFiltrCurPartner, Me.MenuItem8, Me.MnuFiltrEnh})
        Me.MnuFiltr.Text = "Фильтр"
        '
        'MnuFiltrAll
        '
        Me.MnuFiltrAll.Index = 0
        Me.MnuFiltrAll.Text = "Все Договоры"
        '
        'MnuFiltrCurPS
        '
        Me.MnuFiltrCurPS.Index = 1
        Me.MnuFiltrCurPS.Text = "Договор по текущему ПС"
        '
        'MnuFiltrCurPSplus
        '
        Me.MnuFiltrCurPSplus.Index = 2
        Me.MnuFiltrCurPSplus.Text = "Договор по текущему ПС + предыдущие условия Договора"
        '
        'MnuFiltrPoPS
        '
        Me.MnuFiltrPoPS.Index = 3
        Me.MnuFiltrPoPS.Text = "Договоры с ПС"
        '
        'MnuFiltrBezPS
        '
        Me.MnuFiltrBezPS.Index = 4
        Me.MnuFiltrBezPS.Text = "Договоры без ПС"
        '
        'MnuFiltrContract
        '
        Me.MnuFiltrContract.Index = 5
        Me.MnuFiltrContract.Text = "Контрактные Договоры"
        '
        'MnuFiltrCredit
        '
        Me.MnuFiltrCredit.Index = 6
        Me.MnuFiltrCredit.Text = "Кредитные Договоры"
        '
        'MnuFiltrCurPartner
        '
        Me.MnuFiltrCurPartner.Index = 7
        Me.MnuFiltrCurPartner.Text = "Договоры с выбранным Иностранным контрагентом"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 8
        Me.MenuItem8.Text = "-"
        Me.MenuItem8.Visible = False
        '
        'MnuFiltrEnh
        '
        Me.MnuFiltrEnh.Index = 9
        Me.MnuFiltrEnh.Text = "Расширенный фильтр по Договорам"
        Me.MnuFiltrEnh.Visible = False
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 5
        Me.MenuItem5.Text = "-"
        '
        'MnuFindL
        '
        Me.MnuFindL.Index = 6
        Me.MnuFindL.Text = "Поиск локальный"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 7
        Me.MenuItem3.Text = "-"
        '
        'MnuColor
        '
        Me.MnuColor.Index = 8
        Me.MnuColor.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuColorShowLeg, Me.MnuColorOnOff})
        Me.MnuColor.Text = "Цветовая поддержка"
        Me.MnuColor.Visible = False
        '
        'MnuColorShowLeg
        '
        Me.MnuColorShowLeg.Index = 0
        Me.MnuColorShowLeg.Text = "Условные обозначения"
        '
        'MnuColorOnOff
        '
        Me.MnuColorOnOff.Index = 1
        Me.MnuColorOnOff.Text = "Отключить"
        '
        'MnuTunGrid
        '
        Me.MnuTunGrid.Index = 9
        Me.MnuTunGrid.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuTunGrid_User, Me.MnuTunGrid_Default, Me.MenuItem4, Me.MnuTunGrid_Mod})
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
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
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
        Me.StatusBar1.Size = New System.Drawing.Size(523, 22)
        Me.StatusBar1.TabIndex = 3
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.MinWidth = 0
        Me.StatusBarPanel1.Width = 0
        '
        'FrmDOGOVOR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(523, 272)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.GridDOGOVOR)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmDOGOVOR"
        Me.Tag = "FrmDOGOVOR"
        Me.Text = "Договоры"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.GridDOGOVOR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
