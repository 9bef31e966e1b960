Namespace VELVATIX
Partial Public Class FrmPS_Contract
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmPS_Contract))
		Me.TabPS_Contract = New System.Windows.Forms.TabControl
		Me.TabPageNull = New System.Windows.Forms.TabPage
		Me.TabResidentRekvizit = New System.Windows.Forms.TabPage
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
		Me.BtnRekvFromSprav = New System.Windows.Forms.Button
		Me.TabIn_PartnerRekvizit = New System.Windows.Forms.TabPage
		Me.tbKod = New System.Windows.Forms.TextBox
		Me.Label21 = New System.Windows.Forms.Label
		Me.tbCountry = New System.Windows.Forms.TextBox
		Me.Label20 = New System.Windows.Forms.Label
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.cmbListInPartner = New System.Windows.Forms.ComboBox
		Me.TabContractRekvizit = New System.Windows.Forms.TabPage
		Me.tbD_DOPSOGL = New System.Windows.Forms.TextBox
		Me.tbN_DOPSOGL = New System.Windows.Forms.TextBox
		Me.Label59 = New System.Windows.Forms.Label
		Me.Label88 = New System.Windows.Forms.Label
		Me.btnAddDOG_NPP = New System.Windows.Forms.Button
		Me.btnEditDogovor = New System.Windows.Forms.Button
		Me.btnAddDOG_ID = New System.Windows.Forms.Button
		Me.btnFindDOGOVOR = New System.Windows.Forms.Button
		Me.tbNameP = New System.Windows.Forms.TextBox
		Me.Label37 = New System.Windows.Forms.Label
		Me.Label52 = New System.Windows.Forms.Label
		Me.cmbVID_USLUG = New System.Windows.Forms.ComboBox
		Me.chkF1_R3_G10 = New System.Windows.Forms.CheckBox
		Me.chkF1_R3_G9 = New System.Windows.Forms.CheckBox
		Me.Label19 = New System.Windows.Forms.Label
		Me.tbF1_R3_G8 = New System.Windows.Forms.CheckBox
		Me.Label41 = New System.Windows.Forms.Label
		Me.Label44 = New System.Windows.Forms.Label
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
		Me.cmbNameVALK4 = New System.Windows.Forms.ComboBox
		Me.cmbVALK4 = New System.Windows.Forms.ComboBox
		Me.Label69 = New System.Windows.Forms.Label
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
		Me.TabDopInformation = New System.Windows.Forms.TabPage
		Me.GroupBox11 = New System.Windows.Forms.GroupBox
		Me.lbN_PS_MOD = New System.Windows.Forms.Label
		Me.Label22 = New System.Windows.Forms.Label
		Me.tbN_PS_MOD = New System.Windows.Forms.TextBox
		Me.Label23 = New System.Windows.Forms.Label
		Me.tbD_PS_MOD = New System.Windows.Forms.TextBox
		Me.Label54 = New System.Windows.Forms.Label
		Me.tbD_PRED_PEREOF = New System.Windows.Forms.TextBox
		Me.GroupBox8 = New System.Windows.Forms.GroupBox
		Me.tbPRIM = New System.Windows.Forms.TextBox
		Me.GroupBox4 = New System.Windows.Forms.GroupBox
		Me.tbN_PS_DR = New System.Windows.Forms.TextBox
		Me.GroupBox3 = New System.Windows.Forms.GroupBox
		Me.tbN_PS_OLD = New System.Windows.Forms.TextBox
		Me.GroupBox10 = New System.Windows.Forms.GroupBox
		Me.tbD_PRED = New System.Windows.Forms.TextBox
		Me.Label53 = New System.Windows.Forms.Label
		Me.TabSpecInfo = New System.Windows.Forms.TabPage
		Me.LbForFocus = New System.Windows.Forms.Label
		Me.cmbF1_R62_SROK = New System.Windows.Forms.ComboBox
		Me.tbF1_R63_D_LIST2 = New System.Windows.Forms.TextBox
		Me.Label49 = New System.Windows.Forms.Label
		Me.Label43 = New System.Windows.Forms.Label
		Me.tbF1_R61_USL = New System.Windows.Forms.TextBox
		Me.Label51 = New System.Windows.Forms.Label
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
		Me.CntMnuO_Close = New System.Windows.Forms.ContextMenu
		Me.Mnu3_18_1 = New System.Windows.Forms.MenuItem
		Me.Mnu3_18_2 = New System.Windows.Forms.MenuItem
		Me.Mnu3_18_3 = New System.Windows.Forms.MenuItem
		Me.btnExit = New System.Windows.Forms.Button
		Me.btnSave = New System.Windows.Forms.Button
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.cmbKodContract = New System.Windows.Forms.ComboBox
		Me.tbN_PS = New System.Windows.Forms.TextBox
		Me.Label15 = New System.Windows.Forms.Label
		Me.tbRegN1 = New System.Windows.Forms.TextBox
		Me.Label16 = New System.Windows.Forms.Label
		Me.tbRegN2 = New System.Windows.Forms.TextBox
		Me.Label17 = New System.Windows.Forms.Label
		Me.Label18 = New System.Windows.Forms.Label
		Me.tbRezerv = New System.Windows.Forms.TextBox
		Me.tbKodContract = New System.Windows.Forms.TextBox
		Me.tbD_PS = New System.Windows.Forms.TextBox
		Me.Label50 = New System.Windows.Forms.Label
		Me.TTKodUsl = New System.Windows.Forms.ToolTip(Me.components)
		Me.BtnClrD_UnLoad = New System.Windows.Forms.Button
		Me.btnAddBank = New System.Windows.Forms.Button
		Me.GroupBox9 = New System.Windows.Forms.GroupBox
		Me.cmbBanks = New System.Windows.Forms.ComboBox
		Me.LblProjectPS = New System.Windows.Forms.Label
		Me.ChbPriz_Project = New System.Windows.Forms.CheckBox
		Me.tbD_UnLoad = New System.Windows.Forms.TextBox
		Me.LblD_UnLoad = New System.Windows.Forms.Label
		Me.Label14 = New System.Windows.Forms.Label
		Me.TabPS_Contract.SuspendLayout()
		Me.TabResidentRekvizit.SuspendLayout()
		Me.TabIn_PartnerRekvizit.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.TabContractRekvizit.SuspendLayout()
		Me.TabRazreshenia.SuspendLayout()
		CType(Me.gridRAZRESH, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabDopInformation.SuspendLayout()
		Me.GroupBox11.SuspendLayout()
		Me.GroupBox8.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.GroupBox10.SuspendLayout()
		Me.TabSpecInfo.SuspendLayout()
		Me.TabInfClosePs.SuspendLayout()
		Me.TabPodpisi.SuspendLayout()
		Me.GroupBox7.SuspendLayout()
		Me.GroupBox6.SuspendLayout()
		Me.GroupBox5.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox9.SuspendLayout()
		Me.SuspendLayout()
		'
		'TabPS_Contract
		'
		Me.TabPS_Contract.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right)
		Me.TabPS_Contract.Appearance = System.Windows.Forms.TabAppearance.Buttons
		Me.TabPS_Contract.Controls.Add(Me.TabPageNull)
		Me.TabPS_Contract.Controls.Add(Me.TabResidentRekvizit)
		Me.TabPS_Contract.Controls.Add(Me.TabIn_PartnerRekvizit)
		Me.TabPS_Contract.Controls.Add(Me.TabContractRekvizit)
		Me.TabPS_Contract.Controls.Add(Me.TabRazreshenia)
		Me.TabPS_Contract.Controls.Add(Me.TabDopInformation)
		Me.TabPS_Contract.Controls.Add(Me.TabSpecInfo)
		Me.TabPS_Contract.Controls.Add(Me.TabInfClosePs)
		Me.TabPS_Contract.Controls.Add(Me.TabPodpisi)
		Me.TabPS_Contract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.TabPS_Contract.HotTrack = True
		Me.TabPS_Contract.ItemSize = New System.Drawing.Size(400, 18)
		Me.TabPS_Contract.Location = New System.Drawing.Point(8, 152)
		Me.TabPS_Contract.Multiline = True
		Me.TabPS_Contract.Name = "TabPS_Contract"
		Me.TabPS_Contract.SelectedIndex = 0
		Me.TabPS_Contract.Size = New System.Drawing.Size(672, 409)
		Me.TabPS_Contract.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
		Me.TabPS_Contract.TabIndex = 8
		Me.TabPS_Contract.TabStop = False
		'
		'TabPageNull
		'
		Me.TabPageNull.Location = New System.Drawing.Point(4, 85)
		Me.TabPageNull.Name = "TabPageNull"
		Me.TabPageNull.Size = New System.Drawing.Size(664, 320)
		Me.TabPageNull.TabIndex = 8
		Me.TabPageNull.Text = "TabPageNull"
		'
		'TabResidentRekvizit
		'
		Me.TabResidentRekvizit.AutoScroll = True
		Me.TabResidentRekvizit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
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
		Me.TabResidentRekvizit.Controls.Add(Me.BtnRekvFromSprav)
		Me.TabResidentRekvizit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.TabResidentRekvizit.Location = New System.Drawing.Point(4, 85)
		Me.TabResidentRekvizit.Name = "TabResidentRekvizit"
		Me.TabResidentRekvizit.Size = New System.Drawing.Size(664, 320)
		Me.TabResidentRekvizit.TabIndex = 0
		Me.TabResidentRekvizit.Text = "1. Сведения о резиденте"
		'
		'tbKPP
		'
		Me.tbKPP.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbKPP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbKPP.Location = New System.Drawing.Point(328, 255)
		Me.tbKPP.MaxLength = 9
		Me.tbKPP.Name = "tbKPP"
		Me.tbKPP.Size = New System.Drawing.Size(328, 20)
		Me.tbKPP.TabIndex = 20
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
		Me.tbINN.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbINN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbINN.Location = New System.Drawing.Point(328, 230)
		Me.tbINN.MaxLength = 12
		Me.tbINN.Name = "tbINN"
		Me.tbINN.Size = New System.Drawing.Size(328, 20)
		Me.tbINN.TabIndex = 19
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
		Me.tbDGR.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbDGR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbDGR.Location = New System.Drawing.Point(328, 205)
		Me.tbDGR.MaxLength = 10
		Me.tbDGR.Name = "tbDGR"
		Me.tbDGR.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.tbDGR.Size = New System.Drawing.Size(328, 20)
		Me.tbDGR.TabIndex = 18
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
		Me.tbOGRN.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbOGRN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbOGRN.Location = New System.Drawing.Point(328, 180)
		Me.tbOGRN.MaxLength = 15
		Me.tbOGRN.Name = "tbOGRN"
		Me.tbOGRN.Size = New System.Drawing.Size(328, 20)
		Me.tbOGRN.TabIndex = 17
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
		Me.tbOffice.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbOffice.Location = New System.Drawing.Point(544, 155)
		Me.tbOffice.MaxLength = 50
		Me.tbOffice.Name = "tbOffice"
		Me.tbOffice.Size = New System.Drawing.Size(112, 20)
		Me.tbOffice.TabIndex = 16
		Me.tbOffice.Text = ""
		'
		'Label9
		'
		Me.Label9.BackColor = System.Drawing.Color.Silver
		Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label9.Location = New System.Drawing.Point(432, 155)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(104, 20)
		Me.Label9.TabIndex = 17
		Me.Label9.Text = "Офис  (квартира)"
		Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbKorpus
		'
		Me.tbKorpus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbKorpus.Location = New System.Drawing.Point(352, 155)
		Me.tbKorpus.MaxLength = 50
		Me.tbKorpus.Name = "tbKorpus"
		Me.tbKorpus.Size = New System.Drawing.Size(72, 20)
		Me.tbKorpus.TabIndex = 15
		Me.tbKorpus.Text = ""
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.Color.Silver
		Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label8.Location = New System.Drawing.Point(232, 155)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(112, 20)
		Me.Label8.TabIndex = 15
		Me.Label8.Text = "Корпус (строение)"
		Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbHouse
		'
		Me.tbHouse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbHouse.Location = New System.Drawing.Point(152, 155)
		Me.tbHouse.MaxLength = 50
		Me.tbHouse.Name = "tbHouse"
		Me.tbHouse.Size = New System.Drawing.Size(72, 20)
		Me.tbHouse.TabIndex = 14
		Me.tbHouse.Text = ""
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.Color.Silver
		Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label7.Location = New System.Drawing.Point(8, 155)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(136, 20)
		Me.Label7.TabIndex = 13
		Me.Label7.Text = "Номер дома (владение)"
		Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbStreet
		'
		Me.tbStreet.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbStreet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbStreet.Location = New System.Drawing.Point(208, 130)
		Me.tbStreet.MaxLength = 250
		Me.tbStreet.Name = "tbStreet"
		Me.tbStreet.Size = New System.Drawing.Size(448, 20)
		Me.tbStreet.TabIndex = 13
		Me.tbStreet.Text = ""
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.Color.Silver
		Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label6.Location = New System.Drawing.Point(8, 130)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(192, 20)
		Me.Label6.TabIndex = 11
		Me.Label6.Text = "Улица (проспект, переулок и т.д.)"
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbPunkt
		'
		Me.tbPunkt.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbPunkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbPunkt.Location = New System.Drawing.Point(208, 105)
		Me.tbPunkt.MaxLength = 50
		Me.tbPunkt.Name = "tbPunkt"
		Me.tbPunkt.Size = New System.Drawing.Size(448, 20)
		Me.tbPunkt.TabIndex = 12
		Me.tbPunkt.Text = ""
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.Color.Silver
		Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label5.Location = New System.Drawing.Point(8, 105)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(192, 20)
		Me.Label5.TabIndex = 9
		Me.Label5.Text = "Населённый пункт"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbCity
		'
		Me.tbCity.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbCity.Location = New System.Drawing.Point(208, 80)
		Me.tbCity.MaxLength = 50
		Me.tbCity.Name = "tbCity"
		Me.tbCity.Size = New System.Drawing.Size(448, 20)
		Me.tbCity.TabIndex = 11
		Me.tbCity.Text = ""
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.Color.Silver
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label4.Location = New System.Drawing.Point(8, 80)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(192, 20)
		Me.Label4.TabIndex = 7
		Me.Label4.Text = "Город"
		'
		'tbRegion
		'
		Me.tbRegion.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbRegion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbRegion.Location = New System.Drawing.Point(208, 55)
		Me.tbRegion.MaxLength = 50
		Me.tbRegion.Name = "tbRegion"
		Me.tbRegion.Size = New System.Drawing.Size(448, 20)
		Me.tbRegion.TabIndex = 10
		Me.tbRegion.Text = ""
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.Silver
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label3.Location = New System.Drawing.Point(8, 55)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(192, 20)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "Район"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbSub
		'
		Me.tbSub.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbSub.Location = New System.Drawing.Point(208, 30)
		Me.tbSub.MaxLength = 50
		Me.tbSub.Name = "tbSub"
		Me.tbSub.Size = New System.Drawing.Size(448, 20)
		Me.tbSub.TabIndex = 9
		Me.tbSub.Text = ""
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.Silver
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label2.Location = New System.Drawing.Point(8, 30)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(192, 20)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "Субъект РФ"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbNameR
		'
		Me.tbNameR.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbNameR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbNameR.Location = New System.Drawing.Point(208, 5)
		Me.tbNameR.MaxLength = 300
		Me.tbNameR.Name = "tbNameR"
		Me.tbNameR.Size = New System.Drawing.Size(448, 20)
		Me.tbNameR.TabIndex = 8
		Me.tbNameR.Text = ""
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Silver
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label1.Location = New System.Drawing.Point(8, 5)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(192, 20)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Наименование"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'BtnRekvFromSprav
		'
		Me.BtnRekvFromSprav.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.BtnRekvFromSprav.Location = New System.Drawing.Point(8, 280)
		Me.BtnRekvFromSprav.Name = "BtnRekvFromSprav"
		Me.BtnRekvFromSprav.Size = New System.Drawing.Size(312, 23)
		Me.BtnRekvFromSprav.TabIndex = 21
		Me.BtnRekvFromSprav.Tag = "кнопка недоступна для ролей: AUDIT"
		Me.BtnRekvFromSprav.Text = "Заполнить из учётной информации Участника ВЭД"
		'
		'TabIn_PartnerRekvizit
		'
		Me.TabIn_PartnerRekvizit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.TabIn_PartnerRekvizit.Controls.Add(Me.tbKod)
		Me.TabIn_PartnerRekvizit.Controls.Add(Me.Label21)
		Me.TabIn_PartnerRekvizit.Controls.Add(Me.tbCountry)
		Me.TabIn_PartnerRekvizit.Controls.Add(Me.Label20)
		Me.TabIn_PartnerRekvizit.Controls.Add(Me.GroupBox2)
		Me.TabIn_PartnerRekvizit.Location = New System.Drawing.Point(4, 85)
		Me.TabIn_PartnerRekvizit.Name = "TabIn_PartnerRekvizit"
		Me.TabIn_PartnerRekvizit.Size = New System.Drawing.Size(664, 320)
		Me.TabIn_PartnerRekvizit.TabIndex = 1
		Me.TabIn_PartnerRekvizit.Text = "2. Реквизиты Иностранного контрагента"
		'
		'tbKod
		'
		Me.tbKod.Location = New System.Drawing.Point(152, 90)
		Me.tbKod.Name = "tbKod"
		Me.tbKod.ReadOnly = True
		Me.tbKod.Size = New System.Drawing.Size(96, 20)
		Me.tbKod.TabIndex = 4
		Me.tbKod.TabStop = False
		Me.tbKod.Text = ""
		'
		'Label21
		'
		Me.Label21.BackColor = System.Drawing.Color.Silver
		Me.Label21.Location = New System.Drawing.Point(8, 90)
		Me.Label21.Name = "Label21"
		Me.Label21.Size = New System.Drawing.Size(136, 20)
		Me.Label21.TabIndex = 6
		Me.Label21.Text = "Код страны"
		Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbCountry
		'
		Me.tbCountry.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbCountry.Location = New System.Drawing.Point(152, 65)
		Me.tbCountry.Name = "tbCountry"
		Me.tbCountry.ReadOnly = True
		Me.tbCountry.Size = New System.Drawing.Size(504, 20)
		Me.tbCountry.TabIndex = 3
		Me.tbCountry.TabStop = False
		Me.tbCountry.Text = ""
		'
		'Label20
		'
		Me.Label20.BackColor = System.Drawing.Color.Silver
		Me.Label20.Location = New System.Drawing.Point(8, 65)
		Me.Label20.Name = "Label20"
		Me.Label20.Size = New System.Drawing.Size(136, 20)
		Me.Label20.TabIndex = 4
		Me.Label20.Text = "Наименование страны"
		Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'GroupBox2
		'
		Me.GroupBox2.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.GroupBox2.Controls.Add(Me.cmbListInPartner)
		Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
		Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(648, 48)
		Me.GroupBox2.TabIndex = 0
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Иностранный контрагент "
		'
		'cmbListInPartner
		'
		Me.cmbListInPartner.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.cmbListInPartner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbListInPartner.Enabled = False
		Me.cmbListInPartner.Location = New System.Drawing.Point(8, 16)
		Me.cmbListInPartner.Name = "cmbListInPartner"
		Me.cmbListInPartner.Size = New System.Drawing.Size(632, 20)
		Me.cmbListInPartner.TabIndex = 1
		'
		'TabContractRekvizit
		'
		Me.TabContractRekvizit.AutoScroll = True
		Me.TabContractRekvizit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.TabContractRekvizit.Controls.Add(Me.tbD_DOPSOGL)
		Me.TabContractRekvizit.Controls.Add(Me.tbN_DOPSOGL)
		Me.TabContractRekvizit.Controls.Add(Me.Label59)
		Me.TabContractRekvizit.Controls.Add(Me.Label88)
		Me.TabContractRekvizit.Controls.Add(Me.btnAddDOG_NPP)
		Me.TabContractRekvizit.Controls.Add(Me.btnEditDogovor)
		Me.TabContractRekvizit.Controls.Add(Me.btnAddDOG_ID)
		Me.TabContractRekvizit.Controls.Add(Me.btnFindDOGOVOR)
		Me.TabContractRekvizit.Controls.Add(Me.tbNameP)
		Me.TabContractRekvizit.Controls.Add(Me.Label37)
		Me.TabContractRekvizit.Controls.Add(Me.Label52)
		Me.TabContractRekvizit.Controls.Add(Me.cmbVID_USLUG)
		Me.TabContractRekvizit.Controls.Add(Me.chkF1_R3_G10)
		Me.TabContractRekvizit.Controls.Add(Me.chkF1_R3_G9)
		Me.TabContractRekvizit.Controls.Add(Me.Label19)
		Me.TabContractRekvizit.Controls.Add(Me.tbF1_R3_G8)
		Me.TabContractRekvizit.Controls.Add(Me.Label41)
		Me.TabContractRekvizit.Controls.Add(Me.Label44)
		Me.TabContractRekvizit.Controls.Add(Me.tbR3_G7)
		Me.TabContractRekvizit.Controls.Add(Me.Label42)
		Me.TabContractRekvizit.Controls.Add(Me.tbD_END)
		Me.TabContractRekvizit.Controls.Add(Me.Label40)
		Me.TabContractRekvizit.Controls.Add(Me.tbSUMK)
		Me.TabContractRekvizit.Controls.Add(Me.Label39)
		Me.TabContractRekvizit.Controls.Add(Me.cmbKVALK)
		Me.TabContractRekvizit.Controls.Add(Me.Label38)
		Me.TabContractRekvizit.Controls.Add(Me.tbNameValw)
		Me.TabContractRekvizit.Controls.Add(Me.tbD_KONTR)
		Me.TabContractRekvizit.Controls.Add(Me.Label36)
		Me.TabContractRekvizit.Controls.Add(Me.tbN_KONTR)
		Me.TabContractRekvizit.Controls.Add(Me.Label35)
		Me.TabContractRekvizit.Location = New System.Drawing.Point(4, 85)
		Me.TabContractRekvizit.Name = "TabContractRekvizit"
		Me.TabContractRekvizit.Size = New System.Drawing.Size(664, 320)
		Me.TabContractRekvizit.TabIndex = 2
		Me.TabContractRekvizit.Text = "3. Общие сведения о контракте"
		'
		'tbD_DOPSOGL
		'
		Me.tbD_DOPSOGL.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbD_DOPSOGL.Location = New System.Drawing.Point(576, 88)
		Me.tbD_DOPSOGL.MaxLength = 10
		Me.tbD_DOPSOGL.Name = "tbD_DOPSOGL"
		Me.tbD_DOPSOGL.ReadOnly = True
		Me.tbD_DOPSOGL.Size = New System.Drawing.Size(80, 20)
		Me.tbD_DOPSOGL.TabIndex = 4
		Me.tbD_DOPSOGL.TabStop = False
		Me.tbD_DOPSOGL.Text = ""
		'
		'tbN_DOPSOGL
		'
		Me.tbN_DOPSOGL.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbN_DOPSOGL.Location = New System.Drawing.Point(160, 88)
		Me.tbN_DOPSOGL.MaxLength = 100
		Me.tbN_DOPSOGL.Name = "tbN_DOPSOGL"
		Me.tbN_DOPSOGL.ReadOnly = True
		Me.tbN_DOPSOGL.Size = New System.Drawing.Size(272, 20)
		Me.tbN_DOPSOGL.TabIndex = 4
		Me.tbN_DOPSOGL.TabStop = False
		Me.tbN_DOPSOGL.Text = ""
		'
		'Label59
		'
		Me.Label59.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.Label59.BackColor = System.Drawing.Color.Silver
		Me.Label59.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label59.Location = New System.Drawing.Point(440, 88)
		Me.Label59.Name = "Label59"
		Me.Label59.Size = New System.Drawing.Size(128, 20)
		Me.Label59.TabIndex = 72
		Me.Label59.Text = "Дата  доп.соглашения"
		Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label88
		'
		Me.Label88.BackColor = System.Drawing.Color.Silver
		Me.Label88.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label88.Location = New System.Drawing.Point(8, 88)
		Me.Label88.Name = "Label88"
		Me.Label88.Size = New System.Drawing.Size(144, 20)
		Me.Label88.TabIndex = 71
		Me.Label88.Text = "Номер доп.соглашения"
		Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'btnAddDOG_NPP
		'
		Me.btnAddDOG_NPP.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnAddDOG_NPP.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.btnAddDOG_NPP.Image = CType(resources.GetObject("btnAddDOG_NPP.Image"), System.Drawing.Image)
		Me.btnAddDOG_NPP.Location = New System.Drawing.Point(584, 8)
		Me.btnAddDOG_NPP.Name = "btnAddDOG_NPP"
		Me.btnAddDOG_NPP.Size = New System.Drawing.Size(28, 23)
		Me.btnAddDOG_NPP.TabIndex = 2
		Me.btnAddDOG_NPP.Tag = "кнопка недоступна для ролей: AUDIT"
		Me.btnAddDOG_NPP.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.TTKodUsl.SetToolTip(Me.btnAddDOG_NPP, "Добавить доп.соглашение к выбранному Контракту")
		'
		'btnEditDogovor
		'
		Me.btnEditDogovor.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnEditDogovor.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.btnEditDogovor.Image = CType(resources.GetObject("btnEditDogovor.Image"), System.Drawing.Image)
		Me.btnEditDogovor.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.btnEditDogovor.Location = New System.Drawing.Point(624, 8)
		Me.btnEditDogovor.Name = "btnEditDogovor"
		Me.btnEditDogovor.Size = New System.Drawing.Size(28, 23)
		Me.btnEditDogovor.TabIndex = 3
		Me.btnEditDogovor.Tag = "кнопка недоступна для ролей: AUDIT"
		Me.btnEditDogovor.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.TTKodUsl.SetToolTip(Me.btnEditDogovor, "Редактировать выбранный Контракт")
		'
		'btnAddDOG_ID
		'
		Me.btnAddDOG_ID.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnAddDOG_ID.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.btnAddDOG_ID.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.btnAddDOG_ID.Location = New System.Drawing.Point(544, 8)
		Me.btnAddDOG_ID.Name = "btnAddDOG_ID"
		Me.btnAddDOG_ID.Size = New System.Drawing.Size(28, 23)
		Me.btnAddDOG_ID.TabIndex = 1
		Me.btnAddDOG_ID.Tag = "кнопка недоступна для ролей: AUDIT"
		Me.btnAddDOG_ID.Text = "+"
		Me.TTKodUsl.SetToolTip(Me.btnAddDOG_ID, "Добавить Контракт")
		'
		'btnFindDOGOVOR
		'
		Me.btnFindDOGOVOR.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnFindDOGOVOR.ForeColor = System.Drawing.Color.MediumBlue
		Me.btnFindDOGOVOR.Image = CType(resources.GetObject("btnFindDOGOVOR.Image"), System.Drawing.Image)
		Me.btnFindDOGOVOR.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.btnFindDOGOVOR.Location = New System.Drawing.Point(8, 8)
		Me.btnFindDOGOVOR.Name = "btnFindDOGOVOR"
		Me.btnFindDOGOVOR.Size = New System.Drawing.Size(528, 23)
		Me.btnFindDOGOVOR.TabIndex = 0
		Me.btnFindDOGOVOR.Text = "Выбрать контракт"
		Me.TTKodUsl.SetToolTip(Me.btnFindDOGOVOR, "Выбрать контракт")
		'
		'tbNameP
		'
		Me.tbNameP.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbNameP.Location = New System.Drawing.Point(160, 40)
		Me.tbNameP.MaxLength = 100
		Me.tbNameP.Name = "tbNameP"
		Me.tbNameP.ReadOnly = True
		Me.tbNameP.Size = New System.Drawing.Size(496, 20)
		Me.tbNameP.TabIndex = 4
		Me.tbNameP.TabStop = False
		Me.tbNameP.Text = ""
		'
		'Label37
		'
		Me.Label37.BackColor = System.Drawing.Color.Silver
		Me.Label37.Location = New System.Drawing.Point(8, 40)
		Me.Label37.Name = "Label37"
		Me.Label37.Size = New System.Drawing.Size(144, 20)
		Me.Label37.TabIndex = 70
		Me.Label37.Text = "Иностранный контрагент"
		Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label52
		'
		Me.Label52.BackColor = System.Drawing.Color.Silver
		Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label52.Location = New System.Drawing.Point(8, 280)
		Me.Label52.Name = "Label52"
		Me.Label52.Size = New System.Drawing.Size(482, 31)
		Me.Label52.TabIndex = 69
		Me.Label52.Text = "Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельн" & _
		"ости, операций неторгового характера "
		'
		'cmbVID_USLUG
		'
		Me.cmbVID_USLUG.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.cmbVID_USLUG.Enabled = False
		Me.cmbVID_USLUG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.cmbVID_USLUG.Location = New System.Drawing.Point(496, 280)
		Me.cmbVID_USLUG.Name = "cmbVID_USLUG"
		Me.cmbVID_USLUG.Size = New System.Drawing.Size(158, 20)
		Me.cmbVID_USLUG.TabIndex = 4
		Me.cmbVID_USLUG.TabStop = False
		'
		'chkF1_R3_G10
		'
		Me.chkF1_R3_G10.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.chkF1_R3_G10.Enabled = False
		Me.chkF1_R3_G10.Location = New System.Drawing.Point(640, 256)
		Me.chkF1_R3_G10.Name = "chkF1_R3_G10"
		Me.chkF1_R3_G10.Size = New System.Drawing.Size(13, 24)
		Me.chkF1_R3_G10.TabIndex = 4
		Me.chkF1_R3_G10.TabStop = False
		'
		'chkF1_R3_G9
		'
		Me.chkF1_R3_G9.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.chkF1_R3_G9.Enabled = False
		Me.chkF1_R3_G9.Location = New System.Drawing.Point(640, 232)
		Me.chkF1_R3_G9.Name = "chkF1_R3_G9"
		Me.chkF1_R3_G9.Size = New System.Drawing.Size(13, 24)
		Me.chkF1_R3_G9.TabIndex = 4
		Me.chkF1_R3_G9.TabStop = False
		'
		'Label19
		'
		Me.Label19.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.Label19.BackColor = System.Drawing.Color.Silver
		Me.Label19.Location = New System.Drawing.Point(8, 208)
		Me.Label19.Name = "Label19"
		Me.Label19.Size = New System.Drawing.Size(624, 20)
		Me.Label19.TabIndex = 22
		Me.Label19.Text = "Валютная оговорка"
		Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbF1_R3_G8
		'
		Me.tbF1_R3_G8.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbF1_R3_G8.Enabled = False
		Me.tbF1_R3_G8.Location = New System.Drawing.Point(640, 208)
		Me.tbF1_R3_G8.Name = "tbF1_R3_G8"
		Me.tbF1_R3_G8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.tbF1_R3_G8.Size = New System.Drawing.Size(13, 24)
		Me.tbF1_R3_G8.TabIndex = 4
		Me.tbF1_R3_G8.TabStop = False
		'
		'Label41
		'
		Me.Label41.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.Label41.BackColor = System.Drawing.Color.Silver
		Me.Label41.Location = New System.Drawing.Point(8, 256)
		Me.Label41.Name = "Label41"
		Me.Label41.Size = New System.Drawing.Size(624, 20)
		Me.Label41.TabIndex = 19
		Me.Label41.Text = "Проведение строительных работ и подрядных работ за пределами РФ"
		Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label44
		'
		Me.Label44.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.Label44.BackColor = System.Drawing.Color.Silver
		Me.Label44.Location = New System.Drawing.Point(8, 232)
		Me.Label44.Name = "Label44"
		Me.Label44.Size = New System.Drawing.Size(624, 20)
		Me.Label44.TabIndex = 17
		Me.Label44.Text = "Ввоз\вывоз товаров 16,17,19 разделов Товарной номенклатуры ВЭД"
		Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbR3_G7
		'
		Me.tbR3_G7.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbR3_G7.Location = New System.Drawing.Point(400, 184)
		Me.tbR3_G7.MaxLength = 20
		Me.tbR3_G7.Name = "tbR3_G7"
		Me.tbR3_G7.ReadOnly = True
		Me.tbR3_G7.Size = New System.Drawing.Size(256, 20)
		Me.tbR3_G7.TabIndex = 4
		Me.tbR3_G7.TabStop = False
		Me.tbR3_G7.Text = ""
		'
		'Label42
		'
		Me.Label42.BackColor = System.Drawing.Color.Silver
		Me.Label42.Location = New System.Drawing.Point(8, 184)
		Me.Label42.Name = "Label42"
		Me.Label42.Size = New System.Drawing.Size(384, 20)
		Me.Label42.TabIndex = 13
		Me.Label42.Text = "Зачисление на счета за рубежом "
		Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbD_END
		'
		Me.tbD_END.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbD_END.Location = New System.Drawing.Point(400, 160)
		Me.tbD_END.MaxLength = 10
		Me.tbD_END.Name = "tbD_END"
		Me.tbD_END.ReadOnly = True
		Me.tbD_END.Size = New System.Drawing.Size(256, 20)
		Me.tbD_END.TabIndex = 4
		Me.tbD_END.TabStop = False
		Me.tbD_END.Text = ""
		'
		'Label40
		'
		Me.Label40.BackColor = System.Drawing.Color.Silver
		Me.Label40.Location = New System.Drawing.Point(8, 160)
		Me.Label40.Name = "Label40"
		Me.Label40.Size = New System.Drawing.Size(384, 20)
		Me.Label40.TabIndex = 10
		Me.Label40.Text = "Дата завершения исполнения обязательств по контракту"
		Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbSUMK
		'
		Me.tbSUMK.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbSUMK.Location = New System.Drawing.Point(160, 136)
		Me.tbSUMK.MaxLength = 20
		Me.tbSUMK.Name = "tbSUMK"
		Me.tbSUMK.ReadOnly = True
		Me.tbSUMK.Size = New System.Drawing.Size(496, 20)
		Me.tbSUMK.TabIndex = 4
		Me.tbSUMK.TabStop = False
		Me.tbSUMK.Text = ""
		'
		'Label39
		'
		Me.Label39.BackColor = System.Drawing.Color.Silver
		Me.Label39.Location = New System.Drawing.Point(8, 136)
		Me.Label39.Name = "Label39"
		Me.Label39.Size = New System.Drawing.Size(144, 20)
		Me.Label39.TabIndex = 8
		Me.Label39.Text = "Сумма"
		Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cmbKVALK
		'
		Me.cmbKVALK.Enabled = False
		Me.cmbKVALK.Location = New System.Drawing.Point(160, 112)
		Me.cmbKVALK.MaxLength = 3
		Me.cmbKVALK.Name = "cmbKVALK"
		Me.cmbKVALK.Size = New System.Drawing.Size(56, 21)
		Me.cmbKVALK.Sorted = True
		Me.cmbKVALK.TabIndex = 4
		Me.cmbKVALK.TabStop = False
		'
		'Label38
		'
		Me.Label38.BackColor = System.Drawing.Color.Silver
		Me.Label38.Location = New System.Drawing.Point(8, 112)
		Me.Label38.Name = "Label38"
		Me.Label38.Size = New System.Drawing.Size(144, 20)
		Me.Label38.TabIndex = 6
		Me.Label38.Text = "Валюта цены контракта"
		Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbNameValw
		'
		Me.tbNameValw.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbNameValw.Location = New System.Drawing.Point(224, 112)
		Me.tbNameValw.Name = "tbNameValw"
		Me.tbNameValw.ReadOnly = True
		Me.tbNameValw.Size = New System.Drawing.Size(432, 20)
		Me.tbNameValw.TabIndex = 4
		Me.tbNameValw.TabStop = False
		Me.tbNameValw.Text = ""
		'
		'tbD_KONTR
		'
		Me.tbD_KONTR.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbD_KONTR.Location = New System.Drawing.Point(576, 64)
		Me.tbD_KONTR.MaxLength = 10
		Me.tbD_KONTR.Name = "tbD_KONTR"
		Me.tbD_KONTR.ReadOnly = True
		Me.tbD_KONTR.Size = New System.Drawing.Size(80, 20)
		Me.tbD_KONTR.TabIndex = 4
		Me.tbD_KONTR.TabStop = False
		Me.tbD_KONTR.Text = ""
		'
		'Label36
		'
		Me.Label36.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.Label36.BackColor = System.Drawing.Color.Silver
		Me.Label36.Location = New System.Drawing.Point(440, 64)
		Me.Label36.Name = "Label36"
		Me.Label36.Size = New System.Drawing.Size(128, 20)
		Me.Label36.TabIndex = 2
		Me.Label36.Text = "Дата подписания"
		Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbN_KONTR
		'
		Me.tbN_KONTR.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbN_KONTR.Location = New System.Drawing.Point(160, 64)
		Me.tbN_KONTR.MaxLength = 100
		Me.tbN_KONTR.Name = "tbN_KONTR"
		Me.tbN_KONTR.ReadOnly = True
		Me.tbN_KONTR.Size = New System.Drawing.Size(272, 20)
		Me.tbN_KONTR.TabIndex = 4
		Me.tbN_KONTR.TabStop = False
		Me.tbN_KONTR.Text = ""
		'
		'Label35
		'
		Me.Label35.BackColor = System.Drawing.Color.Silver
		Me.Label35.Location = New System.Drawing.Point(8, 64)
		Me.Label35.Name = "Label35"
		Me.Label35.Size = New System.Drawing.Size(144, 20)
		Me.Label35.TabIndex = 0
		Me.Label35.Text = "Номер контракта"
		Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'TabRazreshenia
		'
		Me.TabRazreshenia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.TabRazreshenia.Controls.Add(Me.cmbNameVALK4)
		Me.TabRazreshenia.Controls.Add(Me.cmbVALK4)
		Me.TabRazreshenia.Controls.Add(Me.Label69)
		Me.TabRazreshenia.Controls.Add(Me.btnEdit)
		Me.TabRazreshenia.Controls.Add(Me.btnAdd)
		Me.TabRazreshenia.Controls.Add(Me.gridRAZRESH)
		Me.TabRazreshenia.Controls.Add(Me.tbDEND)
		Me.TabRazreshenia.Controls.Add(Me.tbSUM_RAZR)
		Me.TabRazreshenia.Controls.Add(Me.tbD_RAZR)
		Me.TabRazreshenia.Controls.Add(Me.tbN_RAZR)
		Me.TabRazreshenia.Controls.Add(Me.Label48)
		Me.TabRazreshenia.Controls.Add(Me.Label47)
		Me.TabRazreshenia.Controls.Add(Me.Label46)
		Me.TabRazreshenia.Controls.Add(Me.Label45)
		Me.TabRazreshenia.Controls.Add(Me.btnDel)
		Me.TabRazreshenia.Location = New System.Drawing.Point(4, 85)
		Me.TabRazreshenia.Name = "TabRazreshenia"
		Me.TabRazreshenia.Size = New System.Drawing.Size(664, 320)
		Me.TabRazreshenia.TabIndex = 3
		Me.TabRazreshenia.Text = "4. Информация о разрешениях"
		'
		'cmbNameVALK4
		'
		Me.cmbNameVALK4.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.cmbNameVALK4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbNameVALK4.Location = New System.Drawing.Point(327, 5)
		Me.cmbNameVALK4.Name = "cmbNameVALK4"
		Me.cmbNameVALK4.Size = New System.Drawing.Size(329, 20)
		Me.cmbNameVALK4.TabIndex = 1
		Me.cmbNameVALK4.TabStop = False
		'
		'cmbVALK4
		'
		Me.cmbVALK4.Location = New System.Drawing.Point(247, 5)
		Me.cmbVALK4.MaxLength = 3
		Me.cmbVALK4.Name = "cmbVALK4"
		Me.cmbVALK4.Size = New System.Drawing.Size(80, 21)
		Me.cmbVALK4.TabIndex = 0
		'
		'Label69
		'
		Me.Label69.BackColor = System.Drawing.Color.Silver
		Me.Label69.Location = New System.Drawing.Point(8, 5)
		Me.Label69.Name = "Label69"
		Me.Label69.Size = New System.Drawing.Size(232, 20)
		Me.Label69.TabIndex = 15
		Me.Label69.Text = "Код валюты цены "
		Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'btnEdit
		'
		Me.btnEdit.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.btnEdit.Location = New System.Drawing.Point(120, 289)
		Me.btnEdit.Name = "btnEdit"
		Me.btnEdit.Size = New System.Drawing.Size(93, 23)
		Me.btnEdit.TabIndex = 7
		Me.btnEdit.Tag = "кнопка недоступна для ролей: AUDIT"
		Me.btnEdit.Text = "Изменить"
		'
		'btnAdd
		'
		Me.btnAdd.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.btnAdd.Location = New System.Drawing.Point(8, 289)
		Me.btnAdd.Name = "btnAdd"
		Me.btnAdd.Size = New System.Drawing.Size(93, 23)
		Me.btnAdd.TabIndex = 6
		Me.btnAdd.Tag = "кнопка недоступна для ролей: AUDIT"
		Me.btnAdd.Text = "Добавить"
		'
		'gridRAZRESH
		'
		Me.gridRAZRESH.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right)
		Me.gridRAZRESH.CaptionVisible = False
		Me.gridRAZRESH.DataMember = ""
		Me.gridRAZRESH.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.gridRAZRESH.Location = New System.Drawing.Point(8, 136)
		Me.gridRAZRESH.Name = "gridRAZRESH"
		Me.gridRAZRESH.ReadOnly = True
		Me.gridRAZRESH.Size = New System.Drawing.Size(648, 145)
		Me.gridRAZRESH.TabIndex = 8
		'
		'tbDEND
		'
		Me.tbDEND.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbDEND.Location = New System.Drawing.Point(367, 105)
		Me.tbDEND.MaxLength = 10
		Me.tbDEND.Name = "tbDEND"
		Me.tbDEND.Size = New System.Drawing.Size(287, 20)
		Me.tbDEND.TabIndex = 5
		Me.tbDEND.Text = ""
		'
		'tbSUM_RAZR
		'
		Me.tbSUM_RAZR.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbSUM_RAZR.Location = New System.Drawing.Point(367, 80)
		Me.tbSUM_RAZR.MaxLength = 20
		Me.tbSUM_RAZR.Name = "tbSUM_RAZR"
		Me.tbSUM_RAZR.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.tbSUM_RAZR.Size = New System.Drawing.Size(287, 20)
		Me.tbSUM_RAZR.TabIndex = 4
		Me.tbSUM_RAZR.Text = ""
		Me.tbSUM_RAZR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'tbD_RAZR
		'
		Me.tbD_RAZR.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbD_RAZR.Location = New System.Drawing.Point(367, 55)
		Me.tbD_RAZR.MaxLength = 10
		Me.tbD_RAZR.Name = "tbD_RAZR"
		Me.tbD_RAZR.Size = New System.Drawing.Size(287, 20)
		Me.tbD_RAZR.TabIndex = 3
		Me.tbD_RAZR.Text = ""
		'
		'tbN_RAZR
		'
		Me.tbN_RAZR.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbN_RAZR.Location = New System.Drawing.Point(247, 30)
		Me.tbN_RAZR.MaxLength = 100
		Me.tbN_RAZR.Name = "tbN_RAZR"
		Me.tbN_RAZR.Size = New System.Drawing.Size(407, 20)
		Me.tbN_RAZR.TabIndex = 2
		Me.tbN_RAZR.Text = ""
		'
		'Label48
		'
		Me.Label48.BackColor = System.Drawing.Color.Silver
		Me.Label48.Location = New System.Drawing.Point(8, 105)
		Me.Label48.Name = "Label48"
		Me.Label48.Size = New System.Drawing.Size(352, 20)
		Me.Label48.TabIndex = 3
		Me.Label48.Text = "Срок окончания действия разрешения"
		Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label47
		'
		Me.Label47.BackColor = System.Drawing.Color.Silver
		Me.Label47.Location = New System.Drawing.Point(8, 80)
		Me.Label47.Name = "Label47"
		Me.Label47.Size = New System.Drawing.Size(352, 20)
		Me.Label47.TabIndex = 2
		Me.Label47.Text = "Сумма"
		Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label46
		'
		Me.Label46.BackColor = System.Drawing.Color.Silver
		Me.Label46.Location = New System.Drawing.Point(8, 55)
		Me.Label46.Name = "Label46"
		Me.Label46.Size = New System.Drawing.Size(352, 20)
		Me.Label46.TabIndex = 1
		Me.Label46.Text = "Дата"
		Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label45
		'
		Me.Label45.BackColor = System.Drawing.Color.Silver
		Me.Label45.Location = New System.Drawing.Point(8, 30)
		Me.Label45.Name = "Label45"
		Me.Label45.Size = New System.Drawing.Size(232, 20)
		Me.Label45.TabIndex = 0
		Me.Label45.Text = "Номер"
		Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'btnDel
		'
		Me.btnDel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.btnDel.Location = New System.Drawing.Point(560, 289)
		Me.btnDel.Name = "btnDel"
		Me.btnDel.Size = New System.Drawing.Size(93, 23)
		Me.btnDel.TabIndex = 8
		Me.btnDel.Tag = "кнопка недоступна для ролей: AUDIT"
		Me.btnDel.Text = "Удалить"
		'
		'TabDopInformation
		'
		Me.TabDopInformation.AutoScroll = True
		Me.TabDopInformation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.TabDopInformation.Controls.Add(Me.GroupBox11)
		Me.TabDopInformation.Controls.Add(Me.GroupBox8)
		Me.TabDopInformation.Controls.Add(Me.GroupBox4)
		Me.TabDopInformation.Controls.Add(Me.GroupBox3)
		Me.TabDopInformation.Controls.Add(Me.GroupBox10)
		Me.TabDopInformation.Location = New System.Drawing.Point(4, 85)
		Me.TabDopInformation.Name = "TabDopInformation"
		Me.TabDopInformation.Size = New System.Drawing.Size(664, 320)
		Me.TabDopInformation.TabIndex = 4
		Me.TabDopInformation.Text = "5. Справочная информация"
		'
		'GroupBox11
		'
		Me.GroupBox11.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.GroupBox11.Controls.Add(Me.lbN_PS_MOD)
		Me.GroupBox11.Controls.Add(Me.Label22)
		Me.GroupBox11.Controls.Add(Me.tbN_PS_MOD)
		Me.GroupBox11.Controls.Add(Me.Label23)
		Me.GroupBox11.Controls.Add(Me.tbD_PS_MOD)
		Me.GroupBox11.Controls.Add(Me.Label54)
		Me.GroupBox11.Controls.Add(Me.tbD_PRED_PEREOF)
		Me.GroupBox11.ForeColor = System.Drawing.SystemColors.ActiveCaption
		Me.GroupBox11.Location = New System.Drawing.Point(8, 160)
		Me.GroupBox11.Name = "GroupBox11"
		Me.GroupBox11.Size = New System.Drawing.Size(648, 96)
		Me.GroupBox11.TabIndex = 4
		Me.GroupBox11.TabStop = False
		Me.GroupBox11.Text = "Переоформление Паспорта сделки в уполномоченном банке"
		'
		'lbN_PS_MOD
		'
		Me.lbN_PS_MOD.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.lbN_PS_MOD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.lbN_PS_MOD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbN_PS_MOD.Location = New System.Drawing.Point(472, 16)
		Me.lbN_PS_MOD.Name = "lbN_PS_MOD"
		Me.lbN_PS_MOD.Size = New System.Drawing.Size(168, 20)
		Me.lbN_PS_MOD.TabIndex = 34
		Me.lbN_PS_MOD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label22
		'
		Me.Label22.BackColor = System.Drawing.Color.Silver
		Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label22.Location = New System.Drawing.Point(8, 16)
		Me.Label22.Name = "Label22"
		Me.Label22.Size = New System.Drawing.Size(408, 20)
		Me.Label22.TabIndex = 5
		Me.Label22.Text = "Номер переоформления ПС"
		Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbN_PS_MOD
		'
		Me.tbN_PS_MOD.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbN_PS_MOD.Location = New System.Drawing.Point(424, 16)
		Me.tbN_PS_MOD.MaxLength = 3
		Me.tbN_PS_MOD.Name = "tbN_PS_MOD"
		Me.tbN_PS_MOD.Size = New System.Drawing.Size(48, 20)
		Me.tbN_PS_MOD.TabIndex = 4
		Me.tbN_PS_MOD.Text = ""
		'
		'Label23
		'
		Me.Label23.BackColor = System.Drawing.Color.Silver
		Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label23.Location = New System.Drawing.Point(8, 40)
		Me.Label23.Name = "Label23"
		Me.Label23.Size = New System.Drawing.Size(408, 20)
		Me.Label23.TabIndex = 7
		Me.Label23.Text = "Дата последнего переоформления ПС"
		Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbD_PS_MOD
		'
		Me.tbD_PS_MOD.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbD_PS_MOD.Location = New System.Drawing.Point(424, 40)
		Me.tbD_PS_MOD.MaxLength = 10
		Me.tbD_PS_MOD.Name = "tbD_PS_MOD"
		Me.tbD_PS_MOD.Size = New System.Drawing.Size(216, 20)
		Me.tbD_PS_MOD.TabIndex = 5
		Me.tbD_PS_MOD.Text = ""
		'
		'Label54
		'
		Me.Label54.BackColor = System.Drawing.Color.Silver
		Me.Label54.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label54.Location = New System.Drawing.Point(8, 64)
		Me.Label54.Name = "Label54"
		Me.Label54.Size = New System.Drawing.Size(408, 20)
		Me.Label54.TabIndex = 9
		Me.Label54.Text = "Дата представления документов для последнего переоформления ПС"
		Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbD_PRED_PEREOF
		'
		Me.tbD_PRED_PEREOF.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbD_PRED_PEREOF.Location = New System.Drawing.Point(424, 64)
		Me.tbD_PRED_PEREOF.MaxLength = 10
		Me.tbD_PRED_PEREOF.Name = "tbD_PRED_PEREOF"
		Me.tbD_PRED_PEREOF.Size = New System.Drawing.Size(216, 20)
		Me.tbD_PRED_PEREOF.TabIndex = 6
		Me.tbD_PRED_PEREOF.Text = ""
		'
		'GroupBox8
		'
		Me.GroupBox8.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.GroupBox8.Controls.Add(Me.tbPRIM)
		Me.GroupBox8.ForeColor = System.Drawing.SystemColors.ActiveCaption
		Me.GroupBox8.Location = New System.Drawing.Point(8, 264)
		Me.GroupBox8.Name = "GroupBox8"
		Me.GroupBox8.Size = New System.Drawing.Size(648, 48)
		Me.GroupBox8.TabIndex = 7
		Me.GroupBox8.TabStop = False
		Me.GroupBox8.Text = "Особые отметки банка"
		'
		'tbPRIM
		'
		Me.tbPRIM.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbPRIM.Location = New System.Drawing.Point(8, 16)
		Me.tbPRIM.MaxLength = 500
		Me.tbPRIM.Name = "tbPRIM"
		Me.tbPRIM.Size = New System.Drawing.Size(632, 20)
		Me.tbPRIM.TabIndex = 7
		Me.tbPRIM.Text = ""
		'
		'GroupBox4
		'
		Me.GroupBox4.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.GroupBox4.Controls.Add(Me.tbN_PS_DR)
		Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ActiveCaption
		Me.GroupBox4.Location = New System.Drawing.Point(8, 56)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Size = New System.Drawing.Size(648, 48)
		Me.GroupBox4.TabIndex = 2
		Me.GroupBox4.TabStop = False
		Me.GroupBox4.Text = "Номер Паспорта сделки,  ранее оформленного в другом уполномоченном банке"
		'
		'tbN_PS_DR
		'
		Me.tbN_PS_DR.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbN_PS_DR.Location = New System.Drawing.Point(8, 16)
		Me.tbN_PS_DR.MaxLength = 22
		Me.tbN_PS_DR.Name = "tbN_PS_DR"
		Me.tbN_PS_DR.Size = New System.Drawing.Size(632, 20)
		Me.tbN_PS_DR.TabIndex = 2
		Me.tbN_PS_DR.Text = ""
		'
		'GroupBox3
		'
		Me.GroupBox3.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.GroupBox3.Controls.Add(Me.tbN_PS_OLD)
		Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
		Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(648, 48)
		Me.GroupBox3.TabIndex = 1
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "Номер Паспорта сделки, оформленного до 18 июня 2004 года"
		'
		'tbN_PS_OLD
		'
		Me.tbN_PS_OLD.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbN_PS_OLD.Location = New System.Drawing.Point(8, 16)
		Me.tbN_PS_OLD.MaxLength = 100
		Me.tbN_PS_OLD.Name = "tbN_PS_OLD"
		Me.tbN_PS_OLD.Size = New System.Drawing.Size(632, 20)
		Me.tbN_PS_OLD.TabIndex = 1
		Me.tbN_PS_OLD.Text = ""
		'
		'GroupBox10
		'
		Me.GroupBox10.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.GroupBox10.Controls.Add(Me.tbD_PRED)
		Me.GroupBox10.Controls.Add(Me.Label53)
		Me.GroupBox10.ForeColor = System.Drawing.SystemColors.ActiveCaption
		Me.GroupBox10.Location = New System.Drawing.Point(8, 104)
		Me.GroupBox10.Name = "GroupBox10"
		Me.GroupBox10.Size = New System.Drawing.Size(648, 48)
		Me.GroupBox10.TabIndex = 3
		Me.GroupBox10.TabStop = False
		Me.GroupBox10.Text = "Оформление Паспорта сделки в уполномоченном банке"
		'
		'tbD_PRED
		'
		Me.tbD_PRED.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbD_PRED.Location = New System.Drawing.Point(424, 16)
		Me.tbD_PRED.MaxLength = 10
		Me.tbD_PRED.Name = "tbD_PRED"
		Me.tbD_PRED.Size = New System.Drawing.Size(216, 20)
		Me.tbD_PRED.TabIndex = 3
		Me.tbD_PRED.Text = ""
		'
		'Label53
		'
		Me.Label53.BackColor = System.Drawing.Color.Silver
		Me.Label53.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label53.Location = New System.Drawing.Point(8, 16)
		Me.Label53.Name = "Label53"
		Me.Label53.Size = New System.Drawing.Size(408, 20)
		Me.Label53.TabIndex = 8
		Me.Label53.Text = "Дата представления документов для оформления ПС"
		Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'TabSpecInfo
		'
		Me.TabSpecInfo.AutoScroll = True
		Me.TabSpecInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.TabSpecInfo.Controls.Add(Me.LbForFocus)
		Me.TabSpecInfo.Controls.Add(Me.cmbF1_R62_SROK)
		Me.TabSpecInfo.Controls.Add(Me.tbF1_R63_D_LIST2)
		Me.TabSpecInfo.Controls.Add(Me.Label49)
		Me.TabSpecInfo.Controls.Add(Me.Label43)
		Me.TabSpecInfo.Controls.Add(Me.tbF1_R61_USL)
		Me.TabSpecInfo.Controls.Add(Me.Label51)
		Me.TabSpecInfo.Location = New System.Drawing.Point(4, 85)
		Me.TabSpecInfo.Name = "TabSpecInfo"
		Me.TabSpecInfo.Size = New System.Drawing.Size(664, 320)
		Me.TabSpecInfo.TabIndex = 7
		Me.TabSpecInfo.Text = "6. Специальные сведения о контракте"
		'
		'LbForFocus
		'
		Me.LbForFocus.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.LbForFocus.BackColor = System.Drawing.SystemColors.Control
		Me.LbForFocus.Location = New System.Drawing.Point(512, 280)
		Me.LbForFocus.Name = "LbForFocus"
		Me.LbForFocus.Size = New System.Drawing.Size(144, 8)
		Me.LbForFocus.TabIndex = 7
		'
		'cmbF1_R62_SROK
		'
		Me.cmbF1_R62_SROK.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.cmbF1_R62_SROK.Location = New System.Drawing.Point(560, 216)
		Me.cmbF1_R62_SROK.MaxLength = 4
		Me.cmbF1_R62_SROK.Name = "cmbF1_R62_SROK"
		Me.cmbF1_R62_SROK.Size = New System.Drawing.Size(96, 21)
		Me.cmbF1_R62_SROK.TabIndex = 19
		'
		'tbF1_R63_D_LIST2
		'
		Me.tbF1_R63_D_LIST2.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbF1_R63_D_LIST2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbF1_R63_D_LIST2.Location = New System.Drawing.Point(504, 248)
		Me.tbF1_R63_D_LIST2.MaxLength = 10
		Me.tbF1_R63_D_LIST2.Name = "tbF1_R63_D_LIST2"
		Me.tbF1_R63_D_LIST2.Size = New System.Drawing.Size(152, 20)
		Me.tbF1_R63_D_LIST2.TabIndex = 7
		Me.tbF1_R63_D_LIST2.Text = ""
		'
		'Label49
		'
		Me.Label49.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.Label49.BackColor = System.Drawing.Color.Silver
		Me.Label49.Location = New System.Drawing.Point(8, 248)
		Me.Label49.Name = "Label49"
		Me.Label49.Size = New System.Drawing.Size(488, 20)
		Me.Label49.TabIndex = 18
		Me.Label49.Text = "6.3. Дата оформления листа 2 : "
		Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label43
		'
		Me.Label43.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.Label43.BackColor = System.Drawing.Color.Silver
		Me.Label43.Location = New System.Drawing.Point(8, 160)
		Me.Label43.Name = "Label43"
		Me.Label43.Size = New System.Drawing.Size(648, 80)
		Me.Label43.TabIndex = 6
		Me.Label43.Text = "6.2. Срок от даты выпуска (условного выпуска) товаров таможенными органами при эк" & _
		"спорте товаров до даты зачисления денежных средств от нерезидента на банковский" & _
		" счет резидента (отсрочка платежа), срок от даты оплаты резидентом ввозимых на " & _
		"таможенную территорию Российской Федерации товаров до даты ввоза товаров на тамо" & _
		"женную территорию Российской Федерации при импорте товаров (предварительная опла" & _
		"та) :"
		'
		'tbF1_R61_USL
		'
		Me.tbF1_R61_USL.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbF1_R61_USL.Location = New System.Drawing.Point(8, 32)
		Me.tbF1_R61_USL.MaxLength = 3000
		Me.tbF1_R61_USL.Multiline = True
		Me.tbF1_R61_USL.Name = "tbF1_R61_USL"
		Me.tbF1_R61_USL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.tbF1_R61_USL.Size = New System.Drawing.Size(648, 120)
		Me.tbF1_R61_USL.TabIndex = 5
		Me.tbF1_R61_USL.Text = ""
		'
		'Label51
		'
		Me.Label51.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.Label51.BackColor = System.Drawing.Color.Silver
		Me.Label51.Location = New System.Drawing.Point(8, 5)
		Me.Label51.Name = "Label51"
		Me.Label51.Size = New System.Drawing.Size(648, 20)
		Me.Label51.TabIndex = 4
		Me.Label51.Text = "6.1. Условия о сроках и порядке расчетов по контракту : "
		Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'TabInfClosePs
		'
		Me.TabInfClosePs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.TabInfClosePs.Controls.Add(Me.cmbO_CLOSE)
		Me.TabInfClosePs.Controls.Add(Me.tbD_CLOSE)
		Me.TabInfClosePs.Controls.Add(Me.Label25)
		Me.TabInfClosePs.Controls.Add(Me.Label24)
		Me.TabInfClosePs.Location = New System.Drawing.Point(4, 85)
		Me.TabInfClosePs.Name = "TabInfClosePs"
		Me.TabInfClosePs.Size = New System.Drawing.Size(664, 320)
		Me.TabInfClosePs.TabIndex = 5
		Me.TabInfClosePs.Text = "Информация о закрытии паспорта сделки"
		'
		'cmbO_CLOSE
		'
		Me.cmbO_CLOSE.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.cmbO_CLOSE.Items.AddRange(New Object() {"3.18.1", "3.18.2", "3.18.3", "2557-У"})
		Me.cmbO_CLOSE.Location = New System.Drawing.Point(8, 56)
		Me.cmbO_CLOSE.MaxLength = 50
		Me.cmbO_CLOSE.Name = "cmbO_CLOSE"
		Me.cmbO_CLOSE.Size = New System.Drawing.Size(648, 20)
		Me.cmbO_CLOSE.TabIndex = 2
		'
		'tbD_CLOSE
		'
		Me.tbD_CLOSE.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbD_CLOSE.Location = New System.Drawing.Point(392, 5)
		Me.tbD_CLOSE.MaxLength = 10
		Me.tbD_CLOSE.Name = "tbD_CLOSE"
		Me.tbD_CLOSE.Size = New System.Drawing.Size(264, 20)
		Me.tbD_CLOSE.TabIndex = 0
		Me.tbD_CLOSE.Text = ""
		'
		'Label25
		'
		Me.Label25.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.Label25.BackColor = System.Drawing.Color.Silver
		Me.Label25.Location = New System.Drawing.Point(8, 30)
		Me.Label25.Name = "Label25"
		Me.Label25.Size = New System.Drawing.Size(648, 20)
		Me.Label25.TabIndex = 1
		Me.Label25.Text = "Основание закрытия паспорта сделки"
		Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label24
		'
		Me.Label24.BackColor = System.Drawing.Color.Silver
		Me.Label24.Location = New System.Drawing.Point(8, 5)
		Me.Label24.Name = "Label24"
		Me.Label24.Size = New System.Drawing.Size(376, 20)
		Me.Label24.TabIndex = 0
		Me.Label24.Text = "Дата закрытия паспорта сделки"
		Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'TabPodpisi
		'
		Me.TabPodpisi.AutoScroll = True
		Me.TabPodpisi.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.TabPodpisi.Controls.Add(Me.GroupBox7)
		Me.TabPodpisi.Controls.Add(Me.GroupBox6)
		Me.TabPodpisi.Controls.Add(Me.GroupBox5)
		Me.TabPodpisi.Location = New System.Drawing.Point(4, 85)
		Me.TabPodpisi.Name = "TabPodpisi"
		Me.TabPodpisi.Size = New System.Drawing.Size(664, 320)
		Me.TabPodpisi.TabIndex = 6
		Me.TabPodpisi.Text = "Подписи уполномоченных лиц от Банка и Участника ВЭД"
		'
		'GroupBox7
		'
		Me.GroupBox7.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.GroupBox7.Controls.Add(Me.cmbFIOUpolnomR2)
		Me.GroupBox7.Controls.Add(Me.tbDatePodpisiR2)
		Me.GroupBox7.Controls.Add(Me.tbDOLUpolnomR2)
		Me.GroupBox7.Controls.Add(Me.Label34)
		Me.GroupBox7.Controls.Add(Me.Label32)
		Me.GroupBox7.Controls.Add(Me.Label31)
		Me.GroupBox7.ForeColor = System.Drawing.SystemColors.ActiveCaption
		Me.GroupBox7.Location = New System.Drawing.Point(8, 198)
		Me.GroupBox7.Name = "GroupBox7"
		Me.GroupBox7.Size = New System.Drawing.Size(648, 95)
		Me.GroupBox7.TabIndex = 2
		Me.GroupBox7.TabStop = False
		Me.GroupBox7.Text = "Уполномоченное лицо Участника ВЭД, наделённое правом второй подписи"
		'
		'cmbFIOUpolnomR2
		'
		Me.cmbFIOUpolnomR2.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.cmbFIOUpolnomR2.Location = New System.Drawing.Point(104, 40)
		Me.cmbFIOUpolnomR2.MaxLength = 100
		Me.cmbFIOUpolnomR2.Name = "cmbFIOUpolnomR2"
		Me.cmbFIOUpolnomR2.Size = New System.Drawing.Size(536, 20)
		Me.cmbFIOUpolnomR2.TabIndex = 7
		'
		'tbDatePodpisiR2
		'
		Me.tbDatePodpisiR2.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbDatePodpisiR2.Location = New System.Drawing.Point(352, 65)
		Me.tbDatePodpisiR2.MaxLength = 10
		Me.tbDatePodpisiR2.Name = "tbDatePodpisiR2"
		Me.tbDatePodpisiR2.Size = New System.Drawing.Size(288, 20)
		Me.tbDatePodpisiR2.TabIndex = 8
		Me.tbDatePodpisiR2.Text = ""
		'
		'tbDOLUpolnomR2
		'
		Me.tbDOLUpolnomR2.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbDOLUpolnomR2.Location = New System.Drawing.Point(104, 15)
		Me.tbDOLUpolnomR2.MaxLength = 100
		Me.tbDOLUpolnomR2.Name = "tbDOLUpolnomR2"
		Me.tbDOLUpolnomR2.Size = New System.Drawing.Size(536, 20)
		Me.tbDOLUpolnomR2.TabIndex = 6
		Me.tbDOLUpolnomR2.Text = ""
		'
		'Label34
		'
		Me.Label34.BackColor = System.Drawing.Color.Silver
		Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label34.Location = New System.Drawing.Point(8, 65)
		Me.Label34.Name = "Label34"
		Me.Label34.Size = New System.Drawing.Size(336, 20)
		Me.Label34.TabIndex = 4
		Me.Label34.Text = "Дата"
		Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label32
		'
		Me.Label32.BackColor = System.Drawing.Color.Silver
		Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label32.Location = New System.Drawing.Point(8, 15)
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
		Me.GroupBox6.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.GroupBox6.Controls.Add(Me.tbDOLUpolnomR1)
		Me.GroupBox6.Controls.Add(Me.cmbFIOUpolnomR1)
		Me.GroupBox6.Controls.Add(Me.tbDatePodpisiR1)
		Me.GroupBox6.Controls.Add(Me.Label33)
		Me.GroupBox6.Controls.Add(Me.Label30)
		Me.GroupBox6.Controls.Add(Me.Label29)
		Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ActiveCaption
		Me.GroupBox6.Location = New System.Drawing.Point(8, 100)
		Me.GroupBox6.Name = "GroupBox6"
		Me.GroupBox6.Size = New System.Drawing.Size(648, 95)
		Me.GroupBox6.TabIndex = 1
		Me.GroupBox6.TabStop = False
		Me.GroupBox6.Text = "Уполномоченное лицо Участника ВЭД, наделённое правом первой подписи"
		'
		'tbDOLUpolnomR1
		'
		Me.tbDOLUpolnomR1.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbDOLUpolnomR1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
		Me.tbDOLUpolnomR1.Location = New System.Drawing.Point(104, 15)
		Me.tbDOLUpolnomR1.Name = "tbDOLUpolnomR1"
		Me.tbDOLUpolnomR1.Size = New System.Drawing.Size(536, 20)
		Me.tbDOLUpolnomR1.TabIndex = 3
		'
		'cmbFIOUpolnomR1
		'
		Me.cmbFIOUpolnomR1.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.cmbFIOUpolnomR1.Location = New System.Drawing.Point(104, 40)
		Me.cmbFIOUpolnomR1.MaxLength = 100
		Me.cmbFIOUpolnomR1.Name = "cmbFIOUpolnomR1"
		Me.cmbFIOUpolnomR1.Size = New System.Drawing.Size(536, 20)
		Me.cmbFIOUpolnomR1.TabIndex = 4
		'
		'tbDatePodpisiR1
		'
		Me.tbDatePodpisiR1.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbDatePodpisiR1.Location = New System.Drawing.Point(352, 65)
		Me.tbDatePodpisiR1.MaxLength = 10
		Me.tbDatePodpisiR1.Name = "tbDatePodpisiR1"
		Me.tbDatePodpisiR1.Size = New System.Drawing.Size(288, 20)
		Me.tbDatePodpisiR1.TabIndex = 5
		Me.tbDatePodpisiR1.Text = ""
		'
		'Label33
		'
		Me.Label33.BackColor = System.Drawing.Color.Silver
		Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label33.Location = New System.Drawing.Point(8, 65)
		Me.Label33.Name = "Label33"
		Me.Label33.Size = New System.Drawing.Size(336, 20)
		Me.Label33.TabIndex = 3
		Me.Label33.Text = "Дата"
		Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
		Me.Label29.Location = New System.Drawing.Point(8, 15)
		Me.Label29.Name = "Label29"
		Me.Label29.Size = New System.Drawing.Size(88, 20)
		Me.Label29.TabIndex = 1
		Me.Label29.Text = "Должность"
		Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'GroupBox5
		'
		Me.GroupBox5.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.GroupBox5.Controls.Add(Me.tbDOLUpolnomB)
		Me.GroupBox5.Controls.Add(Me.cmbFIOUpolnomB)
		Me.GroupBox5.Controls.Add(Me.tbDatePodpisiB)
		Me.GroupBox5.Controls.Add(Me.Label28)
		Me.GroupBox5.Controls.Add(Me.Label27)
		Me.GroupBox5.Controls.Add(Me.Label26)
		Me.GroupBox5.ForeColor = System.Drawing.SystemColors.ActiveCaption
		Me.GroupBox5.Location = New System.Drawing.Point(8, 5)
		Me.GroupBox5.Name = "GroupBox5"
		Me.GroupBox5.Size = New System.Drawing.Size(648, 95)
		Me.GroupBox5.TabIndex = 0
		Me.GroupBox5.TabStop = False
		Me.GroupBox5.Text = "Уполномоченное лицо Банка"
		'
		'tbDOLUpolnomB
		'
		Me.tbDOLUpolnomB.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbDOLUpolnomB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
		Me.tbDOLUpolnomB.Location = New System.Drawing.Point(104, 15)
		Me.tbDOLUpolnomB.Name = "tbDOLUpolnomB"
		Me.tbDOLUpolnomB.Size = New System.Drawing.Size(536, 20)
		Me.tbDOLUpolnomB.TabIndex = 0
		'
		'cmbFIOUpolnomB
		'
		Me.cmbFIOUpolnomB.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.cmbFIOUpolnomB.Location = New System.Drawing.Point(104, 40)
		Me.cmbFIOUpolnomB.MaxLength = 100
		Me.cmbFIOUpolnomB.Name = "cmbFIOUpolnomB"
		Me.cmbFIOUpolnomB.Size = New System.Drawing.Size(536, 20)
		Me.cmbFIOUpolnomB.TabIndex = 1
		'
		'tbDatePodpisiB
		'
		Me.tbDatePodpisiB.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbDatePodpisiB.Location = New System.Drawing.Point(352, 65)
		Me.tbDatePodpisiB.MaxLength = 10
		Me.tbDatePodpisiB.Name = "tbDatePodpisiB"
		Me.tbDatePodpisiB.Size = New System.Drawing.Size(288, 20)
		Me.tbDatePodpisiB.TabIndex = 2
		Me.tbDatePodpisiB.Text = ""
		'
		'Label28
		'
		Me.Label28.BackColor = System.Drawing.Color.Silver
		Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label28.Location = New System.Drawing.Point(8, 65)
		Me.Label28.Name = "Label28"
		Me.Label28.Size = New System.Drawing.Size(336, 20)
		Me.Label28.TabIndex = 2
		Me.Label28.Text = "Дата"
		Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
		Me.Label26.Location = New System.Drawing.Point(8, 15)
		Me.Label26.Name = "Label26"
		Me.Label26.Size = New System.Drawing.Size(88, 20)
		Me.Label26.TabIndex = 0
		Me.Label26.Text = "Должность"
		Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'CntMnuO_Close
		'
		Me.CntMnuO_Close.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Mnu3_18_1, Me.Mnu3_18_2, Me.Mnu3_18_3})
		'
		'Mnu3_18_1
		'
		Me.Mnu3_18_1.Index = 0
		Me.Mnu3_18_1.Shortcut = System.Windows.Forms.Shortcut.Ctrl1
		Me.Mnu3_18_1.Text = "3.18.1"
		'
		'Mnu3_18_2
		'
		Me.Mnu3_18_2.Index = 1
		Me.Mnu3_18_2.Shortcut = System.Windows.Forms.Shortcut.Ctrl2
		Me.Mnu3_18_2.Text = "3.18.2"
		'
		'Mnu3_18_3
		'
		Me.Mnu3_18_3.Index = 2
		Me.Mnu3_18_3.Shortcut = System.Windows.Forms.Shortcut.Ctrl3
		Me.Mnu3_18_3.Text = "3.18.3"
		'
		'btnExit
		'
		Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.btnExit.Location = New System.Drawing.Point(584, 576)
		Me.btnExit.Name = "btnExit"
		Me.btnExit.Size = New System.Drawing.Size(93, 23)
		Me.btnExit.TabIndex = 24
		Me.btnExit.Text = "Выход"
		'
		'btnSave
		'
		Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.btnSave.Location = New System.Drawing.Point(16, 576)
		Me.btnSave.Name = "btnSave"
		Me.btnSave.Size = New System.Drawing.Size(93, 23)
		Me.btnSave.TabIndex = 23
		Me.btnSave.Tag = "кнопка недоступна для ролей: AUDIT"
		Me.btnSave.Text = "Сохранить"
		'
		'GroupBox1
		'
		Me.GroupBox1.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.GroupBox1.Controls.Add(Me.cmbKodContract)
		Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
		Me.GroupBox1.Location = New System.Drawing.Point(8, 48)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(672, 48)
		Me.GroupBox1.TabIndex = 4
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Код вида контракта"
		'
		'cmbKodContract
		'
		Me.cmbKodContract.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.cmbKodContract.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbKodContract.Location = New System.Drawing.Point(8, 16)
		Me.cmbKodContract.Name = "cmbKodContract"
		Me.cmbKodContract.Size = New System.Drawing.Size(656, 21)
		Me.cmbKodContract.TabIndex = 5
		'
		'tbN_PS
		'
		Me.tbN_PS.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbN_PS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbN_PS.Location = New System.Drawing.Point(320, 104)
		Me.tbN_PS.MaxLength = 8
		Me.tbN_PS.Name = "tbN_PS"
		Me.tbN_PS.Size = New System.Drawing.Size(160, 20)
		Me.tbN_PS.TabIndex = 6
		Me.tbN_PS.Text = ""
		'
		'Label15
		'
		Me.Label15.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label15.Location = New System.Drawing.Point(480, 104)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(16, 16)
		Me.Label15.TabIndex = 30
		Me.Label15.Text = "/"
		'
		'tbRegN1
		'
		Me.tbRegN1.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbRegN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbRegN1.Location = New System.Drawing.Point(496, 104)
		Me.tbRegN1.MaxLength = 4
		Me.tbRegN1.Name = "tbRegN1"
		Me.tbRegN1.ReadOnly = True
		Me.tbRegN1.Size = New System.Drawing.Size(40, 20)
		Me.tbRegN1.TabIndex = 55
		Me.tbRegN1.TabStop = False
		Me.tbRegN1.Text = ""
		'
		'Label16
		'
		Me.Label16.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label16.Location = New System.Drawing.Point(536, 104)
		Me.Label16.Name = "Label16"
		Me.Label16.Size = New System.Drawing.Size(16, 24)
		Me.Label16.TabIndex = 32
		Me.Label16.Text = "/"
		'
		'tbRegN2
		'
		Me.tbRegN2.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbRegN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbRegN2.Location = New System.Drawing.Point(552, 104)
		Me.tbRegN2.MaxLength = 4
		Me.tbRegN2.Name = "tbRegN2"
		Me.tbRegN2.ReadOnly = True
		Me.tbRegN2.Size = New System.Drawing.Size(40, 20)
		Me.tbRegN2.TabIndex = 55
		Me.tbRegN2.TabStop = False
		Me.tbRegN2.Text = ""
		'
		'Label17
		'
		Me.Label17.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label17.Location = New System.Drawing.Point(592, 104)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(16, 24)
		Me.Label17.TabIndex = 34
		Me.Label17.Text = "/"
		'
		'Label18
		'
		Me.Label18.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label18.Location = New System.Drawing.Point(632, 104)
		Me.Label18.Name = "Label18"
		Me.Label18.Size = New System.Drawing.Size(16, 24)
		Me.Label18.TabIndex = 36
		Me.Label18.Text = "/"
		'
		'tbRezerv
		'
		Me.tbRezerv.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbRezerv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbRezerv.Location = New System.Drawing.Point(648, 104)
		Me.tbRezerv.Name = "tbRezerv"
		Me.tbRezerv.ReadOnly = True
		Me.tbRezerv.Size = New System.Drawing.Size(24, 20)
		Me.tbRezerv.TabIndex = 55
		Me.tbRezerv.TabStop = False
		Me.tbRezerv.Text = "0"
		'
		'tbKodContract
		'
		Me.tbKodContract.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.tbKodContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbKodContract.Location = New System.Drawing.Point(608, 104)
		Me.tbKodContract.Name = "tbKodContract"
		Me.tbKodContract.ReadOnly = True
		Me.tbKodContract.Size = New System.Drawing.Size(24, 20)
		Me.tbKodContract.TabIndex = 55
		Me.tbKodContract.TabStop = False
		Me.tbKodContract.Text = ""
		'
		'tbD_PS
		'
		Me.tbD_PS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbD_PS.Location = New System.Drawing.Point(152, 104)
		Me.tbD_PS.MaxLength = 10
		Me.tbD_PS.Name = "tbD_PS"
		Me.tbD_PS.Size = New System.Drawing.Size(112, 20)
		Me.tbD_PS.TabIndex = 5
		Me.tbD_PS.Text = ""
		'
		'Label50
		'
		Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label50.Location = New System.Drawing.Point(288, 104)
		Me.Label50.Name = "Label50"
		Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label50.Size = New System.Drawing.Size(24, 16)
		Me.Label50.TabIndex = 37
		Me.Label50.Text = "№"
		Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'TTKodUsl
		'
		Me.TTKodUsl.AutoPopDelay = 5000
		Me.TTKodUsl.InitialDelay = 500
		Me.TTKodUsl.ReshowDelay = 100
		Me.TTKodUsl.ShowAlways = True
		'
		'BtnClrD_UnLoad
		'
		Me.BtnClrD_UnLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.BtnClrD_UnLoad.Image = CType(resources.GetObject("BtnClrD_UnLoad.Image"), System.Drawing.Image)
		Me.BtnClrD_UnLoad.Location = New System.Drawing.Point(272, 128)
		Me.BtnClrD_UnLoad.Name = "BtnClrD_UnLoad"
		Me.BtnClrD_UnLoad.Size = New System.Drawing.Size(23, 20)
		Me.BtnClrD_UnLoad.TabIndex = 6
		Me.BtnClrD_UnLoad.Tag = "кнопка недоступна для ролей: AUDIT"
		Me.BtnClrD_UnLoad.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.TTKodUsl.SetToolTip(Me.BtnClrD_UnLoad, "Очистить дату передачи в Банк")
		'
		'btnAddBank
		'
		Me.btnAddBank.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnAddBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.btnAddBank.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAddBank.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.btnAddBank.Location = New System.Drawing.Point(634, 16)
		Me.btnAddBank.Name = "btnAddBank"
		Me.btnAddBank.Size = New System.Drawing.Size(28, 22)
		Me.btnAddBank.TabIndex = 3
		Me.btnAddBank.Tag = "кнопка недоступна для ролей: AUDIT"
		Me.btnAddBank.Text = "+"
		Me.TTKodUsl.SetToolTip(Me.btnAddBank, "Добавить Уполномоченный Банк")
		'
		'GroupBox9
		'
		Me.GroupBox9.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.GroupBox9.Controls.Add(Me.cmbBanks)
		Me.GroupBox9.Controls.Add(Me.btnAddBank)
		Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
		Me.GroupBox9.ForeColor = System.Drawing.SystemColors.ActiveCaption
		Me.GroupBox9.Location = New System.Drawing.Point(8, 0)
		Me.GroupBox9.Name = "GroupBox9"
		Me.GroupBox9.Size = New System.Drawing.Size(672, 48)
		Me.GroupBox9.TabIndex = 0
		Me.GroupBox9.TabStop = False
		Me.GroupBox9.Text = "Уполномоченный Банк "
		'
		'cmbBanks
		'
		Me.cmbBanks.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbBanks.Location = New System.Drawing.Point(8, 16)
		Me.cmbBanks.Name = "cmbBanks"
		Me.cmbBanks.Size = New System.Drawing.Size(616, 21)
		Me.cmbBanks.TabIndex = 2
		'
		'LblProjectPS
		'
		Me.LblProjectPS.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.LblProjectPS.BackColor = System.Drawing.Color.Silver
		Me.LblProjectPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.LblProjectPS.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblProjectPS.Location = New System.Drawing.Point(440, 128)
		Me.LblProjectPS.Name = "LblProjectPS"
		Me.LblProjectPS.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblProjectPS.Size = New System.Drawing.Size(216, 18)
		Me.LblProjectPS.TabIndex = 39
		Me.LblProjectPS.Text = "Признак проекта Паспорта сделки"
		'
		'ChbPriz_Project
		'
		Me.ChbPriz_Project.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.ChbPriz_Project.Location = New System.Drawing.Point(656, 128)
		Me.ChbPriz_Project.Name = "ChbPriz_Project"
		Me.ChbPriz_Project.Size = New System.Drawing.Size(16, 16)
		Me.ChbPriz_Project.TabIndex = 7
		'
		'tbD_UnLoad
		'
		Me.tbD_UnLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.tbD_UnLoad.Location = New System.Drawing.Point(152, 128)
		Me.tbD_UnLoad.MaxLength = 10
		Me.tbD_UnLoad.Name = "tbD_UnLoad"
		Me.tbD_UnLoad.ReadOnly = True
		Me.tbD_UnLoad.Size = New System.Drawing.Size(112, 20)
		Me.tbD_UnLoad.TabIndex = 6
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
		Me.LblD_UnLoad.TabIndex = 58
		Me.LblD_UnLoad.Text = "Дата передачи в Банк"
		'
		'Label14
		'
		Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14.Location = New System.Drawing.Point(8, 104)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(144, 16)
		Me.Label14.TabIndex = 59
		Me.Label14.Text = "Паспорт сделки от"
		Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'FrmPS_Contract
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnExit
		Me.ClientSize = New System.Drawing.Size(688, 606)
		Me.Controls.Add(Me.Label14)
		Me.Controls.Add(Me.BtnClrD_UnLoad)
		Me.Controls.Add(Me.tbD_UnLoad)
		Me.Controls.Add(Me.tbD_PS)
		Me.Controls.Add(Me.tbKodContract)
		Me.Controls.Add(Me.tbRezerv)
		Me.Controls.Add(Me.tbRegN2)
		Me.Controls.Add(Me.tbRegN1)
		Me.Controls.Add(Me.tbN_PS)
		Me.Controls.Add(Me.LblD_UnLoad)
		Me.Controls.Add(Me.ChbPriz_Project)
		Me.Controls.Add(Me.LblProjectPS)
		Me.Controls.Add(Me.GroupBox9)
		Me.Controls.Add(Me.Label50)
		Me.Controls.Add(Me.Label18)
		Me.Controls.Add(Me.Label17)
		Me.Controls.Add(Me.Label16)
		Me.Controls.Add(Me.Label15)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.btnSave)
		Me.Controls.Add(Me.btnExit)
		Me.Controls.Add(Me.TabPS_Contract)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(696, 633)
		Me.Name = "FrmPS_Contract"
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Tag = "FrmPS_Contract"
		Me.TabPS_Contract.ResumeLayout(False)
		Me.TabResidentRekvizit.ResumeLayout(False)
		Me.TabIn_PartnerRekvizit.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.TabContractRekvizit.ResumeLayout(False)
		Me.TabRazreshenia.ResumeLayout(False)
		CType(Me.gridRAZRESH, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabDopInformation.ResumeLayout(False)
		Me.GroupBox11.ResumeLayout(False)
		Me.GroupBox8.ResumeLayout(False)
		Me.GroupBox4.ResumeLayout(False)
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox10.ResumeLayout(False)
		Me.TabSpecInfo.ResumeLayout(False)
		Me.TabInfClosePs.ResumeLayout(False)
		Me.TabPodpisi.ResumeLayout(False)
		Me.GroupBox7.ResumeLayout(False)
		Me.GroupBox6.ResumeLayout(False)
		Me.GroupBox5.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox9.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
End Namespace
