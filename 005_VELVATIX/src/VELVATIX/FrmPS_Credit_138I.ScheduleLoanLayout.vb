Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        '
        'gbGRAF_VOZVR
        '
        Me.gbGRAF_VOZVR.Controls.Add(Me.tbSUM_PROC)
        Me.gbGRAF_VOZVR.Controls.Add(Me.Label78)
        Me.gbGRAF_VOZVR.Controls.Add(Me.tbOS_USL)
        Me.gbGRAF_VOZVR.Controls.Add(Me.btnAdd64)
        Me.gbGRAF_VOZVR.Controls.Add(Me.btnEdit64)
        Me.gbGRAF_VOZVR.Controls.Add(Me.btnDel64)
        Me.gbGRAF_VOZVR.Controls.Add(Me.gridGRAF_VOZVR)
        Me.gbGRAF_VOZVR.Controls.Add(Me.Label24)
        Me.gbGRAF_VOZVR.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.gbGRAF_VOZVR.Location = New System.Drawing.Point(7, 72)
        Me.gbGRAF_VOZVR.Name = "gbGRAF_VOZVR"
        Me.gbGRAF_VOZVR.Size = New System.Drawing.Size(648, 272)
        Me.gbGRAF_VOZVR.TabIndex = 40
        Me.gbGRAF_VOZVR.TabStop = False
        '
        'tbF2_R64_USL
        '
        Me.tbF2_R64_USL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbF2_R64_USL.Location = New System.Drawing.Point(256, 248)
        Me.tbF2_R64_USL.MaxLength = 500
        Me.tbF2_R64_USL.Name = "tbF2_R64_USL"
        Me.tbF2_R64_USL.ReadOnly = True
        Me.tbF2_R64_USL.Size = New System.Drawing.Size(384, 20)
        Me.tbF2_R64_USL.TabIndex = 65
        Me.tbF2_R64_USL.TabStop = False
        Me.tbF2_R64_USL.Text = ""
        '
        'lblF2_R64_USL
        '
        Me.lblF2_R64_USL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblF2_R64_USL.BackColor = System.Drawing.Color.Silver
        Me.lblF2_R64_USL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblF2_R64_USL.Location = New System.Drawing.Point(8, 248)
        Me.lblF2_R64_USL.Name = "lblF2_R64_USL"
        Me.lblF2_R64_USL.Size = New System.Drawing.Size(240, 20)
        Me.lblF2_R64_USL.TabIndex = 64
        Me.lblF2_R64_USL.Text = "Особые условия до переоф-я ПС по 138-И"
        Me.lblF2_R64_USL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label59
        '
        Me.Label59.BackColor = System.Drawing.Color.Silver
        Me.Label59.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label59.Location = New System.Drawing.Point(192, 64)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(56, 20)
        Me.Label59.TabIndex = 63
        Me.Label59.Text = " Дата"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label69
        '
        Me.Label69.BackColor = System.Drawing.Color.Silver
        Me.Label69.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label69.Location = New System.Drawing.Point(8, 16)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(240, 20)
        Me.Label69.TabIndex = 14
        Me.Label69.Text = "Код валюты цены кредитного договора"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbVALK64
        '
        Me.cmbVALK64.Location = New System.Drawing.Point(256, 16)
        Me.cmbVALK64.MaxLength = 3
        Me.cmbVALK64.Name = "cmbVALK64"
        Me.cmbVALK64.Size = New System.Drawing.Size(96, 21)
        Me.cmbVALK64.TabIndex = 2
        '
        'cmbNameVALK64
        '
        Me.cmbNameVALK64.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNameVALK64.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALK64.Location = New System.Drawing.Point(360, 16)
        Me.cmbNameVALK64.Name = "cmbNameVALK64"
        Me.cmbNameVALK64.Size = New System.Drawing.Size(280, 20)
        Me.cmbNameVALK64.TabIndex = 2
        Me.cmbNameVALK64.TabStop = False
        '
        'Label70
        '
        Me.Label70.BackColor = System.Drawing.Color.Silver
        Me.Label70.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label70.Location = New System.Drawing.Point(8, 40)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(184, 20)
        Me.Label70.TabIndex = 22
        Me.Label70.Text = "По погашению основного долга:"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_VOZV
        '
        Me.tbD_VOZV.Location = New System.Drawing.Point(256, 40)
        Me.tbD_VOZV.MaxLength = 10
        Me.tbD_VOZV.Name = "tbD_VOZV"
        Me.tbD_VOZV.Size = New System.Drawing.Size(96, 20)
        Me.tbD_VOZV.TabIndex = 3
        Me.tbD_VOZV.Text = ""
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.Color.Silver
        Me.Label71.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label71.Location = New System.Drawing.Point(360, 40)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(96, 20)
        Me.Label71.TabIndex = 23
        Me.Label71.Text = "Сумма "
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbSUM_VOZV
        '
        Me.tbSUM_VOZV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSUM_VOZV.Location = New System.Drawing.Point(464, 40)
        Me.tbSUM_VOZV.MaxLength = 20
        Me.tbSUM_VOZV.Name = "tbSUM_VOZV"
        Me.tbSUM_VOZV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbSUM_VOZV.Size = New System.Drawing.Size(176, 20)
        Me.tbSUM_VOZV.TabIndex = 4
        Me.tbSUM_VOZV.Text = ""
        Me.tbSUM_VOZV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label72
        '
        Me.Label72.BackColor = System.Drawing.Color.Silver
        Me.Label72.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label72.Location = New System.Drawing.Point(8, 64)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(184, 20)
        Me.Label72.TabIndex = 24
        Me.Label72.Text = "В счёт процентных платежей:"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_PROC
        '
        Me.tbD_PROC.Location = New System.Drawing.Point(256, 64)
        Me.tbD_PROC.MaxLength = 10
        Me.tbD_PROC.Name = "tbD_PROC"
        Me.tbD_PROC.Size = New System.Drawing.Size(96, 20)
        Me.tbD_PROC.TabIndex = 5
        Me.tbD_PROC.Text = ""
        '
        'Label73
        '
        Me.Label73.BackColor = System.Drawing.Color.Silver
        Me.Label73.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label73.Location = New System.Drawing.Point(360, 64)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(96, 20)
        Me.Label73.TabIndex = 25
        Me.Label73.Text = "Сумма"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbSUM_PROC
        '
        Me.tbSUM_PROC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSUM_PROC.Location = New System.Drawing.Point(464, 64)
        Me.tbSUM_PROC.MaxLength = 20
        Me.tbSUM_PROC.Name = "tbSUM_PROC"
        Me.tbSUM_PROC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbSUM_PROC.Size = New System.Drawing.Size(176, 20)
        Me.tbSUM_PROC.TabIndex = 6
        Me.tbSUM_PROC.Text = ""
        Me.tbSUM_PROC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label78
        '
        Me.Label78.BackColor = System.Drawing.Color.Silver
        Me.Label78.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label78.Location = New System.Drawing.Point(8, 88)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(104, 20)
        Me.Label78.TabIndex = 31
        Me.Label78.Text = "Особые условия"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbOS_USL
        '
        Me.tbOS_USL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbOS_USL.Location = New System.Drawing.Point(120, 88)
        Me.tbOS_USL.MaxLength = 3000
        Me.tbOS_USL.Name = "tbOS_USL"
        Me.tbOS_USL.Size = New System.Drawing.Size(520, 20)
        Me.tbOS_USL.TabIndex = 7
        Me.tbOS_USL.Text = ""
        '
        'btnAdd64
        '
        Me.btnAdd64.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd64.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAdd64.Location = New System.Drawing.Point(544, 120)
        Me.btnAdd64.Name = "btnAdd64"
        Me.btnAdd64.Size = New System.Drawing.Size(93, 23)
        Me.btnAdd64.TabIndex = 8
        Me.btnAdd64.Tag = ""
        Me.btnAdd64.Text = "Добавить"
        '
        'btnEdit64
        '
        Me.btnEdit64.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit64.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEdit64.Location = New System.Drawing.Point(544, 152)
        Me.btnEdit64.Name = "btnEdit64"
        Me.btnEdit64.Size = New System.Drawing.Size(93, 23)
        Me.btnEdit64.TabIndex = 9
        Me.btnEdit64.Tag = ""
        Me.btnEdit64.Text = "Изменить"
        '
        'btnDel64
        '
        Me.btnDel64.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDel64.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDel64.Location = New System.Drawing.Point(544, 216)
        Me.btnDel64.Name = "btnDel64"
        Me.btnDel64.Size = New System.Drawing.Size(93, 23)
        Me.btnDel64.TabIndex = 10
        Me.btnDel64.Tag = ""
        Me.btnDel64.Text = "Удалить"
        '
        'gridGRAF_VOZVR
        '
        Me.gridGRAF_VOZVR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridGRAF_VOZVR.CaptionText = "Суммы платежей по датам их осуществления"
        Me.gridGRAF_VOZVR.CaptionVisible = False
        Me.gridGRAF_VOZVR.DataMember = ""
        Me.gridGRAF_VOZVR.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridGRAF_VOZVR.Location = New System.Drawing.Point(8, 112)
        Me.gridGRAF_VOZVR.Name = "gridGRAF_VOZVR"
        Me.gridGRAF_VOZVR.ReadOnly = True
        Me.gridGRAF_VOZVR.Size = New System.Drawing.Size(528, 128)
        Me.gridGRAF_VOZVR.TabIndex = 30
        Me.gridGRAF_VOZVR.TabStop = False
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Silver
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(192, 40)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(56, 20)
        Me.Label24.TabIndex = 62
        Me.Label24.Text = " Дата"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkF2_R9_1_2
        '
        Me.chkF2_R9_1_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkF2_R9_1_2.Location = New System.Drawing.Point(592, 24)
        Me.chkF2_R9_1_2.Name = "chkF2_R9_1_2"
        Me.chkF2_R9_1_2.Size = New System.Drawing.Size(16, 24)
        Me.chkF2_R9_1_2.TabIndex = 1
        '
        'Label67
        '
        Me.Label67.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label67.BackColor = System.Drawing.Color.Silver
        Me.Label67.Location = New System.Drawing.Point(336, 24)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(248, 20)
        Me.Label67.TabIndex = 38
        Me.Label67.Text = "Оценочные данные"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkF2_R9_1_1
        '
        Me.chkF2_R9_1_1.Location = New System.Drawing.Point(264, 24)
        Me.chkF2_R9_1_1.Name = "chkF2_R9_1_1"
        Me.chkF2_R9_1_1.Size = New System.Drawing.Size(16, 24)
        Me.chkF2_R9_1_1.TabIndex = 0
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Silver
        Me.Label25.Location = New System.Drawing.Point(8, 24)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(248, 20)
        Me.Label25.TabIndex = 36
        Me.Label25.Text = "Сведения из кредитного договора"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGRAF_VOZVR
        '
        Me.lblGRAF_VOZVR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGRAF_VOZVR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGRAF_VOZVR.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblGRAF_VOZVR.Location = New System.Drawing.Point(0, 48)
        Me.lblGRAF_VOZVR.Name = "lblGRAF_VOZVR"
        Me.lblGRAF_VOZVR.Size = New System.Drawing.Size(664, 24)
        Me.lblGRAF_VOZVR.TabIndex = 35
        Me.lblGRAF_VOZVR.Text = "9.2. Описание графика платежей по возврату основного долга и процентных платежей"
        Me.lblGRAF_VOZVR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label63
        '
        Me.Label63.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label63.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label63.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label63.Location = New System.Drawing.Point(0, 0)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(664, 24)
        Me.Label63.TabIndex = 0
        Me.Label63.Text = "9.1. Основания заполнения пункта 9.2"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabLabelInvestirovanie
        '
        Me.TabLabelInvestirovanie.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabLabelInvestirovanie.Controls.Add(Me.Label23)
        Me.TabLabelInvestirovanie.Controls.Add(Me.tbF2_R67_SUM)
        Me.TabLabelInvestirovanie.Controls.Add(Me.Label68)
        Me.TabLabelInvestirovanie.Controls.Add(Me.chkF2_R66_INVEST)
        Me.TabLabelInvestirovanie.Controls.Add(Me.Label66)
        Me.TabLabelInvestirovanie.Controls.Add(Me.Label62)
        Me.TabLabelInvestirovanie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabLabelInvestirovanie.Location = New System.Drawing.Point(4, 127)
        Me.TabLabelInvestirovanie.Name = "TabLabelInvestirovanie"
        Me.TabLabelInvestirovanie.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TabLabelInvestirovanie.Size = New System.Drawing.Size(664, 350)
        Me.TabLabelInvestirovanie.TabIndex = 12
        Me.TabLabelInvestirovanie.Text = "9.3. и 9.4. Прямое инвестирование и обеспечение"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Silver
        Me.Label23.Location = New System.Drawing.Point(8, 32)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(312, 20)
        Me.Label23.TabIndex = 4
        Me.Label23.Text = "Отметка о наличии отношений прямого инвестирования               "
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbF2_R67_SUM
        '
        Me.tbF2_R67_SUM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbF2_R67_SUM.Location = New System.Drawing.Point(328, 96)
        Me.tbF2_R67_SUM.MaxLength = 20
        Me.tbF2_R67_SUM.Name = "tbF2_R67_SUM"
        Me.tbF2_R67_SUM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbF2_R67_SUM.Size = New System.Drawing.Size(328, 20)
        Me.tbF2_R67_SUM.TabIndex = 1
        Me.tbF2_R67_SUM.Text = ""
        Me.tbF2_R67_SUM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label68
        '
        Me.Label68.BackColor = System.Drawing.Color.Silver
        Me.Label68.Location = New System.Drawing.Point(8, 96)
        Me.Label68.Name = "Label68"
        Me.Label68.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label68.Size = New System.Drawing.Size(312, 20)
        Me.Label68.TabIndex = 3
        Me.Label68.Text = "Сумма залогового или другого обеспечения"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkF2_R66_INVEST
        '
        Me.chkF2_R66_INVEST.BackColor = System.Drawing.Color.Transparent
        Me.chkF2_R66_INVEST.Location = New System.Drawing.Point(328, 32)
        Me.chkF2_R66_INVEST.Name = "chkF2_R66_INVEST"
        Me.chkF2_R66_INVEST.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkF2_R66_INVEST.Size = New System.Drawing.Size(16, 20)
        Me.chkF2_R66_INVEST.TabIndex = 0
        '
        'Label66
        '
        Me.Label66.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label66.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label66.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label66.Location = New System.Drawing.Point(0, 64)
        Me.Label66.Name = "Label66"
        Me.Label66.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label66.Size = New System.Drawing.Size(664, 24)
        Me.Label66.TabIndex = 1
        Me.Label66.Text = "9.4. Сумма залогового или другого обеспечения "
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label62
        '
        Me.Label62.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label62.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label62.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label62.Location = New System.Drawing.Point(0, 0)
        Me.Label62.Name = "Label62"
        Me.Label62.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label62.Size = New System.Drawing.Size(664, 24)
        Me.Label62.TabIndex = 0
        Me.Label62.Text = "9.3. Отметка о наличии отношений прямого инвестирования "
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabZAIM
        '
        Me.TabZAIM.AutoScroll = True
        Me.TabZAIM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabZAIM.Controls.Add(Me.cmbNameVALK68)
        Me.TabZAIM.Controls.Add(Me.cmbVALK68)
        Me.TabZAIM.Controls.Add(Me.btnDel68)
        Me.TabZAIM.Controls.Add(Me.btnEdit68)
        Me.TabZAIM.Controls.Add(Me.btnAdd68)
        Me.TabZAIM.Controls.Add(Me.gridZAIM)
        Me.TabZAIM.Controls.Add(Me.tbNameSTRZaim)
        Me.TabZAIM.Controls.Add(Me.tbSUM_PROCZaim)
        Me.TabZAIM.Controls.Add(Me.Label77)
        Me.TabZAIM.Controls.Add(Me.tbSUMPZaim)
        Me.TabZAIM.Controls.Add(Me.Label76)
        Me.TabZAIM.Controls.Add(Me.Label75)
        Me.TabZAIM.Controls.Add(Me.tbKODSTR)
        Me.TabZAIM.Controls.Add(Me.Label74)
        Me.TabZAIM.Controls.Add(Me.GroupBox9)
        Me.TabZAIM.Controls.Add(Me.Label65)
        Me.TabZAIM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabZAIM.Location = New System.Drawing.Point(4, 127)
        Me.TabZAIM.Name = "TabZAIM"
        Me.TabZAIM.Size = New System.Drawing.Size(664, 350)
        Me.TabZAIM.TabIndex = 13
        Me.TabZAIM.Text = "9.5. Информация о кредите (займе)"
        '
        'cmbNameVALK68
        '
        Me.cmbNameVALK68.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNameVALK68.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALK68.Location = New System.Drawing.Point(300, 110)
        Me.cmbNameVALK68.Name = "cmbNameVALK68"
        Me.cmbNameVALK68.Size = New System.Drawing.Size(354, 20)
        Me.cmbNameVALK68.TabIndex = 2
        Me.cmbNameVALK68.TabStop = False
        '
        'cmbVALK68
        '
        Me.cmbVALK68.Location = New System.Drawing.Point(232, 110)
        Me.cmbVALK68.MaxLength = 3
        Me.cmbVALK68.Name = "cmbVALK68"
        Me.cmbVALK68.Size = New System.Drawing.Size(61, 21)
        Me.cmbVALK68.TabIndex = 1
        '
        'btnDel68
        '
        Me.btnDel68.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDel68.Location = New System.Drawing.Point(560, 312)
        Me.btnDel68.Name = "btnDel68"
        Me.btnDel68.Size = New System.Drawing.Size(93, 23)
        Me.btnDel68.TabIndex = 7
        Me.btnDel68.Tag = ""
        Me.btnDel68.Text = "Удалить"
        '
        'btnEdit68
        '
        Me.btnEdit68.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit68.Location = New System.Drawing.Point(560, 224)
        Me.btnEdit68.Name = "btnEdit68"
        Me.btnEdit68.Size = New System.Drawing.Size(93, 23)
        Me.btnEdit68.TabIndex = 6
        Me.btnEdit68.Tag = ""
        Me.btnEdit68.Text = "Изменить"
        '
        'btnAdd68
        '
        Me.btnAdd68.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd68.Location = New System.Drawing.Point(560, 192)
        Me.btnAdd68.Name = "btnAdd68"
        Me.btnAdd68.Size = New System.Drawing.Size(93, 23)
        Me.btnAdd68.TabIndex = 5
        Me.btnAdd68.Tag = ""
        Me.btnAdd68.Text = "Добавить"
        '
        'gridZAIM
        '
        Me.gridZAIM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridZAIM.CaptionText = "Суммы платежей по датам их осуществления"
        Me.gridZAIM.CaptionVisible = False
        Me.gridZAIM.DataMember = ""
        Me.gridZAIM.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridZAIM.Location = New System.Drawing.Point(8, 184)
        Me.gridZAIM.Name = "gridZAIM"
        Me.gridZAIM.ReadOnly = True
        Me.gridZAIM.Size = New System.Drawing.Size(544, 160)
        Me.gridZAIM.TabIndex = 31
        Me.gridZAIM.TabStop = False
        '
        'tbNameSTRZaim
        '
        Me.tbNameSTRZaim.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbNameSTRZaim.Location = New System.Drawing.Point(300, 85)
        Me.tbNameSTRZaim.Name = "tbNameSTRZaim"
        Me.tbNameSTRZaim.ReadOnly = True
        Me.tbNameSTRZaim.Size = New System.Drawing.Size(354, 20)
        Me.tbNameSTRZaim.TabIndex = 1
        Me.tbNameSTRZaim.TabStop = False
        Me.tbNameSTRZaim.Text = ""
        '
        'tbSUM_PROCZaim
        '
        Me.tbSUM_PROCZaim.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSUM_PROCZaim.Location = New System.Drawing.Point(300, 160)
        Me.tbSUM_PROCZaim.MaxLength = 20
        Me.tbSUM_PROCZaim.Name = "tbSUM_PROCZaim"
        Me.tbSUM_PROCZaim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbSUM_PROCZaim.Size = New System.Drawing.Size(354, 20)
        Me.tbSUM_PROCZaim.TabIndex = 4
        Me.tbSUM_PROCZaim.Text = ""
        Me.tbSUM_PROCZaim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label77
        '
        Me.Label77.BackColor = System.Drawing.Color.Silver
        Me.Label77.Location = New System.Drawing.Point(8, 160)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(285, 20)
        Me.Label77.TabIndex = 25
        Me.Label77.Text = "Доля в общей сумме кредита (займа) %"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbSUMPZaim
        '
        Me.tbSUMPZaim.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSUMPZaim.Location = New System.Drawing.Point(300, 135)
        Me.tbSUMPZaim.MaxLength = 20
        Me.tbSUMPZaim.Name = "tbSUMPZaim"
        Me.tbSUMPZaim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbSUMPZaim.Size = New System.Drawing.Size(354, 20)
        Me.tbSUMPZaim.TabIndex = 3
        Me.tbSUMPZaim.Text = ""
        Me.tbSUMPZaim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label76
        '
        Me.Label76.BackColor = System.Drawing.Color.Silver
        Me.Label76.Location = New System.Drawing.Point(8, 135)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(285, 20)
        Me.Label76.TabIndex = 23
        Me.Label76.Text = "Предоставляемая сумма "
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label75
        '
        Me.Label75.BackColor = System.Drawing.Color.Silver
        Me.Label75.Location = New System.Drawing.Point(8, 110)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(216, 20)
        Me.Label75.TabIndex = 9
        Me.Label75.Text = "Код валюты цены "
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbKODSTR
        '
        Me.tbKODSTR.Location = New System.Drawing.Point(232, 85)
        Me.tbKODSTR.Name = "tbKODSTR"
        Me.tbKODSTR.ReadOnly = True
        Me.tbKODSTR.Size = New System.Drawing.Size(61, 20)
        Me.tbKODSTR.TabIndex = 1
        Me.tbKODSTR.TabStop = False
        Me.tbKODSTR.Text = ""
        '
        'Label74
        '
        Me.Label74.BackColor = System.Drawing.Color.Silver
        Me.Label74.Location = New System.Drawing.Point(8, 85)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(216, 20)
        Me.Label74.TabIndex = 7
        Me.Label74.Text = "Код и наименование страны"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox9
        '
        Me.GroupBox9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox9.Controls.Add(Me.cmbInPartner)
        Me.GroupBox9.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox9.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(646, 48)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Список иностранных контрагентов "
        '
        'cmbInPartner
        '
        Me.cmbInPartner.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbInPartner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInPartner.Location = New System.Drawing.Point(8, 16)
        Me.cmbInPartner.Name = "cmbInPartner"
        Me.cmbInPartner.Size = New System.Drawing.Size(630, 20)
        Me.cmbInPartner.TabIndex = 0
        '
        'Label65
        '
        Me.Label65.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label65.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label65.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label65.Location = New System.Drawing.Point(0, 0)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(664, 32)
        Me.Label65.TabIndex = 0
        Me.Label65.Text = "9.5. Информация о привлечении резидентом кредита (займа), предоставленного нерези" & _
        "дентами на синдицированной (консорциональной) основе"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPodpisi
        '
        Me.TabPodpisi.AllowDrop = True
        Me.TabPodpisi.AutoScroll = True
        Me.TabPodpisi.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPodpisi.CausesValidation = False
        Me.TabPodpisi.Controls.Add(Me.Label91)
        Me.TabPodpisi.Controls.Add(Me.chbPRIZ_NOT_USE)
        Me.TabPodpisi.Controls.Add(Me.Label21)
        Me.TabPodpisi.Controls.Add(Me.GroupBox7)
        Me.TabPodpisi.Controls.Add(Me.GroupBox6)
        Me.TabPodpisi.Controls.Add(Me.GroupBox5)
        Me.TabPodpisi.Controls.Add(Me.tbPRIM)
        Me.TabPodpisi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabPodpisi.Location = New System.Drawing.Point(4, 127)
        Me.TabPodpisi.Name = "TabPodpisi"
        Me.TabPodpisi.Size = New System.Drawing.Size(664, 350)
        Me.TabPodpisi.TabIndex = 6
        Me.TabPodpisi.Text = "Подписи и особые отметки"
        Me.TabPodpisi.Visible = False
        '
        'Label91
        '
        Me.Label91.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label91.BackColor = System.Drawing.Color.Silver
        Me.Label91.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label91.Location = New System.Drawing.Point(8, 324)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(624, 20)
        Me.Label91.TabIndex = 105
        Me.Label91.Text = "ПС не используется. Есть другой (более новый) экземпляр ПС в данном Уполномоченно" & _
        "м банке."
        Me.Label91.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chbPRIZ_NOT_USE
        '
        Me.chbPRIZ_NOT_USE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbPRIZ_NOT_USE.Location = New System.Drawing.Point(640, 324)
        Me.chbPRIZ_NOT_USE.Name = "chbPRIZ_NOT_USE"
        Me.chbPRIZ_NOT_USE.Size = New System.Drawing.Size(16, 16)
        Me.chbPRIZ_NOT_USE.TabIndex = 104
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Silver
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(8, 300)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(136, 20)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "Особые отметки банка"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.cmbFIOUpolnomR2)
        Me.GroupBox7.Controls.Add(Me.tbDatePodpisiR2)
        Me.GroupBox7.Controls.Add(Me.tbDOLUpolnomR2)
        Me.GroupBox7.Controls.Add(Me.Label34)
        Me.GroupBox7.Controls.Add(Me.Label32)
        Me.GroupBox7.Controls.Add(Me.Label31)
        Me.GroupBox7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox7.Location = New System.Drawing.Point(8, 195)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(648, 95)
        Me.GroupBox7.TabIndex = 6
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Уполномоченное лицо Участника ВЭД, наделённое правом второй подписи"
        '
        'cmbFIOUpolnomR2
        '
        Me.cmbFIOUpolnomR2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFIOUpolnomR2.Location = New System.Drawing.Point(112, 40)
        Me.cmbFIOUpolnomR2.MaxLength = 100
        Me.cmbFIOUpolnomR2.Name = "cmbFIOUpolnomR2"
        Me.cmbFIOUpolnomR2.Size = New System.Drawing.Size(528, 21)
        Me.cmbFIOUpolnomR2.TabIndex = 7
        '
        'tbDatePodpisiR2
        '
        Me.tbDatePodpisiR2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDatePodpisiR2.Location = New System.Drawing.Point(464, 65)
        Me.tbDatePodpisiR2.MaxLength = 10
        Me.tbDatePodpisiR2.Name = "tbDatePodpisiR2"
        Me.tbDatePodpisiR2.Size = New System.Drawing.Size(176, 20)
        Me.tbDatePodpisiR2.TabIndex = 8
        Me.tbDatePodpisiR2.Text = ""
        '
        'tbDOLUpolnomR2
        '
        Me.tbDOLUpolnomR2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDOLUpolnomR2.Location = New System.Drawing.Point(112, 15)
        Me.tbDOLUpolnomR2.MaxLength = 100
        Me.tbDOLUpolnomR2.Name = "tbDOLUpolnomR2"
        Me.tbDOLUpolnomR2.Size = New System.Drawing.Size(528, 20)
        Me.tbDOLUpolnomR2.TabIndex = 6
        Me.tbDOLUpolnomR2.Text = ""
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Silver
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(8, 65)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(448, 20)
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
        Me.Label32.Size = New System.Drawing.Size(96, 20)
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
        Me.Label31.Size = New System.Drawing.Size(96, 20)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Ф.И.О."
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Уполномоченное лицо Участника ВЭД, наделённое правом первой подписи"
        '
        'tbDOLUpolnomR1
        '
        Me.tbDOLUpolnomR1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDOLUpolnomR1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.tbDOLUpolnomR1.Location = New System.Drawing.Point(112, 15)
        Me.tbDOLUpolnomR1.Name = "tbDOLUpolnomR1"
        Me.tbDOLUpolnomR1.Size = New System.Drawing.Size(528, 20)
        Me.tbDOLUpolnomR1.TabIndex = 3
        '
        'cmbFIOUpolnomR1
        '
        Me.cmbFIOUpolnomR1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFIOUpolnomR1.Location = New System.Drawing.Point(112, 40)
        Me.cmbFIOUpolnomR1.MaxLength = 100
        Me.cmbFIOUpolnomR1.Name = "cmbFIOUpolnomR1"
        Me.cmbFIOUpolnomR1.Size = New System.Drawing.Size(528, 21)
        Me.cmbFIOUpolnomR1.TabIndex = 4
        '
        'tbDatePodpisiR1
        '
        Me.tbDatePodpisiR1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDatePodpisiR1.Location = New System.Drawing.Point(464, 65)
        Me.tbDatePodpisiR1.MaxLength = 10
        Me.tbDatePodpisiR1.Name = "tbDatePodpisiR1"
        Me.tbDatePodpisiR1.Size = New System.Drawing.Size(176, 20)
        Me.tbDatePodpisiR1.TabIndex = 5
        Me.tbDatePodpisiR1.Text = ""
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Silver
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(8, 65)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(448, 20)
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
        Me.Label30.Size = New System.Drawing.Size(96, 20)
        Me.Label30.TabIndex = 2
        Me.Label30.Text = "Ф.И.О."
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Silver
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
    End Sub

End Class
End Namespace
