Namespace VELVATIX
Partial Class FrmOPLATA_VBKD
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmOPLATA_VBKD))
        Me.GroupBox = New System.Windows.Forms.GroupBox
        Me.tbKODOP_XML = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.chkPRIZ_USE_CALC_FOR_DOG = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.tbREGNB_KOR1 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.tbREGNB_KOR2 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.tbREGNB1 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.tbREGNB2 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.tbPRIM = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkKOR = New System.Windows.Forms.CheckBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbKODS_IN_BANK = New System.Windows.Forms.ComboBox
        Me.cmbNameCountry_IN_BANK = New System.Windows.Forms.ComboBox
        Me.CmbNameCountry = New System.Windows.Forms.ComboBox
        Me.cmbCountry = New System.Windows.Forms.ComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.tbD_OZHID = New System.Windows.Forms.TextBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbSUMK = New System.Windows.Forms.TextBox
        Me.cmbNameVALK = New System.Windows.Forms.ComboBox
        Me.cmbVALK = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.tbSUMP = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbNameVALP = New System.Windows.Forms.ComboBox
        Me.cmbVALP = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbTYPE_99010 = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmbTYPE = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.tbKODOP = New System.Windows.Forms.TextBox
        Me.btnSelectKODOP = New System.Windows.Forms.Button
        Me.btnTuningKODOP = New System.Windows.Forms.Button
        Me.cmbKODOP = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbDIRECTION = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbD_REFER = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.RadioBtn_138I = New System.Windows.Forms.RadioButton
        Me.RadioBtn_117I = New System.Windows.Forms.RadioButton
        Me.tbN_PS = New System.Windows.Forms.TextBox
        Me.BtnExit = New System.Windows.Forms.Button
        Me.BtnAdd = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.tbNPP = New System.Windows.Forms.TextBox
        Me.GroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox
        '
        Me.GroupBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox.Controls.Add(Me.tbKODOP_XML)
        Me.GroupBox.Controls.Add(Me.Label16)
        Me.GroupBox.Controls.Add(Me.chkPRIZ_USE_CALC_FOR_DOG)
        Me.GroupBox.Controls.Add(Me.Label13)
        Me.GroupBox.Controls.Add(Me.tbREGNB_KOR1)
        Me.GroupBox.Controls.Add(Me.Label8)
        Me.GroupBox.Controls.Add(Me.tbREGNB_KOR2)
        Me.GroupBox.Controls.Add(Me.Label12)
        Me.GroupBox.Controls.Add(Me.tbREGNB1)
        Me.GroupBox.Controls.Add(Me.Label7)
        Me.GroupBox.Controls.Add(Me.tbREGNB2)
        Me.GroupBox.Controls.Add(Me.Label5)
        Me.GroupBox.Controls.Add(Me.tbPRIM)
        Me.GroupBox.Controls.Add(Me.Label17)
        Me.GroupBox.Controls.Add(Me.Label4)
        Me.GroupBox.Controls.Add(Me.chkKOR)
        Me.GroupBox.Controls.Add(Me.Label14)
        Me.GroupBox.Controls.Add(Me.cmbKODS_IN_BANK)
        Me.GroupBox.Controls.Add(Me.cmbNameCountry_IN_BANK)
        Me.GroupBox.Controls.Add(Me.CmbNameCountry)
        Me.GroupBox.Controls.Add(Me.cmbCountry)
        Me.GroupBox.Controls.Add(Me.Label24)
        Me.GroupBox.Controls.Add(Me.tbD_OZHID)
        Me.GroupBox.Controls.Add(Me.Label57)
        Me.GroupBox.Controls.Add(Me.Label2)
        Me.GroupBox.Controls.Add(Me.tbSUMK)
        Me.GroupBox.Controls.Add(Me.cmbNameVALK)
        Me.GroupBox.Controls.Add(Me.cmbVALK)
        Me.GroupBox.Controls.Add(Me.Label3)
        Me.GroupBox.Controls.Add(Me.tbSUMP)
        Me.GroupBox.Controls.Add(Me.Label10)
        Me.GroupBox.Controls.Add(Me.cmbNameVALP)
        Me.GroupBox.Controls.Add(Me.cmbVALP)
        Me.GroupBox.Controls.Add(Me.Label9)
        Me.GroupBox.Controls.Add(Me.cmbTYPE_99010)
        Me.GroupBox.Controls.Add(Me.Label11)
        Me.GroupBox.Controls.Add(Me.cmbTYPE)
        Me.GroupBox.Controls.Add(Me.Label19)
        Me.GroupBox.Controls.Add(Me.tbKODOP)
        Me.GroupBox.Controls.Add(Me.btnSelectKODOP)
        Me.GroupBox.Controls.Add(Me.btnTuningKODOP)
        Me.GroupBox.Controls.Add(Me.cmbKODOP)
        Me.GroupBox.Controls.Add(Me.Label15)
        Me.GroupBox.Controls.Add(Me.cmbDIRECTION)
        Me.GroupBox.Controls.Add(Me.Label1)
        Me.GroupBox.Controls.Add(Me.tbD_REFER)
        Me.GroupBox.Controls.Add(Me.Label21)
        Me.GroupBox.Controls.Add(Me.Label53)
        Me.GroupBox.Controls.Add(Me.RadioBtn_138I)
        Me.GroupBox.Controls.Add(Me.RadioBtn_117I)
        Me.GroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox.Name = "GroupBox"
        Me.GroupBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox.Size = New System.Drawing.Size(760, 480)
        Me.GroupBox.TabIndex = 2
        Me.GroupBox.TabStop = False
        '
        'tbKODOP_XML
        '
        Me.tbKODOP_XML.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbKODOP_XML.Location = New System.Drawing.Point(624, 424)
        Me.tbKODOP_XML.MaxLength = 7
        Me.tbKODOP_XML.Name = "tbKODOP_XML"
        Me.tbKODOP_XML.ReadOnly = True
        Me.tbKODOP_XML.Size = New System.Drawing.Size(128, 20)
        Me.tbKODOP_XML.TabIndex = 29
        Me.tbKODOP_XML.TabStop = False
        Me.tbKODOP_XML.Text = ""
        '
        'Label16
        '
        Me.Label16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.BackColor = System.Drawing.Color.Silver
        Me.Label16.Location = New System.Drawing.Point(8, 424)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(608, 20)
        Me.Label16.TabIndex = 187
        Me.Label16.Text = "Код вида  валютной операции, указанный в XML-файле ВБК"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPRIZ_USE_CALC_FOR_DOG
        '
        Me.chkPRIZ_USE_CALC_FOR_DOG.Location = New System.Drawing.Point(240, 448)
        Me.chkPRIZ_USE_CALC_FOR_DOG.Name = "chkPRIZ_USE_CALC_FOR_DOG"
        Me.chkPRIZ_USE_CALC_FOR_DOG.Size = New System.Drawing.Size(16, 24)
        Me.chkPRIZ_USE_CALC_FOR_DOG.TabIndex = 30
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Silver
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(8, 448)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(224, 20)
        Me.Label13.TabIndex = 185
        Me.Label13.Text = "Использовать в расчётах по Договору"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbREGNB_KOR1
        '
        Me.tbREGNB_KOR1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbREGNB_KOR1.Location = New System.Drawing.Point(624, 400)
        Me.tbREGNB_KOR1.MaxLength = 4
        Me.tbREGNB_KOR1.Name = "tbREGNB_KOR1"
        Me.tbREGNB_KOR1.ReadOnly = True
        Me.tbREGNB_KOR1.Size = New System.Drawing.Size(56, 20)
        Me.tbREGNB_KOR1.TabIndex = 27
        Me.tbREGNB_KOR1.TabStop = False
        Me.tbREGNB_KOR1.Text = ""
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(680, 400)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 20)
        Me.Label8.TabIndex = 183
        Me.Label8.Text = "/"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbREGNB_KOR2
        '
        Me.tbREGNB_KOR2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbREGNB_KOR2.Location = New System.Drawing.Point(696, 400)
        Me.tbREGNB_KOR2.MaxLength = 4
        Me.tbREGNB_KOR2.Name = "tbREGNB_KOR2"
        Me.tbREGNB_KOR2.ReadOnly = True
        Me.tbREGNB_KOR2.Size = New System.Drawing.Size(56, 20)
        Me.tbREGNB_KOR2.TabIndex = 28
        Me.tbREGNB_KOR2.TabStop = False
        Me.tbREGNB_KOR2.Text = ""
        '
        'Label12
        '
        Me.Label12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.BackColor = System.Drawing.Color.Silver
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 400)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(608, 20)
        Me.Label12.TabIndex = 181
        Me.Label12.Text = "Регистрационный номер банка, корректировавшего данные сведения в ВБК"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbREGNB1
        '
        Me.tbREGNB1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbREGNB1.Location = New System.Drawing.Point(624, 376)
        Me.tbREGNB1.MaxLength = 4
        Me.tbREGNB1.Name = "tbREGNB1"
        Me.tbREGNB1.Size = New System.Drawing.Size(56, 20)
        Me.tbREGNB1.TabIndex = 25
        Me.tbREGNB1.Text = ""
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(680, 376)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 20)
        Me.Label7.TabIndex = 179
        Me.Label7.Text = "/"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbREGNB2
        '
        Me.tbREGNB2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbREGNB2.Location = New System.Drawing.Point(696, 376)
        Me.tbREGNB2.MaxLength = 4
        Me.tbREGNB2.Name = "tbREGNB2"
        Me.tbREGNB2.Size = New System.Drawing.Size(56, 20)
        Me.tbREGNB2.TabIndex = 26
        Me.tbREGNB2.Text = ""
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 376)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(608, 20)
        Me.Label5.TabIndex = 177
        Me.Label5.Text = "Регистрационный номер банка, отразившего данные сведения в ВБК"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbPRIM
        '
        Me.tbPRIM.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPRIM.Location = New System.Drawing.Point(240, 352)
        Me.tbPRIM.MaxLength = 500
        Me.tbPRIM.Name = "tbPRIM"
        Me.tbPRIM.Size = New System.Drawing.Size(512, 20)
        Me.tbPRIM.TabIndex = 24
        Me.tbPRIM.Text = ""
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Silver
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(8, 352)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(224, 20)
        Me.Label17.TabIndex = 176
        Me.Label17.Text = "Примечание"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.Location = New System.Drawing.Point(8, 328)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(224, 20)
        Me.Label4.TabIndex = 174
        Me.Label4.Text = "Признак корректировки записи"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkKOR
        '
        Me.chkKOR.Location = New System.Drawing.Point(240, 328)
        Me.chkKOR.Name = "chkKOR"
        Me.chkKOR.Size = New System.Drawing.Size(16, 24)
        Me.chkKOR.TabIndex = 23
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Silver
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 304)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(320, 20)
        Me.Label14.TabIndex = 172
        Me.Label14.Text = "Код страны банка - нерезидента"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbKODS_IN_BANK
        '
        Me.cmbKODS_IN_BANK.Location = New System.Drawing.Point(336, 304)
        Me.cmbKODS_IN_BANK.Name = "cmbKODS_IN_BANK"
        Me.cmbKODS_IN_BANK.Size = New System.Drawing.Size(64, 21)
        Me.cmbKODS_IN_BANK.TabIndex = 21
        '
        'cmbNameCountry_IN_BANK
        '
        Me.cmbNameCountry_IN_BANK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNameCountry_IN_BANK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameCountry_IN_BANK.Location = New System.Drawing.Point(408, 304)
        Me.cmbNameCountry_IN_BANK.Name = "cmbNameCountry_IN_BANK"
        Me.cmbNameCountry_IN_BANK.Size = New System.Drawing.Size(344, 21)
        Me.cmbNameCountry_IN_BANK.TabIndex = 22
        Me.cmbNameCountry_IN_BANK.TabStop = False
        '
        'CmbNameCountry
        '
        Me.CmbNameCountry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbNameCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbNameCountry.Location = New System.Drawing.Point(408, 280)
        Me.CmbNameCountry.Name = "CmbNameCountry"
        Me.CmbNameCountry.Size = New System.Drawing.Size(344, 21)
        Me.CmbNameCountry.TabIndex = 20
        Me.CmbNameCountry.TabStop = False
        '
        'cmbCountry
        '
        Me.cmbCountry.Location = New System.Drawing.Point(336, 280)
        Me.cmbCountry.Name = "cmbCountry"
        Me.cmbCountry.Size = New System.Drawing.Size(64, 21)
        Me.cmbCountry.TabIndex = 19
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Silver
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(8, 280)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(320, 20)
        Me.Label24.TabIndex = 169
        Me.Label24.Text = "Код страны банка - получателя (отправителя) платежа"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_OZHID
        '
        Me.tbD_OZHID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_OZHID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbD_OZHID.Location = New System.Drawing.Point(624, 256)
        Me.tbD_OZHID.MaxLength = 50
        Me.tbD_OZHID.Name = "tbD_OZHID"
        Me.tbD_OZHID.Size = New System.Drawing.Size(128, 20)
        Me.tbD_OZHID.TabIndex = 18
        Me.tbD_OZHID.Text = ""
        '
        'Label57
        '
        Me.Label57.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label57.BackColor = System.Drawing.Color.Silver
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label57.Location = New System.Drawing.Point(8, 256)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(608, 20)
        Me.Label57.TabIndex = 166
        Me.Label57.Text = "Ожидаемый  срок  исполнения нерезидентом обязательств"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.Location = New System.Drawing.Point(8, 232)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(224, 20)
        Me.Label2.TabIndex = 164
        Me.Label2.Text = "Сумма в валюте цены контракта"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbSUMK
        '
        Me.tbSUMK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSUMK.Location = New System.Drawing.Point(240, 232)
        Me.tbSUMK.MaxLength = 20
        Me.tbSUMK.Name = "tbSUMK"
        Me.tbSUMK.Size = New System.Drawing.Size(512, 20)
        Me.tbSUMK.TabIndex = 17
        Me.tbSUMK.Text = ""
        '
        'cmbNameVALK
        '
        Me.cmbNameVALK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNameVALK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALK.Location = New System.Drawing.Point(312, 208)
        Me.cmbNameVALK.Name = "cmbNameVALK"
        Me.cmbNameVALK.Size = New System.Drawing.Size(440, 21)
        Me.cmbNameVALK.TabIndex = 16
        Me.cmbNameVALK.TabStop = False
        '
        'cmbVALK
        '
        Me.cmbVALK.Location = New System.Drawing.Point(240, 208)
        Me.cmbVALK.MaxLength = 3
        Me.cmbVALK.Name = "cmbVALK"
        Me.cmbVALK.Size = New System.Drawing.Size(64, 21)
        Me.cmbVALK.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.Location = New System.Drawing.Point(8, 208)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(224, 20)
        Me.Label3.TabIndex = 162
        Me.Label3.Text = "Валюта цены контракта"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbSUMP
        '
        Me.tbSUMP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSUMP.Location = New System.Drawing.Point(240, 184)
        Me.tbSUMP.MaxLength = 20
        Me.tbSUMP.Name = "tbSUMP"
        Me.tbSUMP.Size = New System.Drawing.Size(512, 20)
        Me.tbSUMP.TabIndex = 14
        Me.tbSUMP.Text = ""
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Silver
        Me.Label10.Location = New System.Drawing.Point(8, 184)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(224, 20)
        Me.Label10.TabIndex = 159
        Me.Label10.Text = "Сумма в валюте платежа"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbNameVALP
        '
        Me.cmbNameVALP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNameVALP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALP.Location = New System.Drawing.Point(312, 160)
        Me.cmbNameVALP.Name = "cmbNameVALP"
        Me.cmbNameVALP.Size = New System.Drawing.Size(440, 21)
        Me.cmbNameVALP.TabIndex = 13
        Me.cmbNameVALP.TabStop = False
        '
        'cmbVALP
        '
        Me.cmbVALP.Location = New System.Drawing.Point(240, 160)
        Me.cmbVALP.MaxLength = 3
        Me.cmbVALP.Name = "cmbVALP"
        Me.cmbVALP.Size = New System.Drawing.Size(64, 21)
        Me.cmbVALP.TabIndex = 12
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Silver
        Me.Label9.Location = New System.Drawing.Point(8, 160)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(224, 20)
        Me.Label9.TabIndex = 157
        Me.Label9.Text = "Валюта платежа"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbTYPE_99010
        '
        Me.cmbTYPE_99010.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTYPE_99010.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTYPE_99010.Items.AddRange(New Object() {"1 - ЗАЧИСЛЕНИЕ", "2 - СПИСАНИЕ"})
        Me.cmbTYPE_99010.Location = New System.Drawing.Point(240, 136)
        Me.cmbTYPE_99010.Name = "cmbTYPE_99010"
        Me.cmbTYPE_99010.Size = New System.Drawing.Size(512, 21)
        Me.cmbTYPE_99010.TabIndex = 11
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Silver
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 136)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(224, 20)
        Me.Label11.TabIndex = 154
        Me.Label11.Text = "Детализация для кода 99010"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbTYPE
        '
        Me.cmbTYPE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTYPE.Items.AddRange(New Object() {"1 - ЗАЧИСЛЕНИЕ", "2 - СПИСАНИЕ"})
        Me.cmbTYPE.Location = New System.Drawing.Point(240, 112)
        Me.cmbTYPE.Name = "cmbTYPE"
        Me.cmbTYPE.Size = New System.Drawing.Size(512, 21)
        Me.cmbTYPE.TabIndex = 10
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Silver
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 112)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(224, 20)
        Me.Label19.TabIndex = 153
        Me.Label19.Text = "Детализация для кодов 35010 и 35020"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbKODOP
        '
        Me.tbKODOP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbKODOP.Location = New System.Drawing.Point(312, 88)
        Me.tbKODOP.MaxLength = 0
        Me.tbKODOP.Name = "tbKODOP"
        Me.tbKODOP.ReadOnly = True
        Me.tbKODOP.Size = New System.Drawing.Size(368, 20)
        Me.tbKODOP.TabIndex = 7
        Me.tbKODOP.TabStop = False
        Me.tbKODOP.Text = ""
        '
        'btnSelectKODOP
        '
        Me.btnSelectKODOP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectKODOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSelectKODOP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelectKODOP.Image = CType(resources.GetObject("btnSelectKODOP.Image"), System.Drawing.Image)
        Me.btnSelectKODOP.Location = New System.Drawing.Point(724, 88)
        Me.btnSelectKODOP.Name = "btnSelectKODOP"
        Me.btnSelectKODOP.Size = New System.Drawing.Size(26, 22)
        Me.btnSelectKODOP.TabIndex = 9
        Me.btnSelectKODOP.TabStop = False
        '
        'btnTuningKODOP
        '
        Me.btnTuningKODOP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTuningKODOP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTuningKODOP.Image = CType(resources.GetObject("btnTuningKODOP.Image"), System.Drawing.Image)
        Me.btnTuningKODOP.Location = New System.Drawing.Point(690, 88)
        Me.btnTuningKODOP.Name = "btnTuningKODOP"
        Me.btnTuningKODOP.Size = New System.Drawing.Size(26, 22)
        Me.btnTuningKODOP.TabIndex = 8
        Me.btnTuningKODOP.TabStop = False
        '
        'cmbKODOP
        '
        Me.cmbKODOP.Location = New System.Drawing.Point(240, 88)
        Me.cmbKODOP.MaxLength = 5
        Me.cmbKODOP.Name = "cmbKODOP"
        Me.cmbKODOP.Size = New System.Drawing.Size(64, 21)
        Me.cmbKODOP.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Silver
        Me.Label15.Location = New System.Drawing.Point(8, 88)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(224, 20)
        Me.Label15.TabIndex = 150
        Me.Label15.Text = "Код вида  валютной операции"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbDIRECTION
        '
        Me.cmbDIRECTION.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDIRECTION.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDIRECTION.Location = New System.Drawing.Point(240, 64)
        Me.cmbDIRECTION.Name = "cmbDIRECTION"
        Me.cmbDIRECTION.Size = New System.Drawing.Size(512, 21)
        Me.cmbDIRECTION.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.Location = New System.Drawing.Point(8, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(224, 20)
        Me.Label1.TabIndex = 144
        Me.Label1.Text = "Признак платежа  (направление)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_REFER
        '
        Me.tbD_REFER.Location = New System.Drawing.Point(240, 40)
        Me.tbD_REFER.MaxLength = 10
        Me.tbD_REFER.Name = "tbD_REFER"
        Me.tbD_REFER.Size = New System.Drawing.Size(128, 20)
        Me.tbD_REFER.TabIndex = 4
        Me.tbD_REFER.Text = ""
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Silver
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(8, 40)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(224, 20)
        Me.Label21.TabIndex = 142
        Me.Label21.Text = "Дата платежа  "
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.Silver
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label53.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label53.Location = New System.Drawing.Point(8, 16)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(224, 20)
        Me.Label53.TabIndex = 141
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
        Me.RadioBtn_138I.TabIndex = 2
        Me.RadioBtn_138I.TabStop = True
        Me.RadioBtn_138I.Text = "по 138-И"
        '
        'RadioBtn_117I
        '
        Me.RadioBtn_117I.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtn_117I.Location = New System.Drawing.Point(344, 16)
        Me.RadioBtn_117I.Name = "RadioBtn_117I"
        Me.RadioBtn_117I.Size = New System.Drawing.Size(88, 17)
        Me.RadioBtn_117I.TabIndex = 3
        Me.RadioBtn_117I.Text = "по 117-И"
        '
        'tbN_PS
        '
        Me.tbN_PS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbN_PS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbN_PS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbN_PS.Location = New System.Drawing.Point(240, 8)
        Me.tbN_PS.MaxLength = 300
        Me.tbN_PS.Name = "tbN_PS"
        Me.tbN_PS.ReadOnly = True
        Me.tbN_PS.Size = New System.Drawing.Size(528, 20)
        Me.tbN_PS.TabIndex = 0
        Me.tbN_PS.TabStop = False
        Me.tbN_PS.Text = ""
        '
        'BtnExit
        '
        Me.BtnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnExit.Location = New System.Drawing.Point(672, 544)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(93, 23)
        Me.BtnExit.TabIndex = 32
        Me.BtnExit.Text = "Выход"
        '
        'BtnAdd
        '
        Me.BtnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnAdd.Location = New System.Drawing.Point(8, 544)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(93, 23)
        Me.BtnAdd.TabIndex = 31
        Me.BtnAdd.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.BtnAdd.Text = "Добавить"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Silver
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label20.Location = New System.Drawing.Point(8, 32)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(224, 20)
        Me.Label20.TabIndex = 142
        Me.Label20.Text = "Номер п/п"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(224, 20)
        Me.Label6.TabIndex = 143
        Me.Label6.Text = "Номер Паспорта сделки"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbNPP
        '
        Me.tbNPP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbNPP.Location = New System.Drawing.Point(240, 32)
        Me.tbNPP.MaxLength = 20
        Me.tbNPP.Name = "tbNPP"
        Me.tbNPP.ReadOnly = True
        Me.tbNPP.Size = New System.Drawing.Size(136, 20)
        Me.tbNPP.TabIndex = 1
        Me.tbNPP.TabStop = False
        Me.tbNPP.Text = ""
        '
        'FrmOPLATA_VBKD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BtnExit
        Me.ClientSize = New System.Drawing.Size(776, 573)
        Me.Controls.Add(Me.tbNPP)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.BtnAdd)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.GroupBox)
        Me.Controls.Add(Me.tbN_PS)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(632, 304)
        Me.Name = "FrmOPLATA_VBKD"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
