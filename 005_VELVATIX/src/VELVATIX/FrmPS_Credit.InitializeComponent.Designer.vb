Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbKodContract = New System.Windows.Forms.ComboBox
        Me.tbN_PS = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.tbRegN1 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.tbRegN2 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.tbKodContract = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.tbRezerv = New System.Windows.Forms.TextBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.TabPS_Credit = New System.Windows.Forms.TabControl
        Me.TabPageNull = New System.Windows.Forms.TabPage
        Me.TabResidentRekvizit = New System.Windows.Forms.TabPage
        Me.BtnRekvFromSprav = New System.Windows.Forms.Button
        Me.tbKPP = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.tbINN = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.tbDGR = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.tbOGRN = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.tbOffice = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.tbKorpus = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.tbHouse = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.tbStreet = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.tbPunkt = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.tbCity = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.tbRegion = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.tbSub = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbNameR = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabIn_PartnerRekvizit = New System.Windows.Forms.TabPage
        Me.tbKod = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.tbCountry = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbListInPartner = New System.Windows.Forms.ComboBox
        Me.TabContractRekvizit = New System.Windows.Forms.TabPage
        Me.tbD_DOPSOGL = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.tbN_DOPSOGL = New System.Windows.Forms.TextBox
        Me.Label88 = New System.Windows.Forms.Label
        Me.btnEditDogovor = New System.Windows.Forms.Button
        Me.btnAddDOG_NPP = New System.Windows.Forms.Button
        Me.btnAddDOG_ID = New System.Windows.Forms.Button
        Me.tbNameP = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.btnFindDOGOVOR = New System.Windows.Forms.Button
        Me.cmbVID_USLUG = New System.Windows.Forms.ComboBox
        Me.Label82 = New System.Windows.Forms.Label
        Me.btnTransh = New System.Windows.Forms.Button
        Me.cmbF2_R3_G10 = New System.Windows.Forms.ComboBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.tbF2_R3_G8 = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.chkF2_R3_G9 = New System.Windows.Forms.CheckBox
        Me.tbR3_G7 = New System.Windows.Forms.TextBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.tbD_END = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.tbSUMK = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.cmbKVALK = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.tbNameValw = New System.Windows.Forms.TextBox
        Me.tbD_KONTR = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.tbN_KONTR = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.TabRazreshenia = New System.Windows.Forms.TabPage
        Me.Label80 = New System.Windows.Forms.Label
        Me.tbNAMES = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.cmbKODS = New System.Windows.Forms.ComboBox
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.gridRAZRESH = New System.Windows.Forms.DataGrid
        Me.tbDEND = New System.Windows.Forms.TextBox
        Me.tbSUM_RAZR = New System.Windows.Forms.TextBox
        Me.tbD_RAZR = New System.Windows.Forms.TextBox
        Me.tbN_RAZR = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.btnDel = New System.Windows.Forms.Button
        Me.cmbVALK4 = New System.Windows.Forms.ComboBox
        Me.cmbNameVALK4 = New System.Windows.Forms.ComboBox
        Me.TabDopInformation = New System.Windows.Forms.TabPage
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.lbN_PS_MOD = New System.Windows.Forms.Label
        Me.Label83 = New System.Windows.Forms.Label
        Me.Label84 = New System.Windows.Forms.Label
        Me.Label85 = New System.Windows.Forms.Label
        Me.tbD_PRED_PEREOF = New System.Windows.Forms.TextBox
        Me.tbN_PS_MOD = New System.Windows.Forms.TextBox
        Me.tbD_PS_MOD = New System.Windows.Forms.TextBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.tbD_PRED = New System.Windows.Forms.TextBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.tbPRIM = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.tbN_PS_DR = New System.Windows.Forms.TextBox
        Me.TabPaymentCredit = New System.Windows.Forms.TabPage
        Me.tbF2_R61_G4 = New System.Windows.Forms.TextBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.tbF2_R61_G3 = New System.Windows.Forms.TextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.cmbF2_R61_G2 = New System.Windows.Forms.ComboBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.tbF2_R61_G1 = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.TabZadolgnost = New System.Windows.Forms.TabPage
        Me.tbF2_R62_G3_DATE = New System.Windows.Forms.TextBox
        Me.Label89 = New System.Windows.Forms.Label
        Me.PnlZadol = New System.Windows.Forms.Panel
        Me.gridZADOL = New System.Windows.Forms.DataGrid
        Me.btnDelZadol = New System.Windows.Forms.Button
        Me.btnEditZadol = New System.Windows.Forms.Button
        Me.btnAddZadol = New System.Windows.Forms.Button
        Me.LblZadol = New System.Windows.Forms.Label
        Me.cmbF2_R62_G1 = New System.Windows.Forms.ComboBox
        Me.tbF2_R62_G2 = New System.Windows.Forms.TextBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.tbNAMEV = New System.Windows.Forms.TextBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.TabGrafPayment = New System.Windows.Forms.TabPage
        Me.cmbNameVALK63 = New System.Windows.Forms.ComboBox
        Me.CmbVALK63 = New System.Windows.Forms.ComboBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.tbSUMP = New System.Windows.Forms.TextBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.tbD_PLAT = New System.Windows.Forms.TextBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.btnDel63 = New System.Windows.Forms.Button
        Me.btnEdit63 = New System.Windows.Forms.Button
        Me.btnAdd63 = New System.Windows.Forms.Button
        Me.gridGRAF_PLAT = New System.Windows.Forms.DataGrid
        Me.Label58 = New System.Windows.Forms.Label
        Me.tbF2_R63_USL = New System.Windows.Forms.TextBox
        Me.TabGRAF_VOZVRAT = New System.Windows.Forms.TabPage
        Me.cmbNameVALK64 = New System.Windows.Forms.ComboBox
        Me.cmbVALK64 = New System.Windows.Forms.ComboBox
        Me.Label78 = New System.Windows.Forms.Label
        Me.btnDel64 = New System.Windows.Forms.Button
        Me.btnEdit64 = New System.Windows.Forms.Button
        Me.btnAdd64 = New System.Windows.Forms.Button
        Me.gridGRAF_VOZVR = New System.Windows.Forms.DataGrid
        Me.tbSUM_PROC = New System.Windows.Forms.TextBox
        Me.tbD_PROC = New System.Windows.Forms.TextBox
        Me.tbSUM_VOZV = New System.Windows.Forms.TextBox
        Me.tbD_VOZV = New System.Windows.Forms.TextBox
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.tbF2_R64_USL = New System.Windows.Forms.TextBox
        Me.TabInOrganization = New System.Windows.Forms.TabPage
        Me.chkF2_R65_KRED = New System.Windows.Forms.CheckBox
        Me.chkF2_R65_DMFO = New System.Windows.Forms.CheckBox
        Me.chkF2_R65_MB = New System.Windows.Forms.CheckBox
        Me.chkF2_R65_EBRR = New System.Windows.Forms.CheckBox
        Me.chkF2_R65_MFK = New System.Windows.Forms.CheckBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.TabLabelInvestirovanie = New System.Windows.Forms.TabPage
        Me.Label23 = New System.Windows.Forms.Label
        Me.tbF2_R67_SUM = New System.Windows.Forms.TextBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.chkF2_R66_INVEST = New System.Windows.Forms.CheckBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.TabZAIM = New System.Windows.Forms.TabPage
        Me.cmbNameVALK68 = New System.Windows.Forms.ComboBox
        Me.cmbVALK68 = New System.Windows.Forms.ComboBox
        Me.btnDel68 = New System.Windows.Forms.Button
        Me.btnEdit68 = New System.Windows.Forms.Button
        Me.btnAdd68 = New System.Windows.Forms.Button
        Me.gridZAIM = New System.Windows.Forms.DataGrid
        Me.tbNameSTRZaim = New System.Windows.Forms.TextBox
        Me.tbSUM_PROCZaim = New System.Windows.Forms.TextBox
        Me.Label77 = New System.Windows.Forms.Label
        Me.tbSUMPZaim = New System.Windows.Forms.TextBox
        Me.Label76 = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.tbKODSTR = New System.Windows.Forms.TextBox
        Me.Label74 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.cmbInPartner = New System.Windows.Forms.ComboBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.TabInfClosePs = New System.Windows.Forms.TabPage
        Me.cmbO_CLOSE = New System.Windows.Forms.ComboBox
        Me.tbD_CLOSE = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.TabPodpisi = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.cmbFIOUpolnomR2 = New System.Windows.Forms.ComboBox
        Me.tbDatePodpisiR2 = New System.Windows.Forms.TextBox
        Me.tbDOLUpolnomR2 = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.tbDOLUpolnomR1 = New System.Windows.Forms.ComboBox
        Me.cmbFIOUpolnomR1 = New System.Windows.Forms.ComboBox
        Me.tbDatePodpisiR1 = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.tbDOLUpolnomB = New System.Windows.Forms.ComboBox
        Me.cmbFIOUpolnomB = New System.Windows.Forms.ComboBox
        Me.tbDatePodpisiB = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.tbD_PS = New System.Windows.Forms.TextBox
        Me.Label81 = New System.Windows.Forms.Label
        Me.TTKodUsl = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnClrD_UnLoad = New System.Windows.Forms.Button
        Me.btnAddBank = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmbBanks = New System.Windows.Forms.ComboBox
        Me.ChbPriz_Project = New System.Windows.Forms.CheckBox
        Me.LblProjectPS = New System.Windows.Forms.Label
        Me.tbD_UnLoad = New System.Windows.Forms.TextBox
        Me.LblD_UnLoad = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.TabPS_Credit.SuspendLayout()
        Me.TabResidentRekvizit.SuspendLayout()
        Me.TabIn_PartnerRekvizit.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabContractRekvizit.SuspendLayout()
        Me.TabRazreshenia.SuspendLayout()
        CType(Me.gridRAZRESH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabDopInformation.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPaymentCredit.SuspendLayout()
        Me.TabZadolgnost.SuspendLayout()
        Me.PnlZadol.SuspendLayout()
        CType(Me.gridZADOL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabGrafPayment.SuspendLayout()
        CType(Me.gridGRAF_PLAT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabGRAF_VOZVRAT.SuspendLayout()
        CType(Me.gridGRAF_VOZVR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabInOrganization.SuspendLayout()
        Me.TabLabelInvestirovanie.SuspendLayout()
        Me.TabZAIM.SuspendLayout()
        CType(Me.gridZAIM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.TabInfClosePs.SuspendLayout()
        Me.TabPodpisi.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmbKodContract)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(672, 48)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Код вида кредитного договора"
        '
        'cmbKodContract
        '
        Me.cmbKodContract.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbKodContract.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKodContract.Location = New System.Drawing.Point(8, 16)
        Me.cmbKodContract.Name = "cmbKodContract"
        Me.cmbKodContract.Size = New System.Drawing.Size(656, 21)
        Me.cmbKodContract.TabIndex = 4
        '
        'tbN_PS
        '
        Me.tbN_PS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbN_PS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbN_PS.Location = New System.Drawing.Point(320, 104)
        Me.tbN_PS.MaxLength = 8
        Me.tbN_PS.Name = "tbN_PS"
        Me.tbN_PS.Size = New System.Drawing.Size(152, 20)
        Me.tbN_PS.TabIndex = 6
        Me.tbN_PS.Text = ""
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label15.Location = New System.Drawing.Point(472, 104)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 16)
        Me.Label15.TabIndex = 31
        Me.Label15.Text = "/"
        '
        'tbRegN1
        '
        Me.tbRegN1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbRegN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbRegN1.Location = New System.Drawing.Point(488, 104)
        Me.tbRegN1.Name = "tbRegN1"
        Me.tbRegN1.ReadOnly = True
        Me.tbRegN1.Size = New System.Drawing.Size(40, 20)
        Me.tbRegN1.TabIndex = 6
        Me.tbRegN1.TabStop = False
        Me.tbRegN1.Text = ""
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label16.Location = New System.Drawing.Point(528, 104)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(16, 16)
        Me.Label16.TabIndex = 33
        Me.Label16.Text = "/"
        '
        'tbRegN2
        '
        Me.tbRegN2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbRegN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbRegN2.Location = New System.Drawing.Point(544, 104)
        Me.tbRegN2.Name = "tbRegN2"
        Me.tbRegN2.ReadOnly = True
        Me.tbRegN2.Size = New System.Drawing.Size(40, 20)
        Me.tbRegN2.TabIndex = 6
        Me.tbRegN2.TabStop = False
        Me.tbRegN2.Text = ""
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label17.Location = New System.Drawing.Point(592, 104)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(16, 16)
        Me.Label17.TabIndex = 35
        Me.Label17.Text = "/"
        '
        'tbKodContract
        '
        Me.tbKodContract.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbKodContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbKodContract.Location = New System.Drawing.Point(608, 104)
        Me.tbKodContract.Name = "tbKodContract"
        Me.tbKodContract.ReadOnly = True
        Me.tbKodContract.Size = New System.Drawing.Size(24, 20)
        Me.tbKodContract.TabIndex = 6
        Me.tbKodContract.TabStop = False
        Me.tbKodContract.Text = ""
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label18.Location = New System.Drawing.Point(632, 104)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(16, 16)
        Me.Label18.TabIndex = 37
        Me.Label18.Text = "/"
        '
        'tbRezerv
        '
        Me.tbRezerv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbRezerv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbRezerv.Location = New System.Drawing.Point(648, 104)
        Me.tbRezerv.Name = "tbRezerv"
        Me.tbRezerv.ReadOnly = True
        Me.tbRezerv.Size = New System.Drawing.Size(24, 20)
        Me.tbRezerv.TabIndex = 7
        Me.tbRezerv.Text = "0"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSave.Location = New System.Drawing.Point(8, 640)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(93, 23)
        Me.btnSave.TabIndex = 23
        Me.btnSave.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnSave.Text = "Сохранить"
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnExit.Location = New System.Drawing.Point(584, 640)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(93, 23)
        Me.btnExit.TabIndex = 24
        Me.btnExit.Text = "Выход"
        '
        'TabPS_Credit
        '
        Me.TabPS_Credit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabPS_Credit.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabPS_Credit.Controls.Add(Me.TabPageNull)
        Me.TabPS_Credit.Controls.Add(Me.TabResidentRekvizit)
        Me.TabPS_Credit.Controls.Add(Me.TabIn_PartnerRekvizit)
        Me.TabPS_Credit.Controls.Add(Me.TabContractRekvizit)
        Me.TabPS_Credit.Controls.Add(Me.TabRazreshenia)
        Me.TabPS_Credit.Controls.Add(Me.TabDopInformation)
        Me.TabPS_Credit.Controls.Add(Me.TabPaymentCredit)
        Me.TabPS_Credit.Controls.Add(Me.TabZadolgnost)
        Me.TabPS_Credit.Controls.Add(Me.TabGrafPayment)
        Me.TabPS_Credit.Controls.Add(Me.TabGRAF_VOZVRAT)
        Me.TabPS_Credit.Controls.Add(Me.TabInOrganization)
        Me.TabPS_Credit.Controls.Add(Me.TabLabelInvestirovanie)
        Me.TabPS_Credit.Controls.Add(Me.TabZAIM)
        Me.TabPS_Credit.Controls.Add(Me.TabInfClosePs)
        Me.TabPS_Credit.Controls.Add(Me.TabPodpisi)
        Me.TabPS_Credit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabPS_Credit.HotTrack = True
        Me.TabPS_Credit.ItemSize = New System.Drawing.Size(400, 18)
        Me.TabPS_Credit.Location = New System.Drawing.Point(8, 152)
        Me.TabPS_Credit.Multiline = True
        Me.TabPS_Credit.Name = "TabPS_Credit"
        Me.TabPS_Credit.SelectedIndex = 0
        Me.TabPS_Credit.Size = New System.Drawing.Size(672, 481)
        Me.TabPS_Credit.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabPS_Credit.TabIndex = 9
        '
        'TabPageNull
        '
        Me.TabPageNull.Location = New System.Drawing.Point(4, 127)
        Me.TabPageNull.Name = "TabPageNull"
        Me.TabPageNull.Size = New System.Drawing.Size(664, 350)
        Me.TabPageNull.TabIndex = 14
        Me.TabPageNull.Text = "TabPageNull"
        '
        'TabResidentRekvizit
        '
        Me.TabResidentRekvizit.AutoScroll = True
        Me.TabResidentRekvizit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabResidentRekvizit.Controls.Add(Me.BtnRekvFromSprav)
        Me.TabResidentRekvizit.Controls.Add(Me.tbKPP)
        Me.TabResidentRekvizit.Controls.Add(Me.Label13)
        Me.TabResidentRekvizit.Controls.Add(Me.tbINN)
        Me.TabResidentRekvizit.Controls.Add(Me.Label12)
        Me.TabResidentRekvizit.Controls.Add(Me.tbDGR)
        Me.TabResidentRekvizit.Controls.Add(Me.Label11)
        Me.TabResidentRekvizit.Controls.Add(Me.tbOGRN)
        Me.TabResidentRekvizit.Controls.Add(Me.Label10)
        Me.TabResidentRekvizit.Controls.Add(Me.tbOffice)
        Me.TabResidentRekvizit.Controls.Add(Me.Label9)
        Me.TabResidentRekvizit.Controls.Add(Me.tbKorpus)
        Me.TabResidentRekvizit.Controls.Add(Me.Label8)
        Me.TabResidentRekvizit.Controls.Add(Me.tbHouse)
        Me.TabResidentRekvizit.Controls.Add(Me.Label7)
        Me.TabResidentRekvizit.Controls.Add(Me.tbStreet)
        Me.TabResidentRekvizit.Controls.Add(Me.Label6)
        Me.TabResidentRekvizit.Controls.Add(Me.tbPunkt)
        Me.TabResidentRekvizit.Controls.Add(Me.Label5)
        Me.TabResidentRekvizit.Controls.Add(Me.tbCity)
        Me.TabResidentRekvizit.Controls.Add(Me.Label4)
        Me.TabResidentRekvizit.Controls.Add(Me.tbRegion)
        Me.TabResidentRekvizit.Controls.Add(Me.Label3)
        Me.TabResidentRekvizit.Controls.Add(Me.tbSub)
        Me.TabResidentRekvizit.Controls.Add(Me.Label2)
        Me.TabResidentRekvizit.Controls.Add(Me.tbNameR)
        Me.TabResidentRekvizit.Controls.Add(Me.Label1)
        Me.TabResidentRekvizit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabResidentRekvizit.Location = New System.Drawing.Point(4, 127)
        Me.TabResidentRekvizit.Name = "TabResidentRekvizit"
        Me.TabResidentRekvizit.Size = New System.Drawing.Size(664, 350)
        Me.TabResidentRekvizit.TabIndex = 0
        Me.TabResidentRekvizit.Text = "1. Сведения о резиденте"
        '
        'BtnRekvFromSprav
        '
        Me.BtnRekvFromSprav.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnRekvFromSprav.Location = New System.Drawing.Point(8, 280)
        Me.BtnRekvFromSprav.Name = "BtnRekvFromSprav"
        Me.BtnRekvFromSprav.Size = New System.Drawing.Size(304, 23)
        Me.BtnRekvFromSprav.TabIndex = 22
        Me.BtnRekvFromSprav.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.BtnRekvFromSprav.Text = "Заполнить из учётной информации Участника ВЭД"
        '
        'tbKPP
        '
        Me.tbKPP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbKPP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbKPP.Location = New System.Drawing.Point(328, 255)
        Me.tbKPP.MaxLength = 9
        Me.tbKPP.Name = "tbKPP"
        Me.tbKPP.Size = New System.Drawing.Size(328, 20)
        Me.tbKPP.TabIndex = 21
        Me.tbKPP.Text = ""
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Silver
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.Location = New System.Drawing.Point(8, 255)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(312, 20)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Код причины постановки на учет (КПП)"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbINN
        '
        Me.tbINN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbINN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbINN.Location = New System.Drawing.Point(328, 230)
        Me.tbINN.MaxLength = 12
        Me.tbINN.Name = "tbINN"
        Me.tbINN.Size = New System.Drawing.Size(328, 20)
        Me.tbINN.TabIndex = 20
        Me.tbINN.Text = ""
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Silver
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 230)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(312, 20)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Идентификационный номер налогоплательщика (ИНН)"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbDGR
        '
        Me.tbDGR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDGR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbDGR.Location = New System.Drawing.Point(328, 205)
        Me.tbDGR.MaxLength = 10
        Me.tbDGR.Name = "tbDGR"
        Me.tbDGR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbDGR.Size = New System.Drawing.Size(328, 20)
        Me.tbDGR.TabIndex = 19
        Me.tbDGR.Text = ""
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Silver
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 205)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(312, 20)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Дата внесения записи в государственный реестр"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbOGRN
        '
        Me.tbOGRN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbOGRN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbOGRN.Location = New System.Drawing.Point(328, 180)
        Me.tbOGRN.MaxLength = 15
        Me.tbOGRN.Name = "tbOGRN"
        Me.tbOGRN.Size = New System.Drawing.Size(328, 20)
        Me.tbOGRN.TabIndex = 18
        Me.tbOGRN.Text = ""
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Silver
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.Location = New System.Drawing.Point(8, 180)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(312, 20)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Основной государственный регистрационный номер"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbOffice
        '
        Me.tbOffice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbOffice.Location = New System.Drawing.Point(560, 155)
        Me.tbOffice.MaxLength = 50
        Me.tbOffice.Name = "tbOffice"
        Me.tbOffice.Size = New System.Drawing.Size(96, 20)
        Me.tbOffice.TabIndex = 17
        Me.tbOffice.Text = ""
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Silver
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.Location = New System.Drawing.Point(456, 155)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 20)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Офис (квартира)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbKorpus
        '
        Me.tbKorpus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbKorpus.Location = New System.Drawing.Point(376, 155)
        Me.tbKorpus.MaxLength = 50
        Me.tbKorpus.Name = "tbKorpus"
        Me.tbKorpus.Size = New System.Drawing.Size(75, 20)
        Me.tbKorpus.TabIndex = 16
        Me.tbKorpus.Text = ""
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Silver
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(240, 155)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 20)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Корпус (строение)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbHouse
        '
        Me.tbHouse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbHouse.Location = New System.Drawing.Point(160, 155)
        Me.tbHouse.MaxLength = 50
        Me.tbHouse.Name = "tbHouse"
        Me.tbHouse.Size = New System.Drawing.Size(75, 20)
        Me.tbHouse.TabIndex = 15
        Me.tbHouse.Text = ""
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Silver
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 155)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 20)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Номер дома (владение)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbStreet
        '
        Me.tbStreet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbStreet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbStreet.Location = New System.Drawing.Point(232, 130)
        Me.tbStreet.MaxLength = 250
        Me.tbStreet.Name = "tbStreet"
        Me.tbStreet.Size = New System.Drawing.Size(424, 20)
        Me.tbStreet.TabIndex = 14
        Me.tbStreet.Text = ""
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 130)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(216, 20)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Улица (проспект, переулок и т.д.)"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbPunkt
        '
        Me.tbPunkt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPunkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbPunkt.Location = New System.Drawing.Point(232, 105)
        Me.tbPunkt.MaxLength = 50
        Me.tbPunkt.Name = "tbPunkt"
        Me.tbPunkt.Size = New System.Drawing.Size(424, 20)
        Me.tbPunkt.TabIndex = 13
        Me.tbPunkt.Text = ""
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(216, 20)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Населённый пункт"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbCity
        '
        Me.tbCity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbCity.Location = New System.Drawing.Point(232, 80)
        Me.tbCity.MaxLength = 50
        Me.tbCity.Name = "tbCity"
        Me.tbCity.Size = New System.Drawing.Size(424, 20)
        Me.tbCity.TabIndex = 12
        Me.tbCity.Text = ""
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(216, 20)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Город"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbRegion
        '
        Me.tbRegion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbRegion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbRegion.Location = New System.Drawing.Point(232, 55)
        Me.tbRegion.MaxLength = 50
        Me.tbRegion.Name = "tbRegion"
        Me.tbRegion.Size = New System.Drawing.Size(424, 20)
        Me.tbRegion.TabIndex = 11
        Me.tbRegion.Text = ""
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(216, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Район"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbSub
        '
        Me.tbSub.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbSub.Location = New System.Drawing.Point(232, 30)
        Me.tbSub.MaxLength = 50
        Me.tbSub.Name = "tbSub"
        Me.tbSub.Size = New System.Drawing.Size(424, 20)
        Me.tbSub.TabIndex = 10
        Me.tbSub.Text = ""
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(216, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Субъект РФ"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbNameR
        '
        Me.tbNameR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbNameR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbNameR.Location = New System.Drawing.Point(232, 5)
        Me.tbNameR.MaxLength = 300
        Me.tbNameR.Name = "tbNameR"
        Me.tbNameR.Size = New System.Drawing.Size(424, 20)
        Me.tbNameR.TabIndex = 9
        Me.tbNameR.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Наименование"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabIn_PartnerRekvizit
        '
        Me.TabIn_PartnerRekvizit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabIn_PartnerRekvizit.CausesValidation = False
        Me.TabIn_PartnerRekvizit.Controls.Add(Me.tbKod)
        Me.TabIn_PartnerRekvizit.Controls.Add(Me.Label21)
        Me.TabIn_PartnerRekvizit.Controls.Add(Me.tbCountry)
        Me.TabIn_PartnerRekvizit.Controls.Add(Me.Label20)
        Me.TabIn_PartnerRekvizit.Controls.Add(Me.GroupBox2)
        Me.TabIn_PartnerRekvizit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabIn_PartnerRekvizit.Location = New System.Drawing.Point(4, 127)
        Me.TabIn_PartnerRekvizit.Name = "TabIn_PartnerRekvizit"
        Me.TabIn_PartnerRekvizit.Size = New System.Drawing.Size(664, 350)
        Me.TabIn_PartnerRekvizit.TabIndex = 1
        Me.TabIn_PartnerRekvizit.Text = "2. Реквизиты Иностранного контрагента"
        Me.TabIn_PartnerRekvizit.Visible = False
        '
        'tbKod
        '
        Me.tbKod.Location = New System.Drawing.Point(152, 90)
        Me.tbKod.Name = "tbKod"
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()

    End Sub

End Class
End Namespace
