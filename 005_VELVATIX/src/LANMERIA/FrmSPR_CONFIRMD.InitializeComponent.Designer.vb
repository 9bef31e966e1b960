Namespace VELVATIX
Partial Class FrmSPR_CONFIRMD
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSPR_CONFIRMD))
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbNumberSpravki = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbD_PRED = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TxtSUMK_Ostatok = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TxtSUMK_Raspred = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbPS = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbDIRECTION = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.tbPrim = New System.Windows.Forms.TextBox
        Me.cmbTYPE = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.cmbNameVALK = New System.Windows.Forms.ComboBox
        Me.cmbVALK = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkKOR = New System.Windows.Forms.CheckBox
        Me.tbKKURS = New System.Windows.Forms.TextBox
        Me.tbSUMK = New System.Windows.Forms.TextBox
        Me.tbN_GTD = New System.Windows.Forms.TextBox
        Me.tbSUMP = New System.Windows.Forms.TextBox
        Me.cmbNameVALP = New System.Windows.Forms.ComboBox
        Me.cmbVALP = New System.Windows.Forms.ComboBox
        Me.cmbKODD = New System.Windows.Forms.ComboBox
        Me.tbD_DOC = New System.Windows.Forms.TextBox
        Me.tbNPP = New System.Windows.Forms.TextBox
        Me.па = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmbExit = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.tbD_PRED_BANK = New System.Windows.Forms.TextBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.cmbBanks = New System.Windows.Forms.ComboBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPageNull = New System.Windows.Forms.TabPage
        Me.TabPageGeneral = New System.Windows.Forms.TabPage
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
        Me.ToolTipKODD = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnClrD_UnLoad = New System.Windows.Forms.Button
        Me.LblFlagReadyToBank = New System.Windows.Forms.Label
        Me.ChbFlagReadyToBank = New System.Windows.Forms.CheckBox
        Me.LblD_UnLoad = New System.Windows.Forms.Label
        Me.tbD_UnLoad = New System.Windows.Forms.TextBox
        Me.btnTuner = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPageGeneral.SuspendLayout()
        Me.TabPagePodpisi.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(349, 24)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Справка о подтверждающих документах №"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbNumberSpravki
        '
        Me.tbNumberSpravki.Location = New System.Drawing.Point(368, 5)
        Me.tbNumberSpravki.Name = "tbNumberSpravki"
        Me.tbNumberSpravki.Size = New System.Drawing.Size(216, 20)
        Me.tbNumberSpravki.TabIndex = 0
        Me.tbNumberSpravki.Text = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(312, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 20)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "от"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbD_PRED
        '
        Me.tbD_PRED.Location = New System.Drawing.Point(368, 32)
        Me.tbD_PRED.MaxLength = 10
        Me.tbD_PRED.Name = "tbD_PRED"
        Me.tbD_PRED.Size = New System.Drawing.Size(216, 20)
        Me.tbD_PRED.TabIndex = 1
        Me.tbD_PRED.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TxtSUMK_Ostatok)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.TxtSUMK_Raspred)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cmbPS)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.cmbDIRECTION)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.tbPrim)
        Me.GroupBox1.Controls.Add(Me.cmbTYPE)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.cmbNameVALK)
        Me.GroupBox1.Controls.Add(Me.cmbVALK)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.chkKOR)
        Me.GroupBox1.Controls.Add(Me.tbKKURS)
        Me.GroupBox1.Controls.Add(Me.tbSUMK)
        Me.GroupBox1.Controls.Add(Me.tbN_GTD)
        Me.GroupBox1.Controls.Add(Me.tbSUMP)
        Me.GroupBox1.Controls.Add(Me.cmbNameVALP)
        Me.GroupBox1.Controls.Add(Me.cmbVALP)
        Me.GroupBox1.Controls.Add(Me.cmbKODD)
        Me.GroupBox1.Controls.Add(Me.tbD_DOC)
        Me.GroupBox1.Controls.Add(Me.tbNPP)
        Me.GroupBox1.Controls.Add(Me.па)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(592, 408)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'TxtSUMK_Ostatok
        '
        Me.TxtSUMK_Ostatok.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSUMK_Ostatok.Location = New System.Drawing.Point(408, 304)
        Me.TxtSUMK_Ostatok.MaxLength = 20
        Me.TxtSUMK_Ostatok.Name = "TxtSUMK_Ostatok"
        Me.TxtSUMK_Ostatok.ReadOnly = True
        Me.TxtSUMK_Ostatok.Size = New System.Drawing.Size(176, 20)
        Me.TxtSUMK_Ostatok.TabIndex = 129
        Me.TxtSUMK_Ostatok.Text = ""
        Me.TxtSUMK_Ostatok.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Silver
        Me.Label16.Location = New System.Drawing.Point(8, 304)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(395, 20)
        Me.Label16.TabIndex = 128
        Me.Label16.Text = "Остаток"
        '
        'TxtSUMK_Raspred
        '
        Me.TxtSUMK_Raspred.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSUMK_Raspred.Location = New System.Drawing.Point(408, 280)
        Me.TxtSUMK_Raspred.MaxLength = 20
        Me.TxtSUMK_Raspred.Name = "TxtSUMK_Raspred"
        Me.TxtSUMK_Raspred.ReadOnly = True
        Me.TxtSUMK_Raspred.Size = New System.Drawing.Size(176, 20)
        Me.TxtSUMK_Raspred.TabIndex = 127
        Me.TxtSUMK_Raspred.Text = ""
        Me.TxtSUMK_Raspred.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.Location = New System.Drawing.Point(8, 280)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(395, 20)
        Me.Label5.TabIndex = 126
        Me.Label5.Text = "Распределено на платежи"
        '
        'cmbPS
        '
        Me.cmbPS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPS.Enabled = False
        Me.cmbPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbPS.Location = New System.Drawing.Point(232, 16)
        Me.cmbPS.MaxLength = 22
        Me.cmbPS.Name = "cmbPS"
        Me.cmbPS.Size = New System.Drawing.Size(352, 20)
        Me.cmbPS.TabIndex = 6
        Me.cmbPS.TabStop = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Silver
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(216, 19)
        Me.Label8.TabIndex = 125
        Me.Label8.Text = "Номер Паспорта сделки"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Silver
        Me.Label13.Location = New System.Drawing.Point(8, 376)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(216, 20)
        Me.Label13.TabIndex = 124
        Me.Label13.Text = "Примечание"
        '
        'cmbDIRECTION
        '
        Me.cmbDIRECTION.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDIRECTION.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDIRECTION.Location = New System.Drawing.Point(232, 112)
        Me.cmbDIRECTION.Name = "cmbDIRECTION"
        Me.cmbDIRECTION.Size = New System.Drawing.Size(352, 20)
        Me.cmbDIRECTION.TabIndex = 10
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Silver
        Me.Label11.Location = New System.Drawing.Point(8, 112)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(216, 20)
        Me.Label11.TabIndex = 123
        Me.Label11.Text = "Детализация кода вида документа"
        '
        'tbPrim
        '
        Me.tbPrim.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPrim.Location = New System.Drawing.Point(232, 376)
        Me.tbPrim.MaxLength = 100
        Me.tbPrim.Name = "tbPrim"
        Me.tbPrim.Size = New System.Drawing.Size(352, 20)
        Me.tbPrim.TabIndex = 19
        Me.tbPrim.Text = ""
        '
        'cmbTYPE
        '
        Me.cmbTYPE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTYPE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTYPE.Items.AddRange(New Object() {"1 - ЗАЧИСЛЕНИЕ", "2 - СПИСАНИЕ"})
        Me.cmbTYPE.Location = New System.Drawing.Point(232, 352)
        Me.cmbTYPE.Name = "cmbTYPE"
        Me.cmbTYPE.Size = New System.Drawing.Size(352, 20)
        Me.cmbTYPE.TabIndex = 18
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Silver
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 352)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(216, 20)
        Me.Label19.TabIndex = 119
        Me.Label19.Text = "Детализация смешанного контракта"
        '
        'cmbNameVALK
        '
        Me.cmbNameVALK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNameVALK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALK.Location = New System.Drawing.Point(320, 208)
        Me.cmbNameVALK.Name = "cmbNameVALK"
        Me.cmbNameVALK.Size = New System.Drawing.Size(264, 20)
        Me.cmbNameVALK.TabIndex = 14
        Me.cmbNameVALK.TabStop = False
        '
        'cmbVALK
        '
        Me.cmbVALK.Location = New System.Drawing.Point(232, 208)
        Me.cmbVALK.MaxLength = 3
        Me.cmbVALK.Name = "cmbVALK"
        Me.cmbVALK.Size = New System.Drawing.Size(82, 21)
        Me.cmbVALK.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.Location = New System.Drawing.Point(8, 328)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(395, 20)
        Me.Label4.TabIndex = 78
        Me.Label4.Text = "Признак корректировки записи"
        '
        'chkKOR
        '
        Me.chkKOR.Location = New System.Drawing.Point(408, 328)
        Me.chkKOR.Name = "chkKOR"
        Me.chkKOR.Size = New System.Drawing.Size(16, 16)
        Me.chkKOR.TabIndex = 17
        '
        'tbKKURS
        '
        Me.tbKKURS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbKKURS.Location = New System.Drawing.Point(408, 256)
        Me.tbKKURS.MaxLength = 20
        Me.tbKKURS.Name = "tbKKURS"
        Me.tbKKURS.Size = New System.Drawing.Size(176, 20)
        Me.tbKKURS.TabIndex = 16
        Me.tbKKURS.Text = ""
        '
        'tbSUMK
        '
        Me.tbSUMK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSUMK.Location = New System.Drawing.Point(408, 232)
        Me.tbSUMK.MaxLength = 20
        Me.tbSUMK.Name = "tbSUMK"
        Me.tbSUMK.Size = New System.Drawing.Size(176, 20)
        Me.tbSUMK.TabIndex = 15
        Me.tbSUMK.Text = ""
        '
        'tbN_GTD
        '
        Me.tbN_GTD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbN_GTD.Location = New System.Drawing.Point(232, 136)
        Me.tbN_GTD.MaxLength = 100
        Me.tbN_GTD.Name = "tbN_GTD"
        Me.tbN_GTD.Size = New System.Drawing.Size(352, 20)
        Me.tbN_GTD.TabIndex = 11
        Me.tbN_GTD.Text = ""
        '
        'tbSUMP
        '
        Me.tbSUMP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSUMP.Location = New System.Drawing.Point(408, 184)
        Me.tbSUMP.MaxLength = 20
        Me.tbSUMP.Name = "tbSUMP"
        Me.tbSUMP.Size = New System.Drawing.Size(176, 20)
        Me.tbSUMP.TabIndex = 13
        Me.tbSUMP.Text = ""
        '
        'cmbNameVALP
        '
        Me.cmbNameVALP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNameVALP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALP.Location = New System.Drawing.Point(320, 160)
        Me.cmbNameVALP.Name = "cmbNameVALP"
        Me.cmbNameVALP.Size = New System.Drawing.Size(264, 20)
        Me.cmbNameVALP.TabIndex = 12
        Me.cmbNameVALP.TabStop = False
        '
        'cmbVALP
        '
        Me.cmbVALP.Location = New System.Drawing.Point(232, 160)
        Me.cmbVALP.MaxLength = 3
        Me.cmbVALP.Name = "cmbVALP"
        Me.cmbVALP.Size = New System.Drawing.Size(82, 21)
        Me.cmbVALP.TabIndex = 12
        '
        'cmbKODD
        '
        Me.cmbKODD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbKODD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKODD.Location = New System.Drawing.Point(232, 88)
        Me.cmbKODD.Name = "cmbKODD"
        Me.cmbKODD.Size = New System.Drawing.Size(352, 20)
        Me.cmbKODD.TabIndex = 9
        '
        'tbD_DOC
        '
        Me.tbD_DOC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_DOC.Location = New System.Drawing.Point(232, 64)
        Me.tbD_DOC.MaxLength = 10
        Me.tbD_DOC.Name = "tbD_DOC"
        Me.tbD_DOC.Size = New System.Drawing.Size(352, 20)
        Me.tbD_DOC.TabIndex = 8
        Me.tbD_DOC.Text = ""
        '
        'tbNPP
        '
        Me.tbNPP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbNPP.Location = New System.Drawing.Point(232, 40)
        Me.tbNPP.MaxLength = 20
        Me.tbNPP.Name = "tbNPP"
        Me.tbNPP.Size = New System.Drawing.Size(352, 20)
        Me.tbNPP.TabIndex = 7
        Me.tbNPP.Text = ""
        '
        'па
        '
        Me.па.BackColor = System.Drawing.Color.Silver
        Me.па.Location = New System.Drawing.Point(8, 256)
        Me.па.Name = "па"
        Me.па.Size = New System.Drawing.Size(395, 20)
        Me.па.TabIndex = 76
        Me.па.Text = "Кросс курс"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Silver
        Me.Label15.Location = New System.Drawing.Point(8, 232)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(395, 20)
        Me.Label15.TabIndex = 75
        Me.Label15.Text = "Сумма в валюте цены контракта "
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Silver
        Me.Label14.Location = New System.Drawing.Point(8, 208)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(216, 20)
        Me.Label14.TabIndex = 74
        Me.Label14.Text = "Валюта цены контракта "
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Silver
        Me.Label12.Location = New System.Drawing.Point(8, 136)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(216, 20)
        Me.Label12.TabIndex = 72
        Me.Label12.Text = "Номер таможенной декларации"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Silver
        Me.Label10.Location = New System.Drawing.Point(8, 184)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(395, 20)
        Me.Label10.TabIndex = 70
        Me.Label10.Text = "Сумма документа"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Silver
        Me.Label9.Location = New System.Drawing.Point(8, 160)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(216, 20)
        Me.Label9.TabIndex = 69
        Me.Label9.Text = "Валюта документа"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Silver
        Me.Label7.Location = New System.Drawing.Point(8, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(216, 20)
        Me.Label7.TabIndex = 67
        Me.Label7.Text = "Код вида документа"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.Location = New System.Drawing.Point(8, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(216, 20)
        Me.Label6.TabIndex = 66
        Me.Label6.Text = "Дата"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.Location = New System.Drawing.Point(8, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(216, 20)
        Me.Label3.TabIndex = 63
        Me.Label3.Text = "Номер п/п строки в справке"
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmdAdd.Location = New System.Drawing.Point(8, 606)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(93, 23)
        Me.cmdAdd.TabIndex = 29
        Me.cmdAdd.Text = "Добавить"
        '
        'cmbExit
        '
        Me.cmbExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmbExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbExit.Location = New System.Drawing.Point(526, 606)
        Me.cmbExit.Name = "cmbExit"
        Me.cmbExit.Size = New System.Drawing.Size(93, 23)
        Me.cmbExit.TabIndex = 30
        Me.cmbExit.Text = "Выход"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(152, 55)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(208, 20)
        Me.Label17.TabIndex = 37
        Me.Label17.Text = "Дата представления справки в Банк"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbD_PRED_BANK
        '
        Me.tbD_PRED_BANK.Location = New System.Drawing.Point(368, 55)
        Me.tbD_PRED_BANK.MaxLength = 10
        Me.tbD_PRED_BANK.Name = "tbD_PRED_BANK"
        Me.tbD_PRED_BANK.Size = New System.Drawing.Size(216, 20)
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
        Me.GroupBox9.Size = New System.Drawing.Size(616, 48)
        Me.GroupBox9.TabIndex = 3
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Уполномоченный Банк "
        '
        'cmbBanks
        '
        Me.cmbBanks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanks.Location = New System.Drawing.Point(8, 16)
        Me.cmbBanks.Name = "cmbBanks"
        Me.cmbBanks.Size = New System.Drawing.Size(600, 21)
        Me.cmbBanks.TabIndex = 3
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
        Me.TabControl1.Size = New System.Drawing.Size(616, 448)
        Me.TabControl1.TabIndex = 5
        '
        'TabPageNull
        '
        Me.TabPageNull.Location = New System.Drawing.Point(4, 22)
        Me.TabPageNull.Name = "TabPageNull"
        Me.TabPageNull.Size = New System.Drawing.Size(608, 422)
        Me.TabPageNull.TabIndex = 2
        Me.TabPageNull.Text = "TabPageNull"
        '
        'TabPageGeneral
        '
        Me.TabPageGeneral.AutoScroll = True
        Me.TabPageGeneral.Controls.Add(Me.GroupBox1)
        Me.TabPageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.TabPageGeneral.Name = "TabPageGeneral"
        Me.TabPageGeneral.Size = New System.Drawing.Size(608, 422)
        Me.TabPageGeneral.TabIndex = 0
        Me.TabPageGeneral.Text = "Основная информация"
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
        Me.TabPagePodpisi.Size = New System.Drawing.Size(608, 422)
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
        Me.GroupBox7.Size = New System.Drawing.Size(592, 72)
        Me.GroupBox7.TabIndex = 26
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
        Me.cmbFIOUpolnomR2.Size = New System.Drawing.Size(480, 20)
        Me.cmbFIOUpolnomR2.TabIndex = 28
        '
        'tbDOLUpolnomR2
        '
        Me.tbDOLUpolnomR2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDOLUpolnomR2.Location = New System.Drawing.Point(104, 16)
        Me.tbDOLUpolnomR2.MaxLength = 100
        Me.tbDOLUpolnomR2.Name = "tbDOLUpolnomR2"
        Me.tbDOLUpolnomR2.Size = New System.Drawing.Size(480, 20)
        Me.tbDOLUpolnomR2.TabIndex = 27
        Me.tbDOLUpolnomR2.Text = ""
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Silver
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(8, 16)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(96, 20)
        Me.Label32.TabIndex = 3
        Me.Label32.Text = "Должность"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Silver
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(8, 40)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(96, 20)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Ф.И.О."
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
        Me.GroupBox6.Size = New System.Drawing.Size(592, 72)
        Me.GroupBox6.TabIndex = 23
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
        Me.tbDOLUpolnomR1.Size = New System.Drawing.Size(480, 20)
        Me.tbDOLUpolnomR1.TabIndex = 24
        Me.tbDOLUpolnomR1.Text = ""
        '
        'cmbFIOUpolnomR1
        '
        Me.cmbFIOUpolnomR1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFIOUpolnomR1.Location = New System.Drawing.Point(104, 40)
        Me.cmbFIOUpolnomR1.MaxLength = 100
        Me.cmbFIOUpolnomR1.Name = "cmbFIOUpolnomR1"
        Me.cmbFIOUpolnomR1.Size = New System.Drawing.Size(480, 20)
        Me.cmbFIOUpolnomR1.TabIndex = 25
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Silver
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(8, 40)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(96, 20)
        Me.Label30.TabIndex = 2
        Me.Label30.Text = "Ф.И.О."
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Silver
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(8, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(96, 20)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "Должность"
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
        Me.GroupBox5.Size = New System.Drawing.Size(592, 72)
        Me.GroupBox5.TabIndex = 20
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
        Me.tbDOLUpolnomB.Size = New System.Drawing.Size(480, 20)
        Me.tbDOLUpolnomB.TabIndex = 21
        Me.tbDOLUpolnomB.Text = ""
        '
        'cmbFIOUpolnomB
        '
        Me.cmbFIOUpolnomB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFIOUpolnomB.Location = New System.Drawing.Point(104, 40)
        Me.cmbFIOUpolnomB.MaxLength = 100
        Me.cmbFIOUpolnomB.Name = "cmbFIOUpolnomB"
        Me.cmbFIOUpolnomB.Size = New System.Drawing.Size(480, 20)
        Me.cmbFIOUpolnomB.TabIndex = 22
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Silver
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(8, 40)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(96, 20)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "Ф.И.О."
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Silver
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(8, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(96, 20)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Должность"
        '
        'LblBankInfo
        '
        Me.LblBankInfo.BackColor = System.Drawing.Color.Transparent
        Me.LblBankInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblBankInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblBankInfo.Location = New System.Drawing.Point(8, 248)
        Me.LblBankInfo.Name = "LblBankInfo"
        Me.LblBankInfo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LblBankInfo.Size = New System.Drawing.Size(256, 18)
        Me.LblBankInfo.TabIndex = 41
        Me.LblBankInfo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BtnClrD_UnLoad
        '
        Me.BtnClrD_UnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnClrD_UnLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnClrD_UnLoad.Image = CType(resources.GetObject("BtnClrD_UnLoad.Image"), System.Drawing.Image)
        Me.BtnClrD_UnLoad.Location = New System.Drawing.Point(268, 128)
        Me.BtnClrD_UnLoad.Name = "BtnClrD_UnLoad"
        Me.BtnClrD_UnLoad.Size = New System.Drawing.Size(23, 20)
        Me.BtnClrD_UnLoad.TabIndex = 3
        Me.ToolTipKODD.SetToolTip(Me.BtnClrD_UnLoad, "Очистить дату передачи в Банк")
        '
        'LblFlagReadyToBank
        '
        Me.LblFlagReadyToBank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblFlagReadyToBank.BackColor = System.Drawing.Color.Silver
        Me.LblFlagReadyToBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblFlagReadyToBank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblFlagReadyToBank.Location = New System.Drawing.Point(376, 128)
        Me.LblFlagReadyToBank.Name = "LblFlagReadyToBank"
        Me.LblFlagReadyToBank.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LblFlagReadyToBank.Size = New System.Drawing.Size(232, 18)
        Me.LblFlagReadyToBank.TabIndex = 4
        Me.LblFlagReadyToBank.Text = "Справка готова для передачи в Банк"
        Me.LblFlagReadyToBank.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ChbFlagReadyToBank
        '
        Me.ChbFlagReadyToBank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChbFlagReadyToBank.Location = New System.Drawing.Point(608, 128)
        Me.ChbFlagReadyToBank.Name = "ChbFlagReadyToBank"
        Me.ChbFlagReadyToBank.Size = New System.Drawing.Size(16, 16)
        Me.ChbFlagReadyToBank.TabIndex = 4
        '
        'LblD_UnLoad
        '
        Me.LblD_UnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblD_UnLoad.BackColor = System.Drawing.Color.Silver
        Me.LblD_UnLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblD_UnLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblD_UnLoad.Location = New System.Drawing.Point(8, 128)
        Me.LblD_UnLoad.Name = "LblD_UnLoad"
        Me.LblD_UnLoad.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LblD_UnLoad.Size = New System.Drawing.Size(144, 18)
        Me.LblD_UnLoad.TabIndex = 41
        Me.LblD_UnLoad.Text = "Дата передачи в Банк"
        Me.LblD_UnLoad.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tbD_UnLoad
        '
        Me.tbD_UnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_UnLoad.Location = New System.Drawing.Point(152, 128)
        Me.tbD_UnLoad.MaxLength = 10
        Me.tbD_UnLoad.Name = "tbD_UnLoad"
        Me.tbD_UnLoad.ReadOnly = True
        Me.tbD_UnLoad.Size = New System.Drawing.Size(112, 20)
        Me.tbD_UnLoad.TabIndex = 3
        Me.tbD_UnLoad.TabStop = False
        Me.tbD_UnLoad.Text = ""
        '
        'btnTuner
        '
        Me.btnTuner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTuner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnTuner.Location = New System.Drawing.Point(136, 606)
        Me.btnTuner.Name = "btnTuner"
        Me.btnTuner.Size = New System.Drawing.Size(200, 23)
        Me.btnTuner.TabIndex = 42
        Me.btnTuner.Text = "Настройка формы"
        '
        'FrmSPR_CONFIRMD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.AutoScroll = True
        Me.CancelButton = Me.cmbExit
        Me.ClientSize = New System.Drawing.Size(632, 636)
        Me.Controls.Add(Me.btnTuner)
        Me.Controls.Add(Me.BtnClrD_UnLoad)
        Me.Controls.Add(Me.tbD_UnLoad)
        Me.Controls.Add(Me.LblD_UnLoad)
        Me.Controls.Add(Me.ChbFlagReadyToBank)
        Me.Controls.Add(Me.LblFlagReadyToBank)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.tbD_PRED_BANK)
        Me.Controls.Add(Me.tbD_PRED)
        Me.Controls.Add(Me.tbNumberSpravki)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.cmbExit)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox9)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "FrmSPR_CONFIRMD"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageGeneral.ResumeLayout(False)
        Me.TabPagePodpisi.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
