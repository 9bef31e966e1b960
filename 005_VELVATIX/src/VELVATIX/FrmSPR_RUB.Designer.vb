Namespace VELVATIX
Partial Class FrmSPR_RUB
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
    Friend WithEvents cmbSPR_RUB As System.Windows.Forms.ComboBox
    Friend WithEvents GridSPR_RUB As System.Windows.Forms.DataGrid
    Friend WithEvents CntMnuSPR_RUB As System.Windows.Forms.ContextMenu
    Friend WithEvents MnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents MnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuToOPLATA As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_User As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Default As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Mod As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents cmbSPR_RUB_ID As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltr As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrAll As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrNoBank As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrEnh As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColor As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorShowLeg As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorOnOff As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuView As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrCurPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrUnload As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrWarn As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrViol As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSPR_RUB))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbSPR_RUB = New System.Windows.Forms.ComboBox
        Me.cmbSPR_RUB_ID = New System.Windows.Forms.ComboBox
        Me.GridSPR_RUB = New System.Windows.Forms.DataGrid
        Me.CntMnuSPR_RUB = New System.Windows.Forms.ContextMenu
        Me.MnuAdd = New System.Windows.Forms.MenuItem
        Me.MnuEdit = New System.Windows.Forms.MenuItem
        Me.MnuDel = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MnuToOPLATA = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MnuFiltr = New System.Windows.Forms.MenuItem
        Me.MnuFiltrAll = New System.Windows.Forms.MenuItem
        Me.MnuFiltrCurPS = New System.Windows.Forms.MenuItem
        Me.MnuFiltrNoBank = New System.Windows.Forms.MenuItem
        Me.MnuFiltrUnload = New System.Windows.Forms.MenuItem
        Me.MnuFiltrWarn = New System.Windows.Forms.MenuItem
        Me.MnuFiltrViol = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MnuFiltrEnh = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MnuFindL = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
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
        Me.GroupBox1.SuspendLayout()
        CType(Me.GridSPR_RUB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbSPR_RUB)
        Me.GroupBox1.Controls.Add(Me.cmbSPR_RUB_ID)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(523, 48)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Список справок о поступлении валюты РФ"
        '
        'cmbSPR_RUB
        '
        Me.cmbSPR_RUB.Anchor = ((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmbSPR_RUB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSPR_RUB.Location = New System.Drawing.Point(8, 16)
        Me.cmbSPR_RUB.Name = "cmbSPR_RUB"
        Me.cmbSPR_RUB.Size = New System.Drawing.Size(511, 21)
        Me.cmbSPR_RUB.TabIndex = 1
        '
        'cmbSPR_RUB_ID
        '
        Me.cmbSPR_RUB_ID.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmbSPR_RUB_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSPR_RUB_ID.Location = New System.Drawing.Point(496, 16)
        Me.cmbSPR_RUB_ID.Name = "cmbSPR_RUB_ID"
        Me.cmbSPR_RUB_ID.Size = New System.Drawing.Size(8, 21)
        Me.cmbSPR_RUB_ID.TabIndex = 3
        Me.cmbSPR_RUB_ID.Visible = False
        '
        'GridSPR_RUB
        '
        Me.GridSPR_RUB.AlternatingBackColor = System.Drawing.Color.Silver
        Me.GridSPR_RUB.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
        Me.GridSPR_RUB.BackColor = System.Drawing.Color.White
        Me.GridSPR_RUB.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.GridSPR_RUB.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridSPR_RUB.CaptionForeColor = System.Drawing.Color.Firebrick
        Me.GridSPR_RUB.CaptionText = "Поступления валюты РФ по текущей справке"
        Me.GridSPR_RUB.CaptionVisible = False
        Me.GridSPR_RUB.DataMember = ""
        Me.GridSPR_RUB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridSPR_RUB.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridSPR_RUB.HeaderForeColor = System.Drawing.Color.Black
        Me.GridSPR_RUB.Location = New System.Drawing.Point(0, 48)
        Me.GridSPR_RUB.Name = "GridSPR_RUB"
        Me.GridSPR_RUB.ParentRowsBackColor = System.Drawing.Color.Silver
        Me.GridSPR_RUB.ParentRowsForeColor = System.Drawing.Color.Black
        Me.GridSPR_RUB.ReadOnly = True
        Me.GridSPR_RUB.SelectionBackColor = System.Drawing.Color.Maroon
        Me.GridSPR_RUB.SelectionForeColor = System.Drawing.Color.White
        Me.GridSPR_RUB.Size = New System.Drawing.Size(523, 200)
        Me.GridSPR_RUB.TabIndex = 2
        '
        'CntMnuSPR_RUB
        '
        Me.CntMnuSPR_RUB.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAdd, Me.MnuEdit, Me.MnuDel, Me.MenuItem1, Me.MnuToOPLATA, Me.MenuItem2, Me.MnuFiltr, Me.MenuItem5, Me.MnuFindL, Me.MenuItem3, Me.MnuView, Me.MnuPrint, Me.MenuItem6, Me.MnuColor, Me.MnuTunGrid})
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
        'MenuItem2
        '
        Me.MenuItem2.Index = 5
        Me.MenuItem2.Text = "-"
        '
        'MnuFiltr
        '
        Me.MnuFiltr.Index = 6
        Me.MnuFiltr.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuFiltrAll, Me.MnuFiltrCurPS, Me.MnuFiltrNoBank, Me.MnuFiltrUnload, Me.MnuFiltrWarn, Me.MnuFiltrViol, Me.MenuItem8, Me.MnuFiltrEnh})
        Me.MnuFiltr.Text = "Фильтр"
        '
        'MnuFiltrAll
        '
        Me.MnuFiltrAll.Index = 0
        Me.MnuFiltrAll.Text = "Все поступления валюты РФ"
        '
        'MnuFiltrCurPS
        '
        Me.MnuFiltrCurPS.Index = 1
        Me.MnuFiltrCurPS.Text = "Поступления валюты РФ по текущему ПС"
        '
        'MnuFiltrNoBank
        '
        Me.MnuFiltrNoBank.Index = 2
        Me.MnuFiltrNoBank.Text = "Поступления валюты РФ из Справок, не представленных в Банк"
        '
        'MnuFiltrUnload
        '
        Me.MnuFiltrUnload.Index = 3
        Me.MnuFiltrUnload.Text = "Поступления валюты РФ, переданные в Банк (проекты)"
        '
        'MnuFiltrWarn
        '
        Me.MnuFiltrWarn.Index = 4
        Me.MnuFiltrWarn.Text = "Поступления валюты РФ с истекающим контрольным сроком"
        '
        'MnuFiltrViol
        '
        Me.MnuFiltrViol.Index = 5
        Me.MnuFiltrViol.Text = "Поступления валюты РФ с нарушением контрольного срока представления в Банк"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 6
        Me.MenuItem8.Text = "-"
        '
        'MnuFiltrEnh
        '
        Me.MnuFiltrEnh.Index = 7
        Me.MnuFiltrEnh.Text = "Расширенный фильтр по поступлениям валюты РФ"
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
        'MenuItem3
        '
        Me.MenuItem3.Index = 9
        Me.MenuItem3.Text = "-"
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
        'FrmSPR_RUB
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(523, 272)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.GridSPR_RUB)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmSPR_RUB"
        Me.Tag = "FrmSPR_RUB"
        Me.Text = "Справки о поступлении валюты РФ"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.GridSPR_RUB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
