Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

    'Примечание: для выполнения процедуры InitializeComponent необходимо следующее
    'Для ее изменения используется конструктор форм Windows.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TabPS_Contract = New System.Windows.Forms.TabControl
        Me.TabPageNull = New System.Windows.Forms.TabPage
        Me.TabResidentRekvizit = New System.Windows.Forms.TabPage
        Me.tbKPP = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.tbINN = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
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
        Me.gbDOGOVOR_IN_PART = New System.Windows.Forms.GroupBox
        Me.gridDOGOVOR_IN_PART = New System.Windows.Forms.DataGrid
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbListInPartner = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.tbKod = New System.Windows.Forms.TextBox
        Me.tbCountry = New System.Windows.Forms.TextBox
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
        Me.TabPS_PEREVOD = New System.Windows.Forms.TabPage
        Me.gbPS_PEREVOD = New System.Windows.Forms.GroupBox
        Me.tbO_CLOSE_PS_PEREVOD = New System.Windows.Forms.TextBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.tbD_CLOSE_PS_PEREVOD = New System.Windows.Forms.TextBox
        Me.Label63 = New System.Windows.Forms.Label
        Me.tbD_OFORM_PEREVOD_PS_PEREVOD = New System.Windows.Forms.TextBox
        Me.tbREGNB2_PS_PEREVOD = New System.Windows.Forms.TextBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.tbREGNB1_PS_PEREVOD = New System.Windows.Forms.TextBox
        Me.tbNPP_PS_PEREVOD = New System.Windows.Forms.TextBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.gridPS_PEREVOD = New System.Windows.Forms.DataGrid
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnDel = New System.Windows.Forms.Button
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.tbD_OFORM_PEREVOD = New System.Windows.Forms.TextBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.tbD_PRED = New System.Windows.Forms.TextBox
        Me.tbD_CLOSE = New System.Windows.Forms.TextBox
        Me.cmbO_CLOSE = New System.Windows.Forms.ComboBox
        Me.TabPS_MOD = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.tbPRIM_PS_MOD = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.btnDelPS_MOD = New System.Windows.Forms.Button
        Me.btnEditPS_MOD = New System.Windows.Forms.Button
        Me.btnAddPS_MOD = New System.Windows.Forms.Button
        Me.gridPS_MOD = New System.Windows.Forms.DataGrid
        Me.tbN_DOC_PEREOF = New System.Windows.Forms.TextBox
        Me.tbD_SIGN_PEREOF = New System.Windows.Forms.TextBox
        Me.Label90 = New System.Windows.Forms.Label
        Me.Label87 = New System.Windows.Forms.Label
        Me.Label83 = New System.Windows.Forms.Label
        Me.Label84 = New System.Windows.Forms.Label
        Me.Label85 = New System.Windows.Forms.Label
        Me.tbN_PS_MOD = New System.Windows.Forms.TextBox
        Me.lbN_PS_MOD = New System.Windows.Forms.Label
        Me.tbD_PS_MOD = New System.Windows.Forms.TextBox
        Me.tbD_PRED_PEREOF = New System.Windows.Forms.TextBox
        Me.TabPS_DR = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.tbN_PS_DR = New System.Windows.Forms.TextBox
        Me.TabDopInformation = New System.Windows.Forms.TabPage
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.tbNAMEB_OFORM = New System.Windows.Forms.TextBox
        Me.tbDATE_PS_NAPRAV = New System.Windows.Forms.TextBox
        Me.cmbTYPE_PS_NAPRAV = New System.Windows.Forms.ComboBox
        Me.Label86 = New System.Windows.Forms.Label
        Me.tbDATE_DOC_PRED = New System.Windows.Forms.TextBox
        Me.cmbTYPE_DOC_PRED = New System.Windows.Forms.ComboBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.TabVBK = New System.Windows.Forms.TabPage
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.tbF1_VBK_R7_2_2_DAYS = New System.Windows.Forms.TextBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.chkF1_VBK_R7_2_1_PRIZ = New System.Windows.Forms.CheckBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label69 = New System.Windows.Forms.Label
        Me.cmbVALK4 = New System.Windows.Forms.ComboBox
        Me.cmbNameVALK4 = New System.Windows.Forms.ComboBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.tbN_RAZR = New System.Windows.Forms.TextBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.tbD_RAZR = New System.Windows.Forms.TextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.tbSUM_RAZR = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.tbD_END_RAZR = New System.Windows.Forms.TextBox
        Me.TabPodpisi = New System.Windows.Forms.TabPage
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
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
        Me.tbPRIM = New System.Windows.Forms.TextBox
        Me.chbPRIZ_NOT_USE = New System.Windows.Forms.CheckBox
        Me.TabOPLATA = New System.Windows.Forms.TabPage
        Me.LbCountOPLATA = New System.Windows.Forms.Label
        Me.gridOPLATA = New System.Windows.Forms.DataGrid
        Me.CntMnuOplata = New System.Windows.Forms.ContextMenu
        Me.MnuAddOplata = New System.Windows.Forms.MenuItem
        Me.MnuEditOplata = New System.Windows.Forms.MenuItem
        Me.MnuDelOplata = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MnuUseOPLATA_For_Dogovor = New System.Windows.Forms.MenuItem
        Me.MnuNotUseOPLATA_For_Dogovor = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MnuFindLOplata = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.MnuColorOplata = New System.Windows.Forms.MenuItem
        Me.MnuShowLegOplata = New System.Windows.Forms.MenuItem
        Me.MnuColorOffOplata = New System.Windows.Forms.MenuItem
        Me.MnuTunGridOplata = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_UserOplata = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_DefaultOplata = New System.Windows.Forms.MenuItem
        Me.MenuItem28 = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_ModOplata = New System.Windows.Forms.MenuItem
        Me.LblOPLATA_VBK = New System.Windows.Forms.Label
        Me.btnShowOPLATA = New System.Windows.Forms.Button
        Me.TabSPR_CONFIRM = New System.Windows.Forms.TabPage
        Me.LbCountSPR_CONFIRM = New System.Windows.Forms.Label
        Me.gridSPR_CONFIRM = New System.Windows.Forms.DataGrid
        Me.CntMnuSpr_Confirm = New System.Windows.Forms.ContextMenu
        Me.MnuAddSpr_Confirm = New System.Windows.Forms.MenuItem
        Me.MnuEditSpr_Confirm = New System.Windows.Forms.MenuItem
        Me.MnuDelSpr_Confirm = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MnuUseSpr_Confirm_For_Dogovor = New System.Windows.Forms.MenuItem
        Me.MnuNotUseSpr_Confirm_For_Dogovor = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MnuFindLSpr_Confirm = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MnuColorSpr_Confirm = New System.Windows.Forms.MenuItem
        Me.MnuShowLegSpr_Confirm = New System.Windows.Forms.MenuItem
        Me.MnuColorOffSpr_Confirm = New System.Windows.Forms.MenuItem
        Me.MnuTunGridSpr_Confirm = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_UserSpr_Confirm = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_DefaultSpr_Confirm = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_ModSpr_Confirm = New System.Windows.Forms.MenuItem
        Me.LblSPR_CONFIRM_VBK = New System.Windows.Forms.Label
        Me.btnShowPD = New System.Windows.Forms.Button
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
        Me.TxtWarning = New System.Windows.Forms.TextBox
        Me.LblPRIZ_NOT_USE = New System.Windows.Forms.Label
        Me.TabPS_Contract.SuspendLayout()
        Me.TabResidentRekvizit.SuspendLayout()
        Me.TabIn_PartnerRekvizit.SuspendLayout()
        Me.gbDOGOVOR_IN_PART.SuspendLayout()
        CType(Me.gridDOGOVOR_IN_PART, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TabContractRekvizit.SuspendLayout()
        Me.TabPS_PEREVOD.SuspendLayout()
        Me.gbPS_PEREVOD.SuspendLayout()
        CType(Me.gridPS_PEREVOD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox13.SuspendLayout()
        Me.TabPS_MOD.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.gridPS_MOD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPS_DR.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabDopInformation.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.TabVBK.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabPodpisi.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabOPLATA.SuspendLayout()
        CType(Me.gridOPLATA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabSPR_CONFIRM.SuspendLayout()
        CType(Me.gridSPR_CONFIRM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPS_Contract
        '
        Me.TabPS_Contract.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabPS_Contract.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabPS_Contract.Controls.Add(Me.TabPageNull)
        Me.TabPS_Contract.Controls.Add(Me.TabResidentRekvizit)
        Me.TabPS_Contract.Controls.Add(Me.TabIn_PartnerRekvizit)
        Me.TabPS_Contract.Controls.Add(Me.TabContractRekvizit)
        Me.TabPS_Contract.Controls.Add(Me.TabPS_PEREVOD)
        Me.TabPS_Contract.Controls.Add(Me.TabPS_MOD)
        Me.TabPS_Contract.Controls.Add(Me.TabPS_DR)
        Me.TabPS_Contract.Controls.Add(Me.TabDopInformation)
        Me.TabPS_Contract.Controls.Add(Me.TabVBK)
        Me.TabPS_Contract.Controls.Add(Me.TabPodpisi)
        Me.TabPS_Contract.Controls.Add(Me.TabOPLATA)
        Me.TabPS_Contract.Controls.Add(Me.TabSPR_CONFIRM)
        Me.TabPS_Contract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabPS_Contract.HotTrack = True
        Me.TabPS_Contract.ItemSize = New System.Drawing.Size(400, 18)
        Me.TabPS_Contract.Location = New System.Drawing.Point(8, 152)
        Me.TabPS_Contract.Multiline = True
        Me.TabPS_Contract.Name = "TabPS_Contract"
        Me.TabPS_Contract.SelectedIndex = 0
        Me.TabPS_Contract.Size = New System.Drawing.Size(672, 473)
        Me.TabPS_Contract.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabPS_Contract.TabIndex = 8
        Me.TabPS_Contract.TabStop = False
        '
        'TabPageNull
        '
        Me.TabPageNull.Location = New System.Drawing.Point(4, 106)
        Me.TabPageNull.Name = "TabPageNull"
        Me.TabPageNull.Size = New System.Drawing.Size(664, 363)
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
        Me.TabResidentRekvizit.Location = New System.Drawing.Point(4, 106)
        Me.TabResidentRekvizit.Name = "TabResidentRekvizit"
        Me.TabResidentRekvizit.Size = New System.Drawing.Size(664, 363)
        Me.TabResidentRekvizit.TabIndex = 0
        Me.TabResidentRekvizit.Text = "1. Сведения о резиденте"
        '
        'tbKPP
        '
        Me.tbKPP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbKPP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbKPP.Location = New System.Drawing.Point(328, 224)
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
        Me.Label13.Location = New System.Drawing.Point(8, 224)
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
        Me.tbINN.Location = New System.Drawing.Point(328, 200)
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
        Me.Label12.Location = New System.Drawing.Point(8, 200)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(312, 20)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Идентификационный номер налогоплательщика (ИНН)"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbOGRN
        '
        Me.tbOGRN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbOGRN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbOGRN.Location = New System.Drawing.Point(328, 176)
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
        Me.Label10.Location = New System.Drawing.Point(8, 176)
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
        Me.tbOffice.Location = New System.Drawing.Point(544, 152)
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
        Me.Label9.Location = New System.Drawing.Point(432, 152)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 20)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Офис  (квартира)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbKorpus
        '
        Me.tbKorpus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbKorpus.Location = New System.Drawing.Point(352, 152)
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
        Me.Label8.Location = New System.Drawing.Point(232, 152)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 20)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Корпус (строение)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbHouse
        '
        Me.tbHouse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbHouse.Location = New System.Drawing.Point(152, 152)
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
        Me.Label7.Location = New System.Drawing.Point(8, 152)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 20)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Номер дома (владение)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbStreet
        '
        Me.tbStreet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbStreet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbStreet.Location = New System.Drawing.Point(208, 128)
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
        Me.Label6.Location = New System.Drawing.Point(8, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(192, 20)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Улица (проспект, переулок и т.д.)"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbPunkt
        '
        Me.tbPunkt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPunkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbPunkt.Location = New System.Drawing.Point(208, 104)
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
        Me.Label5.Location = New System.Drawing.Point(8, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(192, 20)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Населённый пункт"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbCity
        '
        Me.tbCity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbRegion
        '
        Me.tbRegion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbRegion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbRegion.Location = New System.Drawing.Point(208, 56)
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
        Me.Label3.Location = New System.Drawing.Point(8, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(192, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Район"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbSub
        '
        Me.tbSub.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbSub.Location = New System.Drawing.Point(208, 32)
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
        Me.Label2.Location = New System.Drawing.Point(8, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(192, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Субъект РФ"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbNameR
        '
        Me.tbNameR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbNameR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbNameR.Location = New System.Drawing.Point(208, 8)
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
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Наименование"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnRekvFromSprav
        '
        Me.BtnRekvFromSprav.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnRekvFromSprav.Location = New System.Drawing.Point(8, 256)
        Me.BtnRekvFromSprav.Name = "BtnRekvFromSprav"
        Me.BtnRekvFromSprav.Size = New System.Drawing.Size(312, 23)
        Me.BtnRekvFromSprav.TabIndex = 21
        Me.BtnRekvFromSprav.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.BtnRekvFromSprav.Text = "Заполнить из учётной информации Участника ВЭД"
        '
        'TabIn_PartnerRekvizit
        '
        Me.TabIn_PartnerRekvizit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabIn_PartnerRekvizit.Controls.Add(Me.gbDOGOVOR_IN_PART)
        Me.TabIn_PartnerRekvizit.Controls.Add(Me.GroupBox2)
        Me.TabIn_PartnerRekvizit.Location = New System.Drawing.Point(4, 106)
        Me.TabIn_PartnerRekvizit.Name = "TabIn_PartnerRekvizit"
        Me.TabIn_PartnerRekvizit.Size = New System.Drawing.Size(664, 363)
        Me.TabIn_PartnerRekvizit.TabIndex = 1
        Me.TabIn_PartnerRekvizit.Text = "2. Реквизиты нерезидента (нерезидентов)"
        '
        'gbDOGOVOR_IN_PART
        '
        Me.gbDOGOVOR_IN_PART.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbDOGOVOR_IN_PART.Controls.Add(Me.gridDOGOVOR_IN_PART)
        Me.gbDOGOVOR_IN_PART.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gbDOGOVOR_IN_PART.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.gbDOGOVOR_IN_PART.Location = New System.Drawing.Point(8, 88)
        Me.gbDOGOVOR_IN_PART.Name = "gbDOGOVOR_IN_PART"
        Me.gbDOGOVOR_IN_PART.Size = New System.Drawing.Size(648, 268)
        Me.gbDOGOVOR_IN_PART.TabIndex = 23
        Me.gbDOGOVOR_IN_PART.TabStop = False
        Me.gbDOGOVOR_IN_PART.Text = "Другие Иностранные контрагенты"
        '
        'gridDOGOVOR_IN_PART
        '
        Me.gridDOGOVOR_IN_PART.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridDOGOVOR_IN_PART.CaptionVisible = False
        Me.gridDOGOVOR_IN_PART.DataMember = ""
        Me.gridDOGOVOR_IN_PART.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridDOGOVOR_IN_PART.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.gridDOGOVOR_IN_PART.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridDOGOVOR_IN_PART.Location = New System.Drawing.Point(8, 16)
        Me.gridDOGOVOR_IN_PART.Name = "gridDOGOVOR_IN_PART"
        Me.gridDOGOVOR_IN_PART.ReadOnly = True
        Me.gridDOGOVOR_IN_PART.Size = New System.Drawing.Size(632, 244)
        Me.gridDOGOVOR_IN_PART.TabIndex = 25
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.cmbListInPartner)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.tbKod)
        Me.GroupBox2.Controls.Add(Me.tbCountry)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(648, 72)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Основной Иностранный контрагент "
        '
        'cmbListInPartner
        '
        Me.cmbListInPartner.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbListInPartner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbListInPartner.Enabled = False
        Me.cmbListInPartner.Location = New System.Drawing.Point(8, 16)
        Me.cmbListInPartner.Name = "cmbListInPartner"
        Me.cmbListInPartner.Size = New System.Drawing.Size(632, 20)
        Me.cmbListInPartner.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Silver
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(8, 40)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(168, 20)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "Код и наименование страны"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbKod
        '
        Me.tbKod.Location = New System.Drawing.Point(184, 40)
        Me.tbKod.Name = "tbKod"
        Me.tbKod.ReadOnly = True
        Me.tbKod.Size = New System.Drawing.Size(40, 20)
        Me.tbKod.TabIndex = 4
        Me.tbKod.TabStop = False
        Me.tbKod.Text = ""
        '
        'tbCountry
        '
        Me.tbCountry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbCountry.Location = New System.Drawing.Point(232, 40)
        Me.tbCountry.Name = "tbCountry"
        Me.tbCountry.ReadOnly = True
        Me.tbCountry.Size = New System.Drawing.Size(408, 20)
        Me.tbCountry.TabIndex = 3
        Me.tbCountry.TabStop = False
        Me.tbCountry.Text = ""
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
        Me.TabContractRekvizit.Location = New System.Drawing.Point(4, 106)
        Me.TabContractRekvizit.Name = "TabContractRekvizit"
        Me.TabContractRekvizit.Size = New System.Drawing.Size(664, 363)
        Me.TabContractRekvizit.TabIndex = 2
        Me.TabContractRekvizit.Text = "3. Общие сведения о контракте"
        '
        'tbD_DOPSOGL
        '
        Me.tbD_DOPSOGL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_DOPSOGL.Location = New System.Drawing.Point(559, 88)
        Me.tbD_DOPSOGL.MaxLength = 10
        Me.tbD_DOPSOGL.Name = "tbD_DOPSOGL"
        Me.tbD_DOPSOGL.ReadOnly = True
        Me.tbD_DOPSOGL.Size = New System.Drawing.Size(89, 20)
        Me.tbD_DOPSOGL.TabIndex = 4
        Me.tbD_DOPSOGL.TabStop = False
        Me.tbD_DOPSOGL.Text = ""
        '
        'tbN_DOPSOGL
        '
        Me.tbN_DOPSOGL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbN_DOPSOGL.Location = New System.Drawing.Point(160, 88)
        Me.tbN_DOPSOGL.MaxLength = 100
        Me.tbN_DOPSOGL.Name = "tbN_DOPSOGL"
        Me.tbN_DOPSOGL.ReadOnly = True
        Me.tbN_DOPSOGL.Size = New System.Drawing.Size(255, 20)
        Me.tbN_DOPSOGL.TabIndex = 4
        Me.tbN_DOPSOGL.TabStop = False
        Me.tbN_DOPSOGL.Text = ""
        '
        'Label59
        '
        Me.Label59.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label59.BackColor = System.Drawing.Color.Silver
        Me.Label59.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label59.Location = New System.Drawing.Point(423, 88)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(128, 20)
        Me.Label59.TabIndex = 72
        Me.Label59.Text = "Дата  доп.соглашения"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()

    End Sub

End Class
End Namespace
