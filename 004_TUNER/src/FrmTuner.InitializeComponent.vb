Partial Public Class FrmTuner
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmTuner))
        Me.tabTuner = New System.Windows.Forms.TabControl
        Me.tabBankRekvizit = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbTYPE = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.LbFirebrick = New System.Windows.Forms.Label
        Me.TxtPRIM = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.TxtKPP = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TxtINN = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TxtDGR = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.TxtOGRN = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TxtOffice = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TxtKorpus = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TxtHouse = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TxtStreet = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.TxtPunkt = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.TxtCity = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.TxtRegion = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.TxtSub = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.tbNAMER_S = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.LblKey4 = New System.Windows.Forms.Label
        Me.LblKey3 = New System.Windows.Forms.Label
        Me.LblKey2 = New System.Windows.Forms.Label
        Me.tbKey4 = New System.Windows.Forms.TextBox
        Me.tbKey3 = New System.Windows.Forms.TextBox
        Me.tbKey2 = New System.Windows.Forms.TextBox
        Me.tbKey1 = New System.Windows.Forms.TextBox
        Me.LblKey1 = New System.Windows.Forms.Label
        Me.grdBANKS = New System.Windows.Forms.DataGrid
        Me.tbNameR = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.tabConnectBase = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.tbUserTmp_PW = New System.Windows.Forms.TextBox
        Me.tbUserTmp_ID = New System.Windows.Forms.TextBox
        Me.tbDataBaseName = New System.Windows.Forms.TextBox
        Me.tbSQLServerName = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tabDir = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.btnFindPathQuery = New System.Windows.Forms.Button
        Me.tbPathQuery = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.btnFindPathTemp = New System.Windows.Forms.Button
        Me.btnFindPathF665 = New System.Windows.Forms.Button
        Me.btnFindPathCentralBank = New System.Windows.Forms.Button
        Me.btnFindPathProtokol = New System.Windows.Forms.Button
        Me.tbPathTemp = New System.Windows.Forms.TextBox
        Me.tbPathToBanks = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.tbPathStream = New System.Windows.Forms.TextBox
        Me.tbPathProtokol = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.ImageListTuner = New System.Windows.Forms.ImageList(Me.components)
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnEditBank = New System.Windows.Forms.Button
        Me.btnAddBank = New System.Windows.Forms.Button
        Me.btnDelBank = New System.Windows.Forms.Button
        Me.btnSaveConnectBase = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.btnSavePathDir = New System.Windows.Forms.Button
        Me.tabTuner.SuspendLayout()
        Me.tabBankRekvizit.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdBANKS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabConnectBase.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabDir.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabTuner
        '
        Me.tabTuner.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabTuner.Controls.Add(Me.tabBankRekvizit)
        Me.tabTuner.Controls.Add(Me.tabConnectBase)
        Me.tabTuner.Controls.Add(Me.tabDir)
        Me.tabTuner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tabTuner.HotTrack = True
        Me.tabTuner.ImageList = Me.ImageListTuner
        Me.tabTuner.Location = New System.Drawing.Point(8, 8)
        Me.tabTuner.Name = "tabTuner"
        Me.tabTuner.SelectedIndex = 0
        Me.tabTuner.ShowToolTips = True
        Me.tabTuner.Size = New System.Drawing.Size(714, 537)
        Me.tabTuner.TabIndex = 0
        Me.tabTuner.TabStop = False
        '
        'tabBankRekvizit
        '
        Me.tabBankRekvizit.Controls.Add(Me.GroupBox2)
        Me.tabBankRekvizit.ImageIndex = 0
        Me.tabBankRekvizit.Location = New System.Drawing.Point(4, 23)
        Me.tabBankRekvizit.Name = "tabBankRekvizit"
        Me.tabBankRekvizit.Size = New System.Drawing.Size(706, 510)
        Me.tabBankRekvizit.TabIndex = 0
        Me.tabBankRekvizit.Text = "Реквизиты Участников ВЭД"
        Me.tabBankRekvizit.ToolTipText = "Информационные реквизиты Участников ВЭД"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.cmbTYPE)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.LbFirebrick)
        Me.GroupBox2.Controls.Add(Me.TxtPRIM)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.TxtKPP)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.TxtINN)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.TxtDGR)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.TxtOGRN)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.TxtOffice)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.TxtKorpus)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.TxtHouse)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.TxtStreet)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.TxtPunkt)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.TxtCity)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.TxtRegion)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.TxtSub)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.tbNAMER_S)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.LblKey4)
        Me.GroupBox2.Controls.Add(Me.LblKey3)
        Me.GroupBox2.Controls.Add(Me.LblKey2)
        Me.GroupBox2.Controls.Add(Me.tbKey4)
        Me.GroupBox2.Controls.Add(Me.tbKey3)
        Me.GroupBox2.Controls.Add(Me.tbKey2)
        Me.GroupBox2.Controls.Add(Me.tbKey1)
        Me.GroupBox2.Controls.Add(Me.LblKey1)
        Me.GroupBox2.Controls.Add(Me.grdBANKS)
        Me.GroupBox2.Controls.Add(Me.tbNameR)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(690, 497)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Информационные реквизиты Участника ВЭД "
        '
        'cmbTYPE
        '
        Me.cmbTYPE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cmbTYPE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTYPE.Items.AddRange(New Object() {"Юридическое лицо", "Физическое лицо", "Индивидуальный предприниматель", "Сам Банк"})
        Me.cmbTYPE.Location = New System.Drawing.Point(200, 312)
        Me.cmbTYPE.Name = "cmbTYPE"
        Me.cmbTYPE.Size = New System.Drawing.Size(480, 21)
        Me.cmbTYPE.TabIndex = 49
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 312)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(184, 20)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = "Тип Участника ВЭД"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LbFirebrick
        '
        Me.LbFirebrick.ForeColor = System.Drawing.Color.Firebrick
        Me.LbFirebrick.Location = New System.Drawing.Point(304, 8)
        Me.LbFirebrick.Name = "LbFirebrick"
        Me.LbFirebrick.Size = New System.Drawing.Size(320, 12)
        Me.LbFirebrick.TabIndex = 47
        Me.LbFirebrick.Text = "Внимание! Информационные реквизиты были изменены"
        Me.LbFirebrick.Visible = False
        '
        'TxtPRIM
        '
        Me.TxtPRIM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TxtPRIM.Location = New System.Drawing.Point(200, 336)
        Me.TxtPRIM.MaxLength = 250
        Me.TxtPRIM.Name = "TxtPRIM"
        Me.TxtPRIM.Size = New System.Drawing.Size(480, 20)
        Me.TxtPRIM.TabIndex = 15
        Me.TxtPRIM.Text = ""
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Silver
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(8, 336)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(184, 20)
        Me.Label30.TabIndex = 46
        Me.Label30.Text = "Особые отметки"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtKPP
        '
        Me.TxtKPP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TxtKPP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtKPP.Location = New System.Drawing.Point(352, 288)
        Me.TxtKPP.MaxLength = 9
        Me.TxtKPP.Name = "TxtKPP"
        Me.TxtKPP.Size = New System.Drawing.Size(328, 20)
        Me.TxtKPP.TabIndex = 14
        Me.TxtKPP.Text = ""
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Silver
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(8, 288)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(336, 20)
        Me.Label13.TabIndex = 44
        Me.Label13.Text = "Код причины постановки на учет (КПП)"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtINN
        '
        Me.TxtINN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TxtINN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtINN.Location = New System.Drawing.Point(352, 264)
        Me.TxtINN.MaxLength = 12
        Me.TxtINN.Name = "TxtINN"
        Me.TxtINN.Size = New System.Drawing.Size(328, 20)
        Me.TxtINN.TabIndex = 13
        Me.TxtINN.Text = ""
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Silver
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 264)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(336, 20)
        Me.Label12.TabIndex = 42
        Me.Label12.Text = "Идентификационный номер налогоплательщика (ИНН)"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtDGR
        '
        Me.TxtDGR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TxtDGR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtDGR.Location = New System.Drawing.Point(352, 240)
        Me.TxtDGR.MaxLength = 10
        Me.TxtDGR.Name = "TxtDGR"
        Me.TxtDGR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtDGR.Size = New System.Drawing.Size(328, 20)
        Me.TxtDGR.TabIndex = 12
        Me.TxtDGR.Text = ""
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Silver
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 240)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(336, 20)
        Me.Label11.TabIndex = 40
        Me.Label11.Text = "Дата внесения записи в государственный реестр"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtOGRN
        '
        Me.TxtOGRN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TxtOGRN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtOGRN.Location = New System.Drawing.Point(352, 216)
        Me.TxtOGRN.MaxLength = 15
        Me.TxtOGRN.Name = "TxtOGRN"
        Me.TxtOGRN.Size = New System.Drawing.Size(328, 20)
        Me.TxtOGRN.TabIndex = 11
        Me.TxtOGRN.Text = ""
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Silver
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 216)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(336, 20)
        Me.Label10.TabIndex = 38
        Me.Label10.Text = "Основной государственный регистрационный номер"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtOffice
        '
        Me.TxtOffice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TxtOffice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtOffice.Location = New System.Drawing.Point(584, 192)
        Me.TxtOffice.MaxLength = 50
        Me.TxtOffice.Name = "TxtOffice"
        Me.TxtOffice.Size = New System.Drawing.Size(96, 20)
        Me.TxtOffice.TabIndex = 10
        Me.TxtOffice.Text = ""
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Silver
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(480, 192)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 20)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Офис (квартира)  "
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtKorpus
        '
        Me.TxtKorpus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtKorpus.Location = New System.Drawing.Point(376, 192)
        Me.TxtKorpus.MaxLength = 50
        Me.TxtKorpus.Name = "TxtKorpus"
        Me.TxtKorpus.Size = New System.Drawing.Size(96, 20)
        Me.TxtKorpus.TabIndex = 9
        Me.TxtKorpus.Text = ""
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Silver
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(256, 192)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 20)
        Me.Label8.TabIndex = 34
        Me.Label8.Text = "Корпус (строение)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtHouse
        '
        Me.TxtHouse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtHouse.Location = New System.Drawing.Point(152, 192)
        Me.TxtHouse.MaxLength = 50
        Me.TxtHouse.Name = "TxtHouse"
        Me.TxtHouse.Size = New System.Drawing.Size(96, 20)
        Me.TxtHouse.TabIndex = 8
        Me.TxtHouse.Text = ""
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Silver
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 192)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 20)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Номер дома (владение)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtStreet
        '
        Me.TxtStreet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TxtStreet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtStreet.Location = New System.Drawing.Point(208, 168)
        Me.TxtStreet.MaxLength = 250
        Me.TxtStreet.Name = "TxtStreet"
        Me.TxtStreet.Size = New System.Drawing.Size(472, 20)
        Me.TxtStreet.TabIndex = 7
        Me.TxtStreet.Text = ""
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Silver
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(8, 168)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(192, 20)
        Me.Label29.TabIndex = 30
        Me.Label29.Text = "Улица (проспект, переулок и т.д.)"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtPunkt
        '
        Me.TxtPunkt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TxtPunkt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtPunkt.Location = New System.Drawing.Point(208, 144)
        Me.TxtPunkt.MaxLength = 50
        Me.TxtPunkt.Name = "TxtPunkt"
        Me.TxtPunkt.Size = New System.Drawing.Size(472, 20)
        Me.TxtPunkt.TabIndex = 6
        Me.TxtPunkt.Text = ""
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Silver
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(8, 144)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(192, 20)
        Me.Label28.TabIndex = 28
        Me.Label28.Text = "Населённый пункт"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtCity
        '
        Me.TxtCity.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TxtCity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtCity.Location = New System.Drawing.Point(208, 120)
        Me.TxtCity.MaxLength = 50
        Me.TxtCity.Name = "TxtCity"
        Me.TxtCity.Size = New System.Drawing.Size(472, 20)
        Me.TxtCity.TabIndex = 5
        Me.TxtCity.Text = ""
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Silver
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(8, 120)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(192, 20)
        Me.Label27.TabIndex = 26
        Me.Label27.Text = "Город"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtRegion
        '
        Me.TxtRegion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TxtRegion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtRegion.Location = New System.Drawing.Point(208, 96)
        Me.TxtRegion.MaxLength = 50
        Me.TxtRegion.Name = "TxtRegion"
        Me.TxtRegion.Size = New System.Drawing.Size(472, 20)
        Me.TxtRegion.TabIndex = 4
        Me.TxtRegion.Text = ""
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Silver
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(8, 96)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(192, 20)
        Me.Label26.TabIndex = 24
        Me.Label26.Text = "Район"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtSub
        '
        Me.TxtSub.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TxtSub.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtSub.Location = New System.Drawing.Point(208, 72)
        Me.TxtSub.MaxLength = 50
        Me.TxtSub.Name = "TxtSub"
        Me.TxtSub.Size = New System.Drawing.Size(472, 20)
        Me.TxtSub.TabIndex = 3
        Me.TxtSub.Text = ""
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Silver
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(8, 72)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(192, 20)
        Me.Label25.TabIndex = 22
        Me.Label25.Text = "Субъект РФ"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbNAMER_S
        '
        Me.tbNAMER_S.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbNAMER_S.Location = New System.Drawing.Point(208, 48)
        Me.tbNAMER_S.MaxLength = 300
        Me.tbNAMER_S.Name = "tbNAMER_S"
        Me.tbNAMER_S.Size = New System.Drawing.Size(472, 20)
        Me.tbNAMER_S.TabIndex = 2
        Me.tbNAMER_S.Text = ""
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Silver
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(8, 48)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(192, 20)
        Me.Label17.TabIndex = 21
        Me.Label17.Text = "Сокращённое наименование"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblKey4
        '
        Me.LblKey4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblKey4.Location = New System.Drawing.Point(552, 360)
        Me.LblKey4.Name = "LblKey4"
        Me.LblKey4.Size = New System.Drawing.Size(24, 24)
        Me.LblKey4.TabIndex = 20
        Me.LblKey4.Text = "-"
        Me.LblKey4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblKey3
        '
        Me.LblKey3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblKey3.Location = New System.Drawing.Point(424, 360)
        Me.LblKey3.Name = "LblKey3"
        Me.LblKey3.Size = New System.Drawing.Size(24, 24)
        Me.LblKey3.TabIndex = 19
        Me.LblKey3.Text = "-"
        Me.LblKey3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblKey2
        '
        Me.LblKey2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblKey2.Location = New System.Drawing.Point(296, 360)
        Me.LblKey2.Name = "LblKey2"
        Me.LblKey2.Size = New System.Drawing.Size(24, 24)
        Me.LblKey2.TabIndex = 18
        Me.LblKey2.Text = "-"
        Me.LblKey2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbKey4
        '
        Me.tbKey4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.tbKey4.Location = New System.Drawing.Point(576, 360)
        Me.tbKey4.MaxLength = 5
        Me.tbKey4.Name = "tbKey4"
        Me.tbKey4.Size = New System.Drawing.Size(102, 20)
        Me.tbKey4.TabIndex = 19
        Me.tbKey4.Text = ""
        '
        'tbKey3
        '
        Me.tbKey3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.tbKey3.Location = New System.Drawing.Point(448, 360)
        Me.tbKey3.MaxLength = 5
        Me.tbKey3.Name = "tbKey3"
        Me.tbKey3.Size = New System.Drawing.Size(102, 20)
        Me.tbKey3.TabIndex = 18
        Me.tbKey3.Text = ""
        '
        'tbKey2
        '
        Me.tbKey2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.tbKey2.Location = New System.Drawing.Point(320, 360)
        Me.tbKey2.MaxLength = 5
        Me.tbKey2.Name = "tbKey2"
        Me.tbKey2.Size = New System.Drawing.Size(102, 20)
        Me.tbKey2.TabIndex = 17
        Me.tbKey2.Text = ""
        '
        'tbKey1
        '
        Me.tbKey1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.tbKey1.Location = New System.Drawing.Point(200, 360)
        Me.tbKey1.MaxLength = 5
        Me.tbKey1.Name = "tbKey1"
        Me.tbKey1.Size = New System.Drawing.Size(102, 20)
        Me.tbKey1.TabIndex = 16
        Me.tbKey1.Text = ""
        '
        'LblKey1
        '
        Me.LblKey1.BackColor = System.Drawing.Color.Silver
        Me.LblKey1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblKey1.Location = New System.Drawing.Point(8, 360)
        Me.LblKey1.Name = "LblKey1"
        Me.LblKey1.Size = New System.Drawing.Size(184, 20)
        Me.LblKey1.TabIndex = 13
        Me.LblKey1.Text = "Ключ программного средства"
        Me.LblKey1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdBANKS
        '
        Me.grdBANKS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdBANKS.CaptionVisible = False
        Me.grdBANKS.DataMember = ""
        Me.grdBANKS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grdBANKS.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdBANKS.Location = New System.Drawing.Point(8, 392)
        Me.grdBANKS.Name = "grdBANKS"
        Me.grdBANKS.ReadOnly = True
        Me.grdBANKS.Size = New System.Drawing.Size(674, 96)
        Me.grdBANKS.TabIndex = 14
        Me.grdBANKS.TabStop = False
        '
        'tbNameR
        '
        Me.tbNameR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbNameR.Location = New System.Drawing.Point(208, 24)
        Me.tbNameR.MaxLength = 300
        Me.tbNameR.Name = "tbNameR"
        Me.tbNameR.Size = New System.Drawing.Size(472, 20)
        Me.tbNameR.TabIndex = 1
        Me.tbNameR.Text = ""
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(192, 20)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Полное наименование"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabConnectBase
        '
        Me.tabConnectBase.Controls.Add(Me.GroupBox1)
        Me.tabConnectBase.DockPadding.All = 1
        Me.tabConnectBase.ImageIndex = 1
        Me.tabConnectBase.Location = New System.Drawing.Point(4, 23)
        Me.tabConnectBase.Name = "tabConnectBase"
        Me.tabConnectBase.Size = New System.Drawing.Size(706, 510)
        Me.tabConnectBase.TabIndex = 1
        Me.tabConnectBase.Text = "База данных"
        Me.tabConnectBase.ToolTipText = "Параметры для соединения с базой данных"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.tbUserTmp_PW)
        Me.GroupBox1.Controls.Add(Me.tbUserTmp_ID)
        Me.GroupBox1.Controls.Add(Me.tbDataBaseName)
        Me.GroupBox1.Controls.Add(Me.tbSQLServerName)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(690, 497)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Параметры для соединения с базой данных"
        '
        'tbUserTmp_PW
        '
        Me.tbUserTmp_PW.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbUserTmp_PW.Location = New System.Drawing.Point(224, 128)
        Me.tbUserTmp_PW.Name = "tbUserTmp_PW"
        Me.tbUserTmp_PW.Size = New System.Drawing.Size(458, 20)
        Me.tbUserTmp_PW.TabIndex = 16
        Me.tbUserTmp_PW.Text = ""
        '
        'tbUserTmp_ID
        '
        Me.tbUserTmp_ID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbUserTmp_ID.Location = New System.Drawing.Point(224, 85)
        Me.tbUserTmp_ID.Name = "tbUserTmp_ID"
        Me.tbUserTmp_ID.Size = New System.Drawing.Size(458, 20)
        Me.tbUserTmp_ID.TabIndex = 15
        Me.tbUserTmp_ID.Text = ""
        '
        'tbDataBaseName
        '
        Me.tbDataBaseName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbDataBaseName.Location = New System.Drawing.Point(224, 55)
        Me.tbDataBaseName.Name = "tbDataBaseName"
        Me.tbDataBaseName.Size = New System.Drawing.Size(458, 20)
        Me.tbDataBaseName.TabIndex = 14
        Me.tbDataBaseName.Text = ""
        '
        'tbSQLServerName
        '
        Me.tbSQLServerName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbSQLServerName.Location = New System.Drawing.Point(224, 25)
        Me.tbSQLServerName.Name = "tbSQLServerName"
        Me.tbSQLServerName.Size = New System.Drawing.Size(458, 20)
        Me.tbSQLServerName.TabIndex = 13
        Me.tbSQLServerName.Text = ""
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(208, 32)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Password SQL Server для вызова хранимой процедуры LOGIN"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(208, 32)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Login SQL Server для вызова хранимой процедуры LOGIN"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(208, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Имя базы данных"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(208, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Имя SQL Server"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabDir
        '
        Me.tabDir.Controls.Add(Me.GroupBox3)
        Me.tabDir.ImageIndex = 2
        Me.tabDir.Location = New System.Drawing.Point(4, 23)
        Me.tabDir.Name = "tabDir"
        Me.tabDir.Size = New System.Drawing.Size(706, 510)
        Me.tabDir.TabIndex = 2
        Me.tabDir.Text = "Рабочие каталоги"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.btnFindPathQuery)
        Me.GroupBox3.Controls.Add(Me.tbPathQuery)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.btnFindPathTemp)
        Me.GroupBox3.Controls.Add(Me.btnFindPathF665)
        Me.GroupBox3.Controls.Add(Me.btnFindPathCentralBank)
        Me.GroupBox3.Controls.Add(Me.btnFindPathProtokol)
        Me.GroupBox3.Controls.Add(Me.tbPathTemp)
        Me.GroupBox3.Controls.Add(Me.tbPathToBanks)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.tbPathStream)
        Me.GroupBox3.Controls.Add(Me.tbPathProtokol)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox3.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(690, 497)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Рабочие каталоги для хранения и обработки информации"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(144, 392)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(384, 23)
        Me.Label31.TabIndex = 29
        Me.Label31.Text = "ЭТА ЗАКЛАДКА ДОЛЖНА БЫТЬ ПЕРЕДЕЛАНА "
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label31.Visible = False
        '
        'btnFindPathQuery
        '
        Me.btnFindPathQuery.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindPathQuery.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnFindPathQuery.Image = CType(resources.GetObject("btnFindPathQuery.Image"), System.Drawing.Image)
        Me.btnFindPathQuery.Location = New System.Drawing.Point(650, 200)
        Me.btnFindPathQuery.Name = "btnFindPathQuery"
        Me.btnFindPathQuery.Size = New System.Drawing.Size(26, 20)
        Me.btnFindPathQuery.TabIndex = 14
        Me.btnFindPathQuery.TabStop = False
        '
        'tbPathQuery
        '
        Me.tbPathQuery.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbPathQuery.Location = New System.Drawing.Point(200, 200)
        Me.tbPathQuery.Name = "tbPathQuery"
        Me.tbPathQuery.Size = New System.Drawing.Size(442, 20)
        Me.tbPathQuery.TabIndex = 13
        Me.tbPathQuery.Text = ""
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Silver
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(8, 200)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(184, 72)
        Me.Label19.TabIndex = 24
        Me.Label19.Text = "Рабочий каталог приложения ""Генератор запросов""   (для хранения результатов выпо" & _
        "лнения запросов и их описаний)"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Silver
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(8, 65)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(184, 30)
        Me.Label18.TabIndex = 23
        Me.Label18.Text = "Каталог для файлов потоковой печати документов "
        '
        'btnFindPathTemp
        '
        Me.btnFindPathTemp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindPathTemp.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnFindPathTemp.Image = CType(resources.GetObject("btnFindPathTemp.Image"), System.Drawing.Image)
        Me.btnFindPathTemp.Location = New System.Drawing.Point(648, 160)
        Me.btnFindPathTemp.Name = "btnFindPathTemp"
        Me.btnFindPathTemp.Size = New System.Drawing.Size(26, 20)
        Me.btnFindPathTemp.TabIndex = 12
        Me.btnFindPathTemp.TabStop = False
        '
        'btnFindPathF665
        '
        Me.btnFindPathF665.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindPathF665.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnFindPathF665.Image = CType(resources.GetObject("btnFindPathF665.Image"), System.Drawing.Image)
        Me.btnFindPathF665.Location = New System.Drawing.Point(650, 65)
        Me.btnFindPathF665.Name = "btnFindPathF665"
        Me.btnFindPathF665.Size = New System.Drawing.Size(26, 20)
        Me.btnFindPathF665.TabIndex = 4
        Me.btnFindPathF665.TabStop = False
        '
        'btnFindPathCentralBank
        '
        Me.btnFindPathCentralBank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindPathCentralBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnFindPathCentralBank.Image = CType(resources.GetObject("btnFindPathCentralBank.Image"), System.Drawing.Image)
        Me.btnFindPathCentralBank.Location = New System.Drawing.Point(650, 104)
        Me.btnFindPathCentralBank.Name = "btnFindPathCentralBank"
        Me.btnFindPathCentralBank.Size = New System.Drawing.Size(26, 20)
        Me.btnFindPathCentralBank.TabIndex = 10
        Me.btnFindPathCentralBank.TabStop = False
        '
        'btnFindPathProtokol
        '
        Me.btnFindPathProtokol.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindPathProtokol.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnFindPathProtokol.Image = CType(resources.GetObject("btnFindPathProtokol.Image"), System.Drawing.Image)
        Me.btnFindPathProtokol.Location = New System.Drawing.Point(650, 25)
        Me.btnFindPathProtokol.Name = "btnFindPathProtokol"
        Me.btnFindPathProtokol.Size = New System.Drawing.Size(26, 20)
        Me.btnFindPathProtokol.TabIndex = 2
        Me.btnFindPathProtokol.TabStop = False
        '
        'tbPathTemp
        '
        Me.tbPathTemp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbPathTemp.Location = New System.Drawing.Point(200, 160)
        Me.tbPathTemp.Name = "tbPathTemp"
        Me.tbPathTemp.Size = New System.Drawing.Size(442, 20)
        Me.tbPathTemp.TabIndex = 11
        Me.tbPathTemp.Text = ""
        '
        'tbPathToBanks
        '
        Me.tbPathToBanks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbPathToBanks.Location = New System.Drawing.Point(200, 104)
        Me.tbPathToBanks.Name = "tbPathToBanks"
        Me.tbPathToBanks.Size = New System.Drawing.Size(442, 20)
        Me.tbPathToBanks.TabIndex = 9
        Me.tbPathToBanks.Text = ""
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Silver
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(8, 160)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(184, 25)
        Me.Label23.TabIndex = 16
        Me.Label23.Text = "Каталог для временных файлов"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Silver
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(8, 104)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(184, 47)
        Me.Label22.TabIndex = 15
        Me.Label22.Text = "Каталог для информации, передаваемой в Уполномоченные Банки"
        '
        'tbPathStream
        '
        Me.tbPathStream.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbPathStream.Location = New System.Drawing.Point(200, 65)
        Me.tbPathStream.Name = "tbPathStream"
        Me.tbPathStream.Size = New System.Drawing.Size(442, 20)
        Me.tbPathStream.TabIndex = 3
        Me.tbPathStream.Text = ""
        '
        'tbPathProtokol
        '
        Me.tbPathProtokol.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbPathProtokol.Location = New System.Drawing.Point(200, 25)
        Me.tbPathProtokol.Name = "tbPathProtokol"
        Me.tbPathProtokol.Size = New System.Drawing.Size(442, 20)
        Me.tbPathProtokol.TabIndex = 1
        Me.tbPathProtokol.Text = ""
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Silver
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(8, 25)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(184, 25)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Каталог для протоколов"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ImageListTuner
        '
        Me.ImageListTuner.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListTuner.ImageStream = CType(resources.GetObject("ImageListTuner.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTuner.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnExit.Location = New System.Drawing.Point(624, 552)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(96, 24)
        Me.btnExit.TabIndex = 26
        Me.btnExit.Text = "Закрыть"
        '
        'btnEditBank
        '
        Me.btnEditBank.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnEditBank.Location = New System.Drawing.Point(112, 552)
        Me.btnEditBank.Name = "btnEditBank"
        Me.btnEditBank.Size = New System.Drawing.Size(96, 24)
        Me.btnEditBank.TabIndex = 21
        Me.btnEditBank.Text = "Сохранить"
        '
        'btnAddBank
        '
        Me.btnAddBank.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAddBank.Location = New System.Drawing.Point(8, 552)
        Me.btnAddBank.Name = "btnAddBank"
        Me.btnAddBank.Size = New System.Drawing.Size(96, 24)
        Me.btnAddBank.TabIndex = 20
        Me.btnAddBank.Text = "Добавить"
        '
        'btnDelBank
        '
        Me.btnDelBank.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnDelBank.Location = New System.Drawing.Point(216, 552)
        Me.btnDelBank.Name = "btnDelBank"
        Me.btnDelBank.Size = New System.Drawing.Size(96, 24)
        Me.btnDelBank.TabIndex = 22
        Me.btnDelBank.Text = "Удалить"
        '
        'btnSaveConnectBase
        '
        Me.btnSaveConnectBase.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveConnectBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSaveConnectBase.Location = New System.Drawing.Point(8, 552)
        Me.btnSaveConnectBase.Name = "btnSaveConnectBase"
        Me.btnSaveConnectBase.Size = New System.Drawing.Size(96, 24)
        Me.btnSaveConnectBase.TabIndex = 24
        Me.btnSaveConnectBase.Text = "Записать"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnHelp.Location = New System.Drawing.Point(320, 552)
        Me.btnHelp.Name = "btnHelp"
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 23
        Me.btnHelp.TabStop = False
        Me.btnHelp.Text = "Справка"
        Me.btnHelp.Visible = False
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "TUNER.chm"
        '
        'btnSavePathDir
        '
        Me.btnSavePathDir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSavePathDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSavePathDir.Location = New System.Drawing.Point(8, 552)
        Me.btnSavePathDir.Name = "btnSavePathDir"
        Me.btnSavePathDir.Size = New System.Drawing.Size(96, 24)
        Me.btnSavePathDir.TabIndex = 25
        Me.btnSavePathDir.Text = "Записать"
        '
        'FrmTuner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(728, 581)
        Me.Controls.Add(Me.btnSavePathDir)
        Me.Controls.Add(Me.btnSaveConnectBase)
        Me.Controls.Add(Me.btnDelBank)
        Me.Controls.Add(Me.btnAddBank)
        Me.Controls.Add(Me.btnEditBank)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.tabTuner)
        Me.Controls.Add(Me.btnHelp)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FrmTuner"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Настройка программных средств ВК УВЭД"
        Me.tabTuner.ResumeLayout(False)
        Me.tabBankRekvizit.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdBANKS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabConnectBase.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tabDir.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
