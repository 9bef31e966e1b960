Namespace VELVATIX
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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
        Me.btnFindSchet = New System.Windows.Forms.Button()
        Me.btnSelectKODOP = New System.Windows.Forms.Button()
        Me.btnClearSchet = New System.Windows.Forms.Button()
        Me.tabOPLATA_D = New System.Windows.Forms.TabControl()
        Me.TabPageNull = New System.Windows.Forms.TabPage()
        Me.tabOPLATA = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.tbD_OZHID = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.chkKOR = New System.Windows.Forms.CheckBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.RadioBtn_138I = New System.Windows.Forms.RadioButton()
        Me.RadioBtn_117I = New System.Windows.Forms.RadioButton()
        Me.tbKODOP = New System.Windows.Forms.TextBox()
        Me.tbTypeSchet = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.cmbBanks = New System.Windows.Forms.ComboBox()
        Me.tbKodValwSchet = New System.Windows.Forms.TextBox()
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
        Me.ChkPRIZ_OUT = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbKODS_IN_BANK = New System.Windows.Forms.ComboBox()
        Me.cmbNameCountry_IN_BANK = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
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
        Me.gb3 = New System.Windows.Forms.GroupBox()
        Me.btnClearTabUSLUGI = New System.Windows.Forms.Button()
        Me.btnFillFromTabOPLATA = New System.Windows.Forms.Button()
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
        Me.TabDOGOVOR = New System.Windows.Forms.TabPage()
        Me.LblLinkPSorDOGInfo = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tbDESCR_VID_KONTR = New System.Windows.Forms.TextBox()
        Me.LblDESCR_VID_KONTR = New System.Windows.Forms.Label()
        Me.tbVID_KONTR = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.tbKVALW = New System.Windows.Forms.TextBox()
        Me.tbVID_USLUG = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.tbD_BEGIN = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.tbD_DOPSOGL = New System.Windows.Forms.TextBox()
        Me.tbN_DOPSOGL = New System.Windows.Forms.TextBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.btnFindDOGOVOR = New System.Windows.Forms.Button()
        Me.tbNameP = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.tbD_END = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.tbSUM = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.tbNameValw = New System.Windows.Forms.TextBox()
        Me.tbD_KONTR = New System.Windows.Forms.TextBox()
        Me.tbN_KONTR = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.BtnClrDogovor = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tbN_KONTR_OLD = New System.Windows.Forms.TextBox()
        Me.tabDOP_INFO = New System.Windows.Forms.TabPage()
        Me.LblNPP_VBK = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.tbD_KONTR_SROK = New System.Windows.Forms.TextBox()
        Me.cmbKONTR_SROK = New System.Windows.Forms.ComboBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.tbKONTR_SROK_PS = New System.Windows.Forms.TextBox()
        Me.tbKONTR_SROK_DOGOVOR = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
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
        Me.tbN_PS_OLD = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TTKodUsl = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnTuner = New System.Windows.Forms.Button()
        Me.tabOPLATA_D.SuspendLayout()
        Me.tabOPLATA.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabIN_PART.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tabUSLUGI.SuspendLayout()
        Me.gb3.SuspendLayout()
        Me.TabDOGOVOR.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabDOP_INFO.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GBoxRaspred.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnExit
        '
        Me.BtnExit.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.BtnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnExit.Location = New System.Drawing.Point(712, 584)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(93, 23)
        Me.BtnExit.TabIndex = 31
        Me.BtnExit.Text = "Выход"
        '
        'BtnAdd
        '
        Me.BtnAdd.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.BtnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnAdd.Location = New System.Drawing.Point(16, 584)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(93, 23)
        Me.BtnAdd.TabIndex = 29
        Me.BtnAdd.Tag = ""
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
        Me.btnFindInPartBank.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnFindInPartBank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindInPartBank.Image = CType(resources.GetObject("btnFindInPartBank.Image"), System.Drawing.Image)
        Me.btnFindInPartBank.Location = New System.Drawing.Point(736, 25)
        Me.btnFindInPartBank.Name = "btnFindInPartBank"
        Me.btnFindInPartBank.Size = New System.Drawing.Size(26, 22)
        Me.btnFindInPartBank.TabIndex = 10
        Me.ToolTipKODOP.SetToolTip(Me.btnFindInPartBank, "Поиск в выпадающем списке")
        '
        'btnAddIN_PART_BANK
        '
        Me.btnAddIN_PART_BANK.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnAddIN_PART_BANK.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAddIN_PART_BANK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddIN_PART_BANK.Location = New System.Drawing.Point(704, 25)
        Me.btnAddIN_PART_BANK.Name = "btnAddIN_PART_BANK"
        Me.btnAddIN_PART_BANK.Size = New System.Drawing.Size(26, 22)
        Me.btnAddIN_PART_BANK.TabIndex = 9
        Me.btnAddIN_PART_BANK.Text = "+"
        Me.ToolTipKODOP.SetToolTip(Me.btnAddIN_PART_BANK, "Добавить Банк Иностранного контрагента")
        '
        'btnFindInPartner
        '
        Me.btnFindInPartner.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnFindInPartner.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindInPartner.Image = CType(resources.GetObject("btnFindInPartner.Image"), System.Drawing.Image)
        Me.btnFindInPartner.Location = New System.Drawing.Point(736, 25)
        Me.btnFindInPartner.Name = "btnFindInPartner"
        Me.btnFindInPartner.Size = New System.Drawing.Size(26, 22)
        Me.btnFindInPartner.TabIndex = 3
        Me.ToolTipKODOP.SetToolTip(Me.btnFindInPartner, "Поиск в выпадающем списке")
        '
        'btnAddInPartner
        '
        Me.btnAddInPartner.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnAddInPartner.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAddInPartner.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddInPartner.Location = New System.Drawing.Point(704, 25)
        Me.btnAddInPartner.Name = "btnAddInPartner"
        Me.btnAddInPartner.Size = New System.Drawing.Size(26, 22)
        Me.btnAddInPartner.TabIndex = 2
        Me.btnAddInPartner.Text = "+"
        Me.ToolTipKODOP.SetToolTip(Me.btnAddInPartner, "Добавить Иностранного контрагента")
        '
        'btnTuningKODOP
        '
        Me.btnTuningKODOP.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnTuningKODOP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTuningKODOP.Image = CType(resources.GetObject("btnTuningKODOP.Image"), System.Drawing.Image)
        Me.btnTuningKODOP.Location = New System.Drawing.Point(710, 232)
        Me.btnTuningKODOP.Name = "btnTuningKODOP"
        Me.btnTuningKODOP.Size = New System.Drawing.Size(26, 22)
        Me.btnTuningKODOP.TabIndex = 15
        Me.btnTuningKODOP.TabStop = False
        Me.ToolTipKODOP.SetToolTip(Me.btnTuningKODOP, "Настройка кодов ВО, используемых в Платежах (контракты или кредитные договоры)")
        '
        'btnAddSchet
        '
        Me.btnAddSchet.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnAddSchet.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAddSchet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddSchet.Location = New System.Drawing.Point(678, 112)
        Me.btnAddSchet.Name = "btnAddSchet"
        Me.btnAddSchet.Size = New System.Drawing.Size(26, 22)
        Me.btnAddSchet.TabIndex = 7
        Me.btnAddSchet.TabStop = False
        Me.btnAddSchet.Text = "+"
        Me.ToolTipKODOP.SetToolTip(Me.btnAddSchet, "Добавить счёт в выбранном Уполномоченном Банке")
        '
        'btnFindSchet
        '
        Me.btnFindSchet.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnFindSchet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindSchet.Image = CType(resources.GetObject("btnFindSchet.Image"), System.Drawing.Image)
        Me.btnFindSchet.Location = New System.Drawing.Point(710, 112)
        Me.btnFindSchet.Name = "btnFindSchet"
        Me.btnFindSchet.Size = New System.Drawing.Size(26, 22)
        Me.btnFindSchet.TabIndex = 8
        Me.btnFindSchet.TabStop = False
        Me.ToolTipKODOP.SetToolTip(Me.btnFindSchet, "Поиск в выпадающем списке")
        '
        'btnSelectKODOP
        '
        Me.btnSelectKODOP.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnSelectKODOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSelectKODOP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelectKODOP.Image = CType(resources.GetObject("btnSelectKODOP.Image"), System.Drawing.Image)
        Me.btnSelectKODOP.Location = New System.Drawing.Point(742, 232)
        Me.btnSelectKODOP.Name = "btnSelectKODOP"
        Me.btnSelectKODOP.Size = New System.Drawing.Size(26, 22)
        Me.btnSelectKODOP.TabIndex = 16
        Me.btnSelectKODOP.TabStop = False
        Me.ToolTipKODOP.SetToolTip(Me.btnSelectKODOP, "Выбрать код вида валютной операции")
        '
        'btnClearSchet
        '
        Me.btnClearSchet.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnClearSchet.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClearSchet.Image = CType(resources.GetObject("btnClearSchet.Image"), System.Drawing.Image)
        Me.btnClearSchet.Location = New System.Drawing.Point(742, 112)
        Me.btnClearSchet.Name = "btnClearSchet"
        Me.btnClearSchet.Size = New System.Drawing.Size(26, 22)
        Me.btnClearSchet.TabIndex = 9
        Me.btnClearSchet.TabStop = False
        Me.btnClearSchet.Tag = ""
        Me.ToolTipKODOP.SetToolTip(Me.btnClearSchet, "Очистить Номер счёта")
        '
        'tabOPLATA_D
        '
        Me.tabOPLATA_D.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right)
        Me.tabOPLATA_D.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.tabOPLATA_D.Controls.Add(Me.TabPageNull)
        Me.tabOPLATA_D.Controls.Add(Me.tabOPLATA)
        Me.tabOPLATA_D.Controls.Add(Me.tabIN_PART)
        Me.tabOPLATA_D.Controls.Add(Me.tabUSLUGI)
        Me.tabOPLATA_D.Controls.Add(Me.TabDOGOVOR)
        Me.tabOPLATA_D.Controls.Add(Me.tabDOP_INFO)
        Me.tabOPLATA_D.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tabOPLATA_D.HotTrack = True
        Me.tabOPLATA_D.ItemSize = New System.Drawing.Size(400, 22)
        Me.tabOPLATA_D.Location = New System.Drawing.Point(8, 0)
        Me.tabOPLATA_D.Multiline = True
        Me.tabOPLATA_D.Name = "tabOPLATA_D"
        Me.tabOPLATA_D.SelectedIndex = 0
        Me.tabOPLATA_D.ShowToolTips = True
        Me.tabOPLATA_D.Size = New System.Drawing.Size(800, 569)
        Me.tabOPLATA_D.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tabOPLATA_D.TabIndex = 30
        Me.tabOPLATA_D.TabStop = False
        '
        'TabPageNull
        '
        Me.TabPageNull.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPageNull.Location = New System.Drawing.Point(4, 101)
        Me.TabPageNull.Name = "TabPageNull"
        Me.TabPageNull.Size = New System.Drawing.Size(792, 464)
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
        Me.tabOPLATA.Location = New System.Drawing.Point(4, 101)
        Me.tabOPLATA.Name = "tabOPLATA"
        Me.tabOPLATA.Size = New System.Drawing.Size(792, 464)
        Me.tabOPLATA.TabIndex = 3
        Me.tabOPLATA.Text = "1. Основная информация"
        Me.tabOPLATA.ToolTipText = "Основная информация"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBox2.Controls.Add(Me.btnClearSchet)
        Me.GroupBox2.Controls.Add(Me.Label58)
        Me.GroupBox2.Controls.Add(Me.tbD_OZHID)
        Me.GroupBox2.Controls.Add(Me.Label57)
        Me.GroupBox2.Controls.Add(Me.chkKOR)
        Me.GroupBox2.Controls.Add(Me.Label56)
        Me.GroupBox2.Controls.Add(Me.Label53)
        Me.GroupBox2.Controls.Add(Me.RadioBtn_138I)
        Me.GroupBox2.Controls.Add(Me.RadioBtn_117I)
        Me.GroupBox2.Controls.Add(Me.tbKODOP)
        Me.GroupBox2.Controls.Add(Me.btnSelectKODOP)
        Me.GroupBox2.Controls.Add(Me.tbTypeSchet)
        Me.GroupBox2.Controls.Add(Me.btnFindSchet)
        Me.GroupBox2.Controls.Add(Me.btnAddSchet)
        Me.GroupBox2.Controls.Add(Me.btnTuningKODOP)
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Controls.Add(Me.cmbBanks)
        Me.GroupBox2.Controls.Add(Me.tbKodValwSchet)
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
        Me.GroupBox2.Controls.Add(Me.ChkPRIZ_OUT)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.cmbKODS_IN_BANK)
        Me.GroupBox2.Controls.Add(Me.cmbNameCountry_IN_BANK)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(776, 456)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label58
        '
        Me.Label58.BackColor = System.Drawing.Color.Silver
        Me.Label58.Location = New System.Drawing.Point(8, 136)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(224, 20)
        Me.Label58.TabIndex = 152
        Me.Label58.Text = "Код валюты  и  вид счёта"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_OZHID
        '
        Me.tbD_OZHID.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbD_OZHID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbD_OZHID.Location = New System.Drawing.Point(616, 424)
        Me.tbD_OZHID.MaxLength = 50
        Me.tbD_OZHID.Name = "tbD_OZHID"
        Me.tbD_OZHID.Size = New System.Drawing.Size(152, 20)
        Me.tbD_OZHID.TabIndex = 28
        Me.tbD_OZHID.Text = ""
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.Silver
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label57.Location = New System.Drawing.Point(8, 424)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(600, 20)
        Me.Label57.TabIndex = 150
        Me.Label57.Text = "Ожидаемый  срок  исполнения нерезидентом обязательств"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkKOR
        '
        Me.chkKOR.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.chkKOR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkKOR.Location = New System.Drawing.Point(752, 64)
        Me.chkKOR.Name = "chkKOR"
        Me.chkKOR.Size = New System.Drawing.Size(16, 16)
        Me.chkKOR.TabIndex = 4
        '
        'Label56
        '
        Me.Label56.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.Label56.BackColor = System.Drawing.Color.Silver
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label56.Location = New System.Drawing.Point(416, 64)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(328, 20)
        Me.Label56.TabIndex = 139
        Me.Label56.Text = "Признак корректировки записи"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.Silver
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label53.Location = New System.Drawing.Point(8, 16)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(224, 20)
        Me.Label53.TabIndex = 138
        Me.Label53.Text = "Идентификация  платежа"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RadioBtn_138I
        '
        Me.RadioBtn_138I.Checked = True
        Me.RadioBtn_138I.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtn_138I.Location = New System.Drawing.Point(240, 16)
        Me.RadioBtn_138I.Name = "RadioBtn_138I"
        Me.RadioBtn_138I.Size = New System.Drawing.Size(88, 17)
        Me.RadioBtn_138I.TabIndex = 0
        Me.RadioBtn_138I.TabStop = True
        Me.RadioBtn_138I.Text = "по 138-И"
        '
        'RadioBtn_117I
        '
        Me.RadioBtn_117I.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtn_117I.Location = New System.Drawing.Point(328, 16)
        Me.RadioBtn_117I.Name = "RadioBtn_117I"
        Me.RadioBtn_117I.Size = New System.Drawing.Size(88, 17)
        Me.RadioBtn_117I.TabIndex = 1
        Me.RadioBtn_117I.Text = "по 117-И"
        '
        'tbKODOP
        '
        Me.tbKODOP.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbKODOP.Location = New System.Drawing.Point(312, 232)
        Me.tbKODOP.MaxLength = 0
        Me.tbKODOP.Name = "tbKODOP"
        Me.tbKODOP.ReadOnly = True
        Me.tbKODOP.Size = New System.Drawing.Size(392, 20)
        Me.tbKODOP.TabIndex = 14
        Me.tbKODOP.TabStop = False
        Me.tbKODOP.Text = ""
        '
        'tbTypeSchet
        '
        Me.tbTypeSchet.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbTypeSchet.Location = New System.Drawing.Point(312, 136)
        Me.tbTypeSchet.MaxLength = 0
        Me.tbTypeSchet.Name = "tbTypeSchet"
        Me.tbTypeSchet.ReadOnly = True
        Me.tbTypeSchet.Size = New System.Drawing.Size(456, 20)
        Me.tbTypeSchet.TabIndex = 9
        Me.tbTypeSchet.TabStop = False
        Me.tbTypeSchet.Text = ""
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Silver
        Me.Label38.Location = New System.Drawing.Point(8, 40)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(224, 20)
        Me.Label38.TabIndex = 121
        Me.Label38.Text = "Уполномоченный Банк"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbBanks
        '
        Me.cmbBanks.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanks.Location = New System.Drawing.Point(240, 40)
        Me.cmbBanks.Name = "cmbBanks"
        Me.cmbBanks.Size = New System.Drawing.Size(528, 21)
        Me.cmbBanks.TabIndex = 2
        '
        'tbKodValwSchet
        '
        Me.tbKodValwSchet.Location = New System.Drawing.Point(240, 136)
        Me.tbKodValwSchet.MaxLength = 0
        Me.tbKodValwSchet.Name = "tbKodValwSchet"
        Me.tbKodValwSchet.ReadOnly = True
        Me.tbKodValwSchet.Size = New System.Drawing.Size(64, 20)
        Me.tbKodValwSchet.TabIndex = 9
        Me.tbKodValwSchet.TabStop = False
        Me.tbKodValwSchet.Text = ""
        '
        'cmbTYPE_99010
        '
        Me.cmbTYPE_99010.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbTYPE_99010.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTYPE_99010.Items.AddRange(New Object() {"1 - ЗАЧИСЛЕНИЕ", "2 - СПИСАНИЕ"})
        Me.cmbTYPE_99010.Location = New System.Drawing.Point(608, 256)
        Me.cmbTYPE_99010.Name = "cmbTYPE_99010"
        Me.cmbTYPE_99010.Size = New System.Drawing.Size(160, 21)
        Me.cmbTYPE_99010.TabIndex = 18
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Silver
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.Location = New System.Drawing.Point(424, 256)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(176, 20)
        Me.Label11.TabIndex = 119
        Me.Label11.Text = "Детализация для кода 99010"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbTYPE
        '
        Me.cmbTYPE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTYPE.Items.AddRange(New Object() {"1 - ЗАЧИСЛЕНИЕ", "2 - СПИСАНИЕ"})
        Me.cmbTYPE.Location = New System.Drawing.Point(240, 256)
        Me.cmbTYPE.Name = "cmbTYPE"
        Me.cmbTYPE.Size = New System.Drawing.Size(176, 21)
        Me.cmbTYPE.TabIndex = 17
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Silver
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 256)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(224, 20)
        Me.Label19.TabIndex = 118
        Me.Label19.Text = "Детализация для кодов 35010 и 35020"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.Location = New System.Drawing.Point(8, 352)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(224, 20)
        Me.Label5.TabIndex = 100
        Me.Label5.Text = "Сумма в валюте цены контракта"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbNameVALK
        '
        Me.cmbNameVALK.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbNameVALK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALK.Location = New System.Drawing.Point(312, 328)
        Me.cmbNameVALK.Name = "cmbNameVALK"
        Me.cmbNameVALK.Size = New System.Drawing.Size(456, 21)
        Me.cmbNameVALK.TabIndex = 23
        Me.cmbNameVALK.TabStop = False
        '
        'cmbVALK
        '
        Me.cmbVALK.Location = New System.Drawing.Point(240, 328)
        Me.cmbVALK.MaxLength = 3
        Me.cmbVALK.Name = "cmbVALK"
        Me.cmbVALK.Size = New System.Drawing.Size(64, 21)
        Me.cmbVALK.TabIndex = 22
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.Location = New System.Drawing.Point(8, 328)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(224, 20)
        Me.Label6.TabIndex = 97
        Me.Label6.Text = "Валюта цены контракта"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbSUMP
        '
        Me.tbSUMP.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbSUMP.Location = New System.Drawing.Point(240, 304)
        Me.tbSUMP.MaxLength = 20
        Me.tbSUMP.Name = "tbSUMP"
        Me.tbSUMP.Size = New System.Drawing.Size(528, 20)
        Me.tbSUMP.TabIndex = 21
        Me.tbSUMP.Text = ""
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Silver
        Me.Label10.Location = New System.Drawing.Point(8, 304)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(224, 20)
        Me.Label10.TabIndex = 95
        Me.Label10.Text = "Сумма в валюте платежа"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbNameVALP
        '
        Me.cmbNameVALP.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbNameVALP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALP.Location = New System.Drawing.Point(312, 280)
        Me.cmbNameVALP.Name = "cmbNameVALP"
        Me.cmbNameVALP.Size = New System.Drawing.Size(456, 21)
        Me.cmbNameVALP.TabIndex = 20
        Me.cmbNameVALP.TabStop = False
        '
        'cmbVALP
        '
        Me.cmbVALP.Location = New System.Drawing.Point(240, 280)
        Me.cmbVALP.MaxLength = 3
        Me.cmbVALP.Name = "cmbVALP"
        Me.cmbVALP.Size = New System.Drawing.Size(64, 21)
        Me.cmbVALP.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Silver
        Me.Label9.Location = New System.Drawing.Point(8, 280)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(224, 20)
        Me.Label9.TabIndex = 92
        Me.Label9.Text = "Валюта платежа"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbNumSchet
        '
        Me.cmbNumSchet.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbNumSchet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumSchet.Location = New System.Drawing.Point(240, 112)
        Me.cmbNumSchet.MaxLength = 50
        Me.cmbNumSchet.Name = "cmbNumSchet"
        Me.cmbNumSchet.Size = New System.Drawing.Size(432, 21)
        Me.cmbNumSchet.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Silver
        Me.Label7.Location = New System.Drawing.Point(8, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(224, 20)
        Me.Label7.TabIndex = 90
        Me.Label7.Text = "Номер счёта"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbDIRECTION
        '
        Me.cmbDIRECTION.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbDIRECTION.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDIRECTION.Location = New System.Drawing.Point(240, 208)
        Me.cmbDIRECTION.Name = "cmbDIRECTION"
        Me.cmbDIRECTION.Size = New System.Drawing.Size(528, 21)
        Me.cmbDIRECTION.TabIndex = 13
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Silver
        Me.Label12.Location = New System.Drawing.Point(8, 208)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(224, 20)
        Me.Label12.TabIndex = 88
        Me.Label12.Text = "Признак платежа  (направление)"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbKKURS
        '
        Me.tbKKURS.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbKKURS.Location = New System.Drawing.Point(240, 376)
        Me.tbKKURS.MaxLength = 20
        Me.tbKKURS.Name = "tbKKURS"
        Me.tbKKURS.Size = New System.Drawing.Size(528, 20)
        Me.tbKKURS.TabIndex = 25
        Me.tbKKURS.Text = ""
        '
        'па
        '
        Me.па.BackColor = System.Drawing.Color.Silver
        Me.па.Location = New System.Drawing.Point(8, 376)
        Me.па.Name = "па"
        Me.па.Size = New System.Drawing.Size(224, 20)
        Me.па.TabIndex = 87
        Me.па.Text = "Кросс-курс"
        Me.па.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbSUMK
        '
        Me.tbSUMK.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbSUMK.Location = New System.Drawing.Point(240, 352)
        Me.tbSUMK.MaxLength = 20
        Me.tbSUMK.Name = "tbSUMK"
        Me.tbSUMK.Size = New System.Drawing.Size(528, 20)
        Me.tbSUMK.TabIndex = 24
        Me.tbSUMK.Text = ""
        '
        'cmbPS
        '
        Me.cmbPS.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbPS.Location = New System.Drawing.Point(240, 88)
        Me.cmbPS.MaxLength = 22
        Me.cmbPS.Name = "cmbPS"
        Me.cmbPS.Size = New System.Drawing.Size(528, 21)
        Me.cmbPS.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Silver
        Me.Label13.Location = New System.Drawing.Point(8, 88)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(224, 20)
        Me.Label13.TabIndex = 80
        Me.Label13.Text = "Номер Паспорта сделки"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbKODOP
        '
        Me.cmbKODOP.Location = New System.Drawing.Point(240, 232)
        Me.cmbKODOP.MaxLength = 5
        Me.cmbKODOP.Name = "cmbKODOP"
        Me.cmbKODOP.Size = New System.Drawing.Size(64, 21)
        Me.cmbKODOP.TabIndex = 14
        '
        'tbNPP
        '
        Me.tbNPP.Location = New System.Drawing.Point(240, 64)
        Me.tbNPP.MaxLength = 20
        Me.tbNPP.Name = "tbNPP"
        Me.tbNPP.Size = New System.Drawing.Size(168, 20)
        Me.tbNPP.TabIndex = 3
        Me.tbNPP.Text = ""
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Silver
        Me.Label15.Location = New System.Drawing.Point(8, 232)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(224, 20)
        Me.Label15.TabIndex = 67
        Me.Label15.Text = "Код вида  валютной операции"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Silver
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label20.Location = New System.Drawing.Point(8, 64)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(224, 20)
        Me.Label20.TabIndex = 63
        Me.Label20.Text = "Номер п/п"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Silver
        Me.Label21.Location = New System.Drawing.Point(8, 400)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(224, 20)
        Me.Label21.TabIndex = 66
        Me.Label21.Text = "Дата платежа  и номер референса"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_REFER
        '
        Me.tbD_REFER.Location = New System.Drawing.Point(240, 400)
        Me.tbD_REFER.MaxLength = 10
        Me.tbD_REFER.Name = "tbD_REFER"
        Me.tbD_REFER.Size = New System.Drawing.Size(104, 20)
        Me.tbD_REFER.TabIndex = 26
        Me.tbD_REFER.Text = ""
        '
        'tbN_REFER
        '
        Me.tbN_REFER.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbN_REFER.Location = New System.Drawing.Point(352, 400)
        Me.tbN_REFER.MaxLength = 100
        Me.tbN_REFER.Name = "tbN_REFER"
        Me.tbN_REFER.Size = New System.Drawing.Size(416, 20)
        Me.tbN_REFER.TabIndex = 27
        Me.tbN_REFER.Text = ""
        '
        'ChkPRIZ_OUT
        '
        Me.ChkPRIZ_OUT.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.ChkPRIZ_OUT.BackColor = System.Drawing.Color.Silver
        Me.ChkPRIZ_OUT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ChkPRIZ_OUT.Location = New System.Drawing.Point(752, 160)
        Me.ChkPRIZ_OUT.Name = "ChkPRIZ_OUT"
        Me.ChkPRIZ_OUT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkPRIZ_OUT.Size = New System.Drawing.Size(16, 20)
        Me.ChkPRIZ_OUT.TabIndex = 10
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Silver
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 184)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(224, 20)
        Me.Label14.TabIndex = 121
        Me.Label14.Text = "Код страны банка - нерезидента"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbKODS_IN_BANK
        '
        Me.cmbKODS_IN_BANK.Location = New System.Drawing.Point(240, 184)
        Me.cmbKODS_IN_BANK.Name = "cmbKODS_IN_BANK"
        Me.cmbKODS_IN_BANK.Size = New System.Drawing.Size(64, 21)
        Me.cmbKODS_IN_BANK.TabIndex = 11
        '
        'cmbNameCountry_IN_BANK
        '
        Me.cmbNameCountry_IN_BANK.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbNameCountry_IN_BANK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameCountry_IN_BANK.Location = New System.Drawing.Point(312, 184)
        Me.cmbNameCountry_IN_BANK.Name = "cmbNameCountry_IN_BANK"
        Me.cmbNameCountry_IN_BANK.Size = New System.Drawing.Size(456, 21)
        Me.cmbNameCountry_IN_BANK.TabIndex = 12
        Me.cmbNameCountry_IN_BANK.TabStop = False
        '
        'Label28
        '
        Me.Label28.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.Label28.BackColor = System.Drawing.Color.Silver
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(8, 160)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(736, 20)
        Me.Label28.TabIndex = 14
        Me.Label28.Text = "Признак проведения расчётов через счета резидента в банках за пределами РФ"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabIN_PART
        '
        Me.tabIN_PART.AutoScroll = True
        Me.tabIN_PART.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabIN_PART.Controls.Add(Me.GroupBox5)
        Me.tabIN_PART.Controls.Add(Me.GroupBox4)
        Me.tabIN_PART.DockPadding.All = 1
        Me.tabIN_PART.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tabIN_PART.Location = New System.Drawing.Point(4, 101)
        Me.tabIN_PART.Name = "tabIN_PART"
        Me.tabIN_PART.Size = New System.Drawing.Size(792, 464)
        Me.tabIN_PART.TabIndex = 1
        Me.tabIN_PART.Text = "2. Сведения о получателе платежа (при списании) или сведения о плательщике  (при " & _
            "зачислении)"
        Me.tabIN_PART.ToolTipText = "Сведения о получателе платежа (при списании) или сведения о плательщике  (при зач" & _
            "ислении)"
        Me.tabIN_PART.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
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
        Me.GroupBox5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox5.Location = New System.Drawing.Point(8, 144)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(774, 191)
        Me.GroupBox5.TabIndex = 7
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Сведения о банке получателя платежа (при списании) или сведения о банке плательщи" & _
            "ка (при зачислении)"
        '
        'CmbNameCountry
        '
        Me.CmbNameCountry.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.CmbNameCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbNameCountry.Location = New System.Drawing.Point(536, 160)
        Me.CmbNameCountry.Name = "CmbNameCountry"
        Me.CmbNameCountry.Size = New System.Drawing.Size(230, 20)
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
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbHP
        '
        Me.tbHP.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbHP.Location = New System.Drawing.Point(448, 128)
        Me.tbHP.MaxLength = 2
        Me.tbHP.Name = "tbHP"
        Me.tbHP.ReadOnly = True
        Me.tbHP.Size = New System.Drawing.Size(318, 20)
        Me.tbHP.TabIndex = 13
        Me.tbHP.TabStop = False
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
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbSWIFT
        '
        Me.tbSWIFT.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbSWIFT.Location = New System.Drawing.Point(448, 88)
        Me.tbSWIFT.MaxLength = 11
        Me.tbSWIFT.Name = "tbSWIFT"
        Me.tbSWIFT.ReadOnly = True
        Me.tbSWIFT.Size = New System.Drawing.Size(318, 20)
        Me.tbSWIFT.TabIndex = 12
        Me.tbSWIFT.TabStop = False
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
        Me.Label4.Text = "Код банка по справочнику ""СВИФТ"" для банка-нерезидента, участника системы ""СВИФТ"""
        '
        'tbBIK
        '
        Me.tbBIK.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbBIK.Location = New System.Drawing.Point(448, 56)
        Me.tbBIK.MaxLength = 9
        Me.tbBIK.Name = "tbBIK"
        Me.tbBIK.ReadOnly = True
        Me.tbBIK.Size = New System.Drawing.Size(318, 20)
        Me.tbBIK.TabIndex = 11
        Me.tbBIK.TabStop = False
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
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbIN_PART_BANKS
        '
        Me.cmbIN_PART_BANKS.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbIN_PART_BANKS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIN_PART_BANKS.Location = New System.Drawing.Point(256, 25)
        Me.cmbIN_PART_BANKS.Name = "cmbIN_PART_BANKS"
        Me.cmbIN_PART_BANKS.Size = New System.Drawing.Size(440, 20)
        Me.cmbIN_PART_BANKS.TabIndex = 8
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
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
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(774, 128)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Сведения о получателе платежа (при списании) или сведения о  плательщике (при зачи" & _
            "слении)"
        '
        'tbNameSTR_IN_PART
        '
        Me.tbNameSTR_IN_PART.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbNameSTR_IN_PART.Location = New System.Drawing.Point(536, 96)
        Me.tbNameSTR_IN_PART.MaxLength = 0
        Me.tbNameSTR_IN_PART.Name = "tbNameSTR_IN_PART"
        Me.tbNameSTR_IN_PART.ReadOnly = True
        Me.tbNameSTR_IN_PART.Size = New System.Drawing.Size(230, 20)
        Me.tbNameSTR_IN_PART.TabIndex = 6
        Me.tbNameSTR_IN_PART.TabStop = False
        Me.tbNameSTR_IN_PART.Text = ""
        '
        'tbKODS_IN_PART
        '
        Me.tbKODS_IN_PART.Location = New System.Drawing.Point(448, 96)
        Me.tbKODS_IN_PART.MaxLength = 0
        Me.tbKODS_IN_PART.Name = "tbKODS_IN_PART"
        Me.tbKODS_IN_PART.ReadOnly = True
        Me.tbKODS_IN_PART.Size = New System.Drawing.Size(80, 20)
        Me.tbKODS_IN_PART.TabIndex = 5
        Me.tbKODS_IN_PART.TabStop = False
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
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbIN_PART_INN
        '
        Me.tbIN_PART_INN.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbIN_PART_INN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbIN_PART_INN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tbIN_PART_INN.Location = New System.Drawing.Point(448, 56)
        Me.tbIN_PART_INN.MaxLength = 12
        Me.tbIN_PART_INN.Name = "tbIN_PART_INN"
        Me.tbIN_PART_INN.ReadOnly = True
        Me.tbIN_PART_INN.Size = New System.Drawing.Size(318, 20)
        Me.tbIN_PART_INN.TabIndex = 4
        Me.tbIN_PART_INN.TabStop = False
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
        Me.Label3.Text = "Идентификационный номер налогоплательщика (ИНН)                                   (при его наличии в расчётном документе)"
        '
        'cmbListInPartner
        '
        Me.cmbListInPartner.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbListInPartner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbListInPartner.Location = New System.Drawing.Point(248, 25)
        Me.cmbListInPartner.Name = "cmbListInPartner"
        Me.cmbListInPartner.Size = New System.Drawing.Size(448, 20)
        Me.cmbListInPartner.TabIndex = 1
        '
        'tabUSLUGI
        '
        Me.tabUSLUGI.AutoScroll = True
        Me.tabUSLUGI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabUSLUGI.Controls.Add(Me.gb3)
        Me.tabUSLUGI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tabUSLUGI.Location = New System.Drawing.Point(4, 101)
        Me.tabUSLUGI.Name = "tabUSLUGI"
        Me.tabUSLUGI.Size = New System.Drawing.Size(792, 464)
        Me.tabUSLUGI.TabIndex = 0
        Me.tabUSLUGI.Text = "3. Сведения о расчётах за выполнение работ, оказание услуг, передачу информации..." & _
            ""
        Me.tabUSLUGI.ToolTipText = "Сведения о расчетах за выполнение работ, оказание услуг, передачу информации..."
        '
        'gb3
        '
        Me.gb3.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.gb3.Controls.Add(Me.btnClearTabUSLUGI)
        Me.gb3.Controls.Add(Me.btnFillFromTabOPLATA)
        Me.gb3.Controls.Add(Me.tbSUM_VAL)
        Me.gb3.Controls.Add(Me.cmbNameKOD_VAL)
        Me.gb3.Controls.Add(Me.cmbKOD_VAL)
        Me.gb3.Controls.Add(Me.Label36)
        Me.gb3.Controls.Add(Me.Label35)
        Me.gb3.Controls.Add(Me.tbD_VAL)
        Me.gb3.Controls.Add(Me.Label34)
        Me.gb3.Controls.Add(Me.tbPRIM_USL)
        Me.gb3.Controls.Add(Me.Label27)
        Me.gb3.Controls.Add(Me.cmbVID_DIRECTION)
        Me.gb3.Controls.Add(Me.Label18)
        Me.gb3.Controls.Add(Me.cmbVID_USLUG)
        Me.gb3.Controls.Add(Me.Label8)
        Me.gb3.Location = New System.Drawing.Point(8, 0)
        Me.gb3.Name = "gb3"
        Me.gb3.Size = New System.Drawing.Size(774, 208)
        Me.gb3.TabIndex = 0
        Me.gb3.TabStop = False
        '
        'btnClearTabUSLUGI
        '
        Me.btnClearTabUSLUGI.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnClearTabUSLUGI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClearTabUSLUGI.Location = New System.Drawing.Point(672, 176)
        Me.btnClearTabUSLUGI.Name = "btnClearTabUSLUGI"
        Me.btnClearTabUSLUGI.Size = New System.Drawing.Size(96, 23)
        Me.btnClearTabUSLUGI.TabIndex = 122
        Me.btnClearTabUSLUGI.Text = "Очистить"
        '
        'btnFillFromTabOPLATA
        '
        Me.btnFillFromTabOPLATA.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnFillFromTabOPLATA.Enabled = False
        Me.btnFillFromTabOPLATA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnFillFromTabOPLATA.Location = New System.Drawing.Point(272, 176)
        Me.btnFillFromTabOPLATA.Name = "btnFillFromTabOPLATA"
        Me.btnFillFromTabOPLATA.Size = New System.Drawing.Size(392, 23)
        Me.btnFillFromTabOPLATA.TabIndex = 121
        Me.btnFillFromTabOPLATA.Text = "Заполнить из раздела ""1. 0сновная информация"""
        '
        'tbSUM_VAL
        '
        Me.tbSUM_VAL.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbSUM_VAL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbSUM_VAL.Location = New System.Drawing.Point(272, 120)
        Me.tbSUM_VAL.MaxLength = 20
        Me.tbSUM_VAL.Name = "tbSUM_VAL"
        Me.tbSUM_VAL.Size = New System.Drawing.Size(494, 20)
        Me.tbSUM_VAL.TabIndex = 7
        Me.tbSUM_VAL.Text = ""
        '
        'cmbNameKOD_VAL
        '
        Me.cmbNameKOD_VAL.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbNameKOD_VAL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameKOD_VAL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbNameKOD_VAL.Location = New System.Drawing.Point(384, 96)
        Me.cmbNameKOD_VAL.Name = "cmbNameKOD_VAL"
        Me.cmbNameKOD_VAL.Size = New System.Drawing.Size(382, 20)
        Me.cmbNameKOD_VAL.TabIndex = 6
        Me.cmbNameKOD_VAL.TabStop = False
        '
        'cmbKOD_VAL
        '
        Me.cmbKOD_VAL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbKOD_VAL.Location = New System.Drawing.Point(272, 96)
        Me.cmbKOD_VAL.MaxLength = 3
        Me.cmbKOD_VAL.Name = "cmbKOD_VAL"
        Me.cmbKOD_VAL.Size = New System.Drawing.Size(104, 21)
        Me.cmbKOD_VAL.TabIndex = 5
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Silver
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label36.Location = New System.Drawing.Point(8, 120)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(256, 20)
        Me.Label36.TabIndex = 120
        Me.Label36.Text = "Сумма в валюте корреспондентского счёта"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Silver
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label35.Location = New System.Drawing.Point(8, 96)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(256, 20)
        Me.Label35.TabIndex = 119
        Me.Label35.Text = "Валюта корреспондентского счёта"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_VAL
        '
        Me.tbD_VAL.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbD_VAL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbD_VAL.Location = New System.Drawing.Point(592, 72)
        Me.tbD_VAL.MaxLength = 10
        Me.tbD_VAL.Name = "tbD_VAL"
        Me.tbD_VAL.Size = New System.Drawing.Size(174, 20)
        Me.tbD_VAL.TabIndex = 3
        Me.tbD_VAL.Text = ""
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Silver
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label34.Location = New System.Drawing.Point(8, 72)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(576, 20)
        Me.Label34.TabIndex = 118
        Me.Label34.Text = "Дата валютирования (дата зачисления (списания) денежных средств на корреспондентс" & _
            "кий счёт)"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbPRIM_USL
        '
        Me.tbPRIM_USL.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbPRIM_USL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbPRIM_USL.Location = New System.Drawing.Point(272, 144)
        Me.tbPRIM_USL.MaxLength = 500
        Me.tbPRIM_USL.Name = "tbPRIM_USL"
        Me.tbPRIM_USL.Size = New System.Drawing.Size(494, 20)
        Me.tbPRIM_USL.TabIndex = 8
        Me.tbPRIM_USL.Text = ""
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Silver
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label27.Location = New System.Drawing.Point(8, 144)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(256, 20)
        Me.Label27.TabIndex = 117
        Me.Label27.Text = "Примечание"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbVID_DIRECTION
        '
        Me.cmbVID_DIRECTION.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbVID_DIRECTION.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVID_DIRECTION.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbVID_DIRECTION.Items.AddRange(New Object() {"1 - ЗАЧИСЛЕНИЕ", "2 - СПИСАНИЕ"})
        Me.cmbVID_DIRECTION.Location = New System.Drawing.Point(592, 48)
        Me.cmbVID_DIRECTION.Name = "cmbVID_DIRECTION"
        Me.cmbVID_DIRECTION.Size = New System.Drawing.Size(174, 20)
        Me.cmbVID_DIRECTION.TabIndex = 2
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Silver
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label18.Location = New System.Drawing.Point(8, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(576, 20)
        Me.Label18.TabIndex = 89
        Me.Label18.Text = "Направление платежа"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbVID_USLUG
        '
        Me.cmbVID_USLUG.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbVID_USLUG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbVID_USLUG.Location = New System.Drawing.Point(592, 16)
        Me.cmbVID_USLUG.Name = "cmbVID_USLUG"
        Me.cmbVID_USLUG.Size = New System.Drawing.Size(174, 20)
        Me.cmbVID_USLUG.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Silver
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(576, 30)
        Me.Label8.TabIndex = 68
        Me.Label8.Text = "Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельн" & _
            "ости, операций неторгового характера "
        '
        'TabDOGOVOR
        '
        Me.TabDOGOVOR.AutoScroll = True
        Me.TabDOGOVOR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabDOGOVOR.Controls.Add(Me.LblLinkPSorDOGInfo)
        Me.TabDOGOVOR.Controls.Add(Me.GroupBox1)
        Me.TabDOGOVOR.Controls.Add(Me.Label16)
        Me.TabDOGOVOR.Controls.Add(Me.tbN_KONTR_OLD)
        Me.TabDOGOVOR.Location = New System.Drawing.Point(4, 101)
        Me.TabDOGOVOR.Name = "TabDOGOVOR"
        Me.TabDOGOVOR.Size = New System.Drawing.Size(792, 464)
        Me.TabDOGOVOR.TabIndex = 5
        Me.TabDOGOVOR.Text = "4. Информация о Договоре"
        Me.TabDOGOVOR.ToolTipText = "Информация о Договоре"
        '
        'LblLinkPSorDOGInfo
        '
        Me.LblLinkPSorDOGInfo.BackColor = System.Drawing.Color.Transparent
        Me.LblLinkPSorDOGInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblLinkPSorDOGInfo.ForeColor = System.Drawing.Color.Firebrick
        Me.LblLinkPSorDOGInfo.Location = New System.Drawing.Point(16, 0)
        Me.LblLinkPSorDOGInfo.Name = "LblLinkPSorDOGInfo"
        Me.LblLinkPSorDOGInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblLinkPSorDOGInfo.Size = New System.Drawing.Size(368, 18)
        Me.LblLinkPSorDOGInfo.TabIndex = 0
        Me.LblLinkPSorDOGInfo.Text = "Платёж по ПС. Информация о Договоре для справки."
        Me.LblLinkPSorDOGInfo.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LblLinkPSorDOGInfo.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBox1.Controls.Add(Me.tbDESCR_VID_KONTR)
        Me.GroupBox1.Controls.Add(Me.LblDESCR_VID_KONTR)
        Me.GroupBox1.Controls.Add(Me.tbVID_KONTR)
        Me.GroupBox1.Controls.Add(Me.Label51)
        Me.GroupBox1.Controls.Add(Me.tbKVALW)
        Me.GroupBox1.Controls.Add(Me.tbVID_USLUG)
        Me.GroupBox1.Controls.Add(Me.Label52)
        Me.GroupBox1.Controls.Add(Me.tbD_BEGIN)
        Me.GroupBox1.Controls.Add(Me.Label49)
        Me.GroupBox1.Controls.Add(Me.Label59)
        Me.GroupBox1.Controls.Add(Me.Label48)
        Me.GroupBox1.Controls.Add(Me.tbD_DOPSOGL)
        Me.GroupBox1.Controls.Add(Me.tbN_DOPSOGL)
        Me.GroupBox1.Controls.Add(Me.Label88)
        Me.GroupBox1.Controls.Add(Me.btnFindDOGOVOR)
        Me.GroupBox1.Controls.Add(Me.tbNameP)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.tbD_END)
        Me.GroupBox1.Controls.Add(Me.Label40)
        Me.GroupBox1.Controls.Add(Me.tbSUM)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.tbNameValw)
        Me.GroupBox1.Controls.Add(Me.tbD_KONTR)
        Me.GroupBox1.Controls.Add(Me.tbN_KONTR)
        Me.GroupBox1.Controls.Add(Me.Label41)
        Me.GroupBox1.Controls.Add(Me.BtnClrDogovor)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(7, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(776, 304)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'tbDESCR_VID_KONTR
        '
        Me.tbDESCR_VID_KONTR.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbDESCR_VID_KONTR.Location = New System.Drawing.Point(160, 72)
        Me.tbDESCR_VID_KONTR.MaxLength = 0
        Me.tbDESCR_VID_KONTR.Name = "tbDESCR_VID_KONTR"
        Me.tbDESCR_VID_KONTR.ReadOnly = True
        Me.tbDESCR_VID_KONTR.Size = New System.Drawing.Size(608, 20)
        Me.tbDESCR_VID_KONTR.TabIndex = 3
        Me.tbDESCR_VID_KONTR.TabStop = False
        Me.tbDESCR_VID_KONTR.Text = ""
        '
        'LblDESCR_VID_KONTR
        '
        Me.LblDESCR_VID_KONTR.BackColor = System.Drawing.Color.Silver
        Me.LblDESCR_VID_KONTR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblDESCR_VID_KONTR.Location = New System.Drawing.Point(8, 72)
        Me.LblDESCR_VID_KONTR.Name = "LblDESCR_VID_KONTR"
        Me.LblDESCR_VID_KONTR.Size = New System.Drawing.Size(144, 20)
        Me.LblDESCR_VID_KONTR.TabIndex = 113
        Me.LblDESCR_VID_KONTR.Text = "Описание вида ""Прочее"""
        Me.LblDESCR_VID_KONTR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbVID_KONTR
        '
        Me.tbVID_KONTR.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbVID_KONTR.Location = New System.Drawing.Point(160, 48)
        Me.tbVID_KONTR.MaxLength = 0
        Me.tbVID_KONTR.Name = "tbVID_KONTR"
        Me.tbVID_KONTR.ReadOnly = True
        Me.tbVID_KONTR.Size = New System.Drawing.Size(608, 20)
        Me.tbVID_KONTR.TabIndex = 3
        Me.tbVID_KONTR.Text = ""
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Silver
        Me.Label51.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label51.Location = New System.Drawing.Point(8, 48)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(144, 20)
        Me.Label51.TabIndex = 111
        Me.Label51.Text = "Вид договора"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbKVALW
        '
        Me.tbKVALW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbKVALW.Location = New System.Drawing.Point(160, 168)
        Me.tbKVALW.MaxLength = 0
        Me.tbKVALW.Name = "tbKVALW"
        Me.tbKVALW.ReadOnly = True
        Me.tbKVALW.Size = New System.Drawing.Size(40, 20)
        Me.tbKVALW.TabIndex = 3
        Me.tbKVALW.TabStop = False
        Me.tbKVALW.Text = ""
        '
        'tbVID_USLUG
        '
        Me.tbVID_USLUG.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbVID_USLUG.Location = New System.Drawing.Point(592, 264)
        Me.tbVID_USLUG.MaxLength = 0
        Me.tbVID_USLUG.Name = "tbVID_USLUG"
        Me.tbVID_USLUG.ReadOnly = True
        Me.tbVID_USLUG.Size = New System.Drawing.Size(176, 20)
        Me.tbVID_USLUG.TabIndex = 3
        Me.tbVID_USLUG.TabStop = False
        Me.tbVID_USLUG.Text = ""
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.Color.Silver
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label52.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label52.Location = New System.Drawing.Point(8, 264)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(576, 31)
        Me.Label52.TabIndex = 108
        Me.Label52.Text = "Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельн" & _
            "ости, операций неторгового характера "
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_BEGIN
        '
        Me.tbD_BEGIN.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbD_BEGIN.Location = New System.Drawing.Point(400, 216)
        Me.tbD_BEGIN.MaxLength = 10
        Me.tbD_BEGIN.Name = "tbD_BEGIN"
        Me.tbD_BEGIN.ReadOnly = True
        Me.tbD_BEGIN.Size = New System.Drawing.Size(368, 20)
        Me.tbD_BEGIN.TabIndex = 3
        Me.tbD_BEGIN.TabStop = False
        Me.tbD_BEGIN.Text = ""
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.Silver
        Me.Label49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label49.Location = New System.Drawing.Point(8, 216)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(384, 20)
        Me.Label49.TabIndex = 106
        Me.Label49.Text = "Дата вступления в силу"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label59
        '
        Me.Label59.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.Label59.BackColor = System.Drawing.Color.Silver
        Me.Label59.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label59.Location = New System.Drawing.Point(552, 144)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(128, 20)
        Me.Label59.TabIndex = 104
        Me.Label59.Text = "Дата  доп.соглашения"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label48
        '
        Me.Label48.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.Label48.BackColor = System.Drawing.Color.Silver
        Me.Label48.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label48.Location = New System.Drawing.Point(552, 120)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(128, 20)
        Me.Label48.TabIndex = 103
        Me.Label48.Text = "Дата подписания"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_DOPSOGL
        '
        Me.tbD_DOPSOGL.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.tbD_DOPSOGL.Location = New System.Drawing.Point(688, 144)
        Me.tbD_DOPSOGL.MaxLength = 10
        Me.tbD_DOPSOGL.Name = "tbD_DOPSOGL"
        Me.tbD_DOPSOGL.ReadOnly = True
        Me.tbD_DOPSOGL.Size = New System.Drawing.Size(80, 20)
        Me.tbD_DOPSOGL.TabIndex = 3
        Me.tbD_DOPSOGL.TabStop = False
        Me.tbD_DOPSOGL.Text = ""
        '
        'tbN_DOPSOGL
        '
        Me.tbN_DOPSOGL.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbN_DOPSOGL.Location = New System.Drawing.Point(160, 144)
        Me.tbN_DOPSOGL.MaxLength = 100
        Me.tbN_DOPSOGL.Name = "tbN_DOPSOGL"
        Me.tbN_DOPSOGL.ReadOnly = True
        Me.tbN_DOPSOGL.Size = New System.Drawing.Size(384, 20)
        Me.tbN_DOPSOGL.TabIndex = 3
        Me.tbN_DOPSOGL.TabStop = False
        Me.tbN_DOPSOGL.Text = ""
        '
        'Label88
        '
        Me.Label88.BackColor = System.Drawing.Color.Silver
        Me.Label88.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label88.Location = New System.Drawing.Point(8, 144)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(144, 20)
        Me.Label88.TabIndex = 102
        Me.Label88.Text = "Номер доп.соглашения"
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFindDOGOVOR
        '
        Me.btnFindDOGOVOR.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.btnFindDOGOVOR.ForeColor = System.Drawing.Color.MediumBlue
        Me.btnFindDOGOVOR.Image = CType(resources.GetObject("btnFindDOGOVOR.Image"), System.Drawing.Image)
        Me.btnFindDOGOVOR.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFindDOGOVOR.Location = New System.Drawing.Point(8, 16)
        Me.btnFindDOGOVOR.Name = "btnFindDOGOVOR"
        Me.btnFindDOGOVOR.Size = New System.Drawing.Size(728, 22)
        Me.btnFindDOGOVOR.TabIndex = 1
        Me.btnFindDOGOVOR.Text = "Выбрать Договор   (только для платежей без ПС)"
        Me.TTKodUsl.SetToolTip(Me.btnFindDOGOVOR, "Выбрать Договор   (только для платежей без ПС)")
        '
        'tbNameP
        '
        Me.tbNameP.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbNameP.Location = New System.Drawing.Point(160, 96)
        Me.tbNameP.MaxLength = 100
        Me.tbNameP.Name = "tbNameP"
        Me.tbNameP.ReadOnly = True
        Me.tbNameP.Size = New System.Drawing.Size(608, 20)
        Me.tbNameP.TabIndex = 3
        Me.tbNameP.TabStop = False
        Me.tbNameP.Text = ""
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Silver
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(8, 96)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(144, 20)
        Me.Label37.TabIndex = 101
        Me.Label37.Text = "Иностранный контрагент"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_END
        '
        Me.tbD_END.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbD_END.Location = New System.Drawing.Point(400, 240)
        Me.tbD_END.MaxLength = 10
        Me.tbD_END.Name = "tbD_END"
        Me.tbD_END.ReadOnly = True
        Me.tbD_END.Size = New System.Drawing.Size(368, 20)
        Me.tbD_END.TabIndex = 3
        Me.tbD_END.TabStop = False
        Me.tbD_END.Text = ""
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Silver
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(8, 240)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(384, 20)
        Me.Label40.TabIndex = 100
        Me.Label40.Text = "Дата завершения исполнения обязательств по договору"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbSUM
        '
        Me.tbSUM.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbSUM.Location = New System.Drawing.Point(160, 192)
        Me.tbSUM.MaxLength = 20
        Me.tbSUM.Name = "tbSUM"
        Me.tbSUM.ReadOnly = True
        Me.tbSUM.Size = New System.Drawing.Size(608, 20)
        Me.tbSUM.TabIndex = 3
        Me.tbSUM.TabStop = False
        Me.tbSUM.Text = ""
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Silver
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(8, 192)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(144, 20)
        Me.Label39.TabIndex = 99
        Me.Label39.Text = "Сумма"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Silver
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(8, 168)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(144, 20)
        Me.Label32.TabIndex = 98
        Me.Label32.Text = "Валюта цены договора"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbNameValw
        '
        Me.tbNameValw.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbNameValw.Location = New System.Drawing.Point(208, 168)
        Me.tbNameValw.Name = "tbNameValw"
        Me.tbNameValw.ReadOnly = True
        Me.tbNameValw.Size = New System.Drawing.Size(560, 20)
        Me.tbNameValw.TabIndex = 3
        Me.tbNameValw.TabStop = False
        Me.tbNameValw.Text = ""
        '
        'tbD_KONTR
        '
        Me.tbD_KONTR.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.tbD_KONTR.Location = New System.Drawing.Point(688, 120)
        Me.tbD_KONTR.MaxLength = 10
        Me.tbD_KONTR.Name = "tbD_KONTR"
        Me.tbD_KONTR.ReadOnly = True
        Me.tbD_KONTR.Size = New System.Drawing.Size(80, 20)
        Me.tbD_KONTR.TabIndex = 3
        Me.tbD_KONTR.TabStop = False
        Me.tbD_KONTR.Text = ""
        '
        'tbN_KONTR
        '
        Me.tbN_KONTR.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbN_KONTR.Location = New System.Drawing.Point(160, 120)
        Me.tbN_KONTR.MaxLength = 100
        Me.tbN_KONTR.Name = "tbN_KONTR"
        Me.tbN_KONTR.ReadOnly = True
        Me.tbN_KONTR.Size = New System.Drawing.Size(384, 20)
        Me.tbN_KONTR.TabIndex = 3
        Me.tbN_KONTR.TabStop = False
        Me.tbN_KONTR.Text = ""
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.Silver
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Location = New System.Drawing.Point(8, 120)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(144, 20)
        Me.Label41.TabIndex = 87
        Me.Label41.Text = "Номер договора"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnClrDogovor
        '
        Me.BtnClrDogovor.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.BtnClrDogovor.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnClrDogovor.Image = CType(resources.GetObject("BtnClrDogovor.Image"), System.Drawing.Image)
        Me.BtnClrDogovor.Location = New System.Drawing.Point(744, 16)
        Me.BtnClrDogovor.Name = "BtnClrDogovor"
        Me.BtnClrDogovor.Size = New System.Drawing.Size(26, 22)
        Me.BtnClrDogovor.TabIndex = 2
        Me.BtnClrDogovor.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.TTKodUsl.SetToolTip(Me.BtnClrDogovor, "Очистить информацию о Договоре")
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Silver
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(16, 328)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(464, 20)
        Me.Label16.TabIndex = 115
        Me.Label16.Text = "Номер контракта (кредитного договора), введённый до версии 1.4.0 (для справки)"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbN_KONTR_OLD
        '
        Me.tbN_KONTR_OLD.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbN_KONTR_OLD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbN_KONTR_OLD.Location = New System.Drawing.Point(488, 328)
        Me.tbN_KONTR_OLD.MaxLength = 100
        Me.tbN_KONTR_OLD.Name = "tbN_KONTR_OLD"
        Me.tbN_KONTR_OLD.ReadOnly = True
        Me.tbN_KONTR_OLD.Size = New System.Drawing.Size(288, 20)
        Me.tbN_KONTR_OLD.TabIndex = 3
        Me.tbN_KONTR_OLD.TabStop = False
        Me.tbN_KONTR_OLD.Text = ""
        '
        'tabDOP_INFO
        '
        Me.tabDOP_INFO.AutoScroll = True
        Me.tabDOP_INFO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabDOP_INFO.Controls.Add(Me.LblNPP_VBK)
        Me.tabDOP_INFO.Controls.Add(Me.GroupBox7)
        Me.tabDOP_INFO.Controls.Add(Me.LblBankInfo)
        Me.tabDOP_INFO.Controls.Add(Me.GBoxRaspred)
        Me.tabDOP_INFO.Controls.Add(Me.GroupBox3)
        Me.tabDOP_INFO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tabDOP_INFO.Location = New System.Drawing.Point(4, 101)
        Me.tabDOP_INFO.Name = "tabDOP_INFO"
        Me.tabDOP_INFO.Size = New System.Drawing.Size(792, 464)
        Me.tabDOP_INFO.TabIndex = 2
        Me.tabDOP_INFO.Text = "5. Дополнительная информация "
        Me.tabDOP_INFO.ToolTipText = "Дополнительная информация"
        Me.tabDOP_INFO.Visible = False
        '
        'LblNPP_VBK
        '
        Me.LblNPP_VBK.BackColor = System.Drawing.Color.Transparent
        Me.LblNPP_VBK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblNPP_VBK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblNPP_VBK.Location = New System.Drawing.Point(400, 440)
        Me.LblNPP_VBK.Name = "LblNPP_VBK"
        Me.LblNPP_VBK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblNPP_VBK.Size = New System.Drawing.Size(280, 16)
        Me.LblNPP_VBK.TabIndex = 11
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBox7.Controls.Add(Me.tbD_KONTR_SROK)
        Me.GroupBox7.Controls.Add(Me.cmbKONTR_SROK)
        Me.GroupBox7.Controls.Add(Me.Label55)
        Me.GroupBox7.Controls.Add(Me.tbKONTR_SROK_PS)
        Me.GroupBox7.Controls.Add(Me.tbKONTR_SROK_DOGOVOR)
        Me.GroupBox7.Controls.Add(Me.Label54)
        Me.GroupBox7.Controls.Add(Me.Label31)
        Me.GroupBox7.Controls.Add(Me.Label50)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox7.Location = New System.Drawing.Point(8, 320)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(776, 120)
        Me.GroupBox7.TabIndex = 7
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Контрактные сроки"
        '
        'tbD_KONTR_SROK
        '
        Me.tbD_KONTR_SROK.Location = New System.Drawing.Point(392, 88)
        Me.tbD_KONTR_SROK.MaxLength = 10
        Me.tbD_KONTR_SROK.Name = "tbD_KONTR_SROK"
        Me.tbD_KONTR_SROK.Size = New System.Drawing.Size(104, 20)
        Me.tbD_KONTR_SROK.TabIndex = 9
        Me.tbD_KONTR_SROK.Text = ""
        '
        'cmbKONTR_SROK
        '
        Me.cmbKONTR_SROK.Location = New System.Drawing.Point(392, 65)
        Me.cmbKONTR_SROK.MaxLength = 4
        Me.cmbKONTR_SROK.Name = "cmbKONTR_SROK"
        Me.cmbKONTR_SROK.Size = New System.Drawing.Size(104, 21)
        Me.cmbKONTR_SROK.TabIndex = 8
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.Silver
        Me.Label55.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label55.Location = New System.Drawing.Point(8, 65)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(376, 20)
        Me.Label55.TabIndex = 85
        Me.Label55.Text = "Контрактный срок по платежу"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbKONTR_SROK_PS
        '
        Me.tbKONTR_SROK_PS.Location = New System.Drawing.Point(392, 40)
        Me.tbKONTR_SROK_PS.MaxLength = 0
        Me.tbKONTR_SROK_PS.Name = "tbKONTR_SROK_PS"
        Me.tbKONTR_SROK_PS.ReadOnly = True
        Me.tbKONTR_SROK_PS.Size = New System.Drawing.Size(104, 20)
        Me.tbKONTR_SROK_PS.TabIndex = 7
        Me.tbKONTR_SROK_PS.TabStop = False
        Me.tbKONTR_SROK_PS.Text = ""
        '
        'tbKONTR_SROK_DOGOVOR
        '
        Me.tbKONTR_SROK_DOGOVOR.Location = New System.Drawing.Point(392, 15)
        Me.tbKONTR_SROK_DOGOVOR.MaxLength = 0
        Me.tbKONTR_SROK_DOGOVOR.Name = "tbKONTR_SROK_DOGOVOR"
        Me.tbKONTR_SROK_DOGOVOR.ReadOnly = True
        Me.tbKONTR_SROK_DOGOVOR.Size = New System.Drawing.Size(104, 20)
        Me.tbKONTR_SROK_DOGOVOR.TabIndex = 7
        Me.tbKONTR_SROK_DOGOVOR.TabStop = False
        Me.tbKONTR_SROK_DOGOVOR.Text = ""
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.Silver
        Me.Label54.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label54.Location = New System.Drawing.Point(8, 40)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(376, 20)
        Me.Label54.TabIndex = 76
        Me.Label54.Text = "Контрактный срок по ПС (для справки)"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Silver
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(8, 15)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(376, 20)
        Me.Label31.TabIndex = 75
        Me.Label31.Text = "Контрактный срок по Договору (для справки)"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Silver
        Me.Label50.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label50.Location = New System.Drawing.Point(8, 88)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(376, 20)
        Me.Label50.TabIndex = 86
        Me.Label50.Text = "Дата истечения контрактного срока по платежу"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblBankInfo
        '
        Me.LblBankInfo.BackColor = System.Drawing.Color.Transparent
        Me.LblBankInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblBankInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblBankInfo.Location = New System.Drawing.Point(8, 440)
        Me.LblBankInfo.Name = "LblBankInfo"
        Me.LblBankInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblBankInfo.Size = New System.Drawing.Size(280, 16)
        Me.LblBankInfo.TabIndex = 10
        '
        'GBoxRaspred
        '
        Me.GBoxRaspred.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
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
        Me.GBoxRaspred.Location = New System.Drawing.Point(8, 152)
        Me.GBoxRaspred.Name = "GBoxRaspred"
        Me.GBoxRaspred.Size = New System.Drawing.Size(776, 168)
        Me.GBoxRaspred.TabIndex = 6
        Me.GBoxRaspred.TabStop = False
        Me.GBoxRaspred.Text = "Информация о распределении"
        '
        'TxtRasp_NameVALK
        '
        Me.TxtRasp_NameVALK.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.TxtRasp_NameVALK.Location = New System.Drawing.Point(448, 136)
        Me.TxtRasp_NameVALK.MaxLength = 500
        Me.TxtRasp_NameVALK.Name = "TxtRasp_NameVALK"
        Me.TxtRasp_NameVALK.ReadOnly = True
        Me.TxtRasp_NameVALK.Size = New System.Drawing.Size(320, 20)
        Me.TxtRasp_NameVALK.TabIndex = 6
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
        Me.TxtRasp_VALK.TabIndex = 6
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
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtRasp_SUMK_Raspred_PD
        '
        Me.TxtRasp_SUMK_Raspred_PD.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.TxtRasp_SUMK_Raspred_PD.Location = New System.Drawing.Point(392, 88)
        Me.TxtRasp_SUMK_Raspred_PD.MaxLength = 100
        Me.TxtRasp_SUMK_Raspred_PD.Name = "TxtRasp_SUMK_Raspred_PD"
        Me.TxtRasp_SUMK_Raspred_PD.ReadOnly = True
        Me.TxtRasp_SUMK_Raspred_PD.Size = New System.Drawing.Size(376, 20)
        Me.TxtRasp_SUMK_Raspred_PD.TabIndex = 6
        Me.TxtRasp_SUMK_Raspred_PD.TabStop = False
        Me.TxtRasp_SUMK_Raspred_PD.Text = ""
        Me.TxtRasp_SUMK_Raspred_PD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtRasp_SUMK_Raspred_Vozvrat
        '
        Me.TxtRasp_SUMK_Raspred_Vozvrat.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.TxtRasp_SUMK_Raspred_Vozvrat.Location = New System.Drawing.Point(392, 64)
        Me.TxtRasp_SUMK_Raspred_Vozvrat.MaxLength = 10
        Me.TxtRasp_SUMK_Raspred_Vozvrat.Name = "TxtRasp_SUMK_Raspred_Vozvrat"
        Me.TxtRasp_SUMK_Raspred_Vozvrat.ReadOnly = True
        Me.TxtRasp_SUMK_Raspred_Vozvrat.Size = New System.Drawing.Size(376, 20)
        Me.TxtRasp_SUMK_Raspred_Vozvrat.TabIndex = 6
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
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtRasp_SUMK_Ostatok
        '
        Me.TxtRasp_SUMK_Ostatok.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.TxtRasp_SUMK_Ostatok.Location = New System.Drawing.Point(392, 112)
        Me.TxtRasp_SUMK_Ostatok.MaxLength = 500
        Me.TxtRasp_SUMK_Ostatok.Name = "TxtRasp_SUMK_Ostatok"
        Me.TxtRasp_SUMK_Ostatok.ReadOnly = True
        Me.TxtRasp_SUMK_Ostatok.Size = New System.Drawing.Size(376, 20)
        Me.TxtRasp_SUMK_Ostatok.TabIndex = 6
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
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtRasp_SUMK_Raspred_All
        '
        Me.TxtRasp_SUMK_Raspred_All.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.TxtRasp_SUMK_Raspred_All.Location = New System.Drawing.Point(392, 40)
        Me.TxtRasp_SUMK_Raspred_All.MaxLength = 100
        Me.TxtRasp_SUMK_Raspred_All.Name = "TxtRasp_SUMK_Raspred_All"
        Me.TxtRasp_SUMK_Raspred_All.ReadOnly = True
        Me.TxtRasp_SUMK_Raspred_All.Size = New System.Drawing.Size(376, 20)
        Me.TxtRasp_SUMK_Raspred_All.TabIndex = 6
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
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtRasp_SUMK
        '
        Me.TxtRasp_SUMK.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.TxtRasp_SUMK.Location = New System.Drawing.Point(392, 16)
        Me.TxtRasp_SUMK.MaxLength = 25
        Me.TxtRasp_SUMK.Name = "TxtRasp_SUMK"
        Me.TxtRasp_SUMK.ReadOnly = True
        Me.TxtRasp_SUMK.Size = New System.Drawing.Size(376, 20)
        Me.TxtRasp_SUMK.TabIndex = 6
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
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBox3.Controls.Add(Me.tbPRIM_BANK)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.tbN_PLAT)
        Me.GroupBox3.Controls.Add(Me.tbD_PLAT)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.tbPRIM)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.tbN_PS_OLD)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(776, 144)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'tbPRIM_BANK
        '
        Me.tbPRIM_BANK.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbPRIM_BANK.Location = New System.Drawing.Point(392, 112)
        Me.tbPRIM_BANK.MaxLength = 500
        Me.tbPRIM_BANK.Name = "tbPRIM_BANK"
        Me.tbPRIM_BANK.Size = New System.Drawing.Size(376, 20)
        Me.tbPRIM_BANK.TabIndex = 5
        Me.tbPRIM_BANK.Text = ""
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Silver
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(8, 112)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(376, 20)
        Me.Label30.TabIndex = 122
        Me.Label30.Text = "Примечание (для нужд Участника ВЭД)"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Silver
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(8, 64)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(376, 20)
        Me.Label29.TabIndex = 121
        Me.Label29.Text = "Номер платёжного поручения"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbN_PLAT
        '
        Me.tbN_PLAT.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbN_PLAT.Location = New System.Drawing.Point(392, 64)
        Me.tbN_PLAT.MaxLength = 100
        Me.tbN_PLAT.Name = "tbN_PLAT"
        Me.tbN_PLAT.Size = New System.Drawing.Size(376, 20)
        Me.tbN_PLAT.TabIndex = 3
        Me.tbN_PLAT.Text = ""
        '
        'tbD_PLAT
        '
        Me.tbD_PLAT.Location = New System.Drawing.Point(392, 40)
        Me.tbD_PLAT.MaxLength = 10
        Me.tbD_PLAT.Name = "tbD_PLAT"
        Me.tbD_PLAT.Size = New System.Drawing.Size(104, 20)
        Me.tbD_PLAT.TabIndex = 2
        Me.tbD_PLAT.Text = ""
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Silver
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(8, 40)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(376, 20)
        Me.Label22.TabIndex = 118
        Me.Label22.Text = "Дата платёжного поручения"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbPRIM
        '
        Me.tbPRIM.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbPRIM.Location = New System.Drawing.Point(392, 88)
        Me.tbPRIM.MaxLength = 500
        Me.tbPRIM.Name = "tbPRIM"
        Me.tbPRIM.Size = New System.Drawing.Size(376, 20)
        Me.tbPRIM.TabIndex = 4
        Me.tbPRIM.Text = ""
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Silver
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(8, 88)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(376, 20)
        Me.Label17.TabIndex = 117
        Me.Label17.Text = "Примечание (для ВБК)"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbN_PS_OLD
        '
        Me.tbN_PS_OLD.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right
        Me.tbN_PS_OLD.Location = New System.Drawing.Point(392, 16)
        Me.tbN_PS_OLD.MaxLength = 25
        Me.tbN_PS_OLD.Name = "tbN_PS_OLD"
        Me.tbN_PS_OLD.Size = New System.Drawing.Size(376, 20)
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
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.btnTuner.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.btnTuner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnTuner.Location = New System.Drawing.Point(136, 584)
        Me.btnTuner.Name = "btnTuner"
        Me.btnTuner.Size = New System.Drawing.Size(200, 23)
        Me.btnTuner.TabIndex = 30
        Me.btnTuner.Text = "Настройка формы"
        '
        'FrmOplataD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.AutoScroll = True
        Me.CancelButton = Me.BtnExit
        Me.ClientSize = New System.Drawing.Size(816, 614)
        Me.Controls.Add(Me.btnTuner)
        Me.Controls.Add(Me.tabOPLATA_D)
        Me.Controls.Add(Me.BtnAdd)
        Me.Controls.Add(Me.BtnExit)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(824, 641)
        Me.Name = "FrmOplataD"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Платёж"
        Me.tabOPLATA_D.ResumeLayout(False)
        Me.tabOPLATA.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.tabIN_PART.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.tabUSLUGI.ResumeLayout(False)
        Me.gb3.ResumeLayout(False)
        Me.TabDOGOVOR.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tabDOP_INFO.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GBoxRaspred.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
