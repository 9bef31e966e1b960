Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> private Sub InitializeComponentPart3()
        Me.tbD_PRED.MaxLength = 10
        Me.tbD_PRED.Name = "tbD_PRED"
        Me.tbD_PRED.Size = New System.Drawing.Size(216, 20)
        Me.tbD_PRED.TabIndex = 1
        Me.tbD_PRED.Text = ""
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.Silver
        Me.Label56.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label56.Location = New System.Drawing.Point(8, 16)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(408, 20)
        Me.Label56.TabIndex = 8
        Me.Label56.Text = "Дата представления документов для оформления ПС"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.tbPRIM)
        Me.GroupBox8.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox8.Location = New System.Drawing.Point(8, 224)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(648, 48)
        Me.GroupBox8.TabIndex = 5
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Особые отметки банка"
        '
        'tbPRIM
        '
        Me.tbPRIM.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPRIM.Location = New System.Drawing.Point(8, 16)
        Me.tbPRIM.MaxLength = 500
        Me.tbPRIM.Name = "tbPRIM"
        Me.tbPRIM.Size = New System.Drawing.Size(632, 20)
        Me.tbPRIM.TabIndex = 5
        Me.tbPRIM.Text = ""
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.tbN_PS_DR)
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(648, 48)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Номер паспорта сделки,  ранее оформленного в другом уполномоченном банке"
        '
        'tbN_PS_DR
        '
        Me.tbN_PS_DR.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbN_PS_DR.Location = New System.Drawing.Point(8, 16)
        Me.tbN_PS_DR.MaxLength = 22
        Me.tbN_PS_DR.Name = "tbN_PS_DR"
        Me.tbN_PS_DR.Size = New System.Drawing.Size(632, 20)
        Me.tbN_PS_DR.TabIndex = 0
        Me.tbN_PS_DR.Text = ""
        '
        'TabPaymentCredit
        '
        Me.TabPaymentCredit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPaymentCredit.Controls.Add(Me.tbF2_R61_G4)
        Me.TabPaymentCredit.Controls.Add(Me.Label53)
        Me.TabPaymentCredit.Controls.Add(Me.tbF2_R61_G3)
        Me.TabPaymentCredit.Controls.Add(Me.Label52)
        Me.TabPaymentCredit.Controls.Add(Me.cmbF2_R61_G2)
        Me.TabPaymentCredit.Controls.Add(Me.Label51)
        Me.TabPaymentCredit.Controls.Add(Me.tbF2_R61_G1)
        Me.TabPaymentCredit.Controls.Add(Me.Label50)
        Me.TabPaymentCredit.Controls.Add(Me.Label49)
        Me.TabPaymentCredit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabPaymentCredit.Location = New System.Drawing.Point(4, 127)
        Me.TabPaymentCredit.Name = "TabPaymentCredit"
        Me.TabPaymentCredit.Size = New System.Drawing.Size(664, 350)
        Me.TabPaymentCredit.TabIndex = 7
        Me.TabPaymentCredit.Text = "6.1. Платежи"
        Me.TabPaymentCredit.ToolTipText = "Процентные и иные платежи, предусмотренные кредитным договором"
        '
        'tbF2_R61_G4
        '
        Me.tbF2_R61_G4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbF2_R61_G4.Location = New System.Drawing.Point(352, 140)
        Me.tbF2_R61_G4.MaxLength = 250
        Me.tbF2_R61_G4.Name = "tbF2_R61_G4"
        Me.tbF2_R61_G4.Size = New System.Drawing.Size(304, 20)
        Me.tbF2_R61_G4.TabIndex = 8
        Me.tbF2_R61_G4.Text = ""
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.Silver
        Me.Label53.Location = New System.Drawing.Point(8, 140)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(336, 32)
        Me.Label53.TabIndex = 7
        Me.Label53.Text = "Размер процентной надбавки (дополнительных платежей) к базовой процентной ставке," & _
        " % годовых"
        '
        'tbF2_R61_G3
        '
        Me.tbF2_R61_G3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbF2_R61_G3.Location = New System.Drawing.Point(8, 115)
        Me.tbF2_R61_G3.MaxLength = 250
        Me.tbF2_R61_G3.Name = "tbF2_R61_G3"
        Me.tbF2_R61_G3.Size = New System.Drawing.Size(648, 20)
        Me.tbF2_R61_G3.TabIndex = 6
        Me.tbF2_R61_G3.Text = ""
        '
        'Label52
        '
        Me.Label52.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label52.BackColor = System.Drawing.Color.Silver
        Me.Label52.Location = New System.Drawing.Point(8, 90)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(648, 20)
        Me.Label52.TabIndex = 5
        Me.Label52.Text = "Другие методы определения процентной ставки"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbF2_R61_G2
        '
        Me.cmbF2_R61_G2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbF2_R61_G2.Location = New System.Drawing.Point(352, 65)
        Me.cmbF2_R61_G2.MaxLength = 6
        Me.cmbF2_R61_G2.Name = "cmbF2_R61_G2"
        Me.cmbF2_R61_G2.Size = New System.Drawing.Size(304, 20)
        Me.cmbF2_R61_G2.TabIndex = 4
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Silver
        Me.Label51.Location = New System.Drawing.Point(8, 65)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(336, 20)
        Me.Label51.TabIndex = 3
        Me.Label51.Text = "Код ставки ""ЛИБОР"""
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbF2_R61_G1
        '
        Me.tbF2_R61_G1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbF2_R61_G1.Location = New System.Drawing.Point(352, 40)
        Me.tbF2_R61_G1.MaxLength = 250
        Me.tbF2_R61_G1.Name = "tbF2_R61_G1"
        Me.tbF2_R61_G1.Size = New System.Drawing.Size(304, 20)
        Me.tbF2_R61_G1.TabIndex = 2
        Me.tbF2_R61_G1.Text = ""
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Silver
        Me.Label50.Location = New System.Drawing.Point(8, 40)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(336, 20)
        Me.Label50.TabIndex = 1
        Me.Label50.Text = "Фиксированный размер процентной ставки, % годовых"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label49
        '
        Me.Label49.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label49.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label49.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label49.Location = New System.Drawing.Point(0, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(664, 32)
        Me.Label49.TabIndex = 0
        Me.Label49.Text = "Процентные и иные платежи, предусмотренные кредитным договором  (без учёта платеж" & _
        "ей в погашение основного долга)"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TabZadolgnost
        '
        Me.TabZadolgnost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabZadolgnost.Controls.Add(Me.tbF2_R62_G3_DATE)
        Me.TabZadolgnost.Controls.Add(Me.Label89)
        Me.TabZadolgnost.Controls.Add(Me.PnlZadol)
        Me.TabZadolgnost.Controls.Add(Me.LblZadol)
        Me.TabZadolgnost.Controls.Add(Me.cmbF2_R62_G1)
        Me.TabZadolgnost.Controls.Add(Me.tbF2_R62_G2)
        Me.TabZadolgnost.Controls.Add(Me.Label57)
        Me.TabZadolgnost.Controls.Add(Me.tbNAMEV)
        Me.TabZadolgnost.Controls.Add(Me.Label55)
        Me.TabZadolgnost.Controls.Add(Me.Label54)
        Me.TabZadolgnost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabZadolgnost.Location = New System.Drawing.Point(4, 127)
        Me.TabZadolgnost.Name = "TabZadolgnost"
        Me.TabZadolgnost.Size = New System.Drawing.Size(664, 350)
        Me.TabZadolgnost.TabIndex = 8
        Me.TabZadolgnost.Text = "6.2. Сумма задолженности"
        '
        'tbF2_R62_G3_DATE
        '
        Me.tbF2_R62_G3_DATE.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbF2_R62_G3_DATE.Location = New System.Drawing.Point(560, 88)
        Me.tbF2_R62_G3_DATE.MaxLength = 10
        Me.tbF2_R62_G3_DATE.Name = "tbF2_R62_G3_DATE"
        Me.tbF2_R62_G3_DATE.Size = New System.Drawing.Size(96, 20)
        Me.tbF2_R62_G3_DATE.TabIndex = 3
        Me.tbF2_R62_G3_DATE.Text = ""
        Me.TTKodUsl.SetToolTip(Me.tbF2_R62_G3_DATE, "Дата, на которую указывается задолженность по основному долгу")
        '
        'Label89
        '
        Me.Label89.BackColor = System.Drawing.Color.Silver
        Me.Label89.Location = New System.Drawing.Point(8, 88)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(544, 20)
        Me.Label89.TabIndex = 42
        Me.Label89.Text = "Дата, по состоянию на которую указывается задолженность по основному долгу"
        Me.Label89.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PnlZadol
        '
        Me.PnlZadol.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom _
                    Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlZadol.Controls.Add(Me.gridZADOL)
        Me.PnlZadol.Controls.Add(Me.btnDelZadol)
        Me.PnlZadol.Controls.Add(Me.btnEditZadol)
        Me.PnlZadol.Controls.Add(Me.btnAddZadol)
        Me.PnlZadol.Location = New System.Drawing.Point(3, 152)
        Me.PnlZadol.Name = "PnlZadol"
        Me.PnlZadol.Size = New System.Drawing.Size(656, 192)
        Me.PnlZadol.TabIndex = 41
        '
        'gridZADOL
        '
        Me.gridZADOL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom _
                    Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridZADOL.CaptionVisible = False
        Me.gridZADOL.DataMember = ""
        Me.gridZADOL.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridZADOL.Location = New System.Drawing.Point(8, 8)
        Me.gridZADOL.Name = "gridZADOL"
        Me.gridZADOL.ReadOnly = True
        Me.gridZADOL.Size = New System.Drawing.Size(648, 144)
        Me.gridZADOL.TabIndex = 42
        Me.gridZADOL.TabStop = False
        '
        'btnDelZadol
        '
        Me.btnDelZadol.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelZadol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnDelZadol.Location = New System.Drawing.Point(560, 160)
        Me.btnDelZadol.Name = "btnDelZadol"
        Me.btnDelZadol.Size = New System.Drawing.Size(93, 23)
        Me.btnDelZadol.TabIndex = 41
        Me.btnDelZadol.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnDelZadol.Text = "Удалить"
        '
        'btnEditZadol
        '
        Me.btnEditZadol.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditZadol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnEditZadol.Location = New System.Drawing.Point(120, 160)
        Me.btnEditZadol.Name = "btnEditZadol"
        Me.btnEditZadol.Size = New System.Drawing.Size(93, 23)
        Me.btnEditZadol.TabIndex = 40
        Me.btnEditZadol.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnEditZadol.Text = "Изменить"
        '
        'btnAddZadol
        '
        Me.btnAddZadol.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddZadol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAddZadol.Location = New System.Drawing.Point(8, 160)
        Me.btnAddZadol.Name = "btnAddZadol"
        Me.btnAddZadol.Size = New System.Drawing.Size(93, 23)
        Me.btnAddZadol.TabIndex = 39
        Me.btnAddZadol.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnAddZadol.Text = "Добавить"
        '
        'LblZadol
        '
        Me.LblZadol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblZadol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblZadol.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.LblZadol.Location = New System.Drawing.Point(0, 120)
        Me.LblZadol.Name = "LblZadol"
        Me.LblZadol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblZadol.Size = New System.Drawing.Size(664, 32)
        Me.LblZadol.TabIndex = 36
        Me.LblZadol.Text = "Списание текущей задолженности, начисление начальной задолженности в случаях изме" & _
        "нения кода валюты цены кредитного договора"
        Me.LblZadol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbF2_R62_G1
        '
        Me.cmbF2_R62_G1.Location = New System.Drawing.Point(224, 40)
        Me.cmbF2_R62_G1.MaxLength = 3
        Me.cmbF2_R62_G1.Name = "cmbF2_R62_G1"
        Me.cmbF2_R62_G1.Size = New System.Drawing.Size(60, 21)
        Me.cmbF2_R62_G1.TabIndex = 0
        '
        'tbF2_R62_G2
        '
        Me.tbF2_R62_G2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbF2_R62_G2.Location = New System.Drawing.Point(224, 64)
        Me.tbF2_R62_G2.MaxLength = 20
        Me.tbF2_R62_G2.Name = "tbF2_R62_G2"
        Me.tbF2_R62_G2.Size = New System.Drawing.Size(432, 20)
        Me.tbF2_R62_G2.TabIndex = 2
        Me.tbF2_R62_G2.Text = ""
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.Silver
        Me.Label57.Location = New System.Drawing.Point(8, 64)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(208, 20)
        Me.Label57.TabIndex = 10
        Me.Label57.Text = "Сумма"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbNAMEV
        '
        Me.tbNAMEV.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbNAMEV.Location = New System.Drawing.Point(288, 40)
        Me.tbNAMEV.Name = "tbNAMEV"
        Me.tbNAMEV.ReadOnly = True
        Me.tbNAMEV.Size = New System.Drawing.Size(368, 20)
        Me.tbNAMEV.TabIndex = 1
        Me.tbNAMEV.TabStop = False
        Me.tbNAMEV.Text = ""
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.Silver
        Me.Label55.Location = New System.Drawing.Point(8, 40)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(208, 20)
        Me.Label55.TabIndex = 7
        Me.Label55.Text = "Код и наименование валюты цены"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label54
        '
        Me.Label54.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label54.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label54.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label54.Location = New System.Drawing.Point(0, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label54.Size = New System.Drawing.Size(664, 32)
        Me.Label54.TabIndex = 0
        Me.Label54.Text = "Сумма задолженности по основному долгу на дату, предшествующую дате представления" & _
        " резидентом в уполномоченный банк паспорта сделки  для подписания, в единицах ва" & _
        "люты цены кредитного договора"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TabGrafPayment
        '
        Me.TabGrafPayment.AutoScroll = True
        Me.TabGrafPayment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabGrafPayment.Controls.Add(Me.cmbNameVALK63)
        Me.TabGrafPayment.Controls.Add(Me.CmbVALK63)
        Me.TabGrafPayment.Controls.Add(Me.Label79)
        Me.TabGrafPayment.Controls.Add(Me.tbSUMP)
        Me.TabGrafPayment.Controls.Add(Me.Label61)
        Me.TabGrafPayment.Controls.Add(Me.tbD_PLAT)
        Me.TabGrafPayment.Controls.Add(Me.Label60)
        Me.TabGrafPayment.Controls.Add(Me.Label59)
        Me.TabGrafPayment.Controls.Add(Me.btnDel63)
        Me.TabGrafPayment.Controls.Add(Me.btnEdit63)
        Me.TabGrafPayment.Controls.Add(Me.btnAdd63)
        Me.TabGrafPayment.Controls.Add(Me.gridGRAF_PLAT)
        Me.TabGrafPayment.Controls.Add(Me.Label58)
        Me.TabGrafPayment.Controls.Add(Me.tbF2_R63_USL)
        Me.TabGrafPayment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabGrafPayment.Location = New System.Drawing.Point(4, 127)
        Me.TabGrafPayment.Name = "TabGrafPayment"
        Me.TabGrafPayment.Size = New System.Drawing.Size(664, 350)
        Me.TabGrafPayment.TabIndex = 9
        Me.TabGrafPayment.Text = "6.3.  График платежей"
        '
        'cmbNameVALK63
        '
        Me.cmbNameVALK63.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNameVALK63.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALK63.Location = New System.Drawing.Point(328, 40)
        Me.cmbNameVALK63.Name = "cmbNameVALK63"
        Me.cmbNameVALK63.Size = New System.Drawing.Size(331, 20)
        Me.cmbNameVALK63.TabIndex = 35
        Me.cmbNameVALK63.TabStop = False
        '
        'CmbVALK63
        '
        Me.CmbVALK63.Location = New System.Drawing.Point(262, 40)
        Me.CmbVALK63.MaxLength = 3
        Me.CmbVALK63.Name = "CmbVALK63"
        Me.CmbVALK63.Size = New System.Drawing.Size(60, 21)
        Me.CmbVALK63.TabIndex = 33
        '
        'Label79
        '
        Me.Label79.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label79.BackColor = System.Drawing.Color.Silver
        Me.Label79.Location = New System.Drawing.Point(8, 322)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(104, 20)
        Me.Label79.TabIndex = 32
        Me.Label79.Text = "Особые условия"
        '
        'tbSUMP
        '
        Me.tbSUMP.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSUMP.Location = New System.Drawing.Point(480, 90)
        Me.tbSUMP.MaxLength = 20
        Me.tbSUMP.Name = "tbSUMP"
        Me.tbSUMP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbSUMP.Size = New System.Drawing.Size(176, 20)
        Me.tbSUMP.TabIndex = 2
        Me.tbSUMP.Text = ""
        Me.tbSUMP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.Silver
        Me.Label61.Location = New System.Drawing.Point(8, 90)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(464, 20)
        Me.Label61.TabIndex = 17
        Me.Label61.Text = "Сумма"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_PLAT
        '
        Me.tbD_PLAT.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_PLAT.Location = New System.Drawing.Point(480, 65)
        Me.tbD_PLAT.MaxLength = 10
        Me.tbD_PLAT.Name = "tbD_PLAT"
        Me.tbD_PLAT.Size = New System.Drawing.Size(176, 20)
        Me.tbD_PLAT.TabIndex = 1
        Me.tbD_PLAT.Text = ""
        '
        'Label60
        '
        Me.Label60.BackColor = System.Drawing.Color.Silver
        Me.Label60.Location = New System.Drawing.Point(8, 65)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(464, 20)
        Me.Label60.TabIndex = 15
        Me.Label60.Text = "Дата"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label59
        '
        Me.Label59.BackColor = System.Drawing.Color.Silver
        Me.Label59.Location = New System.Drawing.Point(8, 40)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(248, 20)
        Me.Label59.TabIndex = 13
        Me.Label59.Text = "Код валюты цены кредитного договора"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnDel63
        '
        Me.btnDel63.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDel63.Location = New System.Drawing.Point(560, 290)
        Me.btnDel63.Name = "btnDel63"
        Me.btnDel63.Size = New System.Drawing.Size(93, 23)
        Me.btnDel63.TabIndex = 5
        Me.btnDel63.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnDel63.Text = "Удалить"
        '
        'btnEdit63
        '
        Me.btnEdit63.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEdit63.Location = New System.Drawing.Point(120, 290)
        Me.btnEdit63.Name = "btnEdit63"
        Me.btnEdit63.Size = New System.Drawing.Size(93, 23)
        Me.btnEdit63.TabIndex = 4
        Me.btnEdit63.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnEdit63.Text = "Изменить"
        '
        'btnAdd63
        '
        Me.btnAdd63.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAdd63.Location = New System.Drawing.Point(8, 290)
        Me.btnAdd63.Name = "btnAdd63"
        Me.btnAdd63.Size = New System.Drawing.Size(93, 23)
        Me.btnAdd63.TabIndex = 3
        Me.btnAdd63.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnAdd63.Text = "Добавить"
        '
        'gridGRAF_PLAT
        '
        Me.gridGRAF_PLAT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridGRAF_PLAT.CaptionText = "Суммы платежей по датам их осуществления"
        Me.gridGRAF_PLAT.DataMember = ""
        Me.gridGRAF_PLAT.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridGRAF_PLAT.Location = New System.Drawing.Point(8, 115)
        Me.gridGRAF_PLAT.Name = "gridGRAF_PLAT"
        Me.gridGRAF_PLAT.ReadOnly = True
        Me.gridGRAF_PLAT.Size = New System.Drawing.Size(648, 170)
        Me.gridGRAF_PLAT.TabIndex = 9
        Me.gridGRAF_PLAT.TabStop = False
        '
        'Label58
        '
        Me.Label58.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label58.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label58.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label58.Location = New System.Drawing.Point(0, 0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(664, 32)
        Me.Label58.TabIndex = 0
        Me.Label58.Text = "Описание графика платежей, начиная с даты представления резидентом в уполномоченн" & _
        "ый банк паспорта сделки на оформление"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tbF2_R63_USL
        '
        Me.tbF2_R63_USL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbF2_R63_USL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbF2_R63_USL.Location = New System.Drawing.Point(120, 322)
        Me.tbF2_R63_USL.MaxLength = 500
        Me.tbF2_R63_USL.Name = "tbF2_R63_USL"
        Me.tbF2_R63_USL.Size = New System.Drawing.Size(532, 20)
        Me.tbF2_R63_USL.TabIndex = 6
        Me.tbF2_R63_USL.Text = ""
        '
        'TabGRAF_VOZVRAT
        '
        Me.TabGRAF_VOZVRAT.AutoScroll = True
        Me.TabGRAF_VOZVRAT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.cmbNameVALK64)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.cmbVALK64)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.Label78)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.btnDel64)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.btnEdit64)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.btnAdd64)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.gridGRAF_VOZVR)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.tbSUM_PROC)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.tbD_PROC)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.tbSUM_VOZV)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.tbD_VOZV)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.Label73)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.Label72)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.Label71)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.Label70)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.Label69)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.Label63)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.tbF2_R64_USL)
        Me.TabGRAF_VOZVRAT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabGRAF_VOZVRAT.Location = New System.Drawing.Point(4, 127)
        Me.TabGRAF_VOZVRAT.Name = "TabGRAF_VOZVRAT"
        Me.TabGRAF_VOZVRAT.Size = New System.Drawing.Size(664, 350)
        Me.TabGRAF_VOZVRAT.TabIndex = 10
        Me.TabGRAF_VOZVRAT.Text = "6.4. График возвратов"
        '
        'cmbNameVALK64
        '
        Me.cmbNameVALK64.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNameVALK64.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALK64.Location = New System.Drawing.Point(328, 40)
        Me.cmbNameVALK64.Name = "cmbNameVALK64"
        Me.cmbNameVALK64.Size = New System.Drawing.Size(331, 20)
        Me.cmbNameVALK64.TabIndex = 34
        Me.cmbNameVALK64.TabStop = False
        '
        'cmbVALK64
        '
        Me.cmbVALK64.Location = New System.Drawing.Point(262, 40)
        Me.cmbVALK64.MaxLength = 3
        Me.cmbVALK64.Name = "cmbVALK64"
        Me.cmbVALK64.Size = New System.Drawing.Size(60, 21)
        Me.cmbVALK64.TabIndex = 33
        '
        'Label78
        '
        Me.Label78.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label78.BackColor = System.Drawing.Color.Silver
        Me.Label78.Location = New System.Drawing.Point(8, 322)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(104, 20)
        Me.Label78.TabIndex = 31
        Me.Label78.Text = "Особые условия"
        '
        'btnDel64
        '
        Me.btnDel64.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDel64.Location = New System.Drawing.Point(560, 292)
        Me.btnDel64.Name = "btnDel64"
        Me.btnDel64.Size = New System.Drawing.Size(93, 23)
        Me.btnDel64.TabIndex = 7
        Me.btnDel64.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnDel64.Text = "Удалить"
        '
        'btnEdit64
        '
        Me.btnEdit64.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEdit64.Location = New System.Drawing.Point(120, 292)
        Me.btnEdit64.Name = "btnEdit64"
        Me.btnEdit64.Size = New System.Drawing.Size(93, 23)
        Me.btnEdit64.TabIndex = 6
        Me.btnEdit64.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnEdit64.Text = "Изменить"
        '
        'btnAdd64
        '
        Me.btnAdd64.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAdd64.Location = New System.Drawing.Point(8, 292)
        Me.btnAdd64.Name = "btnAdd64"
        Me.btnAdd64.Size = New System.Drawing.Size(93, 23)
        Me.btnAdd64.TabIndex = 5
        Me.btnAdd64.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnAdd64.Text = "Добавить"
        '
        'gridGRAF_VOZVR
        '
        Me.gridGRAF_VOZVR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridGRAF_VOZVR.CaptionText = "Суммы платежей по датам их осуществления"
        Me.gridGRAF_VOZVR.DataMember = ""
        Me.gridGRAF_VOZVR.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridGRAF_VOZVR.Location = New System.Drawing.Point(8, 165)
        Me.gridGRAF_VOZVR.Name = "gridGRAF_VOZVR"
        Me.gridGRAF_VOZVR.ReadOnly = True
        Me.gridGRAF_VOZVR.Size = New System.Drawing.Size(648, 122)
        Me.gridGRAF_VOZVR.TabIndex = 30
        Me.gridGRAF_VOZVR.TabStop = False
        '
        'tbSUM_PROC
        '
        Me.tbSUM_PROC.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSUM_PROC.Location = New System.Drawing.Point(480, 140)
        Me.tbSUM_PROC.MaxLength = 20
        Me.tbSUM_PROC.Name = "tbSUM_PROC"
        Me.tbSUM_PROC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbSUM_PROC.Size = New System.Drawing.Size(176, 20)
        Me.tbSUM_PROC.TabIndex = 4
        Me.tbSUM_PROC.Text = ""
        Me.tbSUM_PROC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbD_PROC
        '
        Me.tbD_PROC.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_PROC.Location = New System.Drawing.Point(480, 115)
        Me.tbD_PROC.MaxLength = 10
        Me.tbD_PROC.Name = "tbD_PROC"
        Me.tbD_PROC.Size = New System.Drawing.Size(176, 20)
        Me.tbD_PROC.TabIndex = 3
        Me.tbD_PROC.Text = ""
        '
        'tbSUM_VOZV
        '
        Me.tbSUM_VOZV.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSUM_VOZV.Location = New System.Drawing.Point(480, 90)
        Me.tbSUM_VOZV.MaxLength = 20
        Me.tbSUM_VOZV.Name = "tbSUM_VOZV"
        Me.tbSUM_VOZV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbSUM_VOZV.Size = New System.Drawing.Size(176, 20)
        Me.tbSUM_VOZV.TabIndex = 2
        Me.tbSUM_VOZV.Text = ""
        Me.tbSUM_VOZV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbD_VOZV
        '
        Me.tbD_VOZV.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_VOZV.Location = New System.Drawing.Point(480, 65)
        Me.tbD_VOZV.MaxLength = 10
        Me.tbD_VOZV.Name = "tbD_VOZV"
        Me.tbD_VOZV.Size = New System.Drawing.Size(176, 20)
        Me.tbD_VOZV.TabIndex = 1
        Me.tbD_VOZV.Text = ""
        '
        'Label73
        '
        Me.Label73.BackColor = System.Drawing.Color.Silver
        Me.Label73.Location = New System.Drawing.Point(8, 140)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(464, 20)
        Me.Label73.TabIndex = 25
        Me.Label73.Text = "Сумма (в счёт процентных платежей)"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label72
        '
        Me.Label72.BackColor = System.Drawing.Color.Silver
        Me.Label72.Location = New System.Drawing.Point(8, 115)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(464, 20)
        Me.Label72.TabIndex = 24
        Me.Label72.Text = "Дата (в счёт процентных платежей)"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.Color.Silver
        Me.Label71.Location = New System.Drawing.Point(8, 90)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(464, 20)
        Me.Label71.TabIndex = 23
        Me.Label71.Text = "Сумма (в погашение основного долга)"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label70
        '
        Me.Label70.BackColor = System.Drawing.Color.Silver
        Me.Label70.Location = New System.Drawing.Point(8, 65)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(464, 20)
        Me.Label70.TabIndex = 22
        Me.Label70.Text = "Дата (в погашение основного долга)"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label69
        '
        Me.Label69.BackColor = System.Drawing.Color.Silver
        Me.Label69.Location = New System.Drawing.Point(8, 40)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(248, 20)
        Me.Label69.TabIndex = 14
        Me.Label69.Text = "Код валюты цены кредитного договора"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label63
        '
        Me.Label63.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label63.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label63.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label63.Location = New System.Drawing.Point(0, 0)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(664, 32)
        Me.Label63.TabIndex = 0
        Me.Label63.Text = "Описание графика платежей по возврату заемных средств, начиная с даты представлен" & _
        "ия резидентом в уполномоченный банк паспорта сделки на оформление"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tbF2_R64_USL
        '
        Me.tbF2_R64_USL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbF2_R64_USL.Location = New System.Drawing.Point(120, 322)
        Me.tbF2_R64_USL.MaxLength = 500
        Me.tbF2_R64_USL.Name = "tbF2_R64_USL"
        Me.tbF2_R64_USL.Size = New System.Drawing.Size(536, 20)
        Me.tbF2_R64_USL.TabIndex = 8
        Me.tbF2_R64_USL.Text = ""
        '
        'TabInOrganization
        '
        Me.TabInOrganization.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabInOrganization.Controls.Add(Me.chkF2_R65_KRED)
        Me.TabInOrganization.Controls.Add(Me.chkF2_R65_DMFO)
        Me.TabInOrganization.Controls.Add(Me.chkF2_R65_MB)
        Me.TabInOrganization.Controls.Add(Me.chkF2_R65_EBRR)
        Me.TabInOrganization.Controls.Add(Me.chkF2_R65_MFK)
        Me.TabInOrganization.Controls.Add(Me.Label67)
        Me.TabInOrganization.Controls.Add(Me.Label64)
        Me.TabInOrganization.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabInOrganization.Location = New System.Drawing.Point(4, 127)
        Me.TabInOrganization.Name = "TabInOrganization"
        Me.TabInOrganization.Size = New System.Drawing.Size(664, 350)
        Me.TabInOrganization.TabIndex = 11
        Me.TabInOrganization.Text = "6.5. Отметка о принадлежности  ин. кредитора к международной фин. организации"
        '
        'chkF2_R65_KRED
        '
        Me.chkF2_R65_KRED.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkF2_R65_KRED.BackColor = System.Drawing.Color.Silver
        Me.chkF2_R65_KRED.Location = New System.Drawing.Point(8, 130)
        Me.chkF2_R65_KRED.Name = "chkF2_R65_KRED"
        Me.chkF2_R65_KRED.Size = New System.Drawing.Size(648, 20)
        Me.chkF2_R65_KRED.TabIndex = 6
        Me.chkF2_R65_KRED.Text = "   Кредиторы, не являющиеся международными финансовыми организациями"
        '
        'chkF2_R65_DMFO
        '
        Me.chkF2_R65_DMFO.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkF2_R65_DMFO.BackColor = System.Drawing.Color.Silver
        Me.chkF2_R65_DMFO.Location = New System.Drawing.Point(8, 105)
        Me.chkF2_R65_DMFO.Name = "chkF2_R65_DMFO"
        Me.chkF2_R65_DMFO.Size = New System.Drawing.Size(648, 20)
        Me.chkF2_R65_DMFO.TabIndex = 5
        Me.chkF2_R65_DMFO.Text = "   Другие международные финансовые организации"
        '
        'chkF2_R65_MB
        '
        Me.chkF2_R65_MB.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkF2_R65_MB.BackColor = System.Drawing.Color.Silver
        Me.chkF2_R65_MB.Location = New System.Drawing.Point(8, 80)
        Me.chkF2_R65_MB.Name = "chkF2_R65_MB"
        Me.chkF2_R65_MB.Size = New System.Drawing.Size(648, 20)
        Me.chkF2_R65_MB.TabIndex = 4
        Me.chkF2_R65_MB.Text = "   Мировой банк"
        '
        'chkF2_R65_EBRR
        '
        Me.chkF2_R65_EBRR.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkF2_R65_EBRR.BackColor = System.Drawing.Color.Silver
        Me.chkF2_R65_EBRR.Location = New System.Drawing.Point(8, 55)
        Me.chkF2_R65_EBRR.Name = "chkF2_R65_EBRR"
        Me.chkF2_R65_EBRR.Size = New System.Drawing.Size(648, 20)
    End Sub

#End Region

End Class
End Namespace
