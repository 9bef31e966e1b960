Namespace VELVATIX
Partial Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmPS_Contract_138I))
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label88.BackColor = System.Drawing.Color.Silver
        Me.Label88.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label88.Location = New System.Drawing.Point(8, 88)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(144, 20)
        Me.Label88.TabIndex = 71
        Me.Label88.Text = "Номер доп.соглашения"
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddDOG_NPP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddDOG_NPP.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAddDOG_NPP.Image = CType(resources.GetObject("btnAddDOG_NPP.Image"), System.Drawing.Image)
        Me.btnAddDOG_NPP.Location = New System.Drawing.Point(592, 8)
        Me.btnAddDOG_NPP.Name = "btnAddDOG_NPP"
        Me.btnAddDOG_NPP.Size = New System.Drawing.Size(28, 23)
        Me.btnAddDOG_NPP.TabIndex = 2
        Me.btnAddDOG_NPP.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnAddDOG_NPP.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TTKodUsl.SetToolTip(Me.btnAddDOG_NPP, "Добавить доп.соглашение к выбранному Контракту")
        Me.btnEditDogovor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.btnAddDOG_ID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddDOG_ID.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAddDOG_ID.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnAddDOG_ID.Location = New System.Drawing.Point(560, 8)
        Me.btnAddDOG_ID.Name = "btnAddDOG_ID"
        Me.btnAddDOG_ID.Size = New System.Drawing.Size(28, 23)
        Me.btnAddDOG_ID.TabIndex = 1
        Me.btnAddDOG_ID.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnAddDOG_ID.Text = "+"
        Me.TTKodUsl.SetToolTip(Me.btnAddDOG_ID, "Добавить Контракт")
        Me.btnFindDOGOVOR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindDOGOVOR.ForeColor = System.Drawing.Color.MediumBlue
        Me.btnFindDOGOVOR.Image = CType(resources.GetObject("btnFindDOGOVOR.Image"), System.Drawing.Image)
        Me.btnFindDOGOVOR.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFindDOGOVOR.Location = New System.Drawing.Point(8, 8)
        Me.btnFindDOGOVOR.Name = "btnFindDOGOVOR"
        Me.btnFindDOGOVOR.Size = New System.Drawing.Size(544, 23)
        Me.btnFindDOGOVOR.TabIndex = 0
        Me.btnFindDOGOVOR.Text = "Выбрать контракт"
        Me.TTKodUsl.SetToolTip(Me.btnFindDOGOVOR, "Выбрать контракт")
        Me.tbNameP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbNameP.Location = New System.Drawing.Point(152, 40)
        Me.tbNameP.MaxLength = 100
        Me.tbNameP.Name = "tbNameP"
        Me.tbNameP.ReadOnly = True
        Me.tbNameP.Size = New System.Drawing.Size(496, 20)
        Me.tbNameP.TabIndex = 4
        Me.tbNameP.TabStop = False
        Me.tbNameP.Text = ""
        Me.Label37.BackColor = System.Drawing.Color.Silver
        Me.Label37.Location = New System.Drawing.Point(8, 40)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(144, 20)
        Me.Label37.TabIndex = 70
        Me.Label37.Text = "Иностранный контрагент"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label52.BackColor = System.Drawing.Color.Silver
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label52.Location = New System.Drawing.Point(8, 280)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(482, 31)
        Me.Label52.TabIndex = 69
        Me.Label52.Text = "Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельн" & _
        "ости, операций неторгового характера "
        Me.cmbVID_USLUG.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbVID_USLUG.Enabled = False
        Me.cmbVID_USLUG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbVID_USLUG.Location = New System.Drawing.Point(496, 280)
        Me.cmbVID_USLUG.Name = "cmbVID_USLUG"
        Me.cmbVID_USLUG.Size = New System.Drawing.Size(152, 20)
        Me.cmbVID_USLUG.TabIndex = 4
        Me.cmbVID_USLUG.TabStop = False
        Me.chkF1_R3_G10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkF1_R3_G10.Enabled = False
        Me.chkF1_R3_G10.Location = New System.Drawing.Point(632, 256)
        Me.chkF1_R3_G10.Name = "chkF1_R3_G10"
        Me.chkF1_R3_G10.Size = New System.Drawing.Size(13, 24)
        Me.chkF1_R3_G10.TabIndex = 4
        Me.chkF1_R3_G10.TabStop = False
        Me.chkF1_R3_G9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkF1_R3_G9.Enabled = False
        Me.chkF1_R3_G9.Location = New System.Drawing.Point(632, 232)
        Me.chkF1_R3_G9.Name = "chkF1_R3_G9"
        Me.chkF1_R3_G9.Size = New System.Drawing.Size(13, 24)
        Me.chkF1_R3_G9.TabIndex = 4
        Me.chkF1_R3_G9.TabStop = False
        Me.Label19.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.BackColor = System.Drawing.Color.Silver
        Me.Label19.Location = New System.Drawing.Point(8, 208)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(616, 20)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "Валютная оговорка"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbF1_R3_G8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbF1_R3_G8.Enabled = False
        Me.tbF1_R3_G8.Location = New System.Drawing.Point(632, 208)
        Me.tbF1_R3_G8.Name = "tbF1_R3_G8"
        Me.tbF1_R3_G8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbF1_R3_G8.Size = New System.Drawing.Size(13, 24)
        Me.tbF1_R3_G8.TabIndex = 4
        Me.tbF1_R3_G8.TabStop = False
        Me.Label41.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label41.BackColor = System.Drawing.Color.Silver
        Me.Label41.Location = New System.Drawing.Point(8, 256)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(616, 20)
        Me.Label41.TabIndex = 19
        Me.Label41.Text = "Проведение строительных работ и подрядных работ за пределами РФ"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label44.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label44.BackColor = System.Drawing.Color.Silver
        Me.Label44.Location = New System.Drawing.Point(8, 232)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(616, 20)
        Me.Label44.TabIndex = 17
        Me.Label44.Text = "Ввоз\вывоз товаров 16,17,19 разделов Товарной номенклатуры ВЭД"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbR3_G7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbR3_G7.Location = New System.Drawing.Point(400, 184)
        Me.tbR3_G7.MaxLength = 20
        Me.tbR3_G7.Name = "tbR3_G7"
        Me.tbR3_G7.ReadOnly = True
        Me.tbR3_G7.Size = New System.Drawing.Size(248, 20)
        Me.tbR3_G7.TabIndex = 4
        Me.tbR3_G7.TabStop = False
        Me.tbR3_G7.Text = ""
        Me.tbR3_G7.Visible = False
        Me.Label42.BackColor = System.Drawing.Color.Silver
        Me.Label42.Location = New System.Drawing.Point(8, 184)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(384, 20)
        Me.Label42.TabIndex = 13
        Me.Label42.Text = "Зачисление на счета за рубежом "
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbD_END.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_END.Location = New System.Drawing.Point(400, 160)
        Me.tbD_END.MaxLength = 10
        Me.tbD_END.Name = "tbD_END"
        Me.tbD_END.ReadOnly = True
        Me.tbD_END.Size = New System.Drawing.Size(248, 20)
        Me.tbD_END.TabIndex = 4
        Me.tbD_END.TabStop = False
        Me.tbD_END.Text = ""
        Me.Label40.BackColor = System.Drawing.Color.Silver
        Me.Label40.Location = New System.Drawing.Point(8, 160)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(384, 20)
        Me.Label40.TabIndex = 10
        Me.Label40.Text = "Дата завершения исполнения обязательств по контракту"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbSUMK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSUMK.Location = New System.Drawing.Point(160, 136)
        Me.tbSUMK.MaxLength = 20
        Me.tbSUMK.Name = "tbSUMK"
        Me.tbSUMK.ReadOnly = True
        Me.tbSUMK.Size = New System.Drawing.Size(488, 20)
        Me.tbSUMK.TabIndex = 4
        Me.tbSUMK.TabStop = False
        Me.tbSUMK.Text = ""
        Me.Label39.BackColor = System.Drawing.Color.Silver
        Me.Label39.Location = New System.Drawing.Point(8, 136)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(144, 20)
        Me.Label39.TabIndex = 8
        Me.Label39.Text = "Сумма"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmbKVALK.Enabled = False
        Me.cmbKVALK.Location = New System.Drawing.Point(160, 112)
        Me.cmbKVALK.MaxLength = 3
        Me.cmbKVALK.Name = "cmbKVALK"
        Me.cmbKVALK.Size = New System.Drawing.Size(56, 21)
        Me.cmbKVALK.Sorted = True
        Me.cmbKVALK.TabIndex = 4
        Me.cmbKVALK.TabStop = False
        Me.Label38.BackColor = System.Drawing.Color.Silver
        Me.Label38.Location = New System.Drawing.Point(8, 112)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(144, 20)
        Me.Label38.TabIndex = 6
        Me.Label38.Text = "Валюта цены контракта"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbNameValw.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbNameValw.Location = New System.Drawing.Point(224, 112)
        Me.tbNameValw.Name = "tbNameValw"
        Me.tbNameValw.ReadOnly = True
        Me.tbNameValw.Size = New System.Drawing.Size(424, 20)
        Me.tbNameValw.TabIndex = 4
        Me.tbNameValw.TabStop = False
        Me.tbNameValw.Text = ""
        Me.tbD_KONTR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_KONTR.Location = New System.Drawing.Point(559, 64)
        Me.tbD_KONTR.MaxLength = 10
        Me.tbD_KONTR.Name = "tbD_KONTR"
        Me.tbD_KONTR.ReadOnly = True
        Me.tbD_KONTR.Size = New System.Drawing.Size(89, 20)
        Me.tbD_KONTR.TabIndex = 4
        Me.tbD_KONTR.TabStop = False
        Me.tbD_KONTR.Text = ""
        Me.Label36.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label36.BackColor = System.Drawing.Color.Silver
        Me.Label36.Location = New System.Drawing.Point(423, 64)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(128, 20)
        Me.Label36.TabIndex = 2
        Me.Label36.Text = "Дата подписания"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbN_KONTR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbN_KONTR.Location = New System.Drawing.Point(160, 64)
        Me.tbN_KONTR.MaxLength = 100
        Me.tbN_KONTR.Name = "tbN_KONTR"
        Me.tbN_KONTR.ReadOnly = True
        Me.tbN_KONTR.Size = New System.Drawing.Size(255, 20)
        Me.tbN_KONTR.TabIndex = 4
        Me.tbN_KONTR.TabStop = False
        Me.tbN_KONTR.Text = ""
        Me.Label35.BackColor = System.Drawing.Color.Silver
        Me.Label35.Location = New System.Drawing.Point(8, 64)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(144, 20)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Номер контракта"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TabPS_PEREVOD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPS_PEREVOD.Controls.Add(Me.gbPS_PEREVOD)
        Me.TabPS_PEREVOD.Controls.Add(Me.GroupBox13)
        Me.TabPS_PEREVOD.Location = New System.Drawing.Point(4, 106)
        Me.TabPS_PEREVOD.Name = "TabPS_PEREVOD"
        Me.TabPS_PEREVOD.Size = New System.Drawing.Size(664, 363)
        Me.TabPS_PEREVOD.TabIndex = 3
        Me.TabPS_PEREVOD.Text = "4. Сведения об оформлении, o переводе и закрытии ПС"
        Me.gbPS_PEREVOD.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbPS_PEREVOD.Controls.Add(Me.tbO_CLOSE_PS_PEREVOD)
        Me.gbPS_PEREVOD.Controls.Add(Me.Label62)
        Me.gbPS_PEREVOD.Controls.Add(Me.tbD_CLOSE_PS_PEREVOD)
        Me.gbPS_PEREVOD.Controls.Add(Me.Label63)
        Me.gbPS_PEREVOD.Controls.Add(Me.tbD_OFORM_PEREVOD_PS_PEREVOD)
        Me.gbPS_PEREVOD.Controls.Add(Me.tbREGNB2_PS_PEREVOD)
        Me.gbPS_PEREVOD.Controls.Add(Me.Label65)
        Me.gbPS_PEREVOD.Controls.Add(Me.Label66)
        Me.gbPS_PEREVOD.Controls.Add(Me.tbREGNB1_PS_PEREVOD)
        Me.gbPS_PEREVOD.Controls.Add(Me.tbNPP_PS_PEREVOD)
        Me.gbPS_PEREVOD.Controls.Add(Me.Label67)
        Me.gbPS_PEREVOD.Controls.Add(Me.Label68)
        Me.gbPS_PEREVOD.Controls.Add(Me.gridPS_PEREVOD)
        Me.gbPS_PEREVOD.Controls.Add(Me.btnAdd)
        Me.gbPS_PEREVOD.Controls.Add(Me.btnEdit)
        Me.gbPS_PEREVOD.Controls.Add(Me.btnDel)
        Me.gbPS_PEREVOD.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.gbPS_PEREVOD.Location = New System.Drawing.Point(7, 112)
        Me.gbPS_PEREVOD.Name = "gbPS_PEREVOD"
        Me.gbPS_PEREVOD.Size = New System.Drawing.Size(648, 244)
        Me.gbPS_PEREVOD.TabIndex = 14
        Me.gbPS_PEREVOD.TabStop = False
        Me.gbPS_PEREVOD.Text = "Сведения об обслуживании ПС в других уполномоченных банках"
        Me.tbO_CLOSE_PS_PEREVOD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbO_CLOSE_PS_PEREVOD.Location = New System.Drawing.Point(224, 64)
        Me.tbO_CLOSE_PS_PEREVOD.MaxLength = 50
        Me.tbO_CLOSE_PS_PEREVOD.Name = "tbO_CLOSE_PS_PEREVOD"
        Me.tbO_CLOSE_PS_PEREVOD.Size = New System.Drawing.Size(416, 20)
        Me.tbO_CLOSE_PS_PEREVOD.TabIndex = 10
        Me.tbO_CLOSE_PS_PEREVOD.Text = ""
        Me.Label62.BackColor = System.Drawing.Color.Silver
        Me.Label62.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label62.Location = New System.Drawing.Point(8, 64)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(208, 20)
        Me.Label62.TabIndex = 24
        Me.Label62.Text = "Основание закрытия ПС"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbD_CLOSE_PS_PEREVOD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_CLOSE_PS_PEREVOD.Location = New System.Drawing.Point(544, 40)
        Me.tbD_CLOSE_PS_PEREVOD.MaxLength = 10
        Me.tbD_CLOSE_PS_PEREVOD.Name = "tbD_CLOSE_PS_PEREVOD"
        Me.tbD_CLOSE_PS_PEREVOD.Size = New System.Drawing.Size(96, 20)
        Me.tbD_CLOSE_PS_PEREVOD.TabIndex = 9
        Me.tbD_CLOSE_PS_PEREVOD.Text = ""
        Me.Label63.BackColor = System.Drawing.Color.Silver
        Me.Label63.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label63.Location = New System.Drawing.Point(336, 40)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(200, 20)
        Me.Label63.TabIndex = 22
        Me.Label63.Text = "Дата закрытия ПС"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbD_OFORM_PEREVOD_PS_PEREVOD.Location = New System.Drawing.Point(224, 40)
        Me.tbD_OFORM_PEREVOD_PS_PEREVOD.MaxLength = 10
        Me.tbD_OFORM_PEREVOD_PS_PEREVOD.Name = "tbD_OFORM_PEREVOD_PS_PEREVOD"
        Me.tbD_OFORM_PEREVOD_PS_PEREVOD.Size = New System.Drawing.Size(96, 20)
        Me.tbD_OFORM_PEREVOD_PS_PEREVOD.TabIndex = 8
        Me.tbD_OFORM_PEREVOD_PS_PEREVOD.Text = ""
        Me.tbREGNB2_PS_PEREVOD.Location = New System.Drawing.Point(600, 16)
        Me.tbREGNB2_PS_PEREVOD.MaxLength = 4
        Me.tbREGNB2_PS_PEREVOD.Name = "tbREGNB2_PS_PEREVOD"
        Me.tbREGNB2_PS_PEREVOD.Size = New System.Drawing.Size(40, 20)
        Me.tbREGNB2_PS_PEREVOD.TabIndex = 7
        Me.tbREGNB2_PS_PEREVOD.Text = ""
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label65.Location = New System.Drawing.Point(584, 16)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(16, 20)
        Me.Label65.TabIndex = 19
        Me.Label65.Text = "/"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label66.BackColor = System.Drawing.Color.Silver
        Me.Label66.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label66.Location = New System.Drawing.Point(8, 40)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(208, 20)
        Me.Label66.TabIndex = 18
        Me.Label66.Text = "Дата принятия ПС при его переводе"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbREGNB1_PS_PEREVOD.Location = New System.Drawing.Point(544, 16)
        Me.tbREGNB1_PS_PEREVOD.MaxLength = 4
        Me.tbREGNB1_PS_PEREVOD.Name = "tbREGNB1_PS_PEREVOD"
        Me.tbREGNB1_PS_PEREVOD.Size = New System.Drawing.Size(40, 20)
        Me.tbREGNB1_PS_PEREVOD.TabIndex = 6
        Me.tbREGNB1_PS_PEREVOD.Text = ""
        Me.tbNPP_PS_PEREVOD.Location = New System.Drawing.Point(120, 16)
        Me.tbNPP_PS_PEREVOD.MaxLength = 100
        Me.tbNPP_PS_PEREVOD.Name = "tbNPP_PS_PEREVOD"
        Me.tbNPP_PS_PEREVOD.Size = New System.Drawing.Size(96, 20)
        Me.tbNPP_PS_PEREVOD.TabIndex = 5
        Me.tbNPP_PS_PEREVOD.Text = ""
        Me.Label67.BackColor = System.Drawing.Color.Silver
        Me.Label67.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label67.Location = New System.Drawing.Point(224, 16)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(312, 20)
        Me.Label67.TabIndex = 15
        Me.Label67.Text = "Регистрационный номер банка ПС"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label68.BackColor = System.Drawing.Color.Silver
        Me.Label68.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label68.Location = New System.Drawing.Point(8, 16)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(104, 20)
        Me.Label68.TabIndex = 14
        Me.Label68.Text = "№ п/п"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.gridPS_PEREVOD.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridPS_PEREVOD.CaptionVisible = False
        Me.gridPS_PEREVOD.DataMember = ""
        Me.gridPS_PEREVOD.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridPS_PEREVOD.Location = New System.Drawing.Point(8, 92)
        Me.gridPS_PEREVOD.Name = "gridPS_PEREVOD"
        Me.gridPS_PEREVOD.ReadOnly = True
        Me.gridPS_PEREVOD.Size = New System.Drawing.Size(528, 144)
        Me.gridPS_PEREVOD.TabIndex = 15
        Me.gridPS_PEREVOD.TabStop = False
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAdd.Location = New System.Drawing.Point(544, 96)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(93, 23)
        Me.btnAdd.TabIndex = 11
        Me.btnAdd.Tag = ""
        Me.btnAdd.Text = "Добавить"
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEdit.Location = New System.Drawing.Point(544, 128)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(93, 23)
        Me.btnEdit.TabIndex = 12
        Me.btnEdit.Tag = ""
        Me.btnEdit.Text = "Изменить"
        Me.btnDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDel.Location = New System.Drawing.Point(544, 212)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(93, 23)
        Me.btnDel.TabIndex = 13
        Me.btnDel.Tag = ""
        Me.btnDel.Text = "Удалить"
        Me.GroupBox13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox13.Controls.Add(Me.Label64)
        Me.GroupBox13.Controls.Add(Me.Label61)
        Me.GroupBox13.Controls.Add(Me.tbD_OFORM_PEREVOD)
        Me.GroupBox13.Controls.Add(Me.Label60)
        Me.GroupBox13.Controls.Add(Me.Label58)
        Me.GroupBox13.Controls.Add(Me.tbD_PRED)
        Me.GroupBox13.Controls.Add(Me.tbD_CLOSE)
        Me.GroupBox13.Controls.Add(Me.cmbO_CLOSE)
        Me.GroupBox13.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox13.Location = New System.Drawing.Point(7, 8)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(648, 96)
        Me.GroupBox13.TabIndex = 0
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Сведения об ослуживании Паспорта сделки в уполномоченном банке"
        Me.Label64.BackColor = System.Drawing.Color.Silver
        Me.Label64.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label64.Location = New System.Drawing.Point(8, 64)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(208, 20)
        Me.Label64.TabIndex = 25
        Me.Label64.Text = "Основание закрытия ПС"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label61.BackColor = System.Drawing.Color.Silver
        Me.Label61.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label61.Location = New System.Drawing.Point(336, 40)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(200, 20)
        Me.Label61.TabIndex = 23
        Me.Label61.Text = "Дата закрытия ПС"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbD_OFORM_PEREVOD.Location = New System.Drawing.Point(224, 40)
        Me.tbD_OFORM_PEREVOD.MaxLength = 10
        Me.tbD_OFORM_PEREVOD.Name = "tbD_OFORM_PEREVOD"
        Me.tbD_OFORM_PEREVOD.Size = New System.Drawing.Size(96, 20)
        Me.tbD_OFORM_PEREVOD.TabIndex = 2
        Me.tbD_OFORM_PEREVOD.Text = ""
        Me.Label60.BackColor = System.Drawing.Color.Silver
        Me.Label60.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label60.Location = New System.Drawing.Point(8, 40)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(208, 20)
        Me.Label60.TabIndex = 19
        Me.Label60.Text = "Дата принятия ПС при его переводе"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label58.BackColor = System.Drawing.Color.Silver
        Me.Label58.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label58.Location = New System.Drawing.Point(8, 16)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(528, 20)
        Me.Label58.TabIndex = 8
        Me.Label58.Text = "Дата представления документов для оформления ПС"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbD_PRED.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_PRED.Location = New System.Drawing.Point(544, 16)
        Me.tbD_PRED.MaxLength = 10
        Me.tbD_PRED.Name = "tbD_PRED"
        Me.tbD_PRED.Size = New System.Drawing.Size(96, 20)
        Me.tbD_PRED.TabIndex = 1
        Me.tbD_PRED.Text = ""
        Me.tbD_CLOSE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_CLOSE.Location = New System.Drawing.Point(544, 40)
        Me.tbD_CLOSE.MaxLength = 10
        Me.tbD_CLOSE.Name = "tbD_CLOSE"
        Me.tbD_CLOSE.Size = New System.Drawing.Size(96, 20)
        Me.tbD_CLOSE.TabIndex = 3
        Me.tbD_CLOSE.Text = ""
        Me.cmbO_CLOSE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbO_CLOSE.Items.AddRange(New Object() {"7.1.1", "7.1.2", "7.1.3", "7.1.4", "7.1.5", "7.1.6", "7.9", "15.1", "20.4"})
        Me.cmbO_CLOSE.Location = New System.Drawing.Point(224, 64)
        Me.cmbO_CLOSE.MaxLength = 50
        Me.cmbO_CLOSE.Name = "cmbO_CLOSE"
        Me.cmbO_CLOSE.Size = New System.Drawing.Size(416, 20)
        Me.cmbO_CLOSE.TabIndex = 4
        Me.TabPS_MOD.AutoScroll = True
        Me.TabPS_MOD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPS_MOD.Controls.Add(Me.GroupBox3)
        Me.TabPS_MOD.Location = New System.Drawing.Point(4, 106)
        Me.TabPS_MOD.Name = "TabPS_MOD"
        Me.TabPS_MOD.Size = New System.Drawing.Size(664, 363)
        Me.TabPS_MOD.TabIndex = 4
        Me.TabPS_MOD.Text = "5. Сведения о переоформлении ПС"
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.tbPRIM_PS_MOD)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.btnDelPS_MOD)
        Me.GroupBox3.Controls.Add(Me.btnEditPS_MOD)
        Me.GroupBox3.Controls.Add(Me.btnAddPS_MOD)
        Me.GroupBox3.Controls.Add(Me.gridPS_MOD)
        Me.GroupBox3.Controls.Add(Me.tbN_DOC_PEREOF)
        Me.GroupBox3.Controls.Add(Me.tbD_SIGN_PEREOF)
        Me.GroupBox3.Controls.Add(Me.Label90)
        Me.GroupBox3.Controls.Add(Me.Label87)
        Me.GroupBox3.Controls.Add(Me.Label83)
        Me.GroupBox3.Controls.Add(Me.Label84)
        Me.GroupBox3.Controls.Add(Me.Label85)
        Me.GroupBox3.Controls.Add(Me.tbN_PS_MOD)
        Me.GroupBox3.Controls.Add(Me.lbN_PS_MOD)
        Me.GroupBox3.Controls.Add(Me.tbD_PS_MOD)
        Me.GroupBox3.Controls.Add(Me.tbD_PRED_PEREOF)
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox3.Location = New System.Drawing.Point(7, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(648, 348)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Сведения о переоформлении ПС"
        Me.tbPRIM_PS_MOD.Location = New System.Drawing.Point(96, 136)
        Me.tbPRIM_PS_MOD.MaxLength = 20
        Me.tbPRIM_PS_MOD.Name = "tbPRIM_PS_MOD"
        Me.tbPRIM_PS_MOD.Size = New System.Drawing.Size(544, 20)
        Me.tbPRIM_PS_MOD.TabIndex = 6
        Me.tbPRIM_PS_MOD.Text = ""
        Me.Label11.BackColor = System.Drawing.Color.Silver
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 136)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 20)
        Me.Label11.TabIndex = 41
        Me.Label11.Text = "Примечание"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelPS_MOD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelPS_MOD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDelPS_MOD.Location = New System.Drawing.Point(544, 316)
        Me.btnDelPS_MOD.Name = "btnDelPS_MOD"
        Me.btnDelPS_MOD.Size = New System.Drawing.Size(93, 23)
        Me.btnDelPS_MOD.TabIndex = 8
        Me.btnDelPS_MOD.Tag = ""
        Me.btnDelPS_MOD.Text = "Удалить"
        Me.btnEditPS_MOD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditPS_MOD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEditPS_MOD.Location = New System.Drawing.Point(544, 200)
        Me.btnEditPS_MOD.Name = "btnEditPS_MOD"
        Me.btnEditPS_MOD.Size = New System.Drawing.Size(93, 23)
        Me.btnEditPS_MOD.TabIndex = 7
        Me.btnEditPS_MOD.Tag = ""
        Me.btnEditPS_MOD.Text = "Изменить"
        Me.btnAddPS_MOD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddPS_MOD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddPS_MOD.Location = New System.Drawing.Point(544, 168)
        Me.btnAddPS_MOD.Name = "btnAddPS_MOD"
        Me.btnAddPS_MOD.Size = New System.Drawing.Size(93, 23)
        Me.btnAddPS_MOD.TabIndex = 6
        Me.btnAddPS_MOD.Tag = ""
        Me.btnAddPS_MOD.Text = "Добавить"
        Me.gridPS_MOD.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridPS_MOD.CaptionVisible = False
        Me.gridPS_MOD.DataMember = ""
        Me.gridPS_MOD.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridPS_MOD.Location = New System.Drawing.Point(8, 160)
        Me.gridPS_MOD.Name = "gridPS_MOD"
        Me.gridPS_MOD.ReadOnly = True
        Me.gridPS_MOD.Size = New System.Drawing.Size(528, 180)
        Me.gridPS_MOD.TabIndex = 40
        Me.tbN_DOC_PEREOF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbN_DOC_PEREOF.Location = New System.Drawing.Point(424, 64)
        Me.tbN_DOC_PEREOF.MaxLength = 100
        Me.tbN_DOC_PEREOF.Name = "tbN_DOC_PEREOF"
        Me.tbN_DOC_PEREOF.Size = New System.Drawing.Size(216, 20)
        Me.tbN_DOC_PEREOF.TabIndex = 3
        Me.tbN_DOC_PEREOF.Text = ""
        Me.tbD_SIGN_PEREOF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_SIGN_PEREOF.Location = New System.Drawing.Point(424, 88)
        Me.tbD_SIGN_PEREOF.MaxLength = 10
        Me.tbD_SIGN_PEREOF.Name = "tbD_SIGN_PEREOF"
        Me.tbD_SIGN_PEREOF.Size = New System.Drawing.Size(216, 20)
        Me.tbD_SIGN_PEREOF.TabIndex = 4
        Me.tbD_SIGN_PEREOF.Text = ""
        Me.Label90.BackColor = System.Drawing.Color.Silver
        Me.Label90.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label90.Location = New System.Drawing.Point(8, 112)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(408, 20)
        Me.Label90.TabIndex = 37
        Me.Label90.Text = "Дата представления документов для переоформления ПС"
        Me.Label90.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label87.BackColor = System.Drawing.Color.Silver
        Me.Label87.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label87.Location = New System.Drawing.Point(8, 88)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(408, 20)
        Me.Label87.TabIndex = 36
        Me.Label87.Text = "Дата документа-основания для переоформления ПС"
        Me.Label87.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label83.BackColor = System.Drawing.Color.Silver
        Me.Label83.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label83.Location = New System.Drawing.Point(8, 16)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(184, 20)
        Me.Label83.TabIndex = 5
        Me.Label83.Text = "Номер переоформления ПС"
        Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label84.BackColor = System.Drawing.Color.Silver
        Me.Label84.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label84.Location = New System.Drawing.Point(8, 40)
        Me.Label84.Name = "Label84"
    End Sub

End Class
End Namespace
