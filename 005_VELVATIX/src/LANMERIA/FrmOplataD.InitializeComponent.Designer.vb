Namespace LANMERIA
Partial Public Class FrmOplataD
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmOplataD))
		Me.BtnExit = New System.Windows.Forms.Button()
		Me.BtnAdd = New System.Windows.Forms.Button()
		Me.ToolTipKODOP = New System.Windows.Forms.ToolTip(Me.components)
		Me.btnFindInPartBank = New System.Windows.Forms.Button()
		Me.btnAddIN_PART_BANK = New System.Windows.Forms.Button()
		Me.btnFindInPartner = New System.Windows.Forms.Button()
		Me.btnAddInPartner = New System.Windows.Forms.Button()
		Me.btnTuningKODOP = New System.Windows.Forms.Button()
		Me.btnAddSchet = New System.Windows.Forms.Button()
		Me.tabOPLATA_D = New System.Windows.Forms.TabControl()
		Me.TabPageNull = New System.Windows.Forms.TabPage()
		Me.tabOPLATA = New System.Windows.Forms.TabPage()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.Label38 = New System.Windows.Forms.Label()
		Me.cmbBanks = New System.Windows.Forms.ComboBox()
		Me.tbKodValwSchet = New System.Windows.Forms.TextBox()
		Me.GroupBox6 = New System.Windows.Forms.GroupBox()
		Me.Label28 = New System.Windows.Forms.Label()
		Me.ChkPRIZ_OUT = New System.Windows.Forms.CheckBox()
		Me.Label14 = New System.Windows.Forms.Label()
		Me.cmbKODS_IN_BANK = New System.Windows.Forms.ComboBox()
		Me.cmbNameCountry_IN_BANK = New System.Windows.Forms.ComboBox()
		Me.cmbTYPE_99010 = New System.Windows.Forms.ComboBox()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.cmbTYPE = New System.Windows.Forms.ComboBox()
		Me.Label19 = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.cmbNameVALK = New System.Windows.Forms.ComboBox()
		Me.cmbVALK = New System.Windows.Forms.ComboBox()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.tbSUMP = New System.Windows.Forms.TextBox()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.cmbNameVALP = New System.Windows.Forms.ComboBox()
		Me.cmbVALP = New System.Windows.Forms.ComboBox()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.cmbNumSchet = New System.Windows.Forms.ComboBox()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.cmbDIRECTION = New System.Windows.Forms.ComboBox()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.tbKKURS = New System.Windows.Forms.TextBox()
		Me.па = New System.Windows.Forms.Label()
		Me.tbSUMK = New System.Windows.Forms.TextBox()
		Me.cmbPS = New System.Windows.Forms.ComboBox()
		Me.Label13 = New System.Windows.Forms.Label()
		Me.cmbKODOP = New System.Windows.Forms.ComboBox()
		Me.tbNPP = New System.Windows.Forms.TextBox()
		Me.Label15 = New System.Windows.Forms.Label()
		Me.Label20 = New System.Windows.Forms.Label()
		Me.Label21 = New System.Windows.Forms.Label()
		Me.tbD_REFER = New System.Windows.Forms.TextBox()
		Me.tbN_REFER = New System.Windows.Forms.TextBox()
		Me.tabIN_PART = New System.Windows.Forms.TabPage()
		Me.GroupBox5 = New System.Windows.Forms.GroupBox()
		Me.CmbNameCountry = New System.Windows.Forms.ComboBox()
		Me.cmbCountry = New System.Windows.Forms.ComboBox()
		Me.Label25 = New System.Windows.Forms.Label()
		Me.Label24 = New System.Windows.Forms.Label()
		Me.tbHP = New System.Windows.Forms.TextBox()
		Me.Label23 = New System.Windows.Forms.Label()
		Me.tbSWIFT = New System.Windows.Forms.TextBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.tbBIK = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.cmbIN_PART_BANKS = New System.Windows.Forms.ComboBox()
		Me.GroupBox4 = New System.Windows.Forms.GroupBox()
		Me.tbNameSTR_IN_PART = New System.Windows.Forms.TextBox()
		Me.tbKODS_IN_PART = New System.Windows.Forms.TextBox()
		Me.Label33 = New System.Windows.Forms.Label()
		Me.Label26 = New System.Windows.Forms.Label()
		Me.tbIN_PART_INN = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.cmbListInPartner = New System.Windows.Forms.ComboBox()
		Me.tabUSLUGI = New System.Windows.Forms.TabPage()
		Me.tb = New System.Windows.Forms.GroupBox()
		Me.tbSUM_VAL = New System.Windows.Forms.TextBox()
		Me.cmbNameKOD_VAL = New System.Windows.Forms.ComboBox()
		Me.cmbKOD_VAL = New System.Windows.Forms.ComboBox()
		Me.Label36 = New System.Windows.Forms.Label()
		Me.Label35 = New System.Windows.Forms.Label()
		Me.tbD_VAL = New System.Windows.Forms.TextBox()
		Me.Label34 = New System.Windows.Forms.Label()
		Me.tbPRIM_USL = New System.Windows.Forms.TextBox()
		Me.Label27 = New System.Windows.Forms.Label()
		Me.cmbVID_DIRECTION = New System.Windows.Forms.ComboBox()
		Me.Label18 = New System.Windows.Forms.Label()
		Me.cmbVID_USLUG = New System.Windows.Forms.ComboBox()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.tabDOP_INFO = New System.Windows.Forms.TabPage()
		Me.LblBankInfo = New System.Windows.Forms.Label()
		Me.GBoxRaspred = New System.Windows.Forms.GroupBox()
		Me.TxtRasp_NameVALK = New System.Windows.Forms.TextBox()
		Me.TxtRasp_VALK = New System.Windows.Forms.TextBox()
		Me.Label42 = New System.Windows.Forms.Label()
		Me.Label43 = New System.Windows.Forms.Label()
		Me.TxtRasp_SUMK_Raspred_PD = New System.Windows.Forms.TextBox()
		Me.TxtRasp_SUMK_Raspred_Vozvrat = New System.Windows.Forms.TextBox()
		Me.Label44 = New System.Windows.Forms.Label()
		Me.TxtRasp_SUMK_Ostatok = New System.Windows.Forms.TextBox()
		Me.Label45 = New System.Windows.Forms.Label()
		Me.TxtRasp_SUMK_Raspred_All = New System.Windows.Forms.TextBox()
		Me.Label46 = New System.Windows.Forms.Label()
		Me.TxtRasp_SUMK = New System.Windows.Forms.TextBox()
		Me.Label47 = New System.Windows.Forms.Label()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.tbPRIM_BANK = New System.Windows.Forms.TextBox()
		Me.Label30 = New System.Windows.Forms.Label()
		Me.Label29 = New System.Windows.Forms.Label()
		Me.tbN_PLAT = New System.Windows.Forms.TextBox()
		Me.tbD_PLAT = New System.Windows.Forms.TextBox()
		Me.Label22 = New System.Windows.Forms.Label()
		Me.tbPRIM = New System.Windows.Forms.TextBox()
		Me.Label17 = New System.Windows.Forms.Label()
		Me.tbN_KONTR = New System.Windows.Forms.TextBox()
		Me.Label16 = New System.Windows.Forms.Label()
		Me.tbN_PS_OLD = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.TTKodUsl = New System.Windows.Forms.ToolTip(Me.components)
		Me.btnTuner = New System.Windows.Forms.Button()
		Me.tabOPLATA_D.SuspendLayout()
		Me.tabOPLATA.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox6.SuspendLayout()
		Me.tabIN_PART.SuspendLayout()
		Me.GroupBox5.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		Me.tabUSLUGI.SuspendLayout()
		Me.tb.SuspendLayout()
		Me.tabDOP_INFO.SuspendLayout()
		Me.GBoxRaspred.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.SuspendLayout()
		'
		'BtnExit
		'
		Me.BtnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.BtnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BtnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.BtnExit.Location = New System.Drawing.Point(696, 544)
		Me.BtnExit.Name = "BtnExit"
		Me.BtnExit.Size = New System.Drawing.Size(93, 23)
		Me.BtnExit.TabIndex = 26
		Me.BtnExit.Text = "Выход"
		'
		'BtnAdd
		'
		Me.BtnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.BtnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.BtnAdd.Location = New System.Drawing.Point(16, 544)
		Me.BtnAdd.Name = "BtnAdd"
		Me.BtnAdd.Size = New System.Drawing.Size(93, 23)
		Me.BtnAdd.TabIndex = 24
		Me.BtnAdd.Text = "Добавить"
		'
		'ToolTipKODOP
		'
		Me.ToolTipKODOP.AutoPopDelay = 5000
		Me.ToolTipKODOP.InitialDelay = 500
		Me.ToolTipKODOP.ReshowDelay = 100
		'
		'btnFindInPartBank
		'
		Me.btnFindInPartBank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnFindInPartBank.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnFindInPartBank.Image = CType(resources.GetObject("btnFindInPartBank.Image"), System.Drawing.Image)
		Me.btnFindInPartBank.Location = New System.Drawing.Point(725, 25)
		Me.btnFindInPartBank.Name = "btnFindInPartBank"
		Me.btnFindInPartBank.Size = New System.Drawing.Size(30, 22)
		Me.btnFindInPartBank.TabIndex = 10
		Me.ToolTipKODOP.SetToolTip(Me.btnFindInPartBank, "Поиск в выпадающем списке")
		'
		'btnAddIN_PART_BANK
		'
		Me.btnAddIN_PART_BANK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnAddIN_PART_BANK.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.btnAddIN_PART_BANK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAddIN_PART_BANK.Location = New System.Drawing.Point(685, 25)
		Me.btnAddIN_PART_BANK.Name = "btnAddIN_PART_BANK"
		Me.btnAddIN_PART_BANK.Size = New System.Drawing.Size(30, 22)
		Me.btnAddIN_PART_BANK.TabIndex = 9
		Me.btnAddIN_PART_BANK.Text = "+"
		Me.ToolTipKODOP.SetToolTip(Me.btnAddIN_PART_BANK, "Добавить Банк Иностранного контрагента")
		'
		'btnFindInPartner
		'
		Me.btnFindInPartner.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnFindInPartner.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnFindInPartner.Image = CType(resources.GetObject("btnFindInPartner.Image"), System.Drawing.Image)
		Me.btnFindInPartner.Location = New System.Drawing.Point(725, 25)
		Me.btnFindInPartner.Name = "btnFindInPartner"
		Me.btnFindInPartner.Size = New System.Drawing.Size(30, 22)
		Me.btnFindInPartner.TabIndex = 3
		Me.ToolTipKODOP.SetToolTip(Me.btnFindInPartner, "Поиск в выпадающем списке")
		'
		'btnAddInPartner
		'
		Me.btnAddInPartner.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnAddInPartner.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.btnAddInPartner.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAddInPartner.Location = New System.Drawing.Point(685, 25)
		Me.btnAddInPartner.Name = "btnAddInPartner"
		Me.btnAddInPartner.Size = New System.Drawing.Size(30, 22)
		Me.btnAddInPartner.TabIndex = 2
		Me.btnAddInPartner.Text = "+"
		Me.ToolTipKODOP.SetToolTip(Me.btnAddInPartner, "Добавить Иностранного контрагента")
		'
		'btnTuningKODOP
		'
		Me.btnTuningKODOP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnTuningKODOP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnTuningKODOP.Image = CType(resources.GetObject("btnTuningKODOP.Image"), System.Drawing.Image)
		Me.btnTuningKODOP.Location = New System.Drawing.Point(702, 136)
		Me.btnTuningKODOP.Name = "btnTuningKODOP"
		Me.btnTuningKODOP.Size = New System.Drawing.Size(26, 22)
		Me.btnTuningKODOP.TabIndex = 122
		Me.btnTuningKODOP.TabStop = False
		Me.ToolTipKODOP.SetToolTip(Me.btnTuningKODOP, "Настройка кодов ВО, используемых в платежах по ПС")
		'
		'btnAddSchet
		'
		Me.btnAddSchet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnAddSchet.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.btnAddSchet.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAddSchet.Location = New System.Drawing.Point(702, 112)
		Me.btnAddSchet.Name = "btnAddSchet"
		Me.btnAddSchet.Size = New System.Drawing.Size(26, 22)
		Me.btnAddSchet.TabIndex = 123
		Me.btnAddSchet.Text = "+"
		Me.ToolTipKODOP.SetToolTip(Me.btnAddSchet, "Добавить счёт в выбранном Уполномоченном Банке")
		'
		'tabOPLATA_D
		'
		Me.tabOPLATA_D.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tabOPLATA_D.Appearance = System.Windows.Forms.TabAppearance.Buttons
		Me.tabOPLATA_D.Controls.Add(Me.TabPageNull)
		Me.tabOPLATA_D.Controls.Add(Me.tabOPLATA)
		Me.tabOPLATA_D.Controls.Add(Me.tabIN_PART)
		Me.tabOPLATA_D.Controls.Add(Me.tabUSLUGI)
		Me.tabOPLATA_D.Controls.Add(Me.tabDOP_INFO)
		Me.tabOPLATA_D.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tabOPLATA_D.HotTrack = True
		Me.tabOPLATA_D.ItemSize = New System.Drawing.Size(400, 22)
		Me.tabOPLATA_D.Location = New System.Drawing.Point(8, 0)
		Me.tabOPLATA_D.Multiline = True
		Me.tabOPLATA_D.Name = "tabOPLATA_D"
		Me.tabOPLATA_D.SelectedIndex = 0
		Me.tabOPLATA_D.ShowToolTips = True
		Me.tabOPLATA_D.Size = New System.Drawing.Size(792, 536)
		Me.tabOPLATA_D.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
		Me.tabOPLATA_D.TabIndex = 30
		Me.tabOPLATA_D.TabStop = False
		'
		'TabPageNull
		'
		Me.TabPageNull.Location = New System.Drawing.Point(4, 76)
		Me.TabPageNull.Name = "TabPageNull"
		Me.TabPageNull.Size = New System.Drawing.Size(784, 456)
		Me.TabPageNull.TabIndex = 4
		Me.TabPageNull.Text = "TabPageNull"
		'
		'tabOPLATA
		'
		Me.tabOPLATA.AutoScroll = True
		Me.tabOPLATA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.tabOPLATA.Controls.Add(Me.GroupBox2)
		Me.tabOPLATA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tabOPLATA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tabOPLATA.Location = New System.Drawing.Point(4, 76)
		Me.tabOPLATA.Name = "tabOPLATA"
		Me.tabOPLATA.Size = New System.Drawing.Size(784, 456)
		Me.tabOPLATA.TabIndex = 3
		Me.tabOPLATA.Text = "1. Основная информация"
		Me.tabOPLATA.ToolTipText = "Основная информация"
		'
		'GroupBox2
		'
		Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox2.Controls.Add(Me.btnAddSchet)
		Me.GroupBox2.Controls.Add(Me.btnTuningKODOP)
		Me.GroupBox2.Controls.Add(Me.Label38)
		Me.GroupBox2.Controls.Add(Me.cmbBanks)
		Me.GroupBox2.Controls.Add(Me.tbKodValwSchet)
		Me.GroupBox2.Controls.Add(Me.GroupBox6)
		Me.GroupBox2.Controls.Add(Me.cmbTYPE_99010)
		Me.GroupBox2.Controls.Add(Me.Label11)
		Me.GroupBox2.Controls.Add(Me.cmbTYPE)
		Me.GroupBox2.Controls.Add(Me.Label19)
		Me.GroupBox2.Controls.Add(Me.Label5)
		Me.GroupBox2.Controls.Add(Me.cmbNameVALK)
		Me.GroupBox2.Controls.Add(Me.cmbVALK)
		Me.GroupBox2.Controls.Add(Me.Label6)
		Me.GroupBox2.Controls.Add(Me.tbSUMP)
		Me.GroupBox2.Controls.Add(Me.Label10)
		Me.GroupBox2.Controls.Add(Me.cmbNameVALP)
		Me.GroupBox2.Controls.Add(Me.cmbVALP)
		Me.GroupBox2.Controls.Add(Me.Label9)
		Me.GroupBox2.Controls.Add(Me.cmbNumSchet)
		Me.GroupBox2.Controls.Add(Me.Label7)
		Me.GroupBox2.Controls.Add(Me.cmbDIRECTION)
		Me.GroupBox2.Controls.Add(Me.Label12)
		Me.GroupBox2.Controls.Add(Me.tbKKURS)
		Me.GroupBox2.Controls.Add(Me.па)
		Me.GroupBox2.Controls.Add(Me.tbSUMK)
		Me.GroupBox2.Controls.Add(Me.cmbPS)
		Me.GroupBox2.Controls.Add(Me.Label13)
		Me.GroupBox2.Controls.Add(Me.cmbKODOP)
		Me.GroupBox2.Controls.Add(Me.tbNPP)
		Me.GroupBox2.Controls.Add(Me.Label15)
		Me.GroupBox2.Controls.Add(Me.Label20)
		Me.GroupBox2.Controls.Add(Me.Label21)
		Me.GroupBox2.Controls.Add(Me.tbD_REFER)
		Me.GroupBox2.Controls.Add(Me.tbN_REFER)
		Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.GroupBox2.Location = New System.Drawing.Point(8, 0)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(736, 471)
		Me.GroupBox2.TabIndex = 0
		Me.GroupBox2.TabStop = False
		'
		'Label38
		'
		Me.Label38.BackColor = System.Drawing.Color.Silver
		Me.Label38.Location = New System.Drawing.Point(8, 16)
		Me.Label38.Name = "Label38"
		Me.Label38.Size = New System.Drawing.Size(224, 20)
		Me.Label38.TabIndex = 121
		Me.Label38.Text = "Уполномоченный Банк"
		'
		'cmbBanks
		'
		Me.cmbBanks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbBanks.Location = New System.Drawing.Point(240, 16)
		Me.cmbBanks.Name = "cmbBanks"
		Me.cmbBanks.Size = New System.Drawing.Size(488, 20)
		Me.cmbBanks.TabIndex = 0
		'
		'tbKodValwSchet
		'
		Me.tbKodValwSchet.Enabled = False
		Me.tbKodValwSchet.Location = New System.Drawing.Point(240, 112)
		Me.tbKodValwSchet.MaxLength = 0
		Me.tbKodValwSchet.Name = "tbKodValwSchet"
		Me.tbKodValwSchet.Size = New System.Drawing.Size(32, 20)
		Me.tbKodValwSchet.TabIndex = 4
		Me.tbKodValwSchet.Text = ""
		'
		'GroupBox6
		'
		Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox6.Controls.Add(Me.Label28)
		Me.GroupBox6.Controls.Add(Me.ChkPRIZ_OUT)
		Me.GroupBox6.Controls.Add(Me.Label14)
		Me.GroupBox6.Controls.Add(Me.cmbKODS_IN_BANK)
		Me.GroupBox6.Controls.Add(Me.cmbNameCountry_IN_BANK)
		Me.GroupBox6.Location = New System.Drawing.Point(8, 336)
		Me.GroupBox6.Name = "GroupBox6"
		Me.GroupBox6.Size = New System.Drawing.Size(720, 80)
		Me.GroupBox6.TabIndex = 18
		Me.GroupBox6.TabStop = False
		Me.GroupBox6.Text = " Проведение расчётов через счета резидента в банках за пределами РФ"
		'
		'Label28
		'
		Me.Label28.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label28.BackColor = System.Drawing.Color.Silver
		Me.Label28.Location = New System.Drawing.Point(8, 25)
		Me.Label28.Name = "Label28"
		Me.Label28.Size = New System.Drawing.Size(648, 20)
		Me.Label28.TabIndex = 14
		Me.Label28.Text = "Признак проведения расчетов через счета резидента в банках за пределами РФ"
		'
		'ChkPRIZ_OUT
		'
		Me.ChkPRIZ_OUT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ChkPRIZ_OUT.BackColor = System.Drawing.Color.Silver
		Me.ChkPRIZ_OUT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.ChkPRIZ_OUT.Location = New System.Drawing.Point(656, 25)
		Me.ChkPRIZ_OUT.Name = "ChkPRIZ_OUT"
		Me.ChkPRIZ_OUT.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.ChkPRIZ_OUT.Size = New System.Drawing.Size(56, 20)
		Me.ChkPRIZ_OUT.TabIndex = 19
		Me.ChkPRIZ_OUT.TabStop = False
		'
		'Label14
		'
		Me.Label14.BackColor = System.Drawing.Color.Silver
		Me.Label14.Location = New System.Drawing.Point(8, 50)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(216, 20)
		Me.Label14.TabIndex = 121
		Me.Label14.Text = "Код страны банка - нерезидента"
		'
		'cmbKODS_IN_BANK
		'
		Me.cmbKODS_IN_BANK.Location = New System.Drawing.Point(232, 50)
		Me.cmbKODS_IN_BANK.Name = "cmbKODS_IN_BANK"
		Me.cmbKODS_IN_BANK.Size = New System.Drawing.Size(104, 21)
		Me.cmbKODS_IN_BANK.TabIndex = 20
		'
		'cmbNameCountry_IN_BANK
		'
		Me.cmbNameCountry_IN_BANK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbNameCountry_IN_BANK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbNameCountry_IN_BANK.Location = New System.Drawing.Point(344, 50)
		Me.cmbNameCountry_IN_BANK.Name = "cmbNameCountry_IN_BANK"
		Me.cmbNameCountry_IN_BANK.Size = New System.Drawing.Size(368, 20)
		Me.cmbNameCountry_IN_BANK.TabIndex = 21
		Me.cmbNameCountry_IN_BANK.TabStop = False
		'
		'cmbTYPE_99010
		'
		Me.cmbTYPE_99010.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbTYPE_99010.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbTYPE_99010.Items.AddRange(New Object() {"1 - ЗАЧИСЛЕНИЕ", "2 - СПИСАНИЕ"})
		Me.cmbTYPE_99010.Location = New System.Drawing.Point(240, 184)
		Me.cmbTYPE_99010.Name = "cmbTYPE_99010"
		Me.cmbTYPE_99010.Size = New System.Drawing.Size(488, 20)
		Me.cmbTYPE_99010.TabIndex = 10
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.Color.Silver
		Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label11.Location = New System.Drawing.Point(8, 184)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(224, 20)
		Me.Label11.TabIndex = 119
		Me.Label11.Text = "Детализация для кода 99010"
		'
		'cmbTYPE
		'
		Me.cmbTYPE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbTYPE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbTYPE.Items.AddRange(New Object() {"1 - ЗАЧИСЛЕНИЕ", "2 - СПИСАНИЕ"})
		Me.cmbTYPE.Location = New System.Drawing.Point(240, 160)
		Me.cmbTYPE.Name = "cmbTYPE"
		Me.cmbTYPE.Size = New System.Drawing.Size(488, 20)
		Me.cmbTYPE.TabIndex = 9
		'
		'Label19
		'
		Me.Label19.BackColor = System.Drawing.Color.Silver
		Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label19.Location = New System.Drawing.Point(8, 160)
		Me.Label19.Name = "Label19"
		Me.Label19.Size = New System.Drawing.Size(224, 20)
		Me.Label19.TabIndex = 118
		Me.Label19.Text = "Детализация для кодов 35010 и 35020"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.Color.Silver
		Me.Label5.Location = New System.Drawing.Point(8, 280)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(224, 20)
		Me.Label5.TabIndex = 100
		Me.Label5.Text = "Сумма в валюте цены контракта"
		'
		'cmbNameVALK
		'
		Me.cmbNameVALK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbNameVALK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbNameVALK.Location = New System.Drawing.Point(352, 256)
		Me.cmbNameVALK.Name = "cmbNameVALK"
		Me.cmbNameVALK.Size = New System.Drawing.Size(376, 20)
		Me.cmbNameVALK.TabIndex = 15
		Me.cmbNameVALK.TabStop = False
		'
		'cmbVALK
		'
		Me.cmbVALK.Location = New System.Drawing.Point(240, 256)
		Me.cmbVALK.MaxLength = 3
		Me.cmbVALK.Name = "cmbVALK"
		Me.cmbVALK.Size = New System.Drawing.Size(104, 21)
		Me.cmbVALK.TabIndex = 14
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.Color.Silver
		Me.Label6.Location = New System.Drawing.Point(8, 256)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(224, 20)
		Me.Label6.TabIndex = 97
		Me.Label6.Text = "Валюта цены контракта"
		'
		'tbSUMP
		'
		Me.tbSUMP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbSUMP.Location = New System.Drawing.Point(240, 232)
		Me.tbSUMP.MaxLength = 20
		Me.tbSUMP.Name = "tbSUMP"
		Me.tbSUMP.Size = New System.Drawing.Size(488, 20)
		Me.tbSUMP.TabIndex = 13
		Me.tbSUMP.Text = ""
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.Color.Silver
		Me.Label10.Location = New System.Drawing.Point(8, 232)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(224, 20)
		Me.Label10.TabIndex = 95
		Me.Label10.Text = "Сумма платежа"
		'
		'cmbNameVALP
		'
		Me.cmbNameVALP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbNameVALP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbNameVALP.Location = New System.Drawing.Point(352, 208)
		Me.cmbNameVALP.Name = "cmbNameVALP"
		Me.cmbNameVALP.Size = New System.Drawing.Size(376, 20)
		Me.cmbNameVALP.TabIndex = 12
		Me.cmbNameVALP.TabStop = False
		'
		'cmbVALP
		'
		Me.cmbVALP.Location = New System.Drawing.Point(240, 208)
		Me.cmbVALP.MaxLength = 3
		Me.cmbVALP.Name = "cmbVALP"
		Me.cmbVALP.Size = New System.Drawing.Size(104, 21)
		Me.cmbVALP.TabIndex = 11
		'
		'Label9
		'
		Me.Label9.BackColor = System.Drawing.Color.Silver
		Me.Label9.Location = New System.Drawing.Point(8, 208)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(224, 20)
		Me.Label9.TabIndex = 92
		Me.Label9.Text = "Валюта платежа"
		'
		'cmbNumSchet
		'
		Me.cmbNumSchet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbNumSchet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbNumSchet.Location = New System.Drawing.Point(280, 112)
		Me.cmbNumSchet.MaxLength = 50
		Me.cmbNumSchet.Name = "cmbNumSchet"
		Me.cmbNumSchet.Size = New System.Drawing.Size(416, 20)
		Me.cmbNumSchet.TabIndex = 5
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.Color.Silver
		Me.Label7.Location = New System.Drawing.Point(8, 112)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(224, 20)
		Me.Label7.TabIndex = 90
		Me.Label7.Text = "Код валюты и номер счёта"
		'
		'cmbDIRECTION
		'
		Me.cmbDIRECTION.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbDIRECTION.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbDIRECTION.Items.AddRange(New Object() {"1 - ЗАЧИСЛЕНИЕ", "2 - СПИСАНИЕ"})
		Me.cmbDIRECTION.Location = New System.Drawing.Point(240, 88)
		Me.cmbDIRECTION.Name = "cmbDIRECTION"
		Me.cmbDIRECTION.Size = New System.Drawing.Size(488, 20)
		Me.cmbDIRECTION.TabIndex = 3
		'
		'Label12
		'
		Me.Label12.BackColor = System.Drawing.Color.Silver
		Me.Label12.Location = New System.Drawing.Point(8, 88)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(224, 20)
		Me.Label12.TabIndex = 88
		Me.Label12.Text = "Направление платежа"
		'
		'tbKKURS
		'
		Me.tbKKURS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbKKURS.Location = New System.Drawing.Point(240, 304)
		Me.tbKKURS.MaxLength = 20
		Me.tbKKURS.Name = "tbKKURS"
		Me.tbKKURS.Size = New System.Drawing.Size(488, 20)
		Me.tbKKURS.TabIndex = 17
		Me.tbKKURS.Text = ""
		'
		'па
		'
		Me.па.BackColor = System.Drawing.Color.Silver
		Me.па.Location = New System.Drawing.Point(8, 304)
		Me.па.Name = "па"
		Me.па.Size = New System.Drawing.Size(224, 20)
		Me.па.TabIndex = 87
		Me.па.Text = "Кросс курс"
		'
		'tbSUMK
		'
		Me.tbSUMK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbSUMK.Location = New System.Drawing.Point(240, 280)
		Me.tbSUMK.MaxLength = 20
		Me.tbSUMK.Name = "tbSUMK"
		Me.tbSUMK.Size = New System.Drawing.Size(488, 20)
		Me.tbSUMK.TabIndex = 16
		Me.tbSUMK.Text = ""
		'
		'cmbPS
		'
		Me.cmbPS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbPS.Location = New System.Drawing.Point(240, 64)
		Me.cmbPS.MaxLength = 22
		Me.cmbPS.Name = "cmbPS"
		Me.cmbPS.Size = New System.Drawing.Size(488, 20)
		Me.cmbPS.TabIndex = 2
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.Color.Silver
		Me.Label13.Location = New System.Drawing.Point(8, 64)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(224, 20)
		Me.Label13.TabIndex = 80
		Me.Label13.Text = "Номер Паспорта сделки"
		'
		'cmbKODOP
		'
		Me.cmbKODOP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbKODOP.Location = New System.Drawing.Point(240, 136)
		Me.cmbKODOP.MaxLength = 5
		Me.cmbKODOP.Name = "cmbKODOP"
		Me.cmbKODOP.Size = New System.Drawing.Size(456, 20)
		Me.cmbKODOP.TabIndex = 8
		'
		'tbNPP
		'
		Me.tbNPP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbNPP.Location = New System.Drawing.Point(240, 40)
		Me.tbNPP.MaxLength = 20
		Me.tbNPP.Name = "tbNPP"
		Me.tbNPP.Size = New System.Drawing.Size(488, 20)
		Me.tbNPP.TabIndex = 1
		Me.tbNPP.Text = ""
		'
		'Label15
		'
		Me.Label15.BackColor = System.Drawing.Color.Silver
		Me.Label15.Location = New System.Drawing.Point(8, 136)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(224, 20)
		Me.Label15.TabIndex = 67
		Me.Label15.Text = "Код вида валютной операции"
		'
		'Label20
		'
		Me.Label20.BackColor = System.Drawing.Color.Silver
		Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label20.Location = New System.Drawing.Point(8, 40)
		Me.Label20.Name = "Label20"
		Me.Label20.Size = New System.Drawing.Size(224, 20)
		Me.Label20.TabIndex = 63
		Me.Label20.Text = "Номер п/п"
		'
		'Label21
		'
		Me.Label21.BackColor = System.Drawing.Color.Silver
		Me.Label21.Location = New System.Drawing.Point(8, 424)
		Me.Label21.Name = "Label21"
		Me.Label21.Size = New System.Drawing.Size(224, 20)
		Me.Label21.TabIndex = 66
		Me.Label21.Text = "Дата платежа  и номер референса"
		'
		'tbD_REFER
		'
		Me.tbD_REFER.Location = New System.Drawing.Point(240, 424)
		Me.tbD_REFER.MaxLength = 10
		Me.tbD_REFER.Name = "tbD_REFER"
		Me.tbD_REFER.Size = New System.Drawing.Size(104, 20)
		Me.tbD_REFER.TabIndex = 22
		Me.tbD_REFER.Text = ""
		'
		'tbN_REFER
		'
		Me.tbN_REFER.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbN_REFER.Location = New System.Drawing.Point(352, 424)
		Me.tbN_REFER.MaxLength = 100
		Me.tbN_REFER.Name = "tbN_REFER"
		Me.tbN_REFER.Size = New System.Drawing.Size(376, 20)
		Me.tbN_REFER.TabIndex = 23
		Me.tbN_REFER.Text = ""
		'
		'tabIN_PART
		'
		Me.tabIN_PART.AutoScroll = True
		Me.tabIN_PART.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.tabIN_PART.Controls.Add(Me.GroupBox5)
		Me.tabIN_PART.Controls.Add(Me.GroupBox4)
		Me.tabIN_PART.DockPadding.All = 1
		Me.tabIN_PART.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tabIN_PART.Location = New System.Drawing.Point(4, 76)
		Me.tabIN_PART.Name = "tabIN_PART"
		Me.tabIN_PART.Size = New System.Drawing.Size(784, 456)
		Me.tabIN_PART.TabIndex = 1
		Me.tabIN_PART.Text = "2. Сведения о получателе платежа (при списании) или сведения о плательщике  (при" & _
		" зачислении)"
		Me.tabIN_PART.ToolTipText = "Сведения о получателе платежа (при списании) или сведения о плательщике  (при зач" & _
		"ислении)"
		Me.tabIN_PART.Visible = False
		'
		'GroupBox5
		'
		Me.GroupBox5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox5.Controls.Add(Me.btnFindInPartBank)
		Me.GroupBox5.Controls.Add(Me.CmbNameCountry)
		Me.GroupBox5.Controls.Add(Me.cmbCountry)
		Me.GroupBox5.Controls.Add(Me.Label25)
		Me.GroupBox5.Controls.Add(Me.Label24)
		Me.GroupBox5.Controls.Add(Me.tbHP)
		Me.GroupBox5.Controls.Add(Me.Label23)
		Me.GroupBox5.Controls.Add(Me.tbSWIFT)
		Me.GroupBox5.Controls.Add(Me.Label4)
		Me.GroupBox5.Controls.Add(Me.tbBIK)
		Me.GroupBox5.Controls.Add(Me.Label1)
		Me.GroupBox5.Controls.Add(Me.btnAddIN_PART_BANK)
		Me.GroupBox5.Controls.Add(Me.cmbIN_PART_BANKS)
		Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.GroupBox5.ForeColor = System.Drawing.SystemColors.HotTrack
		Me.GroupBox5.Location = New System.Drawing.Point(8, 200)
		Me.GroupBox5.Name = "GroupBox5"
		Me.GroupBox5.Size = New System.Drawing.Size(766, 246)
		Me.GroupBox5.TabIndex = 7
		Me.GroupBox5.TabStop = False
		Me.GroupBox5.Text = "Сведения о банке получателя платежа (при списании) или сведения о банке плательщи" & _
		"ка (при зачислении)"
		'
		'CmbNameCountry
		'
		Me.CmbNameCountry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.CmbNameCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CmbNameCountry.Location = New System.Drawing.Point(536, 160)
		Me.CmbNameCountry.Name = "CmbNameCountry"
		Me.CmbNameCountry.Size = New System.Drawing.Size(222, 20)
		Me.CmbNameCountry.TabIndex = 15
		Me.CmbNameCountry.TabStop = False
		'
		'cmbCountry
		'
		Me.cmbCountry.Location = New System.Drawing.Point(448, 160)
		Me.cmbCountry.Name = "cmbCountry"
		Me.cmbCountry.Size = New System.Drawing.Size(80, 21)
		Me.cmbCountry.TabIndex = 14
		'
		'Label25
		'
		Me.Label25.BackColor = System.Drawing.Color.Silver
		Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label25.Location = New System.Drawing.Point(8, 25)
		Me.Label25.Name = "Label25"
		Me.Label25.Size = New System.Drawing.Size(240, 20)
		Me.Label25.TabIndex = 104
		Me.Label25.Text = "Наименование банка"
		'
		'Label24
		'
		Me.Label24.BackColor = System.Drawing.Color.Silver
		Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label24.Location = New System.Drawing.Point(8, 160)
		Me.Label24.Name = "Label24"
		Me.Label24.Size = New System.Drawing.Size(432, 20)
		Me.Label24.TabIndex = 102
		Me.Label24.Text = "Код страны банка - получателя (отправителя) платежа"
		'
		'tbHP
		'
		Me.tbHP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbHP.Enabled = False
		Me.tbHP.Location = New System.Drawing.Point(448, 128)
		Me.tbHP.MaxLength = 2
		Me.tbHP.Name = "tbHP"
		Me.tbHP.Size = New System.Drawing.Size(310, 20)
		Me.tbHP.TabIndex = 13
		Me.tbHP.Text = ""
		'
		'Label23
		'
		Me.Label23.BackColor = System.Drawing.Color.Silver
		Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label23.Location = New System.Drawing.Point(8, 128)
		Me.Label23.Name = "Label23"
		Me.Label23.Size = New System.Drawing.Size(432, 20)
		Me.Label23.TabIndex = 12
		Me.Label23.Text = "Код ""НР"" - для других банков-нерезидентов"
		'
		'tbSWIFT
		'
		Me.tbSWIFT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbSWIFT.Enabled = False
		Me.tbSWIFT.Location = New System.Drawing.Point(448, 88)
		Me.tbSWIFT.MaxLength = 11
		Me.tbSWIFT.Name = "tbSWIFT"
		Me.tbSWIFT.Size = New System.Drawing.Size(310, 20)
		Me.tbSWIFT.TabIndex = 12
		Me.tbSWIFT.Text = ""
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.Color.Silver
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(8, 88)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(432, 32)
		Me.Label4.TabIndex = 8
		Me.Label4.Text = "Код банка по справочнику ""СВИФТ"" для банка-нерезидента, участника системы ""СВИФ" & _
		"Т"""
		'
		'tbBIK
		'
		Me.tbBIK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbBIK.Enabled = False
		Me.tbBIK.Location = New System.Drawing.Point(448, 56)
		Me.tbBIK.MaxLength = 9
		Me.tbBIK.Name = "tbBIK"
		Me.tbBIK.Size = New System.Drawing.Size(310, 20)
		Me.tbBIK.TabIndex = 11
		Me.tbBIK.Text = ""
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Silver
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 56)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(432, 20)
		Me.Label1.TabIndex = 6
		Me.Label1.Text = "Банковский идентификационный код (БИК),  для уполномоченных Банков"
		'
		'cmbIN_PART_BANKS
		'
		Me.cmbIN_PART_BANKS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbIN_PART_BANKS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbIN_PART_BANKS.ItemHeight = 13
		Me.cmbIN_PART_BANKS.Location = New System.Drawing.Point(256, 25)
		Me.cmbIN_PART_BANKS.Name = "cmbIN_PART_BANKS"
		Me.cmbIN_PART_BANKS.Size = New System.Drawing.Size(420, 20)
		Me.cmbIN_PART_BANKS.TabIndex = 8
		'
		'GroupBox4
		'
		Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox4.Controls.Add(Me.btnFindInPartner)
		Me.GroupBox4.Controls.Add(Me.tbNameSTR_IN_PART)
		Me.GroupBox4.Controls.Add(Me.tbKODS_IN_PART)
		Me.GroupBox4.Controls.Add(Me.Label33)
		Me.GroupBox4.Controls.Add(Me.Label26)
		Me.GroupBox4.Controls.Add(Me.tbIN_PART_INN)
		Me.GroupBox4.Controls.Add(Me.Label3)
		Me.GroupBox4.Controls.Add(Me.btnAddInPartner)
		Me.GroupBox4.Controls.Add(Me.cmbListInPartner)
		Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.GroupBox4.ForeColor = System.Drawing.SystemColors.HotTrack
		Me.GroupBox4.Location = New System.Drawing.Point(8, 20)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Size = New System.Drawing.Size(766, 164)
		Me.GroupBox4.TabIndex = 0
		Me.GroupBox4.TabStop = False
		Me.GroupBox4.Text = "Сведения о получателе платежа (при списании) или сведения о  плательщике (при зачи" & _
		"слении)"
		'
		'tbNameSTR_IN_PART
		'
		Me.tbNameSTR_IN_PART.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbNameSTR_IN_PART.Enabled = False
		Me.tbNameSTR_IN_PART.Location = New System.Drawing.Point(536, 96)
		Me.tbNameSTR_IN_PART.MaxLength = 0
		Me.tbNameSTR_IN_PART.Name = "tbNameSTR_IN_PART"
		Me.tbNameSTR_IN_PART.Size = New System.Drawing.Size(222, 20)
		Me.tbNameSTR_IN_PART.TabIndex = 6
		Me.tbNameSTR_IN_PART.Text = ""
		'
		'tbKODS_IN_PART
		'
		Me.tbKODS_IN_PART.Enabled = False
		Me.tbKODS_IN_PART.Location = New System.Drawing.Point(448, 96)
		Me.tbKODS_IN_PART.MaxLength = 0
		Me.tbKODS_IN_PART.Name = "tbKODS_IN_PART"
		Me.tbKODS_IN_PART.Size = New System.Drawing.Size(80, 20)
		Me.tbKODS_IN_PART.TabIndex = 5
		Me.tbKODS_IN_PART.Text = ""
		'
		'Label33
		'
		Me.Label33.BackColor = System.Drawing.Color.Silver
		Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label33.Location = New System.Drawing.Point(8, 96)
		Me.Label33.Name = "Label33"
		Me.Label33.Size = New System.Drawing.Size(432, 20)
		Me.Label33.TabIndex = 108
		Me.Label33.Text = "Код страны"
		'
		'Label26
		'
		Me.Label26.BackColor = System.Drawing.Color.Silver
		Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label26.Location = New System.Drawing.Point(8, 25)
		Me.Label26.Name = "Label26"
		Me.Label26.Size = New System.Drawing.Size(240, 20)
		Me.Label26.TabIndex = 105
		Me.Label26.Text = "Наименование получателя / плательщика"
		'
		'tbIN_PART_INN
		'
		Me.tbIN_PART_INN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbIN_PART_INN.Enabled = False
		Me.tbIN_PART_INN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbIN_PART_INN.ForeColor = System.Drawing.SystemColors.WindowText
		Me.tbIN_PART_INN.Location = New System.Drawing.Point(448, 56)
		Me.tbIN_PART_INN.MaxLength = 12
		Me.tbIN_PART_INN.Name = "tbIN_PART_INN"
		Me.tbIN_PART_INN.Size = New System.Drawing.Size(310, 20)
		Me.tbIN_PART_INN.TabIndex = 4
		Me.tbIN_PART_INN.Text = ""
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.Silver
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(8, 56)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(432, 32)
		Me.Label3.TabIndex = 7
		Me.Label3.Text = "Идентификационный номер налогоплательщика (ИНН)                                   (при его наличии в расчетном документе)"
		'
		'cmbListInPartner
		'
		Me.cmbListInPartner.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbListInPartner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbListInPartner.ItemHeight = 13
		Me.cmbListInPartner.Location = New System.Drawing.Point(248, 25)
		Me.cmbListInPartner.Name = "cmbListInPartner"
		Me.cmbListInPartner.Size = New System.Drawing.Size(420, 20)
		Me.cmbListInPartner.TabIndex = 1
		'
		'tabUSLUGI
		'
		Me.tabUSLUGI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.tabUSLUGI.Controls.Add(Me.tb)
		Me.tabUSLUGI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tabUSLUGI.Location = New System.Drawing.Point(4, 76)
		Me.tabUSLUGI.Name = "tabUSLUGI"
		Me.tabUSLUGI.Size = New System.Drawing.Size(784, 456)
		Me.tabUSLUGI.TabIndex = 0
		Me.tabUSLUGI.Text = "3. Сведения о расчётах за выполнение работ, оказание услуг, передачу информации." & _
		".."
		Me.tabUSLUGI.ToolTipText = "Сведения о расчетах за выполнение работ, оказание услуг, передачу информации..."
		'
		'tb
		'
		Me.tb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tb.Controls.Add(Me.tbSUM_VAL)
		Me.tb.Controls.Add(Me.cmbNameKOD_VAL)
		Me.tb.Controls.Add(Me.cmbKOD_VAL)
		Me.tb.Controls.Add(Me.Label36)
		Me.tb.Controls.Add(Me.Label35)
		Me.tb.Controls.Add(Me.tbD_VAL)
		Me.tb.Controls.Add(Me.Label34)
		Me.tb.Controls.Add(Me.tbPRIM_USL)
		Me.tb.Controls.Add(Me.Label27)
		Me.tb.Controls.Add(Me.cmbVID_DIRECTION)
		Me.tb.Controls.Add(Me.Label18)
		Me.tb.Controls.Add(Me.cmbVID_USLUG)
		Me.tb.Controls.Add(Me.Label8)
		Me.tb.Location = New System.Drawing.Point(8, 8)
		Me.tb.Name = "tb"
		Me.tb.Size = New System.Drawing.Size(766, 438)
		Me.tb.TabIndex = 0
		Me.tb.TabStop = False
		'
		'tbSUM_VAL
		'
		Me.tbSUM_VAL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbSUM_VAL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbSUM_VAL.Location = New System.Drawing.Point(272, 160)
		Me.tbSUM_VAL.MaxLength = 20
		Me.tbSUM_VAL.Name = "tbSUM_VAL"
		Me.tbSUM_VAL.Size = New System.Drawing.Size(488, 20)
		Me.tbSUM_VAL.TabIndex = 7
		Me.tbSUM_VAL.Text = ""
		'
		'cmbNameKOD_VAL
		'
		Me.cmbNameKOD_VAL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbNameKOD_VAL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbNameKOD_VAL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.cmbNameKOD_VAL.Location = New System.Drawing.Point(384, 135)
		Me.cmbNameKOD_VAL.Name = "cmbNameKOD_VAL"
		Me.cmbNameKOD_VAL.Size = New System.Drawing.Size(376, 20)
		Me.cmbNameKOD_VAL.TabIndex = 6
		Me.cmbNameKOD_VAL.TabStop = False
		'
		'cmbKOD_VAL
		'
		Me.cmbKOD_VAL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.cmbKOD_VAL.Location = New System.Drawing.Point(272, 135)
		Me.cmbKOD_VAL.MaxLength = 3
		Me.cmbKOD_VAL.Name = "cmbKOD_VAL"
		Me.cmbKOD_VAL.Size = New System.Drawing.Size(104, 21)
		Me.cmbKOD_VAL.TabIndex = 5
		'
		'Label36
		'
		Me.Label36.BackColor = System.Drawing.Color.Silver
		Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label36.Location = New System.Drawing.Point(8, 160)
		Me.Label36.Name = "Label36"
		Me.Label36.Size = New System.Drawing.Size(256, 20)
		Me.Label36.TabIndex = 120
		Me.Label36.Text = "Сумма в валюте корреспондентского счёта"
		'
		'Label35
		'
		Me.Label35.BackColor = System.Drawing.Color.Silver
		Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label35.Location = New System.Drawing.Point(8, 135)
		Me.Label35.Name = "Label35"
		Me.Label35.Size = New System.Drawing.Size(256, 20)
		Me.Label35.TabIndex = 119
		Me.Label35.Text = "Валюта корреспондентского счёта"
		'
		'tbD_VAL
		'
		Me.tbD_VAL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbD_VAL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbD_VAL.Location = New System.Drawing.Point(592, 85)
		Me.tbD_VAL.MaxLength = 10
		Me.tbD_VAL.Name = "tbD_VAL"
		Me.tbD_VAL.Size = New System.Drawing.Size(166, 20)
		Me.tbD_VAL.TabIndex = 3
		Me.tbD_VAL.Text = ""
		'
		'Label34
		'
		Me.Label34.BackColor = System.Drawing.Color.Silver
		Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label34.Location = New System.Drawing.Point(8, 85)
		Me.Label34.Name = "Label34"
		Me.Label34.Size = New System.Drawing.Size(576, 20)
		Me.Label34.TabIndex = 118
		Me.Label34.Text = "Дата валютирования (дата зачисления (списания) денежных средств на корреспондент" & _
		"ский счёт)"
		'
		'tbPRIM_USL
		'
		Me.tbPRIM_USL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbPRIM_USL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbPRIM_USL.Location = New System.Drawing.Point(272, 185)
		Me.tbPRIM_USL.MaxLength = 500
		Me.tbPRIM_USL.Name = "tbPRIM_USL"
		Me.tbPRIM_USL.Size = New System.Drawing.Size(488, 20)
		Me.tbPRIM_USL.TabIndex = 8
		Me.tbPRIM_USL.Text = ""
		'
		'Label27
		'
		Me.Label27.BackColor = System.Drawing.Color.Silver
		Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label27.Location = New System.Drawing.Point(8, 185)
		Me.Label27.Name = "Label27"
		Me.Label27.Size = New System.Drawing.Size(256, 20)
		Me.Label27.TabIndex = 117
		Me.Label27.Text = "Примечание"
		'
		'cmbVID_DIRECTION
		'
		Me.cmbVID_DIRECTION.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbVID_DIRECTION.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbVID_DIRECTION.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.cmbVID_DIRECTION.Items.AddRange(New Object() {"1 - ЗАЧИСЛЕНИЕ", "2 - СПИСАНИЕ"})
		Me.cmbVID_DIRECTION.Location = New System.Drawing.Point(592, 60)
		Me.cmbVID_DIRECTION.Name = "cmbVID_DIRECTION"
		Me.cmbVID_DIRECTION.Size = New System.Drawing.Size(166, 20)
		Me.cmbVID_DIRECTION.TabIndex = 2
		'
		'Label18
		'
		Me.Label18.BackColor = System.Drawing.Color.Silver
		Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label18.Location = New System.Drawing.Point(8, 60)
		Me.Label18.Name = "Label18"
		Me.Label18.Size = New System.Drawing.Size(576, 20)
		Me.Label18.TabIndex = 89
		Me.Label18.Text = "Направление платежа"
		'
		'cmbVID_USLUG
		'
		Me.cmbVID_USLUG.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbVID_USLUG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.cmbVID_USLUG.Location = New System.Drawing.Point(592, 25)
		Me.cmbVID_USLUG.Name = "cmbVID_USLUG"
		Me.cmbVID_USLUG.Size = New System.Drawing.Size(166, 20)
		Me.cmbVID_USLUG.TabIndex = 1
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.Color.Silver
		Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label8.Location = New System.Drawing.Point(8, 25)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(576, 30)
		Me.Label8.TabIndex = 68
		Me.Label8.Text = "Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельн" & _
		"ости, операций неторгового характера "
		'
		'tabDOP_INFO
		'
		Me.tabDOP_INFO.AutoScroll = True
		Me.tabDOP_INFO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.tabDOP_INFO.Controls.Add(Me.LblBankInfo)
		Me.tabDOP_INFO.Controls.Add(Me.GBoxRaspred)
		Me.tabDOP_INFO.Controls.Add(Me.GroupBox3)
		Me.tabDOP_INFO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tabDOP_INFO.Location = New System.Drawing.Point(4, 76)
		Me.tabDOP_INFO.Name = "tabDOP_INFO"
		Me.tabDOP_INFO.Size = New System.Drawing.Size(784, 456)
		Me.tabDOP_INFO.TabIndex = 2
		Me.tabDOP_INFO.Text = "4. Дополнительная информация "
		Me.tabDOP_INFO.ToolTipText = "Дополнительная информация"
		Me.tabDOP_INFO.Visible = False
		'
		'LblBankInfo
		'
		Me.LblBankInfo.BackColor = System.Drawing.Color.Transparent
		Me.LblBankInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.LblBankInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblBankInfo.Location = New System.Drawing.Point(8, 368)
		Me.LblBankInfo.Name = "LblBankInfo"
		Me.LblBankInfo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.LblBankInfo.Size = New System.Drawing.Size(280, 18)
		Me.LblBankInfo.TabIndex = 45
		Me.LblBankInfo.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'GBoxRaspred
		'
		Me.GBoxRaspred.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GBoxRaspred.Controls.Add(Me.TxtRasp_NameVALK)
		Me.GBoxRaspred.Controls.Add(Me.TxtRasp_VALK)
		Me.GBoxRaspred.Controls.Add(Me.Label42)
		Me.GBoxRaspred.Controls.Add(Me.Label43)
		Me.GBoxRaspred.Controls.Add(Me.TxtRasp_SUMK_Raspred_PD)
		Me.GBoxRaspred.Controls.Add(Me.TxtRasp_SUMK_Raspred_Vozvrat)
		Me.GBoxRaspred.Controls.Add(Me.Label44)
		Me.GBoxRaspred.Controls.Add(Me.TxtRasp_SUMK_Ostatok)
		Me.GBoxRaspred.Controls.Add(Me.Label45)
		Me.GBoxRaspred.Controls.Add(Me.TxtRasp_SUMK_Raspred_All)
		Me.GBoxRaspred.Controls.Add(Me.Label46)
		Me.GBoxRaspred.Controls.Add(Me.TxtRasp_SUMK)
		Me.GBoxRaspred.Controls.Add(Me.Label47)
		Me.GBoxRaspred.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.GBoxRaspred.ForeColor = System.Drawing.SystemColors.HotTrack
		Me.GBoxRaspred.Location = New System.Drawing.Point(8, 192)
		Me.GBoxRaspred.Name = "GBoxRaspred"
		Me.GBoxRaspred.Size = New System.Drawing.Size(766, 168)
		Me.GBoxRaspred.TabIndex = 2
		Me.GBoxRaspred.TabStop = False
		Me.GBoxRaspred.Text = "Информация о распределении"
		'
		'TxtRasp_NameVALK
		'
		Me.TxtRasp_NameVALK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TxtRasp_NameVALK.Location = New System.Drawing.Point(448, 136)
		Me.TxtRasp_NameVALK.MaxLength = 500
		Me.TxtRasp_NameVALK.Name = "TxtRasp_NameVALK"
		Me.TxtRasp_NameVALK.ReadOnly = True
		Me.TxtRasp_NameVALK.Size = New System.Drawing.Size(304, 20)
		Me.TxtRasp_NameVALK.TabIndex = 123
		Me.TxtRasp_NameVALK.TabStop = False
		Me.TxtRasp_NameVALK.Text = ""
		'
		'TxtRasp_VALK
		'
		Me.TxtRasp_VALK.Location = New System.Drawing.Point(392, 136)
		Me.TxtRasp_VALK.MaxLength = 500
		Me.TxtRasp_VALK.Name = "TxtRasp_VALK"
		Me.TxtRasp_VALK.ReadOnly = True
		Me.TxtRasp_VALK.Size = New System.Drawing.Size(48, 20)
		Me.TxtRasp_VALK.TabIndex = 8
		Me.TxtRasp_VALK.TabStop = False
		Me.TxtRasp_VALK.Text = ""
		'
		'Label42
		'
		Me.Label42.BackColor = System.Drawing.Color.Silver
		Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label42.Location = New System.Drawing.Point(8, 136)
		Me.Label42.Name = "Label42"
		Me.Label42.Size = New System.Drawing.Size(376, 20)
		Me.Label42.TabIndex = 122
		Me.Label42.Text = "Валюта цены контракта"
		'
		'Label43
		'
		Me.Label43.BackColor = System.Drawing.Color.Silver
		Me.Label43.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label43.Location = New System.Drawing.Point(8, 88)
		Me.Label43.Name = "Label43"
		Me.Label43.Size = New System.Drawing.Size(376, 20)
		Me.Label43.TabIndex = 121
		Me.Label43.Text = "в  том  числе на ПД"
		'
		'TxtRasp_SUMK_Raspred_PD
		'
		Me.TxtRasp_SUMK_Raspred_PD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TxtRasp_SUMK_Raspred_PD.Location = New System.Drawing.Point(392, 88)
		Me.TxtRasp_SUMK_Raspred_PD.MaxLength = 100
		Me.TxtRasp_SUMK_Raspred_PD.Name = "TxtRasp_SUMK_Raspred_PD"
		Me.TxtRasp_SUMK_Raspred_PD.ReadOnly = True
		Me.TxtRasp_SUMK_Raspred_PD.Size = New System.Drawing.Size(360, 20)
		Me.TxtRasp_SUMK_Raspred_PD.TabIndex = 4
		Me.TxtRasp_SUMK_Raspred_PD.TabStop = False
		Me.TxtRasp_SUMK_Raspred_PD.Text = ""
		Me.TxtRasp_SUMK_Raspred_PD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'TxtRasp_SUMK_Raspred_Vozvrat
		'
		Me.TxtRasp_SUMK_Raspred_Vozvrat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TxtRasp_SUMK_Raspred_Vozvrat.Location = New System.Drawing.Point(392, 64)
		Me.TxtRasp_SUMK_Raspred_Vozvrat.MaxLength = 10
		Me.TxtRasp_SUMK_Raspred_Vozvrat.Name = "TxtRasp_SUMK_Raspred_Vozvrat"
		Me.TxtRasp_SUMK_Raspred_Vozvrat.ReadOnly = True
		Me.TxtRasp_SUMK_Raspred_Vozvrat.Size = New System.Drawing.Size(360, 20)
		Me.TxtRasp_SUMK_Raspred_Vozvrat.TabIndex = 3
		Me.TxtRasp_SUMK_Raspred_Vozvrat.TabStop = False
		Me.TxtRasp_SUMK_Raspred_Vozvrat.Text = ""
		Me.TxtRasp_SUMK_Raspred_Vozvrat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label44
		'
		Me.Label44.BackColor = System.Drawing.Color.Silver
		Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label44.Location = New System.Drawing.Point(8, 64)
		Me.Label44.Name = "Label44"
		Me.Label44.Size = New System.Drawing.Size(376, 20)
		Me.Label44.TabIndex = 118
		Me.Label44.Text = "в  том  числе на возвраты (платежи)"
		'
		'TxtRasp_SUMK_Ostatok
		'
		Me.TxtRasp_SUMK_Ostatok.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TxtRasp_SUMK_Ostatok.Location = New System.Drawing.Point(392, 112)
		Me.TxtRasp_SUMK_Ostatok.MaxLength = 500
		Me.TxtRasp_SUMK_Ostatok.Name = "TxtRasp_SUMK_Ostatok"
		Me.TxtRasp_SUMK_Ostatok.ReadOnly = True
		Me.TxtRasp_SUMK_Ostatok.Size = New System.Drawing.Size(360, 20)
		Me.TxtRasp_SUMK_Ostatok.TabIndex = 7
		Me.TxtRasp_SUMK_Ostatok.TabStop = False
		Me.TxtRasp_SUMK_Ostatok.Text = ""
		Me.TxtRasp_SUMK_Ostatok.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label45
		'
		Me.Label45.BackColor = System.Drawing.Color.Silver
		Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label45.Location = New System.Drawing.Point(8, 112)
		Me.Label45.Name = "Label45"
		Me.Label45.Size = New System.Drawing.Size(376, 20)
		Me.Label45.TabIndex = 117
		Me.Label45.Text = "Остаток"
		'
		'TxtRasp_SUMK_Raspred_All
		'
		Me.TxtRasp_SUMK_Raspred_All.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TxtRasp_SUMK_Raspred_All.Location = New System.Drawing.Point(392, 40)
		Me.TxtRasp_SUMK_Raspred_All.MaxLength = 100
		Me.TxtRasp_SUMK_Raspred_All.Name = "TxtRasp_SUMK_Raspred_All"
		Me.TxtRasp_SUMK_Raspred_All.ReadOnly = True
		Me.TxtRasp_SUMK_Raspred_All.Size = New System.Drawing.Size(360, 20)
		Me.TxtRasp_SUMK_Raspred_All.TabIndex = 2
		Me.TxtRasp_SUMK_Raspred_All.TabStop = False
		Me.TxtRasp_SUMK_Raspred_All.Text = ""
		Me.TxtRasp_SUMK_Raspred_All.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label46
		'
		Me.Label46.BackColor = System.Drawing.Color.Silver
		Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label46.Location = New System.Drawing.Point(8, 40)
		Me.Label46.Name = "Label46"
		Me.Label46.Size = New System.Drawing.Size(376, 20)
		Me.Label46.TabIndex = 115
		Me.Label46.Text = "Всего  распределено"
		'
		'TxtRasp_SUMK
		'
		Me.TxtRasp_SUMK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TxtRasp_SUMK.Location = New System.Drawing.Point(392, 16)
		Me.TxtRasp_SUMK.MaxLength = 25
		Me.TxtRasp_SUMK.Name = "TxtRasp_SUMK"
		Me.TxtRasp_SUMK.ReadOnly = True
		Me.TxtRasp_SUMK.Size = New System.Drawing.Size(360, 20)
		Me.TxtRasp_SUMK.TabIndex = 1
		Me.TxtRasp_SUMK.TabStop = False
		Me.TxtRasp_SUMK.Text = ""
		Me.TxtRasp_SUMK.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label47
		'
		Me.Label47.BackColor = System.Drawing.Color.Silver
		Me.Label47.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label47.Location = New System.Drawing.Point(8, 16)
		Me.Label47.Name = "Label47"
		Me.Label47.Size = New System.Drawing.Size(376, 20)
		Me.Label47.TabIndex = 113
		Me.Label47.Text = "Сумма в валюте цены контракта"
		'
		'GroupBox3
		'
		Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox3.Controls.Add(Me.tbPRIM_BANK)
		Me.GroupBox3.Controls.Add(Me.Label30)
		Me.GroupBox3.Controls.Add(Me.Label29)
		Me.GroupBox3.Controls.Add(Me.tbN_PLAT)
		Me.GroupBox3.Controls.Add(Me.tbD_PLAT)
		Me.GroupBox3.Controls.Add(Me.Label22)
		Me.GroupBox3.Controls.Add(Me.tbPRIM)
		Me.GroupBox3.Controls.Add(Me.Label17)
		Me.GroupBox3.Controls.Add(Me.tbN_KONTR)
		Me.GroupBox3.Controls.Add(Me.Label16)
		Me.GroupBox3.Controls.Add(Me.tbN_PS_OLD)
		Me.GroupBox3.Controls.Add(Me.Label2)
		Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.GroupBox3.ForeColor = System.Drawing.SystemColors.HotTrack
		Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(766, 168)
		Me.GroupBox3.TabIndex = 0
		Me.GroupBox3.TabStop = False
		'
		'tbPRIM_BANK
		'
		Me.tbPRIM_BANK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbPRIM_BANK.Location = New System.Drawing.Point(392, 136)
		Me.tbPRIM_BANK.MaxLength = 500
		Me.tbPRIM_BANK.Name = "tbPRIM_BANK"
		Me.tbPRIM_BANK.Size = New System.Drawing.Size(360, 20)
		Me.tbPRIM_BANK.TabIndex = 8
		Me.tbPRIM_BANK.Text = ""
		'
		'Label30
		'
		Me.Label30.BackColor = System.Drawing.Color.Silver
		Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label30.Location = New System.Drawing.Point(8, 136)
		Me.Label30.Name = "Label30"
		Me.Label30.Size = New System.Drawing.Size(376, 20)
		Me.Label30.TabIndex = 122
		Me.Label30.Text = "Примечание (для нужд Участника ВЭД)"
		'
		'Label29
		'
		Me.Label29.BackColor = System.Drawing.Color.Silver
		Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label29.Location = New System.Drawing.Point(8, 88)
		Me.Label29.Name = "Label29"
		Me.Label29.Size = New System.Drawing.Size(376, 20)
		Me.Label29.TabIndex = 121
		Me.Label29.Text = "Номер платёжного поручения"
		'
		'tbN_PLAT
		'
		Me.tbN_PLAT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbN_PLAT.Location = New System.Drawing.Point(392, 88)
		Me.tbN_PLAT.MaxLength = 100
		Me.tbN_PLAT.Name = "tbN_PLAT"
		Me.tbN_PLAT.Size = New System.Drawing.Size(360, 20)
		Me.tbN_PLAT.TabIndex = 4
		Me.tbN_PLAT.Text = ""
		'
		'tbD_PLAT
		'
		Me.tbD_PLAT.Location = New System.Drawing.Point(392, 64)
		Me.tbD_PLAT.MaxLength = 10
		Me.tbD_PLAT.Name = "tbD_PLAT"
		Me.tbD_PLAT.Size = New System.Drawing.Size(104, 20)
		Me.tbD_PLAT.TabIndex = 3
		Me.tbD_PLAT.Text = ""
		'
		'Label22
		'
		Me.Label22.BackColor = System.Drawing.Color.Silver
		Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label22.Location = New System.Drawing.Point(8, 64)
		Me.Label22.Name = "Label22"
		Me.Label22.Size = New System.Drawing.Size(376, 20)
		Me.Label22.TabIndex = 118
		Me.Label22.Text = "Дата платёжного поручения"
		'
		'tbPRIM
		'
		Me.tbPRIM.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbPRIM.Location = New System.Drawing.Point(392, 112)
		Me.tbPRIM.MaxLength = 500
		Me.tbPRIM.Name = "tbPRIM"
		Me.tbPRIM.Size = New System.Drawing.Size(360, 20)
		Me.tbPRIM.TabIndex = 7
		Me.tbPRIM.Text = ""
		'
		'Label17
		'
		Me.Label17.BackColor = System.Drawing.Color.Silver
		Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label17.Location = New System.Drawing.Point(8, 112)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(376, 20)
		Me.Label17.TabIndex = 117
		Me.Label17.Text = "Примечание (отображаемое в Ведомости банковского контроля)"
		'
		'tbN_KONTR
		'
		Me.tbN_KONTR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbN_KONTR.Location = New System.Drawing.Point(392, 40)
		Me.tbN_KONTR.MaxLength = 100
		Me.tbN_KONTR.Name = "tbN_KONTR"
		Me.tbN_KONTR.Size = New System.Drawing.Size(360, 20)
		Me.tbN_KONTR.TabIndex = 2
		Me.tbN_KONTR.Text = ""
		'
		'Label16
		'
		Me.Label16.BackColor = System.Drawing.Color.Silver
		Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label16.Location = New System.Drawing.Point(8, 40)
		Me.Label16.Name = "Label16"
		Me.Label16.Size = New System.Drawing.Size(376, 20)
		Me.Label16.TabIndex = 115
		Me.Label16.Text = "Номер контракта (кредитного договора)"
		'
		'tbN_PS_OLD
		'
		Me.tbN_PS_OLD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbN_PS_OLD.Location = New System.Drawing.Point(392, 16)
		Me.tbN_PS_OLD.MaxLength = 25
		Me.tbN_PS_OLD.Name = "tbN_PS_OLD"
		Me.tbN_PS_OLD.Size = New System.Drawing.Size(360, 20)
		Me.tbN_PS_OLD.TabIndex = 1
		Me.tbN_PS_OLD.Text = ""
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.Silver
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 16)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(376, 20)
		Me.Label2.TabIndex = 113
		Me.Label2.Text = "Номер Паспорта сделки, оформленного до 18 июня 2004 г."
		'
		'TTKodUsl
		'
		Me.TTKodUsl.AutoPopDelay = 5000
		Me.TTKodUsl.InitialDelay = 500
		Me.TTKodUsl.ReshowDelay = 100
		Me.TTKodUsl.ShowAlways = True
		'
		'btnTuner
		'
		Me.btnTuner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnTuner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.btnTuner.Location = New System.Drawing.Point(144, 544)
		Me.btnTuner.Name = "btnTuner"
		Me.btnTuner.Size = New System.Drawing.Size(200, 23)
		Me.btnTuner.TabIndex = 32
		Me.btnTuner.Text = "Настройка формы"
		'
		'FrmOplataD
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
		Me.AutoScroll = True
		Me.CancelButton = Me.BtnExit
		Me.ClientSize = New System.Drawing.Size(808, 572)
		Me.Controls.Add(Me.btnTuner)
		Me.Controls.Add(Me.tabOPLATA_D)
		Me.Controls.Add(Me.BtnAdd)
		Me.Controls.Add(Me.BtnExit)
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.MinimizeBox = False
		Me.Name = "FrmOplataD"
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Платёж"
		Me.tabOPLATA_D.ResumeLayout(False)
		Me.tabOPLATA.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox6.ResumeLayout(False)
		Me.tabIN_PART.ResumeLayout(False)
		Me.GroupBox5.ResumeLayout(False)
		Me.GroupBox4.ResumeLayout(False)
		Me.tabUSLUGI.ResumeLayout(False)
		Me.tb.ResumeLayout(False)
		Me.tabDOP_INFO.ResumeLayout(False)
		Me.GBoxRaspred.ResumeLayout(False)
		Me.GroupBox3.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
End Namespace
