Namespace VELVATIX
Partial Class FrmSPR_VAL_OPR

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSPR_VAL_OPR As System.Windows.Forms.ComboBox
    Friend WithEvents GridSPR_VAL_OPR As System.Windows.Forms.DataGrid
    Friend WithEvents CntMnuSPR_VAL_OPR As System.Windows.Forms.ContextMenu
    Friend WithEvents MnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents MnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents MnuToOPLATA As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindL As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_User As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Default As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Mod As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents cmbSPR_VAL_OPR_ID As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltr As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColor As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorShowLeg As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorOnOff As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrAll As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrNotBank As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrEnh As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuView As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrCurPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrBezPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrWarn As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrViol As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrUnload As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSPR_VAL_OPR))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbSPR_VAL_OPR_ID = New System.Windows.Forms.ComboBox
        Me.cmbSPR_VAL_OPR = New System.Windows.Forms.ComboBox
        Me.GridSPR_VAL_OPR = New System.Windows.Forms.DataGrid
        Me.CntMnuSPR_VAL_OPR = New System.Windows.Forms.ContextMenu
        Me.MnuAdd = New System.Windows.Forms.MenuItem
        Me.MnuEdit = New System.Windows.Forms.MenuItem
        Me.MnuDel = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MnuToOPLATA = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MnuFiltr = New System.Windows.Forms.MenuItem
        Me.MnuFiltrAll = New System.Windows.Forms.MenuItem
        Me.MnuFiltrCurPS = New System.Windows.Forms.MenuItem
        Me.MnuFiltrBezPS = New System.Windows.Forms.MenuItem
        Me.MnuFiltrNotBank = New System.Windows.Forms.MenuItem
        Me.MnuFiltrWarn = New System.Windows.Forms.MenuItem
        Me.MnuFiltrViol = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MnuFiltrEnh = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MnuFindL = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MnuView = New System.Windows.Forms.MenuItem
        Me.MnuPrint = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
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
        Me.MnuFiltrUnload = New System.Windows.Forms.MenuItem
        Me.GroupBox1.SuspendLayout()
        CType(Me.GridSPR_VAL_OPR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbSPR_VAL_OPR_ID)
        Me.GroupBox1.Controls.Add(Me.cmbSPR_VAL_OPR)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(523, 48)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Список справок о валютных операциях"
        '
        'cmbSPR_VAL_OPR_ID
        '
        Me.cmbSPR_VAL_OPR_ID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSPR_VAL_OPR_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSPR_VAL_OPR_ID.Location = New System.Drawing.Point(496, 16)
        Me.cmbSPR_VAL_OPR_ID.Name = "cmbSPR_VAL_OPR_ID"
        Me.cmbSPR_VAL_OPR_ID.Size = New System.Drawing.Size(8, 21)
        Me.cmbSPR_VAL_OPR_ID.TabIndex = 3
        Me.cmbSPR_VAL_OPR_ID.Visible = False
        '
        'cmbSPR_VAL_OPR
        '
        Me.cmbSPR_VAL_OPR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSPR_VAL_OPR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSPR_VAL_OPR.Location = New System.Drawing.Point(8, 16)
        Me.cmbSPR_VAL_OPR.Name = "cmbSPR_VAL_OPR"
        Me.cmbSPR_VAL_OPR.Size = New System.Drawing.Size(511, 21)
        Me.cmbSPR_VAL_OPR.TabIndex = 1
        '
        'GridSPR_VAL_OPR
        '
        Me.GridSPR_VAL_OPR.AlternatingBackColor = System.Drawing.Color.Silver
        Me.GridSPR_VAL_OPR.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridSPR_VAL_OPR.BackColor = System.Drawing.Color.White
        Me.GridSPR_VAL_OPR.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.GridSPR_VAL_OPR.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridSPR_VAL_OPR.CaptionForeColor = System.Drawing.Color.Firebrick
        Me.GridSPR_VAL_OPR.CaptionText = "Валютные операции по текущей справке"
        Me.GridSPR_VAL_OPR.CaptionVisible = False
        Me.GridSPR_VAL_OPR.DataMember = ""
        Me.GridSPR_VAL_OPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridSPR_VAL_OPR.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridSPR_VAL_OPR.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridSPR_VAL_OPR.Location = New System.Drawing.Point(0, 48)
        Me.GridSPR_VAL_OPR.Name = "GridSPR_VAL_OPR"
        Me.GridSPR_VAL_OPR.ParentRowsBackColor = System.Drawing.Color.Silver
        Me.GridSPR_VAL_OPR.ParentRowsForeColor = System.Drawing.Color.Black
        Me.GridSPR_VAL_OPR.ReadOnly = True
        Me.GridSPR_VAL_OPR.SelectionBackColor = System.Drawing.Color.Maroon
        Me.GridSPR_VAL_OPR.SelectionForeColor = System.Drawing.Color.White
        Me.GridSPR_VAL_OPR.Size = New System.Drawing.Size(523, 200)
        Me.GridSPR_VAL_OPR.TabIndex = 2
        '
        'CntMnuSPR_VAL_OPR
        '
        Me.CntMnuSPR_VAL_OPR.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAdd, Me.MnuEdit, Me.MnuDel, Me.MenuItem1, Me.MnuToOPLATA, Me.MenuItem3, Me.MnuFiltr, Me.MenuItem5, Me.MnuFindL, Me.MenuItem2, Me.MnuView, Me.MnuPrint, Me.MenuItem6, Me.MnuColor, Me.MnuTunGrid})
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
        'MnuToOPLATA
        '
        Me.MnuToOPLATA.Index = 4
        Me.MnuToOPLATA.Text = "Перенос данных в Платёж"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 5
        Me.MenuItem3.Text = "-"
        '
        'MnuFiltr
        '
        Me.MnuFiltr.Index = 6
        Me.MnuFiltr.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuFiltrAll, Me.MnuFiltrCurPS, Me.MnuFiltrBezPS, Me.MnuFiltrNotBank, Me.MnuFiltrUnload, Me.MnuFiltrWarn, Me.MnuFiltrViol, Me.MenuItem9, Me.MnuFiltrEnh})
        Me.MnuFiltr.Text = "Фильтр"
        '
        'MnuFiltrAll
        '
        Me.MnuFiltrAll.Index = 0
        Me.MnuFiltrAll.Text = "Все валютные операции"
        '
        'MnuFiltrCurPS
        '
        Me.MnuFiltrCurPS.Index = 1
        Me.MnuFiltrCurPS.Text = "Валютные операции по текущему ПС"
        '
        'MnuFiltrBezPS
        '
        Me.MnuFiltrBezPS.Index = 2
        Me.MnuFiltrBezPS.Text = "Валютные операции без ПС"
        '
        'MnuFiltrNotBank
        '
        Me.MnuFiltrNotBank.Index = 3
        Me.MnuFiltrNotBank.Text = "Валютные операции из Справок, не представленных в Банк"
        '
        'MnuFiltrWarn
        '
        Me.MnuFiltrWarn.Index = 5
        Me.MnuFiltrWarn.Text = "Валютные операции с истекающим контрольным сроком"
        '
        'MnuFiltrViol
        '
        Me.MnuFiltrViol.Index = 6
        Me.MnuFiltrViol.Text = "Валютные операции с нарушением контрольного срока представления в Банк"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 7
        Me.MenuItem9.Text = "-"
        '
        'MnuFiltrEnh
        '
        Me.MnuFiltrEnh.Index = 8
        Me.MnuFiltrEnh.Text = "Расширенный фильтр по валютным операциям"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 7
        Me.MenuItem5.Text = "-"
        '
        'MnuFindL
        '
        Me.MnuFindL.Index = 8
        Me.MnuFindL.Text = "Поиск локальный"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 9
        Me.MenuItem2.Text = "-"
        '
        'MnuView
        '
        Me.MnuView.Index = 10
        Me.MnuView.Text = "Просмотр Справки"
        '
        'MnuPrint
        '
        Me.MnuPrint.Index = 11
        Me.MnuPrint.Text = "Печать Справки"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 12
        Me.MenuItem6.Text = "-"
        '
        'MnuColor
        '
        Me.MnuColor.Index = 13
        Me.MnuColor.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuColorShowLeg, Me.MnuColorOnOff})
        Me.MnuColor.Text = "Цветовая поддержка"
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
        Me.MnuTunGrid.Index = 14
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
        'MnuFiltrUnload
        '
        Me.MnuFiltrUnload.Index = 4
        Me.MnuFiltrUnload.Text = "Валютные операции, переданные в Банк (проекты)"
        '
        'FrmSPR_VAL_OPR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(523, 272)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.GridSPR_VAL_OPR)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmSPR_VAL_OPR"
        Me.Tag = "FrmSPR_VAL_OPR"
        Me.Text = "Справки о валютных операциях"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.GridSPR_VAL_OPR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
