Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSPR_CONFIRM
	Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSPR_CONFIRM As System.Windows.Forms.ComboBox
    Friend WithEvents GridSPR_CONFIRM As System.Windows.Forms.DataGrid
    Friend WithEvents CntMnuSpr_Confirm As System.Windows.Forms.ContextMenu
    Friend WithEvents MnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents MnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColor As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_User As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Default As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Mod As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltr As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorShowLeg As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorOnOff As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrAll As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrNotBank As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrEnh As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents cmbSPR_CONFIRM_ID As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuView As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindG As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRSPR_CONFIRM_Oplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrRaspredOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrWarn As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrViol As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrUnload As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrFlagReady As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrNotCalc As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSPR_CONFIRM))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbSPR_CONFIRM = New System.Windows.Forms.ComboBox
        Me.cmbSPR_CONFIRM_ID = New System.Windows.Forms.ComboBox
        Me.GridSPR_CONFIRM = New System.Windows.Forms.DataGrid
        Me.CntMnuSpr_Confirm = New System.Windows.Forms.ContextMenu
        Me.MnuAdd = New System.Windows.Forms.MenuItem
        Me.MnuEdit = New System.Windows.Forms.MenuItem
        Me.MnuDel = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MnuRSPR_CONFIRM_Oplata = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MnuFiltr = New System.Windows.Forms.MenuItem
        Me.MnuFiltrAll = New System.Windows.Forms.MenuItem
        Me.MnuFiltrRaspredOplata = New System.Windows.Forms.MenuItem
        Me.MnuFiltrNotBank = New System.Windows.Forms.MenuItem
        Me.MnuFiltrUnload = New System.Windows.Forms.MenuItem
        Me.MnuFiltrWarn = New System.Windows.Forms.MenuItem
        Me.MnuFiltrViol = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MnuFiltrEnh = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MnuFindL = New System.Windows.Forms.MenuItem
        Me.MnuFindG = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MnuView = New System.Windows.Forms.MenuItem
        Me.MnuPrint = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MnuColor = New System.Windows.Forms.MenuItem
        Me.MnuColorShowLeg = New System.Windows.Forms.MenuItem
        Me.MnuColorOnOff = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_User = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_Default = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_Mod = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.MnuFiltrFlagReady = New System.Windows.Forms.MenuItem
        Me.MnuFiltrNotCalc = New System.Windows.Forms.MenuItem
        Me.GroupBox1.SuspendLayout()
        CType(Me.GridSPR_CONFIRM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbSPR_CONFIRM)
        Me.GroupBox1.Controls.Add(Me.cmbSPR_CONFIRM_ID)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(523, 48)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Список справок о подтверждающих документах"
        '
        'cmbSPR_CONFIRM
        '
        Me.cmbSPR_CONFIRM.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSPR_CONFIRM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSPR_CONFIRM.Location = New System.Drawing.Point(8, 16)
        Me.cmbSPR_CONFIRM.Name = "cmbSPR_CONFIRM"
        Me.cmbSPR_CONFIRM.Size = New System.Drawing.Size(511, 21)
        Me.cmbSPR_CONFIRM.TabIndex = 1
        '
        'cmbSPR_CONFIRM_ID
        '
        Me.cmbSPR_CONFIRM_ID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSPR_CONFIRM_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSPR_CONFIRM_ID.Location = New System.Drawing.Point(488, 16)
        Me.cmbSPR_CONFIRM_ID.Name = "cmbSPR_CONFIRM_ID"
        Me.cmbSPR_CONFIRM_ID.Size = New System.Drawing.Size(8, 21)
        Me.cmbSPR_CONFIRM_ID.TabIndex = 4
        Me.cmbSPR_CONFIRM_ID.Visible = False
        '
        'GridSPR_CONFIRM
        '
        Me.GridSPR_CONFIRM.AlternatingBackColor = System.Drawing.Color.Silver
        Me.GridSPR_CONFIRM.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridSPR_CONFIRM.BackColor = System.Drawing.Color.White
        Me.GridSPR_CONFIRM.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.GridSPR_CONFIRM.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridSPR_CONFIRM.CaptionForeColor = System.Drawing.Color.Firebrick
        Me.GridSPR_CONFIRM.CaptionText = "Подтверждающие документы по текущей справке"
        Me.GridSPR_CONFIRM.CaptionVisible = False
        Me.GridSPR_CONFIRM.ContextMenu = Me.CntMnuSpr_Confirm
        Me.GridSPR_CONFIRM.DataMember = ""
        Me.GridSPR_CONFIRM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridSPR_CONFIRM.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridSPR_CONFIRM.HeaderForeColor = System.Drawing.Color.Black
        Me.GridSPR_CONFIRM.Location = New System.Drawing.Point(0, 48)
        Me.GridSPR_CONFIRM.Name = "GridSPR_CONFIRM"
        Me.GridSPR_CONFIRM.ParentRowsBackColor = System.Drawing.Color.Silver
        Me.GridSPR_CONFIRM.ParentRowsForeColor = System.Drawing.Color.Black
        Me.GridSPR_CONFIRM.ReadOnly = True
        Me.GridSPR_CONFIRM.SelectionBackColor = System.Drawing.Color.Maroon
        Me.GridSPR_CONFIRM.SelectionForeColor = System.Drawing.Color.White
        Me.GridSPR_CONFIRM.Size = New System.Drawing.Size(524, 200)
        Me.GridSPR_CONFIRM.TabIndex = 2
        '
        'CntMnuSpr_Confirm
        '
        Me.CntMnuSpr_Confirm.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAdd, Me.MnuEdit, Me.MnuDel, Me.MenuItem1, Me.MnuRSPR_CONFIRM_Oplata, Me.MenuItem8, Me.MnuFiltr, Me.MenuItem2, Me.MnuFindL, Me.MnuFindG, Me.MenuItem5, Me.MnuView, Me.MnuPrint, Me.MenuItem7, Me.MnuColor, Me.MnuTunGrid})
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
        Me.MnuDel.Text = "Удалить / Исключить"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'MnuRSPR_CONFIRM_Oplata
        '
        Me.MnuRSPR_CONFIRM_Oplata.Index = 4
        Me.MnuRSPR_CONFIRM_Oplata.Text = "Распределение ПД на Платежи"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 5
        Me.MenuItem8.Text = "-"
        '
        'MnuFiltr
        '
        Me.MnuFiltr.Index = 6
        Me.MnuFiltr.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuFiltrAll, Me.MnuFiltrNotCalc, Me.MnuFiltrRaspredOplata, Me.MnuFiltrFlagReady, Me.MnuFiltrNotBank, Me.MnuFiltrUnload, Me.MnuFiltrWarn, Me.MnuFiltrViol, Me.MenuItem6, Me.MnuFiltrEnh})
        Me.MnuFiltr.Text = "Фильтр"
        '
        'MnuFiltrAll
        '
        Me.MnuFiltrAll.Index = 0
        Me.MnuFiltrAll.Text = "Все ПД в СПД по текущему ПС"
        '
        'MnuFiltrRaspredOplata
        '
        Me.MnuFiltrRaspredOplata.Index = 2
        Me.MnuFiltrRaspredOplata.Text = "ПД в СПД по текущему ПС с распределением на Платежи"
        '
        'MnuFiltrNotBank
        '
        Me.MnuFiltrNotBank.Index = 4
        Me.MnuFiltrNotBank.Text = "ПД в СПД по текущему ПС, не представленные в Банк"
        '
        'MnuFiltrUnload
        '
        Me.MnuFiltrUnload.Index = 5
        Me.MnuFiltrUnload.Text = "ПД в СПД по текущему ПС, переданные в Банк (проекты)"
        '
        'MnuFiltrWarn
        '
        Me.MnuFiltrWarn.Index = 6
        Me.MnuFiltrWarn.Text = "ПД в СПД по текущему ПС с истекающим контрольным сроком"
        '
        'MnuFiltrViol
        '
        Me.MnuFiltrViol.Index = 7
        Me.MnuFiltrViol.Text = "ПД в СПД по текущему ПС с нарушением контрольного срока представления в Банк"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 8
        Me.MenuItem6.Text = "-"
        '
        'MnuFiltrEnh
        '
        Me.MnuFiltrEnh.Index = 9
        Me.MnuFiltrEnh.Text = "Расширенный фильтр по ПД в СПД по текущему ПС"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 7
        Me.MenuItem2.Text = "-"
        '
        'MnuFindL
        '
        Me.MnuFindL.Index = 8
        Me.MnuFindL.Text = "Поиск локальный"
        '
        'MnuFindG
        '
        Me.MnuFindG.Index = 9
        Me.MnuFindG.Text = "Поиск глобальный"
        Me.MnuFindG.Visible = False
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 10
        Me.MenuItem5.Text = "-"
        '
        'MnuView
        '
        Me.MnuView.Index = 11
        Me.MnuView.Text = "Просмотр Справки"
        '
        'MnuPrint
        '
        Me.MnuPrint.Index = 12
        Me.MnuPrint.Text = "Печать Справки"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 13
        Me.MenuItem7.Text = "-"
        '
        'MnuColor
        '
        Me.MnuColor.Index = 14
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
        Me.MnuTunGrid.Index = 15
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
        'MnuFiltrFlagReady
        '
        Me.MnuFiltrFlagReady.Index = 3
        Me.MnuFiltrFlagReady.Text = "ПД в СПД по текущему ПС с флагом Справка готова для передачи в Банк"
        '
        'MnuFiltrNotCalc
        '
        Me.MnuFiltrNotCalc.Index = 1
        Me.MnuFiltrNotCalc.Text = "ПД в СПД по текущему ПС, отображаемые в ВБК"
        '
        'FrmSPR_CONFIRM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(523, 272)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.GridSPR_CONFIRM)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmSPR_CONFIRM"
        Me.Tag = "FrmSPR_CONFIRM"
        Me.Text = "Справки о подтверждающих документах"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.GridSPR_CONFIRM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
