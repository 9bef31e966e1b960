Namespace VELVATIX
Partial Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmPS_Contract_138I))
        Me.btnShowOPLATA.Image = CType(resources.GetObject("btnShowOPLATA.Image"), System.Drawing.Image)
        Me.btnShowOPLATA.Location = New System.Drawing.Point(622, 8)
        Me.btnShowOPLATA.Name = "btnShowOPLATA"
        Me.btnShowOPLATA.Size = New System.Drawing.Size(28, 22)
        Me.btnShowOPLATA.TabIndex = 83
        Me.TTKodUsl.SetToolTip(Me.btnShowOPLATA, "Показать Платежи")
        Me.TabSPR_CONFIRM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabSPR_CONFIRM.Controls.Add(Me.LbCountSPR_CONFIRM)
        Me.TabSPR_CONFIRM.Controls.Add(Me.gridSPR_CONFIRM)
        Me.TabSPR_CONFIRM.Controls.Add(Me.LblSPR_CONFIRM_VBK)
        Me.TabSPR_CONFIRM.Controls.Add(Me.btnShowPD)
        Me.TabSPR_CONFIRM.Location = New System.Drawing.Point(4, 106)
        Me.TabSPR_CONFIRM.Name = "TabSPR_CONFIRM"
        Me.TabSPR_CONFIRM.Size = New System.Drawing.Size(664, 363)
        Me.TabSPR_CONFIRM.TabIndex = 12
        Me.TabSPR_CONFIRM.Text = "ПД в других банках"
        '
        'LbCountSPR_CONFIRM
        '
        Me.LbCountSPR_CONFIRM.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LbCountSPR_CONFIRM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LbCountSPR_CONFIRM.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.LbCountSPR_CONFIRM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LbCountSPR_CONFIRM.Location = New System.Drawing.Point(8, 336)
        Me.LbCountSPR_CONFIRM.Name = "LbCountSPR_CONFIRM"
        Me.LbCountSPR_CONFIRM.Size = New System.Drawing.Size(648, 16)
        Me.LbCountSPR_CONFIRM.TabIndex = 89
        '
        'gridSPR_CONFIRM
        '
        Me.gridSPR_CONFIRM.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridSPR_CONFIRM.CaptionVisible = False
        Me.gridSPR_CONFIRM.ContextMenu = Me.CntMnuSpr_Confirm
        Me.gridSPR_CONFIRM.DataMember = ""
        Me.gridSPR_CONFIRM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridSPR_CONFIRM.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridSPR_CONFIRM.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridSPR_CONFIRM.Location = New System.Drawing.Point(8, 40)
        Me.gridSPR_CONFIRM.Name = "gridSPR_CONFIRM"
        Me.gridSPR_CONFIRM.ReadOnly = True
        Me.gridSPR_CONFIRM.Size = New System.Drawing.Size(646, 296)
        Me.gridSPR_CONFIRM.TabIndex = 88
        '
        'CntMnuSpr_Confirm
        '
        Me.CntMnuSpr_Confirm.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAddSpr_Confirm, Me.MnuEditSpr_Confirm, Me.MnuDelSpr_Confirm, Me.MenuItem4, Me.MnuUseSpr_Confirm_For_Dogovor, Me.MnuNotUseSpr_Confirm_For_Dogovor, Me.MenuItem7, Me.MnuFindLSpr_Confirm, Me.MenuItem9, Me.MnuColorSpr_Confirm, Me.MnuTunGridSpr_Confirm})
        '
        'MnuAddSpr_Confirm
        '
        Me.MnuAddSpr_Confirm.Index = 0
        Me.MnuAddSpr_Confirm.Text = "Добавить"
        '
        'MnuEditSpr_Confirm
        '
        Me.MnuEditSpr_Confirm.Index = 1
        Me.MnuEditSpr_Confirm.Text = "Изменить"
        '
        'MnuDelSpr_Confirm
        '
        Me.MnuDelSpr_Confirm.Index = 2
        Me.MnuDelSpr_Confirm.Text = "Удалить"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "-"
        '
        'MnuUseSpr_Confirm_For_Dogovor
        '
        Me.MnuUseSpr_Confirm_For_Dogovor.Index = 4
        Me.MnuUseSpr_Confirm_For_Dogovor.Text = "Использовать все ПД других банков в расчётах по Договору"
        '
        'MnuNotUseSpr_Confirm_For_Dogovor
        '
        Me.MnuNotUseSpr_Confirm_For_Dogovor.Index = 5
        Me.MnuNotUseSpr_Confirm_For_Dogovor.Text = "Не использовать все ПД других банков в расчётах по Договору"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.Text = "-"
        '
        'MnuFindLSpr_Confirm
        '
        Me.MnuFindLSpr_Confirm.Index = 7
        Me.MnuFindLSpr_Confirm.Text = "Поиск локальный"
        Me.MnuFindLSpr_Confirm.Visible = False
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 8
        Me.MenuItem9.Text = "-"
        Me.MenuItem9.Visible = False
        '
        'MnuColorSpr_Confirm
        '
        Me.MnuColorSpr_Confirm.Index = 9
        Me.MnuColorSpr_Confirm.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuShowLegSpr_Confirm, Me.MnuColorOffSpr_Confirm})
        Me.MnuColorSpr_Confirm.Text = "Цветовая поддержка"
        Me.MnuColorSpr_Confirm.Visible = False
        '
        'MnuShowLegSpr_Confirm
        '
        Me.MnuShowLegSpr_Confirm.Index = 0
        Me.MnuShowLegSpr_Confirm.Text = "Условные обозначения"
        '
        'MnuColorOffSpr_Confirm
        '
        Me.MnuColorOffSpr_Confirm.Index = 1
        Me.MnuColorOffSpr_Confirm.Text = "Отключить"
        '
        'MnuTunGridSpr_Confirm
        '
        Me.MnuTunGridSpr_Confirm.Index = 10
        Me.MnuTunGridSpr_Confirm.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuTunGrid_UserSpr_Confirm, Me.MnuTunGrid_DefaultSpr_Confirm, Me.MenuItem18, Me.MnuTunGrid_ModSpr_Confirm})
        Me.MnuTunGridSpr_Confirm.Text = "Настройка формы"
        '
        'MnuTunGrid_UserSpr_Confirm
        '
        Me.MnuTunGrid_UserSpr_Confirm.Checked = True
        Me.MnuTunGrid_UserSpr_Confirm.Index = 0
        Me.MnuTunGrid_UserSpr_Confirm.Text = "Пользовательская"
        '
        'MnuTunGrid_DefaultSpr_Confirm
        '
        Me.MnuTunGrid_DefaultSpr_Confirm.Checked = True
        Me.MnuTunGrid_DefaultSpr_Confirm.Index = 1
        Me.MnuTunGrid_DefaultSpr_Confirm.Text = "По умолчанию"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 2
        Me.MenuItem18.Text = "-"
        '
        'MnuTunGrid_ModSpr_Confirm
        '
        Me.MnuTunGrid_ModSpr_Confirm.Index = 3
        Me.MnuTunGrid_ModSpr_Confirm.Text = "Изменить пользовательскую настройку"
        '
        'LblSPR_CONFIRM_VBK
        '
        Me.LblSPR_CONFIRM_VBK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblSPR_CONFIRM_VBK.BackColor = System.Drawing.Color.Transparent
        Me.LblSPR_CONFIRM_VBK.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblSPR_CONFIRM_VBK.Location = New System.Drawing.Point(8, 8)
        Me.LblSPR_CONFIRM_VBK.Name = "LblSPR_CONFIRM_VBK"
        Me.LblSPR_CONFIRM_VBK.Size = New System.Drawing.Size(608, 24)
        Me.LblSPR_CONFIRM_VBK.TabIndex = 87
        Me.LblSPR_CONFIRM_VBK.Text = "ПД в других банках для ПС, переведённого на обслуживание из другого банка. Для р" & _
        "аботы с данными пользуйтесь контекстным меню."
        Me.LblSPR_CONFIRM_VBK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnShowPD
        '
        Me.btnShowPD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowPD.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnShowPD.Image = CType(resources.GetObject("btnShowPD.Image"), System.Drawing.Image)
        Me.btnShowPD.Location = New System.Drawing.Point(622, 8)
        Me.btnShowPD.Name = "btnShowPD"
        Me.btnShowPD.Size = New System.Drawing.Size(28, 22)
        Me.btnShowPD.TabIndex = 86
        Me.TTKodUsl.SetToolTip(Me.btnShowPD, "Показать Подтверждающие документы")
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
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSave.Location = New System.Drawing.Point(16, 640)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(93, 23)
        Me.btnSave.TabIndex = 23
        Me.btnSave.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnSave.Text = "Сохранить"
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
        Me.GroupBox1.Text = "Код вида контракта"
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
        Me.tbN_PS.Size = New System.Drawing.Size(160, 20)
        Me.tbN_PS.TabIndex = 6
        Me.tbN_PS.Text = ""
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label15.Location = New System.Drawing.Point(480, 104)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 16)
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "/"
        '
        'tbRegN1
        '
        Me.tbRegN1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbRegN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbRegN1.Location = New System.Drawing.Point(496, 104)
        Me.tbRegN1.MaxLength = 4
        Me.tbRegN1.Name = "tbRegN1"
        Me.tbRegN1.Size = New System.Drawing.Size(40, 20)
        Me.tbRegN1.TabIndex = 7
        Me.tbRegN1.Text = ""
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label16.Location = New System.Drawing.Point(536, 104)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(16, 24)
        Me.Label16.TabIndex = 32
        Me.Label16.Text = "/"
        '
        'tbRegN2
        '
        Me.tbRegN2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbRegN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbRegN2.Location = New System.Drawing.Point(552, 104)
        Me.tbRegN2.MaxLength = 4
        Me.tbRegN2.Name = "tbRegN2"
        Me.tbRegN2.Size = New System.Drawing.Size(40, 20)
        Me.tbRegN2.TabIndex = 8
        Me.tbRegN2.Text = ""
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label17.Location = New System.Drawing.Point(592, 104)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(16, 24)
        Me.Label17.TabIndex = 34
        Me.Label17.Text = "/"
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label18.Location = New System.Drawing.Point(632, 104)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(16, 24)
        Me.Label18.TabIndex = 36
        Me.Label18.Text = "/"
        '
        'tbRezerv
        '
        Me.tbRezerv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbRezerv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbRezerv.Location = New System.Drawing.Point(648, 104)
        Me.tbRezerv.MaxLength = 1
        Me.tbRezerv.Name = "tbRezerv"
        Me.tbRezerv.Size = New System.Drawing.Size(24, 20)
        Me.tbRezerv.TabIndex = 10
        Me.tbRezerv.Text = "0"
        '
        'tbKodContract
        '
        Me.tbKodContract.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbKodContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbKodContract.Location = New System.Drawing.Point(608, 104)
        Me.tbKodContract.Name = "tbKodContract"
        Me.tbKodContract.ReadOnly = True
        Me.tbKodContract.Size = New System.Drawing.Size(24, 20)
        Me.tbKodContract.TabIndex = 9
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
        Me.BtnClrD_UnLoad.TabIndex = 12
        Me.BtnClrD_UnLoad.Tag = ""
        Me.BtnClrD_UnLoad.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.TTKodUsl.SetToolTip(Me.BtnClrD_UnLoad, "Очистить дату передачи в Банк")
        '
        'btnAddBank
        '
        Me.btnAddBank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAddBank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddBank.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnAddBank.Location = New System.Drawing.Point(634, 16)
        Me.btnAddBank.Name = "btnAddBank"
        Me.btnAddBank.Size = New System.Drawing.Size(28, 22)
        Me.btnAddBank.TabIndex = 2
        Me.btnAddBank.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnAddBank.Text = "+"
        Me.TTKodUsl.SetToolTip(Me.btnAddBank, "Добавить Уполномоченный Банк")
        '
        'GroupBox9
        '
        Me.GroupBox9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.cmbBanks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanks.Location = New System.Drawing.Point(8, 16)
        Me.cmbBanks.Name = "cmbBanks"
        Me.cmbBanks.Size = New System.Drawing.Size(616, 21)
        Me.cmbBanks.TabIndex = 1
        '
        'LblProjectPS
        '
        Me.LblProjectPS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.ChbPriz_Project.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChbPriz_Project.Location = New System.Drawing.Point(656, 128)
        Me.ChbPriz_Project.Name = "ChbPriz_Project"
        Me.ChbPriz_Project.Size = New System.Drawing.Size(16, 16)
        Me.ChbPriz_Project.TabIndex = 11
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
        'TxtWarning
        '
        Me.TxtWarning.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWarning.BackColor = System.Drawing.SystemColors.Info
        Me.TxtWarning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TxtWarning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtWarning.Location = New System.Drawing.Point(136, 633)
        Me.TxtWarning.MaxLength = 13
        Me.TxtWarning.Multiline = True
        Me.TxtWarning.Name = "TxtWarning"
        Me.TxtWarning.ReadOnly = True
        Me.TxtWarning.Size = New System.Drawing.Size(432, 32)
        Me.TxtWarning.TabIndex = 101
        Me.TxtWarning.TabStop = False
        Me.TxtWarning.Text = "Внимание!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "При нажатии на кнопку 'Привести' Паспорт сдел" & _
        "ки будет приведён к форме по 138-И."
        Me.TxtWarning.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtWarning.Visible = False
        '
        'LblPRIZ_NOT_USE
        '
        Me.LblPRIZ_NOT_USE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblPRIZ_NOT_USE.BackColor = System.Drawing.Color.Transparent
        Me.LblPRIZ_NOT_USE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblPRIZ_NOT_USE.ForeColor = System.Drawing.Color.Red
        Me.LblPRIZ_NOT_USE.Location = New System.Drawing.Point(120, 640)
        Me.LblPRIZ_NOT_USE.Name = "LblPRIZ_NOT_USE"
        Me.LblPRIZ_NOT_USE.Size = New System.Drawing.Size(456, 20)
        Me.LblPRIZ_NOT_USE.TabIndex = 107
        Me.LblPRIZ_NOT_USE.Text = "ПС не используется. Есть другой (более новый) экземпляр ПС в данном УБ."
        Me.LblPRIZ_NOT_USE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblPRIZ_NOT_USE.Visible = False
        '
        'FrmPS_Contract_138I
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(688, 670)
        Me.Controls.Add(Me.LblPRIZ_NOT_USE)
        Me.Controls.Add(Me.TxtWarning)
        Me.Controls.Add(Me.tbD_UnLoad)
        Me.Controls.Add(Me.tbD_PS)
        Me.Controls.Add(Me.tbKodContract)
        Me.Controls.Add(Me.tbRezerv)
        Me.Controls.Add(Me.tbRegN2)
        Me.Controls.Add(Me.tbRegN1)
        Me.Controls.Add(Me.tbN_PS)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.BtnClrD_UnLoad)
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
        Me.MinimumSize = New System.Drawing.Size(696, 697)
        Me.Name = "FrmPS_Contract_138I"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "FrmPS_Contract_138I"
        Me.TabPS_Contract.ResumeLayout(False)
        Me.TabResidentRekvizit.ResumeLayout(False)
        Me.TabIn_PartnerRekvizit.ResumeLayout(False)
        Me.gbDOGOVOR_IN_PART.ResumeLayout(False)
        CType(Me.gridDOGOVOR_IN_PART, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.TabContractRekvizit.ResumeLayout(False)
        Me.TabPS_PEREVOD.ResumeLayout(False)
        Me.gbPS_PEREVOD.ResumeLayout(False)
        CType(Me.gridPS_PEREVOD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox13.ResumeLayout(False)
        Me.TabPS_MOD.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.gridPS_MOD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPS_DR.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TabDopInformation.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.TabVBK.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.TabPodpisi.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.TabOPLATA.ResumeLayout(False)
        CType(Me.gridOPLATA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabSPR_CONFIRM.ResumeLayout(False)
        CType(Me.gridSPR_CONFIRM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
