Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmPS_Credit_138I))
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(8, 15)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(96, 20)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "Должность"
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.GroupBox5.Controls.Add(Me.tbDOLUpolnomB)
        Me.GroupBox5.Controls.Add(Me.cmbFIOUpolnomB)
        Me.GroupBox5.Controls.Add(Me.tbDatePodpisiB)
        Me.GroupBox5.Controls.Add(Me.Label28)
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox5.Location = New System.Drawing.Point(8, 5)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(648, 95)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Уполномоченное лицо Банка"
        '
        'tbDOLUpolnomB
        '
        Me.tbDOLUpolnomB.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.tbDOLUpolnomB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.tbDOLUpolnomB.Location = New System.Drawing.Point(112, 15)
        Me.tbDOLUpolnomB.Name = "tbDOLUpolnomB"
        Me.tbDOLUpolnomB.Size = New System.Drawing.Size(528, 20)
        Me.tbDOLUpolnomB.TabIndex = 0
        '
        'cmbFIOUpolnomB
        '
        Me.cmbFIOUpolnomB.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.cmbFIOUpolnomB.Location = New System.Drawing.Point(112, 40)
        Me.cmbFIOUpolnomB.MaxLength = 100
        Me.cmbFIOUpolnomB.Name = "cmbFIOUpolnomB"
        Me.cmbFIOUpolnomB.Size = New System.Drawing.Size(528, 21)
        Me.cmbFIOUpolnomB.TabIndex = 1
        '
        'tbDatePodpisiB
        '
        Me.tbDatePodpisiB.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.tbDatePodpisiB.Location = New System.Drawing.Point(464, 65)
        Me.tbDatePodpisiB.MaxLength = 10
        Me.tbDatePodpisiB.Name = "tbDatePodpisiB"
        Me.tbDatePodpisiB.Size = New System.Drawing.Size(176, 20)
        Me.tbDatePodpisiB.TabIndex = 2
        Me.tbDatePodpisiB.Text = ""
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Silver
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(8, 65)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(448, 20)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Дата"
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
        Me.Label26.Location = New System.Drawing.Point(8, 15)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(96, 20)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Должность"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbPRIM
        '
        Me.tbPRIM.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.tbPRIM.Location = New System.Drawing.Point(152, 300)
        Me.tbPRIM.MaxLength = 500
        Me.tbPRIM.Name = "tbPRIM"
        Me.tbPRIM.Size = New System.Drawing.Size(504, 20)
        Me.tbPRIM.TabIndex = 9
        Me.tbPRIM.Text = ""
        '
        'TabOPLATA
        '
        Me.TabOPLATA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabOPLATA.Controls.Add(Me.LbCountOPLATA)
        Me.TabOPLATA.Controls.Add(Me.gridOPLATA)
        Me.TabOPLATA.Controls.Add(Me.LblOPLATA_VBK)
        Me.TabOPLATA.Controls.Add(Me.btnShowOPLATA)
        Me.TabOPLATA.Location = New System.Drawing.Point(4, 127)
        Me.TabOPLATA.Name = "TabOPLATA"
        Me.TabOPLATA.Size = New System.Drawing.Size(664, 350)
        Me.TabOPLATA.TabIndex = 16
        Me.TabOPLATA.Text = "Платежи в других банках"
        '
        'LbCountOPLATA
        '
        Me.LbCountOPLATA.Anchor = ((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.LbCountOPLATA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LbCountOPLATA.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.LbCountOPLATA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LbCountOPLATA.Location = New System.Drawing.Point(8, 325)
        Me.LbCountOPLATA.Name = "LbCountOPLATA"
        Me.LbCountOPLATA.Size = New System.Drawing.Size(646, 16)
        Me.LbCountOPLATA.TabIndex = 91
        '
        'gridOPLATA
        '
        Me.gridOPLATA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gridOPLATA.CaptionVisible = False
        Me.gridOPLATA.ContextMenu = Me.CntMnuOplata
        Me.gridOPLATA.DataMember = ""
        Me.gridOPLATA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridOPLATA.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridOPLATA.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridOPLATA.Location = New System.Drawing.Point(8, 40)
        Me.gridOPLATA.Name = "gridOPLATA"
        Me.gridOPLATA.ReadOnly = True
        Me.gridOPLATA.Size = New System.Drawing.Size(646, 285)
        Me.gridOPLATA.TabIndex = 89
        '
        'CntMnuOplata
        '
        Me.CntMnuOplata.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAddOplata, Me.MnuEditOplata, Me.MnuDelOplata, Me.MenuItem15, Me.MnuUseOplata_For_Dogovor, Me.MnuNotUseOplata_For_Dogovor, Me.MenuItem16, Me.MnuFindLOplata, Me.MenuItem21, Me.MnuColorOplata, Me.MnuTunGridOplata})
        '
        'MnuAddOplata
        '
        Me.MnuAddOplata.Index = 0
        Me.MnuAddOplata.Text = "Добавить"
        '
        'MnuEditOplata
        '
        Me.MnuEditOplata.Index = 1
        Me.MnuEditOplata.Text = "Изменить"
        '
        'MnuDelOplata
        '
        Me.MnuDelOplata.Index = 2
        Me.MnuDelOplata.Text = "Удалить"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 3
        Me.MenuItem15.Text = "-"
        '
        'MnuUseOplata_For_Dogovor
        '
        Me.MnuUseOplata_For_Dogovor.Index = 4
        Me.MnuUseOplata_For_Dogovor.Text = "Использовать все Платежи других банков в расчётах по Договору"
        '
        'MnuNotUseOplata_For_Dogovor
        '
        Me.MnuNotUseOplata_For_Dogovor.Index = 5
        Me.MnuNotUseOplata_For_Dogovor.Text = "Не использовать все Платежи других банков в расчётах по Договору"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 6
        Me.MenuItem16.Text = "-"
        '
        'MnuFindLOplata
        '
        Me.MnuFindLOplata.Index = 7
        Me.MnuFindLOplata.Text = "Поиск локальный"
        Me.MnuFindLOplata.Visible = False
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 8
        Me.MenuItem21.Text = "-"
        Me.MenuItem21.Visible = False
        '
        'MnuColorOplata
        '
        Me.MnuColorOplata.Index = 9
        Me.MnuColorOplata.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuShowLegOplata, Me.MnuColorOffOplata})
        Me.MnuColorOplata.Text = "Цветовая поддержка"
        Me.MnuColorOplata.Visible = False
        '
        'MnuShowLegOplata
        '
        Me.MnuShowLegOplata.Index = 0
        Me.MnuShowLegOplata.Text = "Условные обозначения"
        '
        'MnuColorOffOplata
        '
        Me.MnuColorOffOplata.Index = 1
        Me.MnuColorOffOplata.Text = "Отключить"
        '
        'MnuTunGridOplata
        '
        Me.MnuTunGridOplata.Index = 10
        Me.MnuTunGridOplata.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuTunGrid_UserOplata, Me.MnuTunGrid_DefaultOplata, Me.MenuItem28, Me.MnuTunGrid_ModOplata})
        Me.MnuTunGridOplata.Text = "Настройка формы"
        '
        'MnuTunGrid_UserOplata
        '
        Me.MnuTunGrid_UserOplata.Checked = True
        Me.MnuTunGrid_UserOplata.Index = 0
        Me.MnuTunGrid_UserOplata.Text = "Пользовательская"
        '
        'MnuTunGrid_DefaultOplata
        '
        Me.MnuTunGrid_DefaultOplata.Index = 1
        Me.MnuTunGrid_DefaultOplata.Text = "По умолчанию"
        '
        'MenuItem28
        '
        Me.MenuItem28.Index = 2
        Me.MenuItem28.Text = "-"
        '
        'MnuTunGrid_ModOplata
        '
        Me.MnuTunGrid_ModOplata.Index = 3
        Me.MnuTunGrid_ModOplata.Text = "Изменить пользовательскую настройку"
        '
        'LblOPLATA_VBK
        '
        Me.LblOPLATA_VBK.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.LblOPLATA_VBK.BackColor = System.Drawing.Color.Transparent
        Me.LblOPLATA_VBK.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblOPLATA_VBK.Location = New System.Drawing.Point(8, 6)
        Me.LblOPLATA_VBK.Name = "LblOPLATA_VBK"
        Me.LblOPLATA_VBK.Size = New System.Drawing.Size(608, 26)
        Me.LblOPLATA_VBK.TabIndex = 85
        Me.LblOPLATA_VBK.Text = "Платежи в других банках для ПС, переведённого на обслуживание из другого банка. Д" & _
        "ля работы с данными пользуйтесь контекстным меню."
        Me.LblOPLATA_VBK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnShowOPLATA
        '
        Me.btnShowOPLATA.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnShowOPLATA.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnShowOPLATA.Image = CType(resources.GetObject("btnShowOPLATA.Image"), System.Drawing.Image)
        Me.btnShowOPLATA.Location = New System.Drawing.Point(622, 8)
        Me.btnShowOPLATA.Name = "btnShowOPLATA"
        Me.btnShowOPLATA.Size = New System.Drawing.Size(28, 22)
        Me.btnShowOPLATA.TabIndex = 83
        Me.TTKodUsl.SetToolTip(Me.btnShowOPLATA, "Показать Платежи")
        '
        'TabSPR_CONFIRM
        '
        Me.TabSPR_CONFIRM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabSPR_CONFIRM.Controls.Add(Me.LbCountSPR_CONFIRM)
        Me.TabSPR_CONFIRM.Controls.Add(Me.gridSPR_CONFIRM)
        Me.TabSPR_CONFIRM.Controls.Add(Me.LblSPR_CONFIRM_VBK)
        Me.TabSPR_CONFIRM.Controls.Add(Me.btnShowPD)
        Me.TabSPR_CONFIRM.Location = New System.Drawing.Point(4, 127)
        Me.TabSPR_CONFIRM.Name = "TabSPR_CONFIRM"
        Me.TabSPR_CONFIRM.Size = New System.Drawing.Size(664, 350)
        Me.TabSPR_CONFIRM.TabIndex = 17
        Me.TabSPR_CONFIRM.Text = "ПД в других банках"
        '
        'LbCountSPR_CONFIRM
        '
        Me.LbCountSPR_CONFIRM.Anchor = ((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.LbCountSPR_CONFIRM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LbCountSPR_CONFIRM.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.LbCountSPR_CONFIRM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LbCountSPR_CONFIRM.Location = New System.Drawing.Point(7, 325)
        Me.LbCountSPR_CONFIRM.Name = "LbCountSPR_CONFIRM"
        Me.LbCountSPR_CONFIRM.Size = New System.Drawing.Size(648, 16)
        Me.LbCountSPR_CONFIRM.TabIndex = 90
        '
        'gridSPR_CONFIRM
        '
        Me.gridSPR_CONFIRM.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gridSPR_CONFIRM.CaptionVisible = False
        Me.gridSPR_CONFIRM.ContextMenu = Me.CntMnuSpr_Confirm
        Me.gridSPR_CONFIRM.DataMember = ""
        Me.gridSPR_CONFIRM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridSPR_CONFIRM.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridSPR_CONFIRM.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridSPR_CONFIRM.Location = New System.Drawing.Point(8, 40)
        Me.gridSPR_CONFIRM.Name = "gridSPR_CONFIRM"
        Me.gridSPR_CONFIRM.ReadOnly = True
        Me.gridSPR_CONFIRM.Size = New System.Drawing.Size(646, 285)
        Me.gridSPR_CONFIRM.TabIndex = 89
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
        Me.LblSPR_CONFIRM_VBK.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.LblSPR_CONFIRM_VBK.BackColor = System.Drawing.Color.Transparent
        Me.LblSPR_CONFIRM_VBK.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblSPR_CONFIRM_VBK.Location = New System.Drawing.Point(8, 6)
        Me.LblSPR_CONFIRM_VBK.Name = "LblSPR_CONFIRM_VBK"
        Me.LblSPR_CONFIRM_VBK.Size = New System.Drawing.Size(608, 26)
        Me.LblSPR_CONFIRM_VBK.TabIndex = 88
        Me.LblSPR_CONFIRM_VBK.Text = "ПД в других банках для ПС, переведённого на обслуживание из другого банка. Для ра" & _
        "боты с данными пользуйтесь контекстным меню."
        Me.LblSPR_CONFIRM_VBK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnShowPD
        '
        Me.btnShowPD.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnShowPD.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnShowPD.Image = CType(resources.GetObject("btnShowPD.Image"), System.Drawing.Image)
        Me.btnShowPD.Location = New System.Drawing.Point(622, 8)
        Me.btnShowPD.Name = "btnShowPD"
        Me.btnShowPD.Size = New System.Drawing.Size(28, 22)
        Me.btnShowPD.TabIndex = 86
        Me.TTKodUsl.SetToolTip(Me.btnShowPD, "Показать Подтверждающие документы")
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 104)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(144, 16)
        Me.Label14.TabIndex = 40
        Me.Label14.Text = "Паспорт сделки от"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'Label81
        '
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label81.Location = New System.Drawing.Point(288, 104)
        Me.Label81.Name = "Label81"
        Me.Label81.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label81.Size = New System.Drawing.Size(24, 16)
        Me.Label81.TabIndex = 42
        Me.Label81.Text = "№"
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.BtnClrD_UnLoad.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.BtnClrD_UnLoad.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.TTKodUsl.SetToolTip(Me.BtnClrD_UnLoad, "Очистить дату передачи в Банк")
        '
        'btnAddBank
        '
        Me.btnAddBank.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnAddBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAddBank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddBank.Location = New System.Drawing.Point(634, 16)
        Me.btnAddBank.Name = "btnAddBank"
        Me.btnAddBank.Size = New System.Drawing.Size(28, 22)
        Me.btnAddBank.TabIndex = 2
        Me.btnAddBank.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnAddBank.Text = "+"
        Me.TTKodUsl.SetToolTip(Me.btnAddBank, "Добавить Уполномоченный Банк")
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.GroupBox3.Controls.Add(Me.cmbBanks)
        Me.GroupBox3.Controls.Add(Me.btnAddBank)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox3.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(672, 48)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Уполномоченный Банк "
        '
        'cmbBanks
        '
        Me.cmbBanks.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanks.Location = New System.Drawing.Point(8, 16)
        Me.cmbBanks.Name = "cmbBanks"
        Me.cmbBanks.Size = New System.Drawing.Size(616, 21)
        Me.cmbBanks.TabIndex = 1
        '
        'ChbPriz_Project
        '
        Me.ChbPriz_Project.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.ChbPriz_Project.Location = New System.Drawing.Point(656, 128)
        Me.ChbPriz_Project.Name = "ChbPriz_Project"
        Me.ChbPriz_Project.Size = New System.Drawing.Size(16, 16)
        Me.ChbPriz_Project.TabIndex = 11
        '
        'LblProjectPS
        '
        Me.LblProjectPS.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.LblProjectPS.BackColor = System.Drawing.Color.Silver
        Me.LblProjectPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblProjectPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblProjectPS.Location = New System.Drawing.Point(440, 128)
        Me.LblProjectPS.Name = "LblProjectPS"
        Me.LblProjectPS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblProjectPS.Size = New System.Drawing.Size(216, 18)
        Me.LblProjectPS.TabIndex = 45
        Me.LblProjectPS.Text = "Признак проекта Паспорта сделки"
        '
        'tbD_UnLoad
        '
        Me.tbD_UnLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbD_UnLoad.Location = New System.Drawing.Point(152, 128)
        Me.tbD_UnLoad.MaxLength = 10
        Me.tbD_UnLoad.Name = "tbD_UnLoad"
        Me.tbD_UnLoad.ReadOnly = True
        Me.tbD_UnLoad.Size = New System.Drawing.Size(112, 20)
        Me.tbD_UnLoad.TabIndex = 7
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
        Me.LblD_UnLoad.TabIndex = 61
        Me.LblD_UnLoad.Text = "Дата передачи в Банк"
        '
        'TxtWarning
        '
        Me.TxtWarning.Anchor = ((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.TxtWarning.BackColor = System.Drawing.SystemColors.Info
        Me.TxtWarning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TxtWarning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtWarning.Location = New System.Drawing.Point(136, 632)
        Me.TxtWarning.MaxLength = 13
        Me.TxtWarning.Multiline = True
        Me.TxtWarning.Name = "TxtWarning"
        Me.TxtWarning.ReadOnly = True
        Me.TxtWarning.Size = New System.Drawing.Size(432, 32)
        Me.TxtWarning.TabIndex = 102
        Me.TxtWarning.TabStop = False
        Me.TxtWarning.Text = "Внимание!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "При нажатии на кнопку 'Привести' Паспорт сделки будет приведён к форме" & _
        " по 138-И."
        Me.TxtWarning.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtWarning.Visible = False
        '
        'LblPRIZ_NOT_USE
        '
        Me.LblPRIZ_NOT_USE.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.LblPRIZ_NOT_USE.BackColor = System.Drawing.Color.Transparent
        Me.LblPRIZ_NOT_USE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblPRIZ_NOT_USE.ForeColor = System.Drawing.Color.Red
        Me.LblPRIZ_NOT_USE.Location = New System.Drawing.Point(120, 640)
        Me.LblPRIZ_NOT_USE.Name = "LblPRIZ_NOT_USE"
        Me.LblPRIZ_NOT_USE.Size = New System.Drawing.Size(456, 20)
        Me.LblPRIZ_NOT_USE.TabIndex = 106
        Me.LblPRIZ_NOT_USE.Text = "ПС не используется. Есть другой (более новый) экземпляр ПС в данном УБ."
        Me.LblPRIZ_NOT_USE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblPRIZ_NOT_USE.Visible = False
        '
        'FrmPS_Credit_138I
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(688, 670)
        Me.Controls.Add(Me.LblPRIZ_NOT_USE)
        Me.Controls.Add(Me.TxtWarning)
        Me.Controls.Add(Me.tbD_UnLoad)
        Me.Controls.Add(Me.tbD_PS)
        Me.Controls.Add(Me.tbRezerv)
        Me.Controls.Add(Me.tbKodContract)
        Me.Controls.Add(Me.tbRegN2)
        Me.Controls.Add(Me.tbN_PS)
        Me.Controls.Add(Me.tbRegN1)
        Me.Controls.Add(Me.BtnClrD_UnLoad)
        Me.Controls.Add(Me.LblD_UnLoad)
        Me.Controls.Add(Me.ChbPriz_Project)
        Me.Controls.Add(Me.LblProjectPS)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label81)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TabPS_Credit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(696, 697)
        Me.Name = "FrmPS_Credit_138I"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Паспорт сделки (кредитный договор) по форме 138-И"
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPS_Credit.ResumeLayout(False)
        Me.TabResidentRekvizit.ResumeLayout(False)
        Me.TabIn_PartnerRekvizit.ResumeLayout(False)
        Me.gbDOGOVOR_IN_PART.ResumeLayout(False)
        CType(Me.gridDOGOVOR_IN_PART, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.TabContractRekvizit.ResumeLayout(False)
        Me.TabPS_PEREVOD.ResumeLayout(False)
        Me.gbPS_PEREVOD.ResumeLayout(False)
        CType(Me.gridPS_PEREVOD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.TabPS_MOD.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        CType(Me.gridPS_MOD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPS_DR.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TabDopInformation.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.TabPaymentCredit.ResumeLayout(False)
        Me.TabZadolgnost.ResumeLayout(False)
        Me.PnlZadol.ResumeLayout(False)
        CType(Me.gridZADOL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabGRAF_VOZVRAT.ResumeLayout(False)
        Me.gbGRAF_VOZVR.ResumeLayout(False)
        CType(Me.gridGRAF_VOZVR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabLabelInvestirovanie.ResumeLayout(False)
        Me.TabZAIM.ResumeLayout(False)
        CType(Me.gridZAIM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.TabPodpisi.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.TabOPLATA.ResumeLayout(False)
        CType(Me.gridOPLATA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabSPR_CONFIRM.ResumeLayout(False)
        CType(Me.gridSPR_CONFIRM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
