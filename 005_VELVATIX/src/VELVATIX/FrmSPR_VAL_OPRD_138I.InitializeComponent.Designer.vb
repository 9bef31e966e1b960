Namespace VELVATIX
Partial Class FrmSPR_VAL_OPRD_138I
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSPR_VAL_OPRD_138I))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbD_PRED = New System.Windows.Forms.TextBox
        Me.cmbBanks = New System.Windows.Forms.ComboBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.cmbExit = New System.Windows.Forms.Button
        Me.tbNumberSpravki = New System.Windows.Forms.TextBox
        Me.cmbNumberSpravki = New System.Windows.Forms.ComboBox
        Me.ToolTipKODOP = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnClrD_UnLoad = New System.Windows.Forms.Button
        Me.btnTuningKODOP = New System.Windows.Forms.Button
        Me.btnAddSchet = New System.Windows.Forms.Button
        Me.btnFindSchet = New System.Windows.Forms.Button
        Me.btnSelectKODOP = New System.Windows.Forms.Button
        Me.btnClearSchet = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.tbD_PRED_BANK = New System.Windows.Forms.TextBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPageNull = New System.Windows.Forms.TabPage
        Me.TabPageGeneral = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.tbD_OZHID = New System.Windows.Forms.TextBox
        Me.tbD_SPR_DR_BANK = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.tbD_DOG = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.tbD_IZM_FOR_KOR = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.cmbKODS_IN_BANK = New System.Windows.Forms.ComboBox
        Me.cmbNameCountry_IN_BANK = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.tbTypeSchet = New System.Windows.Forms.TextBox
        Me.tbKODOP = New System.Windows.Forms.TextBox
        Me.tbKodValwSchet = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.tbPrim = New System.Windows.Forms.TextBox
        Me.cmbNameVALK = New System.Windows.Forms.ComboBox
        Me.cmbVALK = New System.Windows.Forms.ComboBox
        Me.tbKKURS = New System.Windows.Forms.TextBox
        Me.tbSUMK = New System.Windows.Forms.TextBox
        Me.cmbPS = New System.Windows.Forms.ComboBox
        Me.tbN_DOG = New System.Windows.Forms.TextBox
        Me.tbD_UVED = New System.Windows.Forms.TextBox
        Me.tbSUMP = New System.Windows.Forms.TextBox
        Me.cmbNameVALP = New System.Windows.Forms.ComboBox
        Me.cmbVALP = New System.Windows.Forms.ComboBox
        Me.cmbKODOP = New System.Windows.Forms.ComboBox
        Me.cmbDIRECTION = New System.Windows.Forms.ComboBox
        Me.tbD_SPR = New System.Windows.Forms.TextBox
        Me.cmbNumSchet = New System.Windows.Forms.ComboBox
        Me.tbN_UVED = New System.Windows.Forms.TextBox
        Me.tbNPP = New System.Windows.Forms.TextBox
        Me.па = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label_tbD_SPR = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabPagePodpisi = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.cmbFIOUpolnomR2 = New System.Windows.Forms.ComboBox
        Me.tbDOLUpolnomR2 = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.tbDOLUpolnomR1 = New System.Windows.Forms.TextBox
        Me.cmbFIOUpolnomR1 = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.tbDOLUpolnomB = New System.Windows.Forms.TextBox
        Me.cmbFIOUpolnomB = New System.Windows.Forms.ComboBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.LblBankInfo = New System.Windows.Forms.Label
        Me.ChbFlagReadyToBank = New System.Windows.Forms.CheckBox
        Me.LblFlagReadyToBank = New System.Windows.Forms.Label
        Me.tbD_UnLoad = New System.Windows.Forms.TextBox
        Me.LblD_UnLoad = New System.Windows.Forms.Label
        Me.lbKOR = New System.Windows.Forms.Label
        Me.chkKOR = New System.Windows.Forms.CheckBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.tbD_ACCEPT = New System.Windows.Forms.TextBox
        Me.GroupBox9.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPageGeneral.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPagePodpisi.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Location = New System.Drawing.Point(64, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(264, 24)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Справка о валютных операциях №"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(512, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 18)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "от"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbD_PRED
        '
        Me.tbD_PRED.Location = New System.Drawing.Point(536, 8)
        Me.tbD_PRED.MaxLength = 10
        Me.tbD_PRED.Name = "tbD_PRED"
        Me.tbD_PRED.Size = New System.Drawing.Size(152, 20)
        Me.tbD_PRED.TabIndex = 1
        Me.tbD_PRED.Text = ""
        '
        'cmbBanks
        '
        Me.cmbBanks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanks.Location = New System.Drawing.Point(8, 16)
        Me.cmbBanks.Name = "cmbBanks"
        Me.cmbBanks.Size = New System.Drawing.Size(728, 21)
        Me.cmbBanks.TabIndex = 5
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(8, 672)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(93, 23)
        Me.btnAdd.TabIndex = 30
        Me.btnAdd.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnAdd.Text = "Добавить"
        '
        'cmbExit
        '
        Me.cmbExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmbExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbExit.Location = New System.Drawing.Point(653, 672)
        Me.cmbExit.Name = "cmbExit"
        Me.cmbExit.Size = New System.Drawing.Size(93, 23)
        Me.cmbExit.TabIndex = 31
        Me.cmbExit.Text = "Выход"
        '
        'tbNumberSpravki
        '
        Me.tbNumberSpravki.Location = New System.Drawing.Point(336, 8)
        Me.tbNumberSpravki.Name = "tbNumberSpravki"
        Me.tbNumberSpravki.Size = New System.Drawing.Size(152, 20)
        Me.tbNumberSpravki.TabIndex = 0
        Me.tbNumberSpravki.Text = ""
        '
        'cmbNumberSpravki
        '
        Me.cmbNumberSpravki.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumberSpravki.Location = New System.Drawing.Point(336, 8)
        Me.cmbNumberSpravki.Name = "cmbNumberSpravki"
        Me.cmbNumberSpravki.Size = New System.Drawing.Size(152, 21)
        Me.cmbNumberSpravki.TabIndex = 0
        Me.cmbNumberSpravki.Visible = False
        '
        'ToolTipKODOP
        '
        Me.ToolTipKODOP.AutoPopDelay = 5000
        Me.ToolTipKODOP.InitialDelay = 500
        Me.ToolTipKODOP.ReshowDelay = 100
        '
        'BtnClrD_UnLoad
        '
        Me.BtnClrD_UnLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnClrD_UnLoad.Image = CType(resources.GetObject("BtnClrD_UnLoad.Image"), System.Drawing.Image)
        Me.BtnClrD_UnLoad.Location = New System.Drawing.Point(272, 128)
        Me.BtnClrD_UnLoad.Name = "BtnClrD_UnLoad"
        Me.BtnClrD_UnLoad.Size = New System.Drawing.Size(23, 20)
        Me.BtnClrD_UnLoad.TabIndex = 51
        Me.BtnClrD_UnLoad.TabStop = False
        Me.BtnClrD_UnLoad.Tag = ""
        Me.ToolTipKODOP.SetToolTip(Me.BtnClrD_UnLoad, "Очистить дату передачи в Банк")
        '
        'btnTuningKODOP
        '
        Me.btnTuningKODOP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTuningKODOP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTuningKODOP.Image = CType(resources.GetObject("btnTuningKODOP.Image"), System.Drawing.Image)
        Me.btnTuningKODOP.Location = New System.Drawing.Point(654, 208)
        Me.btnTuningKODOP.Name = "btnTuningKODOP"
        Me.btnTuningKODOP.Size = New System.Drawing.Size(26, 22)
        Me.btnTuningKODOP.TabIndex = 20
        Me.btnTuningKODOP.TabStop = False
        Me.ToolTipKODOP.SetToolTip(Me.btnTuningKODOP, "Настройка кодов ВО, используемых в платежах по ПС")
        '
        'btnAddSchet
        '
        Me.btnAddSchet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddSchet.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAddSchet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddSchet.Location = New System.Drawing.Point(622, 16)
        Me.btnAddSchet.Name = "btnAddSchet"
        Me.btnAddSchet.Size = New System.Drawing.Size(26, 22)
        Me.btnAddSchet.TabIndex = 8
        Me.btnAddSchet.TabStop = False
        Me.btnAddSchet.Tag = ""
        Me.btnAddSchet.Text = "+"
        Me.ToolTipKODOP.SetToolTip(Me.btnAddSchet, "Добавить счёт в выбранном Уполномоченном Банке")
        '
        'btnFindSchet
        '
        Me.btnFindSchet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindSchet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindSchet.Image = CType(resources.GetObject("btnFindSchet.Image"), System.Drawing.Image)
        Me.btnFindSchet.Location = New System.Drawing.Point(654, 16)
        Me.btnFindSchet.Name = "btnFindSchet"
        Me.btnFindSchet.Size = New System.Drawing.Size(26, 22)
        Me.btnFindSchet.TabIndex = 9
        Me.btnFindSchet.TabStop = False
        Me.ToolTipKODOP.SetToolTip(Me.btnFindSchet, "Поиск в выпадающем списке")
        '
        'btnSelectKODOP
        '
        Me.btnSelectKODOP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectKODOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSelectKODOP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelectKODOP.Image = CType(resources.GetObject("btnSelectKODOP.Image"), System.Drawing.Image)
        Me.btnSelectKODOP.Location = New System.Drawing.Point(686, 208)
        Me.btnSelectKODOP.Name = "btnSelectKODOP"
        Me.btnSelectKODOP.Size = New System.Drawing.Size(26, 22)
        Me.btnSelectKODOP.TabIndex = 21
        Me.btnSelectKODOP.TabStop = False
        Me.ToolTipKODOP.SetToolTip(Me.btnSelectKODOP, "Выбрать код вида валютной операции")
        '
        'btnClearSchet
        '
        Me.btnClearSchet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearSchet.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClearSchet.Image = CType(resources.GetObject("btnClearSchet.Image"), System.Drawing.Image)
        Me.btnClearSchet.Location = New System.Drawing.Point(686, 16)
        Me.btnClearSchet.Name = "btnClearSchet"
        Me.btnClearSchet.Size = New System.Drawing.Size(26, 22)
        Me.btnClearSchet.TabIndex = 10
        Me.btnClearSchet.TabStop = False
        Me.btnClearSchet.Tag = ""
        Me.ToolTipKODOP.SetToolTip(Me.btnClearSchet, "Очистить Номер счёта")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(64, 55)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(264, 20)
        Me.Label17.TabIndex = 33
        Me.Label17.Text = "Дата принятия справки"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbD_PRED_BANK
        '
        Me.tbD_PRED_BANK.Location = New System.Drawing.Point(336, 32)
        Me.tbD_PRED_BANK.MaxLength = 10
        Me.tbD_PRED_BANK.Name = "tbD_PRED_BANK"
        Me.tbD_PRED_BANK.Size = New System.Drawing.Size(152, 20)
        Me.tbD_PRED_BANK.TabIndex = 2
        Me.tbD_PRED_BANK.Text = ""
        '
        'GroupBox9
        '
        Me.GroupBox9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox9.Controls.Add(Me.cmbBanks)
        Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupBox9.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox9.Location = New System.Drawing.Point(8, 76)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(744, 48)
        Me.GroupBox9.TabIndex = 5
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Уполномоченный Банк "
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPageNull)
        Me.TabControl1.Controls.Add(Me.TabPageGeneral)
        Me.TabControl1.Controls.Add(Me.TabPagePodpisi)
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(8, 152)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(744, 504)
        Me.TabControl1.TabIndex = 5
        '
        'TabPageNull
        '
        Me.TabPageNull.Location = New System.Drawing.Point(4, 22)
        Me.TabPageNull.Name = "TabPageNull"
        Me.TabPageNull.Size = New System.Drawing.Size(736, 478)
        Me.TabPageNull.TabIndex = 2
        Me.TabPageNull.Text = "TabPageNull"
        '
        'TabPageGeneral
        '
        Me.TabPageGeneral.AutoScroll = True
        Me.TabPageGeneral.Controls.Add(Me.GroupBox1)
        Me.TabPageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.TabPageGeneral.Name = "TabPageGeneral"
        Me.TabPageGeneral.Size = New System.Drawing.Size(736, 478)
        Me.TabPageGeneral.TabIndex = 0
        Me.TabPageGeneral.Text = "Основная информация"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.tbD_OZHID)
        Me.GroupBox1.Controls.Add(Me.tbD_SPR_DR_BANK)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.tbD_DOG)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.btnClearSchet)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.tbD_IZM_FOR_KOR)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.cmbKODS_IN_BANK)
        Me.GroupBox1.Controls.Add(Me.cmbNameCountry_IN_BANK)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.btnSelectKODOP)
        Me.GroupBox1.Controls.Add(Me.btnFindSchet)
        Me.GroupBox1.Controls.Add(Me.tbTypeSchet)
        Me.GroupBox1.Controls.Add(Me.tbKODOP)
        Me.GroupBox1.Controls.Add(Me.btnAddSchet)
        Me.GroupBox1.Controls.Add(Me.btnTuningKODOP)
        Me.GroupBox1.Controls.Add(Me.tbKodValwSchet)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.tbPrim)
        Me.GroupBox1.Controls.Add(Me.cmbNameVALK)
        Me.GroupBox1.Controls.Add(Me.cmbVALK)
        Me.GroupBox1.Controls.Add(Me.tbKKURS)
        Me.GroupBox1.Controls.Add(Me.tbSUMK)
        Me.GroupBox1.Controls.Add(Me.cmbPS)
        Me.GroupBox1.Controls.Add(Me.tbN_DOG)
        Me.GroupBox1.Controls.Add(Me.tbD_UVED)
        Me.GroupBox1.Controls.Add(Me.tbSUMP)
        Me.GroupBox1.Controls.Add(Me.cmbNameVALP)
        Me.GroupBox1.Controls.Add(Me.cmbVALP)
        Me.GroupBox1.Controls.Add(Me.cmbKODOP)
        Me.GroupBox1.Controls.Add(Me.cmbDIRECTION)
        Me.GroupBox1.Controls.Add(Me.tbD_SPR)
        Me.GroupBox1.Controls.Add(Me.cmbNumSchet)
        Me.GroupBox1.Controls.Add(Me.tbN_UVED)
        Me.GroupBox1.Controls.Add(Me.tbNPP)
        Me.GroupBox1.Controls.Add(Me.па)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label_tbD_SPR)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(720, 460)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'tbD_OZHID
        '
        Me.tbD_OZHID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_OZHID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbD_OZHID.Location = New System.Drawing.Point(632, 400)
        Me.tbD_OZHID.MaxLength = 10
        Me.tbD_OZHID.Name = "tbD_OZHID"
        Me.tbD_OZHID.Size = New System.Drawing.Size(80, 20)
        Me.tbD_OZHID.TabIndex = 30
        Me.tbD_OZHID.Text = ""
        '
        'tbD_SPR_DR_BANK
        '
        Me.tbD_SPR_DR_BANK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_SPR_DR_BANK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbD_SPR_DR_BANK.Location = New System.Drawing.Point(624, 136)
        Me.tbD_SPR_DR_BANK.MaxLength = 10
        Me.tbD_SPR_DR_BANK.Name = "tbD_SPR_DR_BANK"
        Me.tbD_SPR_DR_BANK.Size = New System.Drawing.Size(88, 20)
        Me.tbD_SPR_DR_BANK.TabIndex = 15
        Me.tbD_SPR_DR_BANK.Text = ""
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Silver
        Me.Label20.Location = New System.Drawing.Point(344, 136)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(272, 20)
        Me.Label20.TabIndex = 151
        Me.Label20.Text = "Дата принятия СВО банком третьего лица"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_DOG
        '
        Me.tbD_DOG.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_DOG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbD_DOG.Location = New System.Drawing.Point(632, 304)
        Me.tbD_DOG.MaxLength = 50
        Me.tbD_DOG.Name = "tbD_DOG"
        Me.tbD_DOG.Size = New System.Drawing.Size(80, 20)
        Me.tbD_DOG.TabIndex = 26
        Me.tbD_DOG.Text = ""
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Silver
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 400)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(616, 20)
        Me.Label19.TabIndex = 149
        Me.Label19.Text = "Ожидаемый  срок  исполнения нерезидентом обязательств по контракту"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(232, 20)
        Me.Label6.TabIndex = 147
        Me.Label6.Text = "Код валюты  и  вид счёта"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_IZM_FOR_KOR
        '
        Me.tbD_IZM_FOR_KOR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_IZM_FOR_KOR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbD_IZM_FOR_KOR.Location = New System.Drawing.Point(624, 160)
        Me.tbD_IZM_FOR_KOR.MaxLength = 10
        Me.tbD_IZM_FOR_KOR.Name = "tbD_IZM_FOR_KOR"
        Me.tbD_IZM_FOR_KOR.Size = New System.Drawing.Size(88, 20)
        Me.tbD_IZM_FOR_KOR.TabIndex = 17
        Me.tbD_IZM_FOR_KOR.Text = ""
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Silver
        Me.Label35.Location = New System.Drawing.Point(344, 160)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(272, 20)
        Me.Label35.TabIndex = 145
        Me.Label35.Text = "Дата  документа-основания корректировки ВО"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbKODS_IN_BANK
        '
        Me.cmbKODS_IN_BANK.Location = New System.Drawing.Point(248, 64)
        Me.cmbKODS_IN_BANK.Name = "cmbKODS_IN_BANK"
        Me.cmbKODS_IN_BANK.Size = New System.Drawing.Size(88, 21)
        Me.cmbKODS_IN_BANK.TabIndex = 11
        '
        'cmbNameCountry_IN_BANK
        '
        Me.cmbNameCountry_IN_BANK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNameCountry_IN_BANK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameCountry_IN_BANK.Location = New System.Drawing.Point(344, 64)
        Me.cmbNameCountry_IN_BANK.Name = "cmbNameCountry_IN_BANK"
        Me.cmbNameCountry_IN_BANK.Size = New System.Drawing.Size(368, 21)
        Me.cmbNameCountry_IN_BANK.TabIndex = 11
        Me.cmbNameCountry_IN_BANK.TabStop = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(232, 20)
        Me.Label5.TabIndex = 129
        Me.Label5.Text = "Код страны банка-нерезидента"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbTypeSchet
        '
        Me.tbTypeSchet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbTypeSchet.Location = New System.Drawing.Point(344, 40)
        Me.tbTypeSchet.MaxLength = 0
        Me.tbTypeSchet.Name = "tbTypeSchet"
        Me.tbTypeSchet.ReadOnly = True
        Me.tbTypeSchet.Size = New System.Drawing.Size(368, 20)
        Me.tbTypeSchet.TabIndex = 10
        Me.tbTypeSchet.TabStop = False
        Me.tbTypeSchet.Text = ""
        '
        'tbKODOP
        '
        Me.tbKODOP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbKODOP.Location = New System.Drawing.Point(344, 208)
        Me.tbKODOP.MaxLength = 0
        Me.tbKODOP.Name = "tbKODOP"
        Me.tbKODOP.ReadOnly = True
        Me.tbKODOP.Size = New System.Drawing.Size(304, 20)
        Me.tbKODOP.TabIndex = 19
        Me.tbKODOP.TabStop = False
        Me.tbKODOP.Text = ""
        '
        'tbKodValwSchet
        '
        Me.tbKodValwSchet.Location = New System.Drawing.Point(248, 40)
        Me.tbKodValwSchet.MaxLength = 0
        Me.tbKodValwSchet.Name = "tbKodValwSchet"
        Me.tbKodValwSchet.ReadOnly = True
        Me.tbKodValwSchet.Size = New System.Drawing.Size(88, 20)
        Me.tbKodValwSchet.TabIndex = 10
        Me.tbKodValwSchet.TabStop = False
        Me.tbKodValwSchet.Text = ""
        Me.tbKodValwSchet.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Silver
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label18.Location = New System.Drawing.Point(8, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(232, 20)
        Me.Label18.TabIndex = 79
        Me.Label18.Text = "Номер  счёта "
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Silver
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label16.Location = New System.Drawing.Point(8, 424)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(232, 20)
        Me.Label16.TabIndex = 78
        Me.Label16.Text = "Примечание"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbPrim
        '
        Me.tbPrim.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPrim.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbPrim.Location = New System.Drawing.Point(248, 424)
        Me.tbPrim.MaxLength = 500
        Me.tbPrim.Name = "tbPrim"
        Me.tbPrim.Size = New System.Drawing.Size(464, 20)
        Me.tbPrim.TabIndex = 31
        Me.tbPrim.Text = ""
        '
        'cmbNameVALK
        '
        Me.cmbNameVALK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNameVALK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbNameVALK.Location = New System.Drawing.Point(440, 328)
        Me.cmbNameVALK.Name = "cmbNameVALK"
        Me.cmbNameVALK.Size = New System.Drawing.Size(272, 21)
        Me.cmbNameVALK.TabIndex = 27
        Me.cmbNameVALK.TabStop = False
        '
        'cmbVALK
        '
        Me.cmbVALK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbVALK.Location = New System.Drawing.Point(344, 328)
        Me.cmbVALK.MaxLength = 3
        Me.cmbVALK.Name = "cmbVALK"
        Me.cmbVALK.Size = New System.Drawing.Size(88, 21)
        Me.cmbVALK.TabIndex = 27
        '
        'tbKKURS
        '
        Me.tbKKURS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbKKURS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbKKURS.Location = New System.Drawing.Point(344, 376)
        Me.tbKKURS.MaxLength = 20
        Me.tbKKURS.Name = "tbKKURS"
        Me.tbKKURS.Size = New System.Drawing.Size(368, 20)
        Me.tbKKURS.TabIndex = 29
        Me.tbKKURS.Text = ""
        '
        'tbSUMK
        '
        Me.tbSUMK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSUMK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbSUMK.Location = New System.Drawing.Point(344, 352)
        Me.tbSUMK.MaxLength = 20
        Me.tbSUMK.Name = "tbSUMK"
        Me.tbSUMK.Size = New System.Drawing.Size(368, 20)
        Me.tbSUMK.TabIndex = 28
        Me.tbSUMK.Text = ""
        '
        'cmbPS
        '
        Me.cmbPS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbPS.Location = New System.Drawing.Point(248, 280)
        Me.cmbPS.MaxLength = 22
        Me.cmbPS.Name = "cmbPS"
        Me.cmbPS.Size = New System.Drawing.Size(464, 21)
        Me.cmbPS.TabIndex = 24
        '
        'tbN_DOG
        '
        Me.tbN_DOG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbN_DOG.Location = New System.Drawing.Point(248, 304)
        Me.tbN_DOG.MaxLength = 50
        Me.tbN_DOG.Name = "tbN_DOG"
        Me.tbN_DOG.Size = New System.Drawing.Size(376, 20)
        Me.tbN_DOG.TabIndex = 25
        Me.tbN_DOG.Text = ""
        '
        'tbD_UVED
        '
        Me.tbD_UVED.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbD_UVED.Location = New System.Drawing.Point(248, 136)
        Me.tbD_UVED.MaxLength = 10
        Me.tbD_UVED.Name = "tbD_UVED"
        Me.tbD_UVED.Size = New System.Drawing.Size(88, 20)
        Me.tbD_UVED.TabIndex = 14
        Me.tbD_UVED.Text = ""
        '
        'tbSUMP
        '
        Me.tbSUMP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSUMP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbSUMP.Location = New System.Drawing.Point(344, 256)
        Me.tbSUMP.MaxLength = 20
        Me.tbSUMP.Name = "tbSUMP"
        Me.tbSUMP.Size = New System.Drawing.Size(368, 20)
        Me.tbSUMP.TabIndex = 23
        Me.tbSUMP.Text = ""
        '
        'cmbNameVALP
        '
        Me.cmbNameVALP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNameVALP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbNameVALP.Location = New System.Drawing.Point(440, 232)
        Me.cmbNameVALP.Name = "cmbNameVALP"
        Me.cmbNameVALP.Size = New System.Drawing.Size(272, 21)
        Me.cmbNameVALP.TabIndex = 22
        Me.cmbNameVALP.TabStop = False
        '
        'cmbVALP
        '
        Me.cmbVALP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbVALP.Location = New System.Drawing.Point(344, 232)
        Me.cmbVALP.MaxLength = 3
        Me.cmbVALP.Name = "cmbVALP"
        Me.cmbVALP.Size = New System.Drawing.Size(88, 21)
        Me.cmbVALP.TabIndex = 22
        '
        'cmbKODOP
        '
        Me.cmbKODOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbKODOP.Location = New System.Drawing.Point(248, 208)
        Me.cmbKODOP.MaxLength = 5
        Me.cmbKODOP.Name = "cmbKODOP"
        Me.cmbKODOP.Size = New System.Drawing.Size(88, 21)
        Me.cmbKODOP.TabIndex = 19
        '
        'cmbDIRECTION
        '
        Me.cmbDIRECTION.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDIRECTION.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDIRECTION.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbDIRECTION.Location = New System.Drawing.Point(248, 184)
        Me.cmbDIRECTION.Name = "cmbDIRECTION"
        Me.cmbDIRECTION.Size = New System.Drawing.Size(464, 21)
        Me.cmbDIRECTION.TabIndex = 18
        '
        'tbD_SPR
        '
        Me.tbD_SPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbD_SPR.Location = New System.Drawing.Point(248, 160)
        Me.tbD_SPR.MaxLength = 10
        Me.tbD_SPR.Name = "tbD_SPR"
        Me.tbD_SPR.Size = New System.Drawing.Size(88, 20)
        Me.tbD_SPR.TabIndex = 16
        Me.tbD_SPR.Text = ""
        '
        'cmbNumSchet
        '
        Me.cmbNumSchet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNumSchet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumSchet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbNumSchet.Location = New System.Drawing.Point(248, 16)
        Me.cmbNumSchet.MaxLength = 50
        Me.cmbNumSchet.Name = "cmbNumSchet"
        Me.cmbNumSchet.Size = New System.Drawing.Size(368, 21)
        Me.cmbNumSchet.TabIndex = 7
        '
        'tbN_UVED
        '
        Me.tbN_UVED.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbN_UVED.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbN_UVED.Location = New System.Drawing.Point(248, 112)
        Me.tbN_UVED.MaxLength = 100
        Me.tbN_UVED.Name = "tbN_UVED"
        Me.tbN_UVED.Size = New System.Drawing.Size(464, 20)
        Me.tbN_UVED.TabIndex = 13
        Me.tbN_UVED.Text = ""
        '
        'tbNPP
        '
        Me.tbNPP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbNPP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbNPP.Location = New System.Drawing.Point(248, 88)
        Me.tbNPP.MaxLength = 20
        Me.tbNPP.Name = "tbNPP"
        Me.tbNPP.Size = New System.Drawing.Size(464, 20)
        Me.tbNPP.TabIndex = 12
        Me.tbNPP.Text = ""
        '
        'па
        '
        Me.па.BackColor = System.Drawing.Color.Silver
        Me.па.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.па.Location = New System.Drawing.Point(8, 376)
        Me.па.Name = "па"
        Me.па.Size = New System.Drawing.Size(328, 20)
        Me.па.TabIndex = 76
        Me.па.Text = "Кросс-курс"
        Me.па.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Silver
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 352)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(328, 20)
        Me.Label15.TabIndex = 75
        Me.Label15.Text = "Сумма в валюте цены контракта (кредитного договора)"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Silver
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 328)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(328, 20)
        Me.Label14.TabIndex = 74
        Me.Label14.Text = "Валюта цены контракта (кредитного договора)"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Silver
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.Location = New System.Drawing.Point(8, 280)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(232, 19)
        Me.Label13.TabIndex = 73
        Me.Label13.Text = "Номер Паспорта сделки"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Silver
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 304)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(232, 20)
        Me.Label12.TabIndex = 72
        Me.Label12.Text = "Номер  и  дата  договора (контракта)"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Silver
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 136)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(232, 20)
        Me.Label11.TabIndex = 71
        Me.Label11.Text = "Дата расчётного  или  иного документа"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Silver
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.Location = New System.Drawing.Point(8, 256)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(328, 20)
        Me.Label10.TabIndex = 70
        Me.Label10.Text = "Сумма операции"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Silver
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 232)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(328, 20)
        Me.Label9.TabIndex = 69
        Me.Label9.Text = "Валюта операции"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Silver
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 208)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(232, 20)
        Me.Label8.TabIndex = 68
        Me.Label8.Text = "Код вида валютной операции"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Silver
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 184)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(232, 20)
        Me.Label7.TabIndex = 67
        Me.Label7.Text = "Признак платежа"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_tbD_SPR
        '
        Me.Label_tbD_SPR.BackColor = System.Drawing.Color.Silver
        Me.Label_tbD_SPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_tbD_SPR.Location = New System.Drawing.Point(8, 160)
        Me.Label_tbD_SPR.Name = "Label_tbD_SPR"
        Me.Label_tbD_SPR.Size = New System.Drawing.Size(232, 20)
        Me.Label_tbD_SPR.TabIndex = 66
        Me.Label_tbD_SPR.Text = "Дата операции"
        Me.Label_tbD_SPR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(232, 20)
        Me.Label4.TabIndex = 64
        Me.Label4.Text = "Номер расчётного  или  иного документа"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(232, 20)
        Me.Label3.TabIndex = 63
        Me.Label3.Text = "Номер п/п строки в справке"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPagePodpisi
        '
        Me.TabPagePodpisi.AutoScroll = True
        Me.TabPagePodpisi.Controls.Add(Me.GroupBox7)
        Me.TabPagePodpisi.Controls.Add(Me.GroupBox6)
        Me.TabPagePodpisi.Controls.Add(Me.GroupBox5)
        Me.TabPagePodpisi.Controls.Add(Me.LblBankInfo)
        Me.TabPagePodpisi.Location = New System.Drawing.Point(4, 22)
        Me.TabPagePodpisi.Name = "TabPagePodpisi"
        Me.TabPagePodpisi.Size = New System.Drawing.Size(736, 478)
        Me.TabPagePodpisi.TabIndex = 1
        Me.TabPagePodpisi.Text = "Подписи уполномоченных лиц от Банка и Участника ВЭД"
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.cmbFIOUpolnomR2)
        Me.GroupBox7.Controls.Add(Me.tbDOLUpolnomR2)
        Me.GroupBox7.Controls.Add(Me.Label32)
        Me.GroupBox7.Controls.Add(Me.Label31)
        Me.GroupBox7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox7.Location = New System.Drawing.Point(8, 168)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(720, 72)
        Me.GroupBox7.TabIndex = 27
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Уполномоченное лицо Участника ВЭД, наделенное правом второй подписи"
        '
        'cmbFIOUpolnomR2
        '
        Me.cmbFIOUpolnomR2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFIOUpolnomR2.Location = New System.Drawing.Point(104, 40)
        Me.cmbFIOUpolnomR2.MaxLength = 100
        Me.cmbFIOUpolnomR2.Name = "cmbFIOUpolnomR2"
        Me.cmbFIOUpolnomR2.Size = New System.Drawing.Size(608, 20)
        Me.cmbFIOUpolnomR2.TabIndex = 29
        '
        'tbDOLUpolnomR2
        '
        Me.tbDOLUpolnomR2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDOLUpolnomR2.Location = New System.Drawing.Point(104, 16)
        Me.tbDOLUpolnomR2.MaxLength = 100
        Me.tbDOLUpolnomR2.Name = "tbDOLUpolnomR2"
        Me.tbDOLUpolnomR2.Size = New System.Drawing.Size(608, 20)
        Me.tbDOLUpolnomR2.TabIndex = 28
        Me.tbDOLUpolnomR2.Text = ""
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Silver
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(8, 16)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(88, 20)
        Me.Label32.TabIndex = 3
        Me.Label32.Text = "Должность"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Silver
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(8, 40)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(88, 20)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Ф.И.О."
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.tbDOLUpolnomR1)
        Me.GroupBox6.Controls.Add(Me.cmbFIOUpolnomR1)
        Me.GroupBox6.Controls.Add(Me.Label30)
        Me.GroupBox6.Controls.Add(Me.Label29)
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox6.Location = New System.Drawing.Point(8, 88)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(720, 72)
        Me.GroupBox6.TabIndex = 24
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Уполномоченное лицо Участника ВЭД, наделённое правом первой подписи"
        '
        'tbDOLUpolnomR1
        '
        Me.tbDOLUpolnomR1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDOLUpolnomR1.Location = New System.Drawing.Point(104, 16)
        Me.tbDOLUpolnomR1.MaxLength = 100
        Me.tbDOLUpolnomR1.Name = "tbDOLUpolnomR1"
        Me.tbDOLUpolnomR1.Size = New System.Drawing.Size(608, 20)
        Me.tbDOLUpolnomR1.TabIndex = 25
        Me.tbDOLUpolnomR1.Text = ""
        '
        'cmbFIOUpolnomR1
        '
        Me.cmbFIOUpolnomR1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFIOUpolnomR1.Location = New System.Drawing.Point(104, 40)
        Me.cmbFIOUpolnomR1.MaxLength = 100
        Me.cmbFIOUpolnomR1.Name = "cmbFIOUpolnomR1"
        Me.cmbFIOUpolnomR1.Size = New System.Drawing.Size(608, 20)
        Me.cmbFIOUpolnomR1.TabIndex = 26
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Silver
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(8, 40)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(88, 20)
        Me.Label30.TabIndex = 2
        Me.Label30.Text = "Ф.И.О."
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Silver
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(8, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(88, 20)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "Должность"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.tbDOLUpolnomB)
        Me.GroupBox5.Controls.Add(Me.cmbFIOUpolnomB)
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox5.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(720, 72)
        Me.GroupBox5.TabIndex = 21
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Уполномоченное лицо Банка"
        '
        'tbDOLUpolnomB
        '
        Me.tbDOLUpolnomB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDOLUpolnomB.Location = New System.Drawing.Point(104, 16)
        Me.tbDOLUpolnomB.MaxLength = 100
        Me.tbDOLUpolnomB.Name = "tbDOLUpolnomB"
        Me.tbDOLUpolnomB.Size = New System.Drawing.Size(608, 20)
        Me.tbDOLUpolnomB.TabIndex = 22
        Me.tbDOLUpolnomB.Text = ""
        '
        'cmbFIOUpolnomB
        '
        Me.cmbFIOUpolnomB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFIOUpolnomB.Location = New System.Drawing.Point(104, 40)
        Me.cmbFIOUpolnomB.MaxLength = 100
        Me.cmbFIOUpolnomB.Name = "cmbFIOUpolnomB"
        Me.cmbFIOUpolnomB.Size = New System.Drawing.Size(608, 20)
        Me.cmbFIOUpolnomB.TabIndex = 23
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Silver
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(8, 40)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 20)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "Ф.И.О."
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Silver
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(8, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(88, 20)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Должность"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblBankInfo
        '
        Me.LblBankInfo.BackColor = System.Drawing.Color.Transparent
        Me.LblBankInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblBankInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblBankInfo.Location = New System.Drawing.Point(8, 248)
        Me.LblBankInfo.Name = "LblBankInfo"
        Me.LblBankInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblBankInfo.Size = New System.Drawing.Size(280, 18)
        Me.LblBankInfo.TabIndex = 43
        Me.LblBankInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChbFlagReadyToBank
        '
        Me.ChbFlagReadyToBank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChbFlagReadyToBank.Location = New System.Drawing.Point(736, 128)
        Me.ChbFlagReadyToBank.Name = "ChbFlagReadyToBank"
        Me.ChbFlagReadyToBank.Size = New System.Drawing.Size(16, 16)
        Me.ChbFlagReadyToBank.TabIndex = 6
        '
        'LblFlagReadyToBank
        '
        Me.LblFlagReadyToBank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblFlagReadyToBank.BackColor = System.Drawing.Color.Silver
        Me.LblFlagReadyToBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblFlagReadyToBank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblFlagReadyToBank.Location = New System.Drawing.Point(504, 128)
        Me.LblFlagReadyToBank.Name = "LblFlagReadyToBank"
        Me.LblFlagReadyToBank.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblFlagReadyToBank.Size = New System.Drawing.Size(232, 18)
        Me.LblFlagReadyToBank.TabIndex = 42
        Me.LblFlagReadyToBank.Text = "Справка готова для передачи в Банк"
        '
        'tbD_UnLoad
        '
        Me.tbD_UnLoad.Location = New System.Drawing.Point(152, 128)
        Me.tbD_UnLoad.MaxLength = 10
        Me.tbD_UnLoad.Name = "tbD_UnLoad"
        Me.tbD_UnLoad.ReadOnly = True
        Me.tbD_UnLoad.Size = New System.Drawing.Size(112, 20)
        Me.tbD_UnLoad.TabIndex = 50
        Me.tbD_UnLoad.TabStop = False
        Me.tbD_UnLoad.Text = ""
        '
        'LblD_UnLoad
        '
        Me.LblD_UnLoad.BackColor = System.Drawing.Color.Silver
        Me.LblD_UnLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblD_UnLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblD_UnLoad.Location = New System.Drawing.Point(8, 128)
        Me.LblD_UnLoad.Name = "LblD_UnLoad"
        Me.LblD_UnLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblD_UnLoad.Size = New System.Drawing.Size(144, 18)
        Me.LblD_UnLoad.TabIndex = 52
        Me.LblD_UnLoad.Text = "Дата передачи в Банк"
        '
        'lbKOR
        '
        Me.lbKOR.Location = New System.Drawing.Point(640, 48)
        Me.lbKOR.Name = "lbKOR"
        Me.lbKOR.Size = New System.Drawing.Size(88, 24)
        Me.lbKOR.TabIndex = 54
        Me.lbKOR.Text = "Признак корректирвки"
        Me.lbKOR.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'chkKOR
        '
        Me.chkKOR.Location = New System.Drawing.Point(736, 56)
        Me.chkKOR.Name = "chkKOR"
        Me.chkKOR.Size = New System.Drawing.Size(16, 16)
        Me.chkKOR.TabIndex = 4
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(64, 32)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(264, 20)
        Me.Label21.TabIndex = 55
        Me.Label21.Text = "Дата представления справки в Банк"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbD_ACCEPT
        '
        Me.tbD_ACCEPT.Location = New System.Drawing.Point(336, 56)
        Me.tbD_ACCEPT.MaxLength = 10
        Me.tbD_ACCEPT.Name = "tbD_ACCEPT"
        Me.tbD_ACCEPT.Size = New System.Drawing.Size(152, 20)
        Me.tbD_ACCEPT.TabIndex = 3
        Me.tbD_ACCEPT.Text = ""
        '
        'FrmSPR_VAL_OPRD_138I
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.AutoScroll = True
        Me.CancelButton = Me.cmbExit
        Me.ClientSize = New System.Drawing.Size(760, 701)
        Me.Controls.Add(Me.tbD_ACCEPT)
        Me.Controls.Add(Me.tbD_UnLoad)
        Me.Controls.Add(Me.tbD_PRED_BANK)
        Me.Controls.Add(Me.tbNumberSpravki)
        Me.Controls.Add(Me.tbD_PRED)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.lbKOR)
        Me.Controls.Add(Me.chkKOR)
        Me.Controls.Add(Me.BtnClrD_UnLoad)
        Me.Controls.Add(Me.LblD_UnLoad)
        Me.Controls.Add(Me.ChbFlagReadyToBank)
        Me.Controls.Add(Me.LblFlagReadyToBank)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.cmbNumberSpravki)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.cmbExit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(768, 728)
        Me.Name = "FrmSPR_VAL_OPRD_138I"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox9.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageGeneral.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPagePodpisi.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
