Namespace VELVATIX
Partial Class FrmSPR_CONFIRM_VBKD
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSPR_CONFIRM_VBKD))
        Me.GroupBox = New System.Windows.Forms.GroupBox
        Me.chkPR_NOT_CALC = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmbName_KODS = New System.Windows.Forms.ComboBox
        Me.cmbKODS = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.CmbPRIZ_POST = New System.Windows.Forms.ComboBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.cmbDIRECTION = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmbKODD = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.tbD_DOC = New System.Windows.Forms.TextBox
        Me.tbN_GTD = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbKODD_XML = New System.Windows.Forms.TextBox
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
        Me.tbD_OZHID = New System.Windows.Forms.TextBox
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
        Me.GroupBox.Controls.Add(Me.chkPR_NOT_CALC)
        Me.GroupBox.Controls.Add(Me.Label11)
        Me.GroupBox.Controls.Add(Me.cmbName_KODS)
        Me.GroupBox.Controls.Add(Me.cmbKODS)
        Me.GroupBox.Controls.Add(Me.Label30)
        Me.GroupBox.Controls.Add(Me.CmbPRIZ_POST)
        Me.GroupBox.Controls.Add(Me.Label28)
        Me.GroupBox.Controls.Add(Me.Label29)
        Me.GroupBox.Controls.Add(Me.cmbDIRECTION)
        Me.GroupBox.Controls.Add(Me.Label18)
        Me.GroupBox.Controls.Add(Me.cmbKODD)
        Me.GroupBox.Controls.Add(Me.Label15)
        Me.GroupBox.Controls.Add(Me.tbD_DOC)
        Me.GroupBox.Controls.Add(Me.tbN_GTD)
        Me.GroupBox.Controls.Add(Me.Label1)
        Me.GroupBox.Controls.Add(Me.tbKODD_XML)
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
        Me.GroupBox.Controls.Add(Me.tbD_OZHID)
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
        Me.GroupBox.Controls.Add(Me.Label21)
        Me.GroupBox.Controls.Add(Me.Label53)
        Me.GroupBox.Controls.Add(Me.RadioBtn_138I)
        Me.GroupBox.Controls.Add(Me.RadioBtn_117I)
        Me.GroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox.Name = "GroupBox"
        Me.GroupBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox.Size = New System.Drawing.Size(760, 456)
        Me.GroupBox.TabIndex = 2
        Me.GroupBox.TabStop = False
        '
        'chkPR_NOT_CALC
        '
        Me.chkPR_NOT_CALC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPR_NOT_CALC.Location = New System.Drawing.Point(736, 232)
        Me.chkPR_NOT_CALC.Name = "chkPR_NOT_CALC"
        Me.chkPR_NOT_CALC.Size = New System.Drawing.Size(16, 24)
        Me.chkPR_NOT_CALC.TabIndex = 16
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Silver
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.Location = New System.Drawing.Point(312, 232)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(416, 20)
        Me.Label11.TabIndex = 202
        Me.Label11.Text = "Не учитывать в расчёте сальдо, оборотов и не показывать в ВБК"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbName_KODS
        '
        Me.cmbName_KODS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbName_KODS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbName_KODS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbName_KODS.Location = New System.Drawing.Point(408, 304)
        Me.cmbName_KODS.Name = "cmbName_KODS"
        Me.cmbName_KODS.Size = New System.Drawing.Size(344, 21)
        Me.cmbName_KODS.TabIndex = 20
        Me.cmbName_KODS.TabStop = False
        '
        'cmbKODS
        '
        Me.cmbKODS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbKODS.Location = New System.Drawing.Point(312, 304)
        Me.cmbKODS.Name = "cmbKODS"
        Me.cmbKODS.Size = New System.Drawing.Size(88, 21)
        Me.cmbKODS.TabIndex = 19
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Silver
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label30.Location = New System.Drawing.Point(8, 304)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(296, 20)
        Me.Label30.TabIndex = 198
        Me.Label30.Text = "Код страны грузоотправителя (грузополучателя)"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbPRIZ_POST
        '
        Me.CmbPRIZ_POST.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbPRIZ_POST.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPRIZ_POST.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CmbPRIZ_POST.Location = New System.Drawing.Point(240, 256)
        Me.CmbPRIZ_POST.Name = "CmbPRIZ_POST"
        Me.CmbPRIZ_POST.Size = New System.Drawing.Size(512, 21)
        Me.CmbPRIZ_POST.TabIndex = 17
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Silver
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label28.Location = New System.Drawing.Point(8, 256)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(224, 20)
        Me.Label28.TabIndex = 196
        Me.Label28.Text = "Признак поставки"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label29.BackColor = System.Drawing.Color.Silver
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label29.Location = New System.Drawing.Point(8, 280)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(608, 20)
        Me.Label29.TabIndex = 195
        Me.Label29.Text = "Ожидаемый срок получения от нерезидента денежных средств"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbDIRECTION
        '
        Me.cmbDIRECTION.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDIRECTION.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDIRECTION.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbDIRECTION.Location = New System.Drawing.Point(240, 112)
        Me.cmbDIRECTION.Name = "cmbDIRECTION"
        Me.cmbDIRECTION.Size = New System.Drawing.Size(512, 21)
        Me.cmbDIRECTION.TabIndex = 8
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Silver
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label18.Location = New System.Drawing.Point(8, 112)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(224, 20)
        Me.Label18.TabIndex = 193
        Me.Label18.Text = "Детализация кода вида документа"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbKODD
        '
        Me.cmbKODD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKODD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbKODD.Location = New System.Drawing.Point(240, 88)
        Me.cmbKODD.Name = "cmbKODD"
        Me.cmbKODD.Size = New System.Drawing.Size(128, 21)
        Me.cmbKODD.TabIndex = 7
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Silver
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 88)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(224, 20)
        Me.Label15.TabIndex = 191
        Me.Label15.Text = "Код вида документа"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_DOC
        '
        Me.tbD_DOC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbD_DOC.Location = New System.Drawing.Point(240, 64)
        Me.tbD_DOC.MaxLength = 10
        Me.tbD_DOC.Name = "tbD_DOC"
        Me.tbD_DOC.Size = New System.Drawing.Size(128, 20)
        Me.tbD_DOC.TabIndex = 6
        Me.tbD_DOC.Text = ""
        '
        'tbN_GTD
        '
        Me.tbN_GTD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbN_GTD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbN_GTD.Location = New System.Drawing.Point(240, 40)
        Me.tbN_GTD.MaxLength = 100
        Me.tbN_GTD.Name = "tbN_GTD"
        Me.tbN_GTD.Size = New System.Drawing.Size(512, 20)
        Me.tbN_GTD.TabIndex = 5
        Me.tbN_GTD.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(224, 20)
        Me.Label1.TabIndex = 188
        Me.Label1.Text = "Номер подтверждающего документа"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbKODD_XML
        '
        Me.tbKODD_XML.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbKODD_XML.Location = New System.Drawing.Point(624, 400)
        Me.tbKODD_XML.MaxLength = 7
        Me.tbKODD_XML.Name = "tbKODD_XML"
        Me.tbKODD_XML.ReadOnly = True
        Me.tbKODD_XML.Size = New System.Drawing.Size(128, 20)
        Me.tbKODD_XML.TabIndex = 26
        Me.tbKODD_XML.TabStop = False
        Me.tbKODD_XML.Text = ""
        '
        'Label16
        '
        Me.Label16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.BackColor = System.Drawing.Color.Silver
        Me.Label16.Location = New System.Drawing.Point(8, 400)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(608, 20)
        Me.Label16.TabIndex = 187
        Me.Label16.Text = "Код вида  документа, указанный в XML-файле ВБК"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPRIZ_USE_CALC_FOR_DOG
        '
        Me.chkPRIZ_USE_CALC_FOR_DOG.Location = New System.Drawing.Point(240, 424)
        Me.chkPRIZ_USE_CALC_FOR_DOG.Name = "chkPRIZ_USE_CALC_FOR_DOG"
        Me.chkPRIZ_USE_CALC_FOR_DOG.Size = New System.Drawing.Size(16, 24)
        Me.chkPRIZ_USE_CALC_FOR_DOG.TabIndex = 27
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Silver
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(8, 424)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(224, 20)
        Me.Label13.TabIndex = 185
        Me.Label13.Text = "Использовать в расчётах по Договору"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbREGNB_KOR1
        '
        Me.tbREGNB_KOR1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbREGNB_KOR1.Location = New System.Drawing.Point(624, 376)
        Me.tbREGNB_KOR1.MaxLength = 4
        Me.tbREGNB_KOR1.Name = "tbREGNB_KOR1"
        Me.tbREGNB_KOR1.ReadOnly = True
        Me.tbREGNB_KOR1.Size = New System.Drawing.Size(56, 20)
        Me.tbREGNB_KOR1.TabIndex = 24
        Me.tbREGNB_KOR1.TabStop = False
        Me.tbREGNB_KOR1.Text = ""
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(680, 376)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 20)
        Me.Label8.TabIndex = 183
        Me.Label8.Text = "/"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbREGNB_KOR2
        '
        Me.tbREGNB_KOR2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbREGNB_KOR2.Location = New System.Drawing.Point(696, 376)
        Me.tbREGNB_KOR2.MaxLength = 4
        Me.tbREGNB_KOR2.Name = "tbREGNB_KOR2"
        Me.tbREGNB_KOR2.ReadOnly = True
        Me.tbREGNB_KOR2.Size = New System.Drawing.Size(56, 20)
        Me.tbREGNB_KOR2.TabIndex = 25
        Me.tbREGNB_KOR2.TabStop = False
        Me.tbREGNB_KOR2.Text = ""
        '
        'Label12
        '
        Me.Label12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.BackColor = System.Drawing.Color.Silver
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 376)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(608, 20)
        Me.Label12.TabIndex = 181
        Me.Label12.Text = "Регистрационный номер банка, корректировавшего данные сведения в ВБК"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbREGNB1
        '
        Me.tbREGNB1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbREGNB1.Location = New System.Drawing.Point(624, 352)
        Me.tbREGNB1.MaxLength = 4
        Me.tbREGNB1.Name = "tbREGNB1"
        Me.tbREGNB1.Size = New System.Drawing.Size(56, 20)
        Me.tbREGNB1.TabIndex = 22
        Me.tbREGNB1.Text = ""
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(680, 352)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 20)
        Me.Label7.TabIndex = 179
        Me.Label7.Text = "/"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbREGNB2
        '
        Me.tbREGNB2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbREGNB2.Location = New System.Drawing.Point(696, 352)
        Me.tbREGNB2.MaxLength = 4
        Me.tbREGNB2.Name = "tbREGNB2"
        Me.tbREGNB2.Size = New System.Drawing.Size(56, 20)
        Me.tbREGNB2.TabIndex = 23
        Me.tbREGNB2.Text = ""
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 352)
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
        Me.tbPRIM.Location = New System.Drawing.Point(240, 328)
        Me.tbPRIM.MaxLength = 500
        Me.tbPRIM.Name = "tbPRIM"
        Me.tbPRIM.Size = New System.Drawing.Size(512, 20)
        Me.tbPRIM.TabIndex = 21
        Me.tbPRIM.Text = ""
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Silver
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(8, 328)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(224, 20)
        Me.Label17.TabIndex = 176
        Me.Label17.Text = "Примечание"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.Location = New System.Drawing.Point(8, 232)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(224, 20)
        Me.Label4.TabIndex = 174
        Me.Label4.Text = "Признак корректировки записи"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkKOR
        '
        Me.chkKOR.Location = New System.Drawing.Point(240, 232)
        Me.chkKOR.Name = "chkKOR"
        Me.chkKOR.Size = New System.Drawing.Size(16, 24)
        Me.chkKOR.TabIndex = 15
        '
        'tbD_OZHID
        '
        Me.tbD_OZHID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_OZHID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbD_OZHID.Location = New System.Drawing.Point(624, 280)
        Me.tbD_OZHID.MaxLength = 50
        Me.tbD_OZHID.Name = "tbD_OZHID"
        Me.tbD_OZHID.Size = New System.Drawing.Size(128, 20)
        Me.tbD_OZHID.TabIndex = 18
        Me.tbD_OZHID.Text = ""
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.Location = New System.Drawing.Point(8, 208)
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
        Me.tbSUMK.Location = New System.Drawing.Point(240, 208)
        Me.tbSUMK.MaxLength = 20
        Me.tbSUMK.Name = "tbSUMK"
        Me.tbSUMK.Size = New System.Drawing.Size(512, 20)
        Me.tbSUMK.TabIndex = 14
        Me.tbSUMK.Text = ""
        '
        'cmbNameVALK
        '
        Me.cmbNameVALK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNameVALK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALK.Location = New System.Drawing.Point(312, 184)
        Me.cmbNameVALK.Name = "cmbNameVALK"
        Me.cmbNameVALK.Size = New System.Drawing.Size(440, 21)
        Me.cmbNameVALK.TabIndex = 13
        Me.cmbNameVALK.TabStop = False
        '
        'cmbVALK
        '
        Me.cmbVALK.Location = New System.Drawing.Point(240, 184)
        Me.cmbVALK.MaxLength = 3
        Me.cmbVALK.Name = "cmbVALK"
        Me.cmbVALK.Size = New System.Drawing.Size(64, 21)
        Me.cmbVALK.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.Location = New System.Drawing.Point(8, 184)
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
        Me.tbSUMP.Location = New System.Drawing.Point(240, 160)
        Me.tbSUMP.MaxLength = 20
        Me.tbSUMP.Name = "tbSUMP"
        Me.tbSUMP.Size = New System.Drawing.Size(512, 20)
        Me.tbSUMP.TabIndex = 11
        Me.tbSUMP.Text = ""
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Silver
        Me.Label10.Location = New System.Drawing.Point(8, 160)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(224, 20)
        Me.Label10.TabIndex = 159
        Me.Label10.Text = "Сумма в валюте документа"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbNameVALP
        '
        Me.cmbNameVALP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNameVALP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALP.Location = New System.Drawing.Point(312, 136)
        Me.cmbNameVALP.Name = "cmbNameVALP"
        Me.cmbNameVALP.Size = New System.Drawing.Size(440, 21)
        Me.cmbNameVALP.TabIndex = 10
        Me.cmbNameVALP.TabStop = False
        '
        'cmbVALP
        '
        Me.cmbVALP.Location = New System.Drawing.Point(240, 136)
        Me.cmbVALP.MaxLength = 3
        Me.cmbVALP.Name = "cmbVALP"
        Me.cmbVALP.Size = New System.Drawing.Size(64, 21)
        Me.cmbVALP.TabIndex = 9
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Silver
        Me.Label9.Location = New System.Drawing.Point(8, 136)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(224, 20)
        Me.Label9.TabIndex = 157
        Me.Label9.Text = "Валюта документа"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Silver
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(8, 64)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(224, 20)
        Me.Label21.TabIndex = 142
        Me.Label21.Text = "Дата  документа"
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
        Me.Label53.Text = "Идентификация  ПД"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RadioBtn_138I
        '
        Me.RadioBtn_138I.Checked = True
        Me.RadioBtn_138I.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtn_138I.Location = New System.Drawing.Point(240, 16)
        Me.RadioBtn_138I.Name = "RadioBtn_138I"
        Me.RadioBtn_138I.Size = New System.Drawing.Size(88, 17)
        Me.RadioBtn_138I.TabIndex = 3
        Me.RadioBtn_138I.TabStop = True
        Me.RadioBtn_138I.Text = "по 138-И"
        '
        'RadioBtn_117I
        '
        Me.RadioBtn_117I.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtn_117I.Location = New System.Drawing.Point(344, 16)
        Me.RadioBtn_117I.Name = "RadioBtn_117I"
        Me.RadioBtn_117I.Size = New System.Drawing.Size(88, 17)
        Me.RadioBtn_117I.TabIndex = 4
        Me.RadioBtn_117I.Text = "по 258-П"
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
        Me.BtnExit.Location = New System.Drawing.Point(672, 520)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(93, 23)
        Me.BtnExit.TabIndex = 29
        Me.BtnExit.Text = "Выход"
        '
        'BtnAdd
        '
        Me.BtnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnAdd.Location = New System.Drawing.Point(8, 520)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(93, 23)
        Me.BtnAdd.TabIndex = 28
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
        'FrmSPR_CONFIRM_VBKD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BtnExit
        Me.ClientSize = New System.Drawing.Size(776, 549)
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
        Me.Name = "FrmSPR_CONFIRM_VBKD"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
