Option Strict Off
Option Explicit On

Namespace VELVATIX
Partial Class FrmUnload_Jour
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnFilter As System.Windows.Forms.Button
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbResidents As System.Windows.Forms.ComboBox
    Friend WithEvents btnFindResident As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents BtnClear As System.Windows.Forms.Button
    Friend WithEvents LbCount As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFindBank As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents Label2_2 As System.Windows.Forms.Label
    Friend WithEvents btnRepeat As System.Windows.Forms.Button
    Friend WithEvents tbD_UNLOAD_PO As System.Windows.Forms.TextBox
    Friend WithEvents tbD_UNLOAD_C As System.Windows.Forms.TextBox
    Friend WithEvents GridUnload_Jour As System.Windows.Forms.DataGrid
    Friend WithEvents btnProtocol As System.Windows.Forms.Button
    Private WithEvents CntMnuJOURNAL_UNLOAD As System.Windows.Forms.ContextMenu
    Friend WithEvents MnuRepeat As System.Windows.Forms.MenuItem
    Friend WithEvents MnuProtocol As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColor As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_User As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Default As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Mod As System.Windows.Forms.MenuItem
    Friend WithEvents MnuShowLeg As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorOff As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmUnload_Jour))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2_2 = New System.Windows.Forms.Label
        Me.btnFindBank = New System.Windows.Forms.Button
        Me.cmbBanks = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.tbD_UNLOAD_PO = New System.Windows.Forms.TextBox
        Me.tbD_UNLOAD_C = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbResidents = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnFindResident = New System.Windows.Forms.Button
        Me.GridUnload_Jour = New System.Windows.Forms.DataGrid
        Me.CntMnuJOURNAL_UNLOAD = New System.Windows.Forms.ContextMenu
        Me.MnuRepeat = New System.Windows.Forms.MenuItem
        Me.MnuProtocol = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MnuDelete = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MnuColor = New System.Windows.Forms.MenuItem
        Me.MnuShowLeg = New System.Windows.Forms.MenuItem
        Me.MnuColorOff = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_User = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_Default = New System.Windows.Forms.MenuItem
        Me.MenuItem28 = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_Mod = New System.Windows.Forms.MenuItem
        Me.BtnFilter = New System.Windows.Forms.Button
        Me.BtnClear = New System.Windows.Forms.Button
        Me.BtnExit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.LbCount = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnRepeat = New System.Windows.Forms.Button
        Me.btnProtocol = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.GridUnload_Jour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label2_2)
        Me.GroupBox1.Controls.Add(Me.btnFindBank)
        Me.GroupBox1.Controls.Add(Me.cmbBanks)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.tbD_UNLOAD_PO)
        Me.GroupBox1.Controls.Add(Me.tbD_UNLOAD_C)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbResidents)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.btnFindResident)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(752, 96)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Условия отбора информации "
        '
        'Label2_2
        '
        Me.Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_2.Location = New System.Drawing.Point(176, 64)
        Me.Label2_2.Name = "Label2_2"
        Me.Label2_2.Size = New System.Drawing.Size(16, 20)
        Me.Label2_2.TabIndex = 123
        Me.Label2_2.Text = "с"
        Me.Label2_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFindBank
        '
        Me.btnFindBank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindBank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindBank.Image = CType(resources.GetObject("btnFindBank.Image"), System.Drawing.Image)
        Me.btnFindBank.Location = New System.Drawing.Point(718, 40)
        Me.btnFindBank.Name = "btnFindBank"
        Me.btnFindBank.Size = New System.Drawing.Size(26, 22)
        Me.btnFindBank.TabIndex = 4
        '
        'cmbBanks
        '
        Me.cmbBanks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanks.Location = New System.Drawing.Point(192, 40)
        Me.cmbBanks.Name = "cmbBanks"
        Me.cmbBanks.Size = New System.Drawing.Size(520, 21)
        Me.cmbBanks.TabIndex = 3
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Silver
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(8, 40)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(176, 20)
        Me.Label38.TabIndex = 122
        Me.Label38.Text = "Уполномоченный Банк"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_UNLOAD_PO
        '
        Me.tbD_UNLOAD_PO.Location = New System.Drawing.Point(416, 64)
        Me.tbD_UNLOAD_PO.MaxLength = 10
        Me.tbD_UNLOAD_PO.Name = "tbD_UNLOAD_PO"
        Me.tbD_UNLOAD_PO.Size = New System.Drawing.Size(144, 20)
        Me.tbD_UNLOAD_PO.TabIndex = 6
        Me.tbD_UNLOAD_PO.Text = ""
        '
        'tbD_UNLOAD_C
        '
        Me.tbD_UNLOAD_C.Location = New System.Drawing.Point(192, 64)
        Me.tbD_UNLOAD_C.MaxLength = 10
        Me.tbD_UNLOAD_C.Name = "tbD_UNLOAD_C"
        Me.tbD_UNLOAD_C.Size = New System.Drawing.Size(144, 20)
        Me.tbD_UNLOAD_C.TabIndex = 5
        Me.tbD_UNLOAD_C.Text = ""
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(392, 64)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(24, 20)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "по"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 20)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Дата передачи в Банк"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbResidents
        '
        Me.cmbResidents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbResidents.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResidents.Location = New System.Drawing.Point(192, 16)
        Me.cmbResidents.Name = "cmbResidents"
        Me.cmbResidents.Size = New System.Drawing.Size(520, 21)
        Me.cmbResidents.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(176, 20)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Участник ВЭД"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFindResident
        '
        Me.btnFindResident.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindResident.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindResident.Image = CType(resources.GetObject("btnFindResident.Image"), System.Drawing.Image)
        Me.btnFindResident.Location = New System.Drawing.Point(718, 16)
        Me.btnFindResident.Name = "btnFindResident"
        Me.btnFindResident.Size = New System.Drawing.Size(26, 22)
        Me.btnFindResident.TabIndex = 2
        '
        'GridUnload_Jour
        '
        Me.GridUnload_Jour.AlternatingBackColor = System.Drawing.Color.Silver
        Me.GridUnload_Jour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridUnload_Jour.BackColor = System.Drawing.Color.White
        Me.GridUnload_Jour.CaptionBackColor = System.Drawing.Color.Navy
        Me.GridUnload_Jour.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridUnload_Jour.CaptionForeColor = System.Drawing.Color.White
        Me.GridUnload_Jour.CaptionVisible = False
        Me.GridUnload_Jour.ContextMenu = Me.CntMnuJOURNAL_UNLOAD
        Me.GridUnload_Jour.DataMember = ""
        Me.GridUnload_Jour.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridUnload_Jour.ForeColor = System.Drawing.Color.Black
        Me.GridUnload_Jour.GridLineColor = System.Drawing.Color.Silver
        Me.GridUnload_Jour.HeaderBackColor = System.Drawing.Color.Silver
        Me.GridUnload_Jour.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridUnload_Jour.HeaderForeColor = System.Drawing.Color.Black
        Me.GridUnload_Jour.LinkColor = System.Drawing.Color.Maroon
        Me.GridUnload_Jour.Location = New System.Drawing.Point(8, 16)
        Me.GridUnload_Jour.Name = "GridUnload_Jour"
        Me.GridUnload_Jour.ParentRowsBackColor = System.Drawing.Color.Silver
        Me.GridUnload_Jour.ParentRowsForeColor = System.Drawing.Color.Black
        Me.GridUnload_Jour.ReadOnly = True
        Me.GridUnload_Jour.SelectionBackColor = System.Drawing.Color.Maroon
        Me.GridUnload_Jour.SelectionForeColor = System.Drawing.Color.White
        Me.GridUnload_Jour.Size = New System.Drawing.Size(736, 240)
        Me.GridUnload_Jour.TabIndex = 9
        Me.GridUnload_Jour.TabStop = False
        '
        'CntMnuJOURNAL_UNLOAD
        '
        Me.CntMnuJOURNAL_UNLOAD.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuRepeat, Me.MnuProtocol, Me.MenuItem15, Me.MnuDelete, Me.MenuItem16, Me.MnuColor, Me.MnuTunGrid})
        '
        'MnuRepeat
        '
        Me.MnuRepeat.Index = 0
        Me.MnuRepeat.Text = "Подготовить информацию для повторной передачи в Банк"
        '
        'MnuProtocol
        '
        Me.MnuProtocol.Index = 1
        Me.MnuProtocol.Text = "Протокол"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 2
        Me.MenuItem15.Text = "-"
        '
        'MnuDelete
        '
        Me.MnuDelete.Index = 3
        Me.MnuDelete.Text = "Удалить"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 4
        Me.MenuItem16.Text = "-"
        '
        'MnuColor
        '
        Me.MnuColor.Index = 5
        Me.MnuColor.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuShowLeg, Me.MnuColorOff})
        Me.MnuColor.Text = "Цветовая поддержка"
        Me.MnuColor.Visible = False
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
        'MnuTunGrid
        '
        Me.MnuTunGrid.Index = 6
        Me.MnuTunGrid.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuTunGrid_User, Me.MnuTunGrid_Default, Me.MenuItem28, Me.MnuTunGrid_Mod})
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
        'MenuItem28
        '
        Me.MenuItem28.Index = 2
        Me.MenuItem28.Text = "-"
        '
        'MnuTunGrid_Mod
        '
        Me.MnuTunGrid_Mod.Index = 3
        Me.MnuTunGrid_Mod.Text = "Изменить пользовательскую настройку"
        '
        'BtnFilter
        '
        Me.BtnFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnFilter.Location = New System.Drawing.Point(424, 112)
        Me.BtnFilter.Name = "BtnFilter"
        Me.BtnFilter.Size = New System.Drawing.Size(336, 24)
        Me.BtnFilter.TabIndex = 8
        Me.BtnFilter.Text = "Применить условия отбора"
        '
        'BtnClear
        '
        Me.BtnClear.Location = New System.Drawing.Point(8, 112)
        Me.BtnClear.Name = "BtnClear"
        Me.BtnClear.Size = New System.Drawing.Size(336, 23)
        Me.BtnClear.TabIndex = 7
        Me.BtnClear.Text = "Очистить условия отбора"
        '
        'BtnExit
        '
        Me.BtnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnExit.Location = New System.Drawing.Point(666, 432)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(93, 23)
        Me.BtnExit.TabIndex = 13
        Me.BtnExit.Text = "Закрыть"
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(456, 432)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(93, 23)
        Me.btnDelete.TabIndex = 12
        Me.btnDelete.Text = "Удалить"
        '
        'LbCount
        '
        Me.LbCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LbCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LbCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.LbCount.Location = New System.Drawing.Point(8, 256)
        Me.LbCount.Name = "LbCount"
        Me.LbCount.Size = New System.Drawing.Size(736, 14)
        Me.LbCount.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.LbCount)
        Me.GroupBox4.Controls.Add(Me.GridUnload_Jour)
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox4.Location = New System.Drawing.Point(8, 144)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(752, 280)
        Me.GroupBox4.TabIndex = 9
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Список сформированных XML-файлов для передачи в Банк"
        '
        'btnRepeat
        '
        Me.btnRepeat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRepeat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnRepeat.Location = New System.Drawing.Point(8, 432)
        Me.btnRepeat.Name = "btnRepeat"
        Me.btnRepeat.Size = New System.Drawing.Size(336, 23)
        Me.btnRepeat.TabIndex = 10
        Me.btnRepeat.Text = "Подготовить информацию для повторной передачи в Банк"
        '
        'btnProtocol
        '
        Me.btnProtocol.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnProtocol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnProtocol.Location = New System.Drawing.Point(354, 432)
        Me.btnProtocol.Name = "btnProtocol"
        Me.btnProtocol.Size = New System.Drawing.Size(93, 23)
        Me.btnProtocol.TabIndex = 11
        Me.btnProtocol.Text = "Протокол"
        '
        'FrmUnload_Jour
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.CancelButton = Me.BtnExit
        Me.ClientSize = New System.Drawing.Size(768, 461)
        Me.Controls.Add(Me.btnProtocol)
        Me.Controls.Add(Me.btnRepeat)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.BtnClear)
        Me.Controls.Add(Me.BtnFilter)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(648, 488)
        Me.Name = "FrmUnload_Jour"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Журнал передачи информации в Банк"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.GridUnload_Jour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
