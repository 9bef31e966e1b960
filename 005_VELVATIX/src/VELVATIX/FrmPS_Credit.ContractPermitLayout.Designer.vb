Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        Dim Resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmPS_Credit))
        ''
        ''tbKod
        ''
        tbKod.ReadOnly = True
        tbKod.Size = New System.Drawing.Size(96, 20)
        tbKod.TabIndex = 11
        tbKod.TabStop = False
        tbKod.Text = ""
        ''
        ''Label21
        ''
        Label21.BackColor = System.Drawing.Color.Silver
        Label21.Location = New System.Drawing.Point(8, 90)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(136, 20)
        Label21.TabIndex = 6
        Label21.Text = "Код страны"
        Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''tbCountry
        ''
        tbCountry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbCountry.Location = New System.Drawing.Point(152, 65)
        tbCountry.Name = "tbCountry"
        tbCountry.ReadOnly = True
        tbCountry.Size = New System.Drawing.Size(504, 20)
        tbCountry.TabIndex = 10
        tbCountry.TabStop = False
        tbCountry.Text = ""
        ''
        ''Label20
        ''
        Label20.BackColor = System.Drawing.Color.Silver
        Label20.Location = New System.Drawing.Point(8, 65)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(136, 20)
        Label20.TabIndex = 4
        Label20.Text = "Наименование страны"
        Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''GroupBox2
        ''
        GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GroupBox2.Controls.Add(Me.cmbListInPartner)
        GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        GroupBox2.Location = New System.Drawing.Point(8, 8)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New System.Drawing.Size(648, 48)
        GroupBox2.TabIndex = 7
        GroupBox2.TabStop = False
        GroupBox2.Text = "Иностранный контрагент"
        ''
        ''cmbListInPartner
        ''
        cmbListInPartner.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        cmbListInPartner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbListInPartner.Enabled = False
        cmbListInPartner.Location = New System.Drawing.Point(8, 16)
        cmbListInPartner.Name = "cmbListInPartner"
        cmbListInPartner.Size = New System.Drawing.Size(632, 20)
        cmbListInPartner.TabIndex = 8
        ''
        ''TabContractRekvizit
        ''
        TabContractRekvizit.AutoScroll = True
        TabContractRekvizit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        TabContractRekvizit.CausesValidation = False
        TabContractRekvizit.Controls.Add(Me.tbD_DOPSOGL)
        TabContractRekvizit.Controls.Add(Me.Label22)
        TabContractRekvizit.Controls.Add(Me.tbN_DOPSOGL)
        TabContractRekvizit.Controls.Add(Me.Label88)
        TabContractRekvizit.Controls.Add(Me.btnEditDogovor)
        TabContractRekvizit.Controls.Add(Me.btnAddDOG_NPP)
        TabContractRekvizit.Controls.Add(Me.btnAddDOG_ID)
        TabContractRekvizit.Controls.Add(Me.tbNameP)
        TabContractRekvizit.Controls.Add(Me.Label37)
        TabContractRekvizit.Controls.Add(Me.btnFindDOGOVOR)
        TabContractRekvizit.Controls.Add(Me.cmbVID_USLUG)
        TabContractRekvizit.Controls.Add(Me.Label82)
        TabContractRekvizit.Controls.Add(Me.btnTransh)
        TabContractRekvizit.Controls.Add(Me.cmbF2_R3_G10)
        TabContractRekvizit.Controls.Add(Me.Label43)
        TabContractRekvizit.Controls.Add(Me.tbF2_R3_G8)
        TabContractRekvizit.Controls.Add(Me.Label41)
        TabContractRekvizit.Controls.Add(Me.Label19)
        TabContractRekvizit.Controls.Add(Me.chkF2_R3_G9)
        TabContractRekvizit.Controls.Add(Me.tbR3_G7)
        TabContractRekvizit.Controls.Add(Me.Label42)
        TabContractRekvizit.Controls.Add(Me.tbD_END)
        TabContractRekvizit.Controls.Add(Me.Label40)
        TabContractRekvizit.Controls.Add(Me.tbSUMK)
        TabContractRekvizit.Controls.Add(Me.Label39)
        TabContractRekvizit.Controls.Add(Me.cmbKVALK)
        TabContractRekvizit.Controls.Add(Me.Label38)
        TabContractRekvizit.Controls.Add(Me.tbNameValw)
        TabContractRekvizit.Controls.Add(Me.tbD_KONTR)
        TabContractRekvizit.Controls.Add(Me.Label36)
        TabContractRekvizit.Controls.Add(Me.tbN_KONTR)
        TabContractRekvizit.Controls.Add(Me.Label35)
        TabContractRekvizit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TabContractRekvizit.Location = New System.Drawing.Point(4, 127)
        TabContractRekvizit.Name = "TabContractRekvizit"
        TabContractRekvizit.Size = New System.Drawing.Size(664, 350)
        TabContractRekvizit.TabIndex = 2
        TabContractRekvizit.Text = "3. Общие сведения о кредитном договоре"
        TabContractRekvizit.Visible = False
        ''
        ''tbD_DOPSOGL
        ''
        tbD_DOPSOGL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbD_DOPSOGL.Location = New System.Drawing.Point(576, 88)
        tbD_DOPSOGL.MaxLength = 10
        tbD_DOPSOGL.Name = "tbD_DOPSOGL"
        tbD_DOPSOGL.ReadOnly = True
        tbD_DOPSOGL.Size = New System.Drawing.Size(80, 20)
        tbD_DOPSOGL.TabIndex = 4
        tbD_DOPSOGL.TabStop = False
        tbD_DOPSOGL.Text = ""
        ''
        ''Label22
        ''
        Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label22.BackColor = System.Drawing.Color.Silver
        Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Label22.Location = New System.Drawing.Point(440, 88)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(128, 20)
        Label22.TabIndex = 79
        Label22.Text = "Дата  доп.соглашения"
        Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''tbN_DOPSOGL
        ''
        tbN_DOPSOGL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbN_DOPSOGL.Location = New System.Drawing.Point(160, 88)
        tbN_DOPSOGL.MaxLength = 100
        tbN_DOPSOGL.Name = "tbN_DOPSOGL"
        tbN_DOPSOGL.ReadOnly = True
        tbN_DOPSOGL.Size = New System.Drawing.Size(272, 20)
        tbN_DOPSOGL.TabIndex = 4
        tbN_DOPSOGL.TabStop = False
        tbN_DOPSOGL.Text = ""
        ''
        ''Label88
        ''
        Label88.BackColor = System.Drawing.Color.Silver
        Label88.ForeColor = System.Drawing.SystemColors.ControlText
        Label88.Location = New System.Drawing.Point(8, 88)
        Label88.Name = "Label88"
        Label88.Size = New System.Drawing.Size(144, 20)
        Label88.TabIndex = 78
        Label88.Text = "Номер доп.соглашения"
        Label88.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''btnEditDogovor
        ''
        btnEditDogovor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        btnEditDogovor.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        btnEditDogovor.Image = CType(Resources.GetObject("btnEditDogovor.Image"), System.Drawing.Image)
        btnEditDogovor.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btnEditDogovor.Location = New System.Drawing.Point(624, 8)
        btnEditDogovor.Name = "btnEditDogovor"
        btnEditDogovor.Size = New System.Drawing.Size(28, 23)
        btnEditDogovor.TabIndex = 3
        btnEditDogovor.Tag = "кнопка недоступна для ролей: AUDIT"
        btnEditDogovor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        TTKodUsl.SetToolTip(btnEditDogovor, "Редактировать выбранный Кредитный договор")
        ''
        ''btnAddDOG_NPP
        ''
        btnAddDOG_NPP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        btnAddDOG_NPP.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        btnAddDOG_NPP.Image = CType(Resources.GetObject("btnAddDOG_NPP.Image"), System.Drawing.Image)
        btnAddDOG_NPP.Location = New System.Drawing.Point(584, 8)
        btnAddDOG_NPP.Name = "btnAddDOG_NPP"
        btnAddDOG_NPP.Size = New System.Drawing.Size(28, 23)
        btnAddDOG_NPP.TabIndex = 2
        btnAddDOG_NPP.Tag = "кнопка недоступна для ролей: AUDIT"
        btnAddDOG_NPP.TextAlign = System.Drawing.ContentAlignment.TopRight
        TTKodUsl.SetToolTip(btnAddDOG_NPP, "Добавить доп.соглашение к выбранному Кредитному договору")
        ''
        ''btnAddDOG_ID
        ''
        btnAddDOG_ID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        btnAddDOG_ID.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        btnAddDOG_ID.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btnAddDOG_ID.Location = New System.Drawing.Point(544, 8)
        btnAddDOG_ID.Name = "btnAddDOG_ID"
        btnAddDOG_ID.Size = New System.Drawing.Size(28, 23)
        btnAddDOG_ID.TabIndex = 1
        btnAddDOG_ID.Tag = "кнопка недоступна для ролей: AUDIT"
        btnAddDOG_ID.Text = "+"
        TTKodUsl.SetToolTip(btnAddDOG_ID, "Добавить Кредитный договор")
        ''
        ''tbNameP
        ''
        tbNameP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbNameP.Location = New System.Drawing.Point(160, 40)
        tbNameP.MaxLength = 100
        tbNameP.Name = "tbNameP"
        tbNameP.ReadOnly = True
        tbNameP.Size = New System.Drawing.Size(496, 20)
        tbNameP.TabIndex = 4
        tbNameP.TabStop = False
        tbNameP.Text = ""
        ''
        ''Label37
        ''
        Label37.BackColor = System.Drawing.Color.Silver
        Label37.Location = New System.Drawing.Point(8, 40)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(144, 20)
        Label37.TabIndex = 74
        Label37.Text = "Иностранный контрагент"
        Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''btnFindDOGOVOR
        ''
        btnFindDOGOVOR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        btnFindDOGOVOR.ForeColor = System.Drawing.Color.MediumBlue
        btnFindDOGOVOR.Image = CType(Resources.GetObject("btnFindDOGOVOR.Image"), System.Drawing.Image)
        btnFindDOGOVOR.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        btnFindDOGOVOR.Location = New System.Drawing.Point(8, 8)
        btnFindDOGOVOR.Name = "btnFindDOGOVOR"
        btnFindDOGOVOR.Size = New System.Drawing.Size(528, 23)
        btnFindDOGOVOR.TabIndex = 0
        btnFindDOGOVOR.Text = "Выбрать кредитный договор"
        TTKodUsl.SetToolTip(btnFindDOGOVOR, "Выбрать контракт")
        ''
        ''cmbVID_USLUG
        ''
        cmbVID_USLUG.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        cmbVID_USLUG.Enabled = False
        cmbVID_USLUG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        cmbVID_USLUG.Location = New System.Drawing.Point(520, 288)
        cmbVID_USLUG.Name = "cmbVID_USLUG"
        cmbVID_USLUG.Size = New System.Drawing.Size(136, 20)
        cmbVID_USLUG.TabIndex = 4
        cmbVID_USLUG.TabStop = False
        ''
        ''Label82
        ''
        Label82.BackColor = System.Drawing.Color.Silver
        Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label82.Location = New System.Drawing.Point(8, 288)
        Label82.Name = "Label82"
        Label82.Size = New System.Drawing.Size(504, 28)
        Label82.TabIndex = 70
        Label82.Text = "Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельн" & _
        "ости, операций неторгового характера "
        ''
        ''btnTransh
        ''
        btnTransh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        btnTransh.Location = New System.Drawing.Point(8, 320)
        btnTransh.Name = "btnTransh"
        btnTransh.Size = New System.Drawing.Size(649, 24)
        btnTransh.TabIndex = 5
        btnTransh.Text = "Информация о траншах..."
        ''
        ''cmbF2_R3_G10
        ''
        cmbF2_R3_G10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        cmbF2_R3_G10.Enabled = False
        cmbF2_R3_G10.Location = New System.Drawing.Point(392, 256)
        cmbF2_R3_G10.Name = "cmbF2_R3_G10"
        cmbF2_R3_G10.Size = New System.Drawing.Size(264, 20)
        cmbF2_R3_G10.TabIndex = 4
        cmbF2_R3_G10.TabStop = False
        ''
        ''Label43
        ''
        Label43.BackColor = System.Drawing.Color.Silver
        Label43.Location = New System.Drawing.Point(8, 256)
        Label43.Name = "Label43"
        Label43.Size = New System.Drawing.Size(376, 20)
        Label43.TabIndex = 25
        Label43.Text = "Код срока погашения по кредитному договору"
        Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''tbF2_R3_G8
        ''
        tbF2_R3_G8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbF2_R3_G8.Location = New System.Drawing.Point(392, 208)
        tbF2_R3_G8.MaxLength = 20
        tbF2_R3_G8.Name = "tbF2_R3_G8"
        tbF2_R3_G8.ReadOnly = True
        tbF2_R3_G8.Size = New System.Drawing.Size(264, 20)
        tbF2_R3_G8.TabIndex = 4
        tbF2_R3_G8.TabStop = False
        tbF2_R3_G8.Text = ""
        ''
        ''Label41
        ''
        Label41.BackColor = System.Drawing.Color.Silver
        Label41.Location = New System.Drawing.Point(8, 208)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(376, 20)
        Label41.TabIndex = 23
        Label41.Text = "Погашение за счёт валютной выручки"
        Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''Label19
        ''
        Label19.BackColor = System.Drawing.Color.Silver
        Label19.Location = New System.Drawing.Point(8, 232)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(376, 20)
        Label19.TabIndex = 22
        Label19.Text = "Валютная оговорка"
        Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''chkF2_R3_G9
        ''
        chkF2_R3_G9.Enabled = False
        chkF2_R3_G9.Location = New System.Drawing.Point(392, 232)
        chkF2_R3_G9.Name = "chkF2_R3_G9"
        chkF2_R3_G9.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkF2_R3_G9.Size = New System.Drawing.Size(24, 24)
        chkF2_R3_G9.TabIndex = 4
        chkF2_R3_G9.TabStop = False
        ''
        ''tbR3_G7
        ''
        tbR3_G7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbR3_G7.Location = New System.Drawing.Point(392, 184)
        tbR3_G7.MaxLength = 20
        tbR3_G7.Name = "tbR3_G7"
        tbR3_G7.ReadOnly = True
        tbR3_G7.Size = New System.Drawing.Size(264, 20)
        tbR3_G7.TabIndex = 4
        tbR3_G7.TabStop = False
        tbR3_G7.Text = ""
        ''
        ''Label42
        ''
        Label42.BackColor = System.Drawing.Color.Silver
        Label42.Location = New System.Drawing.Point(8, 184)
        Label42.Name = "Label42"
        Label42.Size = New System.Drawing.Size(376, 20)
        Label42.TabIndex = 13
        Label42.Text = "Зачисление на счета за рубежом "
        Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''tbD_END
        ''
        tbD_END.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbD_END.Location = New System.Drawing.Point(392, 160)
        tbD_END.MaxLength = 10
        tbD_END.Name = "tbD_END"
        tbD_END.ReadOnly = True
        tbD_END.Size = New System.Drawing.Size(264, 20)
        tbD_END.TabIndex = 4
        tbD_END.TabStop = False
        tbD_END.Text = ""
        ''
        ''Label40
        ''
        Label40.BackColor = System.Drawing.Color.Silver
        Label40.Location = New System.Drawing.Point(8, 160)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(376, 20)
        Label40.TabIndex = 10
        Label40.Text = "Дата завершения исполнения обязательств по кредитному договору"
        Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''tbSUMK
        ''
        tbSUMK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbSUMK.Location = New System.Drawing.Point(160, 136)
        tbSUMK.MaxLength = 20
        tbSUMK.Name = "tbSUMK"
        tbSUMK.ReadOnly = True
        tbSUMK.Size = New System.Drawing.Size(496, 20)
        tbSUMK.TabIndex = 4
        tbSUMK.TabStop = False
        tbSUMK.Text = ""
        ''
        ''Label39
        ''
        Label39.BackColor = System.Drawing.Color.Silver
        Label39.Location = New System.Drawing.Point(8, 136)
        Label39.Name = "Label39"
        Label39.Size = New System.Drawing.Size(144, 20)
        Label39.TabIndex = 8
        Label39.Text = "Сумма"
        Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''cmbKVALK
        ''
        cmbKVALK.Enabled = False
        cmbKVALK.Location = New System.Drawing.Point(160, 112)
        cmbKVALK.Name = "cmbKVALK"
        cmbKVALK.Size = New System.Drawing.Size(56, 21)
        cmbKVALK.Sorted = True
        cmbKVALK.TabIndex = 4
        cmbKVALK.TabStop = False
        ''
        ''Label38
        ''
        Label38.BackColor = System.Drawing.Color.Silver
        Label38.Location = New System.Drawing.Point(8, 112)
        Label38.Name = "Label38"
        Label38.Size = New System.Drawing.Size(144, 20)
        Label38.TabIndex = 6
        Label38.Text = "Валюта цены договора"
        Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''tbNameValw
        ''
        tbNameValw.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbNameValw.Location = New System.Drawing.Point(224, 112)
        tbNameValw.Name = "tbNameValw"
        tbNameValw.ReadOnly = True
        tbNameValw.Size = New System.Drawing.Size(432, 20)
        tbNameValw.TabIndex = 4
        tbNameValw.TabStop = False
        tbNameValw.Text = ""
        ''
        ''tbD_KONTR
        ''
        tbD_KONTR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbD_KONTR.Location = New System.Drawing.Point(576, 64)
        tbD_KONTR.MaxLength = 10
        tbD_KONTR.Name = "tbD_KONTR"
        tbD_KONTR.ReadOnly = True
        tbD_KONTR.Size = New System.Drawing.Size(80, 20)
        tbD_KONTR.TabIndex = 4
        tbD_KONTR.TabStop = False
        tbD_KONTR.Text = ""
        ''
        ''Label36
        ''
        Label36.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label36.BackColor = System.Drawing.Color.Silver
        Label36.Location = New System.Drawing.Point(440, 64)
        Label36.Name = "Label36"
        Label36.Size = New System.Drawing.Size(128, 20)
        Label36.TabIndex = 2
        Label36.Text = "Дата подписания"
        Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''tbN_KONTR
        ''
        tbN_KONTR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbN_KONTR.Location = New System.Drawing.Point(160, 64)
        tbN_KONTR.MaxLength = 100
        tbN_KONTR.Name = "tbN_KONTR"
        tbN_KONTR.ReadOnly = True
        tbN_KONTR.Size = New System.Drawing.Size(272, 20)
        tbN_KONTR.TabIndex = 4
        tbN_KONTR.TabStop = False
        tbN_KONTR.Text = ""
        ''
        ''Label35
        ''
        Label35.BackColor = System.Drawing.Color.Silver
        Label35.Location = New System.Drawing.Point(8, 64)
        Label35.Name = "Label35"
        Label35.Size = New System.Drawing.Size(144, 20)
        Label35.TabIndex = 0
        Label35.Text = "Номер договора"
        Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''TabRazreshenia
        ''
        TabRazreshenia.AutoScroll = True
        TabRazreshenia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        TabRazreshenia.CausesValidation = False
        TabRazreshenia.Controls.Add(Me.Label80)
        TabRazreshenia.Controls.Add(Me.tbNAMES)
        TabRazreshenia.Controls.Add(Me.Label44)
        TabRazreshenia.Controls.Add(Me.cmbKODS)
        TabRazreshenia.Controls.Add(Me.btnEdit)
        TabRazreshenia.Controls.Add(Me.btnAdd)
        TabRazreshenia.Controls.Add(Me.gridRAZRESH)
        TabRazreshenia.Controls.Add(Me.tbDEND)
        TabRazreshenia.Controls.Add(Me.tbSUM_RAZR)
        TabRazreshenia.Controls.Add(Me.tbD_RAZR)
        TabRazreshenia.Controls.Add(Me.tbN_RAZR)
        TabRazreshenia.Controls.Add(Me.Label48)
        TabRazreshenia.Controls.Add(Me.Label47)
        TabRazreshenia.Controls.Add(Me.Label46)
        TabRazreshenia.Controls.Add(Me.Label45)
        TabRazreshenia.Controls.Add(Me.btnDel)
        TabRazreshenia.Controls.Add(Me.cmbVALK4)
        TabRazreshenia.Controls.Add(Me.cmbNameVALK4)
        TabRazreshenia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TabRazreshenia.Location = New System.Drawing.Point(4, 127)
        TabRazreshenia.Name = "TabRazreshenia"
        TabRazreshenia.Size = New System.Drawing.Size(664, 350)
        TabRazreshenia.TabIndex = 3
        TabRazreshenia.Text = "4. Информация о разрешениях"
        TabRazreshenia.Visible = False
        ''
        ''Label80
        ''
        Label80.BackColor = System.Drawing.Color.Silver
        Label80.Location = New System.Drawing.Point(8, 5)
        Label80.Name = "Label80"
        Label80.Size = New System.Drawing.Size(224, 20)
        Label80.TabIndex = 15
        Label80.Text = "Код валюты цены кредитного договора"
        Label80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''tbNAMES
        ''
        tbNAMES.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbNAMES.Location = New System.Drawing.Point(327, 105)
        tbNAMES.Name = "tbNAMES"
        tbNAMES.ReadOnly = True
        tbNAMES.Size = New System.Drawing.Size(327, 20)
        tbNAMES.TabIndex = 6
        tbNAMES.TabStop = False
        tbNAMES.Text = ""
        ''
        ''Label44
        ''
        Label44.BackColor = System.Drawing.Color.Silver
        Label44.Location = New System.Drawing.Point(8, 105)
        Label44.Name = "Label44"
        Label44.Size = New System.Drawing.Size(224, 20)
        Label44.TabIndex = 13
        Label44.Text = "Код страны"
        Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''cmbKODS
        ''
        cmbKODS.Location = New System.Drawing.Point(240, 105)
        cmbKODS.MaxLength = 3
        cmbKODS.Name = "cmbKODS"
        cmbKODS.Size = New System.Drawing.Size(80, 21)
        cmbKODS.TabIndex = 5
        ''
        ''btnEdit
        ''
        btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        btnEdit.Location = New System.Drawing.Point(120, 318)
        btnEdit.Name = "btnEdit"
        btnEdit.Size = New System.Drawing.Size(93, 23)
        btnEdit.TabIndex = 9
        btnEdit.Tag = "кнопка недоступна для ролей: AUDIT"
        btnEdit.Text = "Изменить"
        ''
        ''btnAdd
        ''
        btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        btnAdd.Location = New System.Drawing.Point(8, 318)
        btnAdd.Name = "btnAdd"
        btnAdd.Size = New System.Drawing.Size(93, 23)
        btnAdd.TabIndex = 8
        btnAdd.Tag = "кнопка недоступна для ролей: AUDIT"
        btnAdd.Text = "Добавить"
        ''
        ''gridRAZRESH
        ''
        gridRAZRESH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        gridRAZRESH.CaptionVisible = False
        gridRAZRESH.DataMember = ""
        gridRAZRESH.HeaderForeColor = System.Drawing.SystemColors.ControlText
        gridRAZRESH.Location = New System.Drawing.Point(8, 160)
        gridRAZRESH.Name = "gridRAZRESH"
        gridRAZRESH.ReadOnly = True
        gridRAZRESH.Size = New System.Drawing.Size(647, 146)
        gridRAZRESH.TabIndex = 8
        ''
        ''tbDEND
        ''
        tbDEND.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbDEND.Location = New System.Drawing.Point(472, 130)
        tbDEND.MaxLength = 10
        tbDEND.Name = "tbDEND"
        tbDEND.Size = New System.Drawing.Size(181, 20)
        tbDEND.TabIndex = 7
        tbDEND.Text = ""
        ''
        ''tbSUM_RAZR
        ''
        tbSUM_RAZR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbSUM_RAZR.Location = New System.Drawing.Point(472, 80)
        tbSUM_RAZR.MaxLength = 20
        tbSUM_RAZR.Name = "tbSUM_RAZR"
        tbSUM_RAZR.RightToLeft = System.Windows.Forms.RightToLeft.No
        tbSUM_RAZR.Size = New System.Drawing.Size(181, 20)
        tbSUM_RAZR.TabIndex = 4
        tbSUM_RAZR.Text = ""
        tbSUM_RAZR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ''
        ''tbD_RAZR
        ''
        tbD_RAZR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbD_RAZR.Location = New System.Drawing.Point(472, 55)
        tbD_RAZR.MaxLength = 10
        tbD_RAZR.Name = "tbD_RAZR"
        tbD_RAZR.Size = New System.Drawing.Size(181, 20)
        tbD_RAZR.TabIndex = 3
        tbD_RAZR.Text = ""
        ''
        ''tbN_RAZR
        ''
        tbN_RAZR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbN_RAZR.Location = New System.Drawing.Point(240, 30)
        tbN_RAZR.MaxLength = 100
        tbN_RAZR.Name = "tbN_RAZR"
        tbN_RAZR.Size = New System.Drawing.Size(413, 20)
        tbN_RAZR.TabIndex = 2
        tbN_RAZR.Text = ""
        ''
        ''Label48
        ''
        Label48.BackColor = System.Drawing.Color.Silver
        Label48.Location = New System.Drawing.Point(8, 130)
        Label48.Name = "Label48"
        Label48.Size = New System.Drawing.Size(456, 20)
        Label48.TabIndex = 3
        Label48.Text = "Срок окончания действия разрешения"
        Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''Label47
        ''
        Label47.BackColor = System.Drawing.Color.Silver
        Label47.Location = New System.Drawing.Point(8, 80)
        Label47.Name = "Label47"
        Label47.Size = New System.Drawing.Size(456, 20)
        Label47.TabIndex = 2
        Label47.Text = "Сумма"
        Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''Label46
        ''
        Label46.BackColor = System.Drawing.Color.Silver
        Label46.Location = New System.Drawing.Point(8, 55)
        Label46.Name = "Label46"
        Label46.Size = New System.Drawing.Size(456, 20)
        Label46.TabIndex = 1
        Label46.Text = "Дата"
        Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''Label45
        ''
        Label45.BackColor = System.Drawing.Color.Silver
        Label45.Location = New System.Drawing.Point(8, 30)
        Label45.Name = "Label45"
        Label45.Size = New System.Drawing.Size(224, 20)
        Label45.TabIndex = 0
        Label45.Text = "Номер"
        Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''btnDel
        ''
        btnDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        btnDel.Location = New System.Drawing.Point(560, 318)
        btnDel.Name = "btnDel"
        btnDel.Size = New System.Drawing.Size(93, 23)
        btnDel.TabIndex = 10
        btnDel.Tag = "кнопка недоступна для ролей: AUDIT"
        btnDel.Text = "Удалить"
        ''
        ''cmbVALK4
        ''
        cmbVALK4.Location = New System.Drawing.Point(240, 5)
        cmbVALK4.MaxLength = 3
        cmbVALK4.Name = "cmbVALK4"
        cmbVALK4.Size = New System.Drawing.Size(80, 21)
        cmbVALK4.TabIndex = 0
        ''
        ''cmbNameVALK4
        ''
        cmbNameVALK4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        cmbNameVALK4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbNameVALK4.Location = New System.Drawing.Point(327, 5)
        cmbNameVALK4.Name = "cmbNameVALK4"
        cmbNameVALK4.Size = New System.Drawing.Size(327, 20)
        cmbNameVALK4.TabIndex = 1
        cmbNameVALK4.TabStop = False
        ''
        ''TabDopInformation
        ''
        TabDopInformation.AutoScroll = True
        TabDopInformation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        TabDopInformation.CausesValidation = False
        TabDopInformation.Controls.Add(Me.GroupBox11)
        TabDopInformation.Controls.Add(Me.GroupBox10)
        TabDopInformation.Controls.Add(Me.GroupBox8)
        TabDopInformation.Controls.Add(Me.GroupBox4)
        TabDopInformation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TabDopInformation.Location = New System.Drawing.Point(4, 127)
        TabDopInformation.Name = "TabDopInformation"
        TabDopInformation.Size = New System.Drawing.Size(664, 350)
        TabDopInformation.TabIndex = 4
        TabDopInformation.Text = "5. Справочная информация"
        TabDopInformation.Visible = False
        ''
        ''GroupBox11
        ''
        GroupBox11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GroupBox11.Controls.Add(Me.lbN_PS_MOD)
        GroupBox11.Controls.Add(Me.Label83)
        GroupBox11.Controls.Add(Me.Label84)
        GroupBox11.Controls.Add(Me.Label85)
        GroupBox11.Controls.Add(Me.tbD_PRED_PEREOF)
        GroupBox11.Controls.Add(Me.tbN_PS_MOD)
        GroupBox11.Controls.Add(Me.tbD_PS_MOD)
        GroupBox11.ForeColor = System.Drawing.SystemColors.ActiveCaption
        GroupBox11.Location = New System.Drawing.Point(8, 120)
        GroupBox11.Name = "GroupBox11"
        GroupBox11.Size = New System.Drawing.Size(648, 96)
        GroupBox11.TabIndex = 2
        GroupBox11.TabStop = False
        GroupBox11.Text = "Переоформление Паспорта сделки в уполномоченном банке"
        ''
        ''lbN_PS_MOD
        ''
        lbN_PS_MOD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lbN_PS_MOD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        lbN_PS_MOD.ForeColor = System.Drawing.SystemColors.ControlText
        lbN_PS_MOD.Location = New System.Drawing.Point(472, 16)
        lbN_PS_MOD.Name = "lbN_PS_MOD"
        lbN_PS_MOD.Size = New System.Drawing.Size(168, 20)
        lbN_PS_MOD.TabIndex = 35
        lbN_PS_MOD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''Label83
        ''
        Label83.BackColor = System.Drawing.Color.Silver
        Label83.ForeColor = System.Drawing.SystemColors.ControlText
        Label83.Location = New System.Drawing.Point(8, 16)
        Label83.Name = "Label83"
        Label83.Size = New System.Drawing.Size(408, 20)
        Label83.TabIndex = 5
        Label83.Text = "Номер переоформления ПС"
        Label83.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''Label84
        ''
        Label84.BackColor = System.Drawing.Color.Silver
        Label84.ForeColor = System.Drawing.SystemColors.ControlText
        Label84.Location = New System.Drawing.Point(8, 40)
        Label84.Name = "Label84"
        Label84.Size = New System.Drawing.Size(408, 20)
        Label84.TabIndex = 7
        Label84.Text = "Дата последнего переоформления ПС"
        Label84.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''Label85
        ''
        Label85.BackColor = System.Drawing.Color.Silver
        Label85.ForeColor = System.Drawing.SystemColors.ControlText
        Label85.Location = New System.Drawing.Point(8, 64)
        Label85.Name = "Label85"
        Label85.Size = New System.Drawing.Size(408, 20)
        Label85.TabIndex = 9
        Label85.Text = "Дата представления документов для последнего переоформления ПС"
        Label85.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''tbD_PRED_PEREOF
        ''
        tbD_PRED_PEREOF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbD_PRED_PEREOF.Location = New System.Drawing.Point(424, 64)
        tbD_PRED_PEREOF.MaxLength = 10
        tbD_PRED_PEREOF.Name = "tbD_PRED_PEREOF"
        tbD_PRED_PEREOF.Size = New System.Drawing.Size(216, 20)
        tbD_PRED_PEREOF.TabIndex = 4
        tbD_PRED_PEREOF.Text = ""
        ''
        ''tbN_PS_MOD
        ''
        tbN_PS_MOD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbN_PS_MOD.Location = New System.Drawing.Point(424, 16)
        tbN_PS_MOD.MaxLength = 3
        tbN_PS_MOD.Name = "tbN_PS_MOD"
        tbN_PS_MOD.Size = New System.Drawing.Size(40, 20)
        tbN_PS_MOD.TabIndex = 2
        tbN_PS_MOD.Text = ""
        ''
        ''tbD_PS_MOD
        ''
        tbD_PS_MOD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbD_PS_MOD.Location = New System.Drawing.Point(424, 40)
        tbD_PS_MOD.MaxLength = 10
        tbD_PS_MOD.Name = "tbD_PS_MOD"
        tbD_PS_MOD.Size = New System.Drawing.Size(216, 20)
        tbD_PS_MOD.TabIndex = 3
        tbD_PS_MOD.Text = ""
        ''
        ''GroupBox10
        ''
        GroupBox10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GroupBox10.Controls.Add(Me.tbD_PRED)
        GroupBox10.Controls.Add(Me.Label56)
        GroupBox10.ForeColor = System.Drawing.SystemColors.ActiveCaption
        GroupBox10.Location = New System.Drawing.Point(8, 64)
        GroupBox10.Name = "GroupBox10"
        GroupBox10.Size = New System.Drawing.Size(648, 48)
        GroupBox10.TabIndex = 1
        GroupBox10.TabStop = False
        GroupBox10.Text = "Оформление Паспорта сделки в уполномоченном банке"
        ''
        ''tbD_PRED
        ''
        tbD_PRED.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tbD_PRED.Location = New System.Drawing.Point(424, 16)
    End Sub

#End Region

End Class
End Namespace
