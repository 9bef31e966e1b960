Imports System.Resources

Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmPS_Credit_138I))
		tbNameR.Location = New System.Drawing.Point(232, 8)
		tbNameR.MaxLength = 300
		tbNameR.Name = "tbNameR"
		tbNameR.Size = New System.Drawing.Size(424, 20)
		tbNameR.TabIndex = 9
		tbNameR.Text = ""
		Label1.BackColor = System.Drawing.Color.Silver
		Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Label1.Location = New System.Drawing.Point(8, 8)
		Label1.Name = "Label1"
		Label1.Size = New System.Drawing.Size(216, 20)
		Label1.TabIndex = 1
		Label1.Text = "Наименование"
		Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		TabIn_PartnerRekvizit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		TabIn_PartnerRekvizit.CausesValidation = False
		TabIn_PartnerRekvizit.Controls.Add(gbDOGOVOR_IN_PART)
		TabIn_PartnerRekvizit.Controls.Add(GroupBox2)
		TabIn_PartnerRekvizit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		TabIn_PartnerRekvizit.Location = New System.Drawing.Point(4, 127)
		TabIn_PartnerRekvizit.Name = "TabIn_PartnerRekvizit"
		TabIn_PartnerRekvizit.Size = New System.Drawing.Size(664, 350)
		TabIn_PartnerRekvizit.TabIndex = 1
		TabIn_PartnerRekvizit.Text = "2. Реквизиты нерезидента (нерезидентов)"
		TabIn_PartnerRekvizit.Visible = False
		gbDOGOVOR_IN_PART.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
		Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		gbDOGOVOR_IN_PART.Controls.Add(gridDOGOVOR_IN_PART)
		gbDOGOVOR_IN_PART.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		gbDOGOVOR_IN_PART.ForeColor = System.Drawing.SystemColors.ActiveCaption
		gbDOGOVOR_IN_PART.Location = New System.Drawing.Point(8, 80)
		gbDOGOVOR_IN_PART.Name = "gbDOGOVOR_IN_PART"
		gbDOGOVOR_IN_PART.Size = New System.Drawing.Size(648, 264)
		gbDOGOVOR_IN_PART.TabIndex = 24
		gbDOGOVOR_IN_PART.TabStop = False
		gbDOGOVOR_IN_PART.Text = "Другие Иностранные контрагенты"
		gridDOGOVOR_IN_PART.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
		Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		gridDOGOVOR_IN_PART.CaptionVisible = False
		gridDOGOVOR_IN_PART.DataMember = ""
		gridDOGOVOR_IN_PART.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		gridDOGOVOR_IN_PART.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
		gridDOGOVOR_IN_PART.HeaderForeColor = System.Drawing.SystemColors.ControlText
		gridDOGOVOR_IN_PART.Location = New System.Drawing.Point(8, 16)
		gridDOGOVOR_IN_PART.Name = "gridDOGOVOR_IN_PART"
		gridDOGOVOR_IN_PART.ReadOnly = True
		gridDOGOVOR_IN_PART.Size = New System.Drawing.Size(632, 240)
		gridDOGOVOR_IN_PART.TabIndex = 25
		gridDOGOVOR_IN_PART.TabStop = False
		GroupBox2.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		GroupBox2.Controls.Add(cmbListInPartner)
		GroupBox2.Controls.Add(Label20)
		GroupBox2.Controls.Add(tbKod)
		GroupBox2.Controls.Add(tbCountry)
		GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
		GroupBox2.Location = New System.Drawing.Point(8, 8)
		GroupBox2.Name = "GroupBox2"
		GroupBox2.Size = New System.Drawing.Size(648, 72)
		GroupBox2.TabIndex = 7
		GroupBox2.TabStop = False
		GroupBox2.Text = "Основной Иностранный контрагент"
		cmbListInPartner.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		cmbListInPartner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		cmbListInPartner.Enabled = False
		cmbListInPartner.Location = New System.Drawing.Point(8, 16)
		cmbListInPartner.Name = "cmbListInPartner"
		cmbListInPartner.Size = New System.Drawing.Size(632, 20)
		cmbListInPartner.TabIndex = 8
		Label20.BackColor = System.Drawing.Color.Silver
		Label20.ForeColor = System.Drawing.SystemColors.ControlText
		Label20.Location = New System.Drawing.Point(8, 40)
		Label20.Name = "Label20"
		Label20.Size = New System.Drawing.Size(160, 20)
		Label20.TabIndex = 4
		Label20.Text = "Код и наименование страны"
		Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		tbKod.Location = New System.Drawing.Point(176, 40)
		tbKod.Name = "tbKod"
		tbKod.ReadOnly = True
		tbKod.Size = New System.Drawing.Size(40, 20)
		tbKod.TabIndex = 11
		tbKod.TabStop = False
		tbKod.Text = ""
		tbCountry.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		tbCountry.Location = New System.Drawing.Point(224, 40)
		tbCountry.Name = "tbCountry"
		tbCountry.ReadOnly = True
		tbCountry.Size = New System.Drawing.Size(416, 20)
		tbCountry.TabIndex = 10
		tbCountry.TabStop = False
		tbCountry.Text = ""
		TabContractRekvizit.AutoScroll = True
		TabContractRekvizit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		TabContractRekvizit.CausesValidation = False
		TabContractRekvizit.Controls.Add(tbD_DOPSOGL)
		TabContractRekvizit.Controls.Add(Label22)
		TabContractRekvizit.Controls.Add(tbN_DOPSOGL)
		TabContractRekvizit.Controls.Add(Label88)
		TabContractRekvizit.Controls.Add(btnEditDogovor)
		TabContractRekvizit.Controls.Add(btnAddDOG_NPP)
		TabContractRekvizit.Controls.Add(btnAddDOG_ID)
		TabContractRekvizit.Controls.Add(tbNameP)
		TabContractRekvizit.Controls.Add(Label37)
		TabContractRekvizit.Controls.Add(btnFindDOGOVOR)
		TabContractRekvizit.Controls.Add(cmbVID_USLUG)
		TabContractRekvizit.Controls.Add(Label82)
		TabContractRekvizit.Controls.Add(btnTransh)
		TabContractRekvizit.Controls.Add(cmbF2_R3_G10)
		TabContractRekvizit.Controls.Add(Label43)
		TabContractRekvizit.Controls.Add(tbF2_R3_G8)
		TabContractRekvizit.Controls.Add(Label41)
		TabContractRekvizit.Controls.Add(Label19)
		TabContractRekvizit.Controls.Add(chkF2_R3_G9)
		TabContractRekvizit.Controls.Add(tbR3_G7)
		TabContractRekvizit.Controls.Add(Label42)
		TabContractRekvizit.Controls.Add(tbD_END)
		TabContractRekvizit.Controls.Add(Label40)
		TabContractRekvizit.Controls.Add(tbSUMK)
		TabContractRekvizit.Controls.Add(Label39)
		TabContractRekvizit.Controls.Add(cmbKVALK)
		TabContractRekvizit.Controls.Add(Label38)
		TabContractRekvizit.Controls.Add(tbNameValw)
		TabContractRekvizit.Controls.Add(tbD_KONTR)
		TabContractRekvizit.Controls.Add(Label36)
		TabContractRekvizit.Controls.Add(tbN_KONTR)
		TabContractRekvizit.Controls.Add(Label35)
		TabContractRekvizit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		TabContractRekvizit.Location = New System.Drawing.Point(4, 127)
		TabContractRekvizit.Name = "TabContractRekvizit"
		TabContractRekvizit.Size = New System.Drawing.Size(664, 350)
		TabContractRekvizit.TabIndex = 2
		TabContractRekvizit.Text = "3. Сведения о кредитном договоре"
		TabContractRekvizit.Visible = False
		tbD_DOPSOGL.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		tbD_DOPSOGL.Location = New System.Drawing.Point(542, 88)
		tbD_DOPSOGL.MaxLength = 10
		tbD_DOPSOGL.Name = "tbD_DOPSOGL"
		tbD_DOPSOGL.ReadOnly = True
		tbD_DOPSOGL.Size = New System.Drawing.Size(106, 20)
		tbD_DOPSOGL.TabIndex = 4
		tbD_DOPSOGL.TabStop = False
		tbD_DOPSOGL.Text = ""
		Label22.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Label22.BackColor = System.Drawing.Color.Silver
		Label22.ForeColor = System.Drawing.SystemColors.ControlText
		Label22.Location = New System.Drawing.Point(406, 88)
		Label22.Name = "Label22"
		Label22.Size = New System.Drawing.Size(128, 20)
		Label22.TabIndex = 79
		Label22.Text = "Дата  доп.соглашения"
		Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		tbN_DOPSOGL.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		tbN_DOPSOGL.Location = New System.Drawing.Point(160, 88)
		tbN_DOPSOGL.MaxLength = 100
		tbN_DOPSOGL.Name = "tbN_DOPSOGL"
		tbN_DOPSOGL.ReadOnly = True
		tbN_DOPSOGL.Size = New System.Drawing.Size(238, 20)
		tbN_DOPSOGL.TabIndex = 4
		tbN_DOPSOGL.TabStop = False
		tbN_DOPSOGL.Text = ""
		Label88.BackColor = System.Drawing.Color.Silver
		Label88.ForeColor = System.Drawing.SystemColors.ControlText
		Label88.Location = New System.Drawing.Point(8, 88)
		Label88.Name = "Label88"
		Label88.Size = New System.Drawing.Size(144, 20)
		Label88.TabIndex = 78
		Label88.Text = "Номер доп.соглашения"
		Label88.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		btnEditDogovor.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		btnEditDogovor.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		btnEditDogovor.Image = CType(resources.GetObject("btnEditDogovor.Image"), System.Drawing.Image)
		btnEditDogovor.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		btnEditDogovor.Location = New System.Drawing.Point(624, 8)
		btnEditDogovor.Name = "btnEditDogovor"
		btnEditDogovor.Size = New System.Drawing.Size(28, 23)
		btnEditDogovor.TabIndex = 3
		btnEditDogovor.Tag = "кнопка недоступна для ролей: AUDIT"
		btnEditDogovor.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.TTKodUsl.SetToolTip(Me.btnEditDogovor, "Редактировать выбранный Кредитный договор")
		btnAddDOG_NPP.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		btnAddDOG_NPP.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		btnAddDOG_NPP.Image = CType(resources.GetObject("btnAddDOG_NPP.Image"), System.Drawing.Image)
		btnAddDOG_NPP.Location = New System.Drawing.Point(592, 8)
		btnAddDOG_NPP.Name = "btnAddDOG_NPP"
		btnAddDOG_NPP.Size = New System.Drawing.Size(28, 23)
		btnAddDOG_NPP.TabIndex = 2
		btnAddDOG_NPP.Tag = "кнопка недоступна для ролей: AUDIT"
		btnAddDOG_NPP.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.TTKodUsl.SetToolTip(Me.btnAddDOG_NPP, "Добавить доп.соглашение к выбранному Кредитному договору")
		btnAddDOG_ID.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		btnAddDOG_ID.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		btnAddDOG_ID.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		btnAddDOG_ID.Location = New System.Drawing.Point(560, 8)
		btnAddDOG_ID.Name = "btnAddDOG_ID"
		btnAddDOG_ID.Size = New System.Drawing.Size(28, 23)
		btnAddDOG_ID.TabIndex = 1
		btnAddDOG_ID.Tag = "кнопка недоступна для ролей: AUDIT"
		btnAddDOG_ID.Text = "+"
		Me.TTKodUsl.SetToolTip(Me.btnAddDOG_ID, "Добавить Кредитный договор")
		tbNameP.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		tbNameP.Location = New System.Drawing.Point(160, 40)
		tbNameP.MaxLength = 100
		tbNameP.Name = "tbNameP"
		tbNameP.ReadOnly = True
		tbNameP.Size = New System.Drawing.Size(488, 20)
		tbNameP.TabIndex = 4
		tbNameP.TabStop = False
		tbNameP.Text = ""
		Label37.BackColor = System.Drawing.Color.Silver
		Label37.Location = New System.Drawing.Point(8, 40)
		Label37.Name = "Label37"
		Label37.Size = New System.Drawing.Size(144, 20)
		Label37.TabIndex = 74
		Label37.Text = "Иностранный контрагент"
		Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		btnFindDOGOVOR.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		btnFindDOGOVOR.ForeColor = System.Drawing.Color.MediumBlue
		btnFindDOGOVOR.Image = CType(resources.GetObject("btnFindDOGOVOR.Image"), System.Drawing.Image)
		btnFindDOGOVOR.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		btnFindDOGOVOR.Location = New System.Drawing.Point(8, 8)
		btnFindDOGOVOR.Name = "btnFindDOGOVOR"
		btnFindDOGOVOR.Size = New System.Drawing.Size(544, 23)
		btnFindDOGOVOR.TabIndex = 0
		btnFindDOGOVOR.Text = "Выбрать кредитный договор"
		Me.TTKodUsl.SetToolTip(Me.btnFindDOGOVOR, "Выбрать контракт")
		cmbVID_USLUG.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		cmbVID_USLUG.Enabled = False
		cmbVID_USLUG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		cmbVID_USLUG.Location = New System.Drawing.Point(520, 280)
		cmbVID_USLUG.Name = "cmbVID_USLUG"
		cmbVID_USLUG.Size = New System.Drawing.Size(128, 20)
		cmbVID_USLUG.TabIndex = 4
		cmbVID_USLUG.TabStop = False
		Label82.BackColor = System.Drawing.Color.Silver
		Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Label82.Location = New System.Drawing.Point(8, 280)
		Label82.Name = "Label82"
		Label82.Size = New System.Drawing.Size(504, 28)
		Label82.TabIndex = 70
		Label82.Text = "Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельн" & _
		"ости, операций неторгового характера "
		btnTransh.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		btnTransh.Location = New System.Drawing.Point(8, 320)
		btnTransh.Name = "btnTransh"
		btnTransh.Size = New System.Drawing.Size(640, 24)
		btnTransh.TabIndex = 5
		btnTransh.Text = "Информация о траншах..."
		cmbF2_R3_G10.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		cmbF2_R3_G10.Enabled = False
		cmbF2_R3_G10.Location = New System.Drawing.Point(392, 256)
		cmbF2_R3_G10.Name = "cmbF2_R3_G10"
		cmbF2_R3_G10.Size = New System.Drawing.Size(256, 20)
		cmbF2_R3_G10.TabIndex = 4
		cmbF2_R3_G10.TabStop = False
		Label43.BackColor = System.Drawing.Color.Silver
		Label43.Location = New System.Drawing.Point(8, 256)
		Label43.Name = "Label43"
		Label43.Size = New System.Drawing.Size(376, 20)
		Label43.TabIndex = 25
		Label43.Text = "Код срока погашения по кредитному договору"
		Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		tbF2_R3_G8.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		tbF2_R3_G8.Location = New System.Drawing.Point(392, 208)
		tbF2_R3_G8.MaxLength = 20
		tbF2_R3_G8.Name = "tbF2_R3_G8"
		tbF2_R3_G8.ReadOnly = True
		tbF2_R3_G8.Size = New System.Drawing.Size(256, 20)
		tbF2_R3_G8.TabIndex = 4
		tbF2_R3_G8.TabStop = False
		tbF2_R3_G8.Text = ""
		Label41.BackColor = System.Drawing.Color.Silver
		Label41.Location = New System.Drawing.Point(8, 208)
		Label41.Name = "Label41"
		Label41.Size = New System.Drawing.Size(376, 20)
		Label41.TabIndex = 23
		Label41.Text = "Погашение за счёт валютной выручки"
		Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Label19.BackColor = System.Drawing.Color.Silver
		Label19.Location = New System.Drawing.Point(8, 232)
		Label19.Name = "Label19"
		Label19.Size = New System.Drawing.Size(376, 20)
		Label19.TabIndex = 22
		Label19.Text = "Валютная оговорка"
		Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		chkF2_R3_G9.Enabled = False
		chkF2_R3_G9.Location = New System.Drawing.Point(392, 232)
		chkF2_R3_G9.Name = "chkF2_R3_G9"
		chkF2_R3_G9.RightToLeft = System.Windows.Forms.RightToLeft.No
		chkF2_R3_G9.Size = New System.Drawing.Size(24, 24)
		chkF2_R3_G9.TabIndex = 4
		chkF2_R3_G9.TabStop = False
		tbR3_G7.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		tbR3_G7.Location = New System.Drawing.Point(392, 184)
		tbR3_G7.MaxLength = 20
		tbR3_G7.Name = "tbR3_G7"
		tbR3_G7.ReadOnly = True
		tbR3_G7.Size = New System.Drawing.Size(256, 20)
		tbR3_G7.TabIndex = 4
		tbR3_G7.TabStop = False
		tbR3_G7.Text = ""
		Label42.BackColor = System.Drawing.Color.Silver
		Label42.Location = New System.Drawing.Point(8, 184)
		Label42.Name = "Label42"
		Label42.Size = New System.Drawing.Size(376, 20)
		Label42.TabIndex = 13
		Label42.Text = "Зачисление на счета за рубежом "
		Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		tbD_END.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		tbD_END.Location = New System.Drawing.Point(392, 160)
		tbD_END.MaxLength = 10
		tbD_END.Name = "tbD_END"
		tbD_END.ReadOnly = True
		tbD_END.Size = New System.Drawing.Size(256, 20)
		tbD_END.TabIndex = 4
		tbD_END.TabStop = False
		tbD_END.Text = ""
		Label40.BackColor = System.Drawing.Color.Silver
		Label40.Location = New System.Drawing.Point(8, 160)
		Label40.Name = "Label40"
		Label40.Size = New System.Drawing.Size(376, 20)
		Label40.TabIndex = 10
		Label40.Text = "Дата завершения исполнения обязательств по кредитному договору"
		Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		tbSUMK.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		tbSUMK.Location = New System.Drawing.Point(160, 136)
		tbSUMK.MaxLength = 20
		tbSUMK.Name = "tbSUMK"
		tbSUMK.ReadOnly = True
		tbSUMK.Size = New System.Drawing.Size(488, 20)
		tbSUMK.TabIndex = 4
		tbSUMK.TabStop = False
		tbSUMK.Text = ""
		Label39.BackColor = System.Drawing.Color.Silver
		Label39.Location = New System.Drawing.Point(8, 136)
		Label39.Name = "Label39"
		Label39.Size = New System.Drawing.Size(144, 20)
		Label39.TabIndex = 8
		Label39.Text = "Сумма"
		Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		cmbKVALK.Enabled = False
		cmbKVALK.Location = New System.Drawing.Point(160, 112)
		cmbKVALK.Name = "cmbKVALK"
		cmbKVALK.Size = New System.Drawing.Size(56, 21)
		cmbKVALK.Sorted = True
		cmbKVALK.TabIndex = 4
		cmbKVALK.TabStop = False
		Label38.BackColor = System.Drawing.Color.Silver
		Label38.Location = New System.Drawing.Point(8, 112)
		Label38.Name = "Label38"
		Label38.Size = New System.Drawing.Size(144, 20)
		Label38.TabIndex = 6
		Label38.Text = "Валюта цены договора"
		Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		tbNameValw.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		tbNameValw.Location = New System.Drawing.Point(224, 112)
		tbNameValw.Name = "tbNameValw"
		tbNameValw.ReadOnly = True
		tbNameValw.Size = New System.Drawing.Size(424, 20)
		tbNameValw.TabIndex = 4
		tbNameValw.TabStop = False
		tbNameValw.Text = ""
		tbD_KONTR.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		tbD_KONTR.Location = New System.Drawing.Point(542, 64)
		tbD_KONTR.MaxLength = 10
		tbD_KONTR.Name = "tbD_KONTR"
		tbD_KONTR.ReadOnly = True
		tbD_KONTR.Size = New System.Drawing.Size(106, 20)
		tbD_KONTR.TabIndex = 4
		tbD_KONTR.TabStop = False
		tbD_KONTR.Text = ""
		Label36.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Label36.BackColor = System.Drawing.Color.Silver
		Label36.Location = New System.Drawing.Point(406, 64)
		Label36.Name = "Label36"
		Label36.Size = New System.Drawing.Size(128, 20)
		Label36.TabIndex = 2
		Label36.Text = "Дата подписания"
		Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		tbN_KONTR.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		tbN_KONTR.Location = New System.Drawing.Point(160, 64)
		tbN_KONTR.MaxLength = 100
		tbN_KONTR.Name = "tbN_KONTR"
		tbN_KONTR.ReadOnly = True
		tbN_KONTR.Size = New System.Drawing.Size(238, 20)
		tbN_KONTR.TabIndex = 4
		tbN_KONTR.TabStop = False
		tbN_KONTR.Text = ""
		Label35.BackColor = System.Drawing.Color.Silver
		Label35.Location = New System.Drawing.Point(8, 64)
		Label35.Name = "Label35"
		Label35.Size = New System.Drawing.Size(144, 20)
		Label35.TabIndex = 0
		Label35.Text = "Номер договора"
		Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		TabPS_PEREVOD.AutoScroll = True
		TabPS_PEREVOD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		TabPS_PEREVOD.CausesValidation = False
		TabPS_PEREVOD.Controls.Add(gbPS_PEREVOD)
		TabPS_PEREVOD.Controls.Add(GroupBox10)
		TabPS_PEREVOD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		TabPS_PEREVOD.Location = New System.Drawing.Point(4, 127)
		TabPS_PEREVOD.Name = "TabPS_PEREVOD"
		TabPS_PEREVOD.Size = New System.Drawing.Size(664, 350)
		TabPS_PEREVOD.TabIndex = 3
		TabPS_PEREVOD.Text = "4. Сведения об оформлении, переводе и закрытии паспорта сделки"
		TabPS_PEREVOD.Visible = False
		gbPS_PEREVOD.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
		Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		gbPS_PEREVOD.Controls.Add(tbO_CLOSE_PS_PEREVOD)
		gbPS_PEREVOD.Controls.Add(Label58)
		gbPS_PEREVOD.Controls.Add(tbD_CLOSE_PS_PEREVOD)
		gbPS_PEREVOD.Controls.Add(Label48)
		gbPS_PEREVOD.Controls.Add(tbD_OFORM_PEREVOD_PS_PEREVOD)
		gbPS_PEREVOD.Controls.Add(tbREGNB2_PS_PEREVOD)
		gbPS_PEREVOD.Controls.Add(Label47)
		gbPS_PEREVOD.Controls.Add(Label46)
		gbPS_PEREVOD.Controls.Add(tbREGNB1_PS_PEREVOD)
		gbPS_PEREVOD.Controls.Add(tbNPP_PS_PEREVOD)
		gbPS_PEREVOD.Controls.Add(Label45)
		gbPS_PEREVOD.Controls.Add(Label44)
		gbPS_PEREVOD.Controls.Add(gridPS_PEREVOD)
		gbPS_PEREVOD.Controls.Add(btnAdd)
		gbPS_PEREVOD.Controls.Add(btnEdit)
		gbPS_PEREVOD.Controls.Add(btnDel)
		gbPS_PEREVOD.ForeColor = System.Drawing.SystemColors.ActiveCaption
		gbPS_PEREVOD.Location = New System.Drawing.Point(8, 112)
		gbPS_PEREVOD.Name = "gbPS_PEREVOD"
		gbPS_PEREVOD.Size = New System.Drawing.Size(648, 232)
		gbPS_PEREVOD.TabIndex = 5
		gbPS_PEREVOD.TabStop = False
		gbPS_PEREVOD.Text = "Сведения об обслуживании ПС в других уполномоченных банках"
		tbO_CLOSE_PS_PEREVOD.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		tbO_CLOSE_PS_PEREVOD.Location = New System.Drawing.Point(224, 64)
		tbO_CLOSE_PS_PEREVOD.MaxLength = 50
		tbO_CLOSE_PS_PEREVOD.Name = "tbO_CLOSE_PS_PEREVOD"
		tbO_CLOSE_PS_PEREVOD.Size = New System.Drawing.Size(416, 20)
		tbO_CLOSE_PS_PEREVOD.TabIndex = 11
		tbO_CLOSE_PS_PEREVOD.Text = ""
		Label58.BackColor = System.Drawing.Color.Silver
		Label58.ForeColor = System.Drawing.SystemColors.ControlText
		Label58.Location = New System.Drawing.Point(8, 64)
		Label58.Name = "Label58"
		Label58.Size = New System.Drawing.Size(208, 20)
		Label58.TabIndex = 24
		Label58.Text = "Основание закрытия ПС"
		Label58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		tbD_CLOSE_PS_PEREVOD.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		tbD_CLOSE_PS_PEREVOD.Location = New System.Drawing.Point(544, 40)
		tbD_CLOSE_PS_PEREVOD.MaxLength = 10
		tbD_CLOSE_PS_PEREVOD.Name = "tbD_CLOSE_PS_PEREVOD"
		tbD_CLOSE_PS_PEREVOD.Size = New System.Drawing.Size(96, 20)
		tbD_CLOSE_PS_PEREVOD.TabIndex = 10
		tbD_CLOSE_PS_PEREVOD.Text = ""
		Label48.BackColor = System.Drawing.Color.Silver
		Label48.ForeColor = System.Drawing.SystemColors.ControlText
		Label48.Location = New System.Drawing.Point(336, 40)
		Label48.Name = "Label48"
		Label48.Size = New System.Drawing.Size(200, 20)
		Label48.TabIndex = 22
		Label48.Text = "Дата закрытия ПС"
		Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		tbD_OFORM_PEREVOD_PS_PEREVOD.Location = New System.Drawing.Point(224, 40)
		tbD_OFORM_PEREVOD_PS_PEREVOD.MaxLength = 10
		tbD_OFORM_PEREVOD_PS_PEREVOD.Name = "tbD_OFORM_PEREVOD_PS_PEREVOD"
		tbD_OFORM_PEREVOD_PS_PEREVOD.Size = New System.Drawing.Size(96, 20)
		tbD_OFORM_PEREVOD_PS_PEREVOD.TabIndex = 9
		tbD_OFORM_PEREVOD_PS_PEREVOD.Text = ""
		tbREGNB2_PS_PEREVOD.Location = New System.Drawing.Point(600, 16)
		tbREGNB2_PS_PEREVOD.MaxLength = 4
		tbREGNB2_PS_PEREVOD.Name = "tbREGNB2_PS_PEREVOD"
		tbREGNB2_PS_PEREVOD.Size = New System.Drawing.Size(40, 20)
		tbREGNB2_PS_PEREVOD.TabIndex = 8
		tbREGNB2_PS_PEREVOD.Text = ""
		Label47.BackColor = System.Drawing.Color.Transparent
		Label47.ForeColor = System.Drawing.SystemColors.ControlText
		Label47.Location = New System.Drawing.Point(584, 16)
		Label47.Name = "Label47"
		Label47.Size = New System.Drawing.Size(16, 20)
		Label47.TabIndex = 19
		Label47.Text = "/"
		Label47.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Label46.BackColor = System.Drawing.Color.Silver
		Label46.ForeColor = System.Drawing.SystemColors.ControlText
		Label46.Location = New System.Drawing.Point(8, 40)
		Label46.Name = "Label46"
		Label46.Size = New System.Drawing.Size(208, 20)
		Label46.TabIndex = 18
		Label46.Text = "Дата принятия ПС при его переводе"
		Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		tbREGNB1_PS_PEREVOD.Location = New System.Drawing.Point(544, 16)
		tbREGNB1_PS_PEREVOD.MaxLength = 4
		tbREGNB1_PS_PEREVOD.Name = "tbREGNB1_PS_PEREVOD"
		tbREGNB1_PS_PEREVOD.Size = New System.Drawing.Size(40, 20)
		tbREGNB1_PS_PEREVOD.TabIndex = 7
		tbREGNB1_PS_PEREVOD.Text = ""
		tbNPP_PS_PEREVOD.Location = New System.Drawing.Point(120, 16)
		tbNPP_PS_PEREVOD.MaxLength = 100
		tbNPP_PS_PEREVOD.Name = "tbNPP_PS_PEREVOD"
		tbNPP_PS_PEREVOD.Size = New System.Drawing.Size(96, 20)
		tbNPP_PS_PEREVOD.TabIndex = 6
		tbNPP_PS_PEREVOD.Text = ""
		Label45.BackColor = System.Drawing.Color.Silver
		Label45.ForeColor = System.Drawing.SystemColors.ControlText
		Label45.Location = New System.Drawing.Point(224, 16)
		Label45.Name = "Label45"
		Label45.Size = New System.Drawing.Size(312, 20)
		Label45.TabIndex = 15
		Label45.Text = "Регистрационный номер банка ПС"
		Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Label44.BackColor = System.Drawing.Color.Silver
		Label44.ForeColor = System.Drawing.SystemColors.ControlText
		Label44.Location = New System.Drawing.Point(8, 16)
		Label44.Name = "Label44"
		Label44.Size = New System.Drawing.Size(104, 20)
		Label44.TabIndex = 14
		Label44.Text = "№ п/п"
		Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		gridPS_PEREVOD.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
		Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		gridPS_PEREVOD.CaptionVisible = False
		gridPS_PEREVOD.DataMember = ""
		gridPS_PEREVOD.HeaderForeColor = System.Drawing.SystemColors.ControlText
		gridPS_PEREVOD.Location = New System.Drawing.Point(8, 88)
		gridPS_PEREVOD.Name = "gridPS_PEREVOD"
		gridPS_PEREVOD.ReadOnly = True
		gridPS_PEREVOD.Size = New System.Drawing.Size(528, 136)
		gridPS_PEREVOD.TabIndex = 15
		gridPS_PEREVOD.TabStop = False
		btnAdd.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		btnAdd.ForeColor = System.Drawing.SystemColors.ControlText
		btnAdd.Location = New System.Drawing.Point(544, 96)
		btnAdd.Name = "btnAdd"
		btnAdd.Size = New System.Drawing.Size(93, 23)
		btnAdd.TabIndex = 12
		btnAdd.Tag = ""
		btnAdd.Text = "Добавить"
		btnEdit.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		btnEdit.ForeColor = System.Drawing.SystemColors.ControlText
		btnEdit.Location = New System.Drawing.Point(544, 128)
		btnEdit.Name = "btnEdit"
		btnEdit.Size = New System.Drawing.Size(93, 23)
		btnEdit.TabIndex = 13
		btnEdit.Tag = ""
		btnEdit.Text = "Изменить"
		btnDel.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		btnDel.ForeColor = System.Drawing.SystemColors.ControlText
		btnDel.Location = New System.Drawing.Point(544, 200)
		btnDel.Name = "btnDel"
		btnDel.Size = New System.Drawing.Size(93, 23)
		btnDel.TabIndex = 14
		btnDel.Tag = ""
		btnDel.Text = "Удалить"
		GroupBox10.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right)
		GroupBox10.Controls.Add(Label64)
		GroupBox10.Controls.Add(Label61)
		GroupBox10.Controls.Add(tbD_OFORM_PEREVOD)
		GroupBox10.Controls.Add(Label60)
		GroupBox10.Controls.Add(tbD_PRED)
		GroupBox10.Controls.Add(Label56)
		GroupBox10.Controls.Add(tbD_CLOSE)
		GroupBox10.Controls.Add(cmbO_CLOSE)
		GroupBox10.ForeColor = System.Drawing.SystemColors.ActiveCaption
		GroupBox10.Location = New System.Drawing.Point(8, 8)
		GroupBox10.Name = "GroupBox10"
		GroupBox10.Size = New System.Drawing.Size(648, 96)
		GroupBox10.TabIndex = 0
		GroupBox10.TabStop = False
		GroupBox10.Text = "Сведения об ослуживании Паспорта сделки в уполномоченном банке"
		Label64.BackColor = System.Drawing.Color.Silver
		Label64.ForeColor = System.Drawing.SystemColors.ControlText
		Label64.Location = New System.Drawing.Point(8, 64)
		Label64.Name = "Label64"
		Label64.Size = New System.Drawing.Size(208, 20)
		Label64.TabIndex = 25
		Label64.Text = "Основание закрытия ПС"
		Label64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Label61.BackColor = System.Drawing.Color.Silver
		Label61.ForeColor = System.Drawing.SystemColors.ControlText
		Label61.Location = New System.Drawing.Point(336, 40)
		Label61.Name = "Label61"
		Label61.Size = New System.Drawing.Size(200, 20)
		Label61.TabIndex = 23
		Label61.Text = "Дата закрытия ПС"
		Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
	End Sub

End Class
End Namespace
