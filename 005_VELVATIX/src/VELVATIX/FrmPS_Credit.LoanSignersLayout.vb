Option Strict Off
Option Explicit On
Imports VELVATIX.Global_VELVATIX
Imports VELVATIX.Ini_file
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Me.chkF2_R65_EBRR.TabIndex = 3
        Me.chkF2_R65_EBRR.Text = "   ЕБРР"
        Me.chkF2_R65_MFK.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.chkF2_R65_MFK.BackColor = System.Drawing.Color.Silver
        Me.chkF2_R65_MFK.Location = New System.Drawing.Point(8, 30)
        Me.chkF2_R65_MFK.Name = "chkF2_R65_MFK"
        Me.chkF2_R65_MFK.Size = New System.Drawing.Size(648, 20)
        Me.chkF2_R65_MFK.TabIndex = 2
        Me.chkF2_R65_MFK.Text = "   Международная финансовая корпорация"
        Me.Label67.Location = New System.Drawing.Point(8, 32)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(240, 20)
        Me.Label67.TabIndex = 1
        Me.Label64.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Label64.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label64.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label64.Location = New System.Drawing.Point(0, 0)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(664, 24)
        Me.Label64.TabIndex = 0
        Me.Label64.Text = "Отметка о принадлежности иностранного кредитора к международной финансовой органи" & _
        "зации"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        Me.TabLabelInvestirovanie.Size = New System.Drawing.Size(664, 350)
        Me.TabLabelInvestirovanie.TabIndex = 12
        Me.TabLabelInvestirovanie.Text = "6.6. и 6.7. Прямое инвестирование и обеспечение"
        Me.Label23.BackColor = System.Drawing.Color.Silver
        Me.Label23.Location = New System.Drawing.Point(8, 32)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(304, 20)
        Me.Label23.TabIndex = 4
        Me.Label23.Text = "Отметка о наличии отношений прямого инвестирования               "
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbF2_R67_SUM.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tbF2_R67_SUM.Location = New System.Drawing.Point(320, 96)
        Me.tbF2_R67_SUM.MaxLength = 20
        Me.tbF2_R67_SUM.Name = "tbF2_R67_SUM"
        Me.tbF2_R67_SUM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbF2_R67_SUM.Size = New System.Drawing.Size(336, 20)
        Me.tbF2_R67_SUM.TabIndex = 1
        Me.tbF2_R67_SUM.Text = ""
        Me.tbF2_R67_SUM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label68.BackColor = System.Drawing.Color.Silver
        Me.Label68.Location = New System.Drawing.Point(8, 96)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(304, 20)
        Me.Label68.TabIndex = 3
        Me.Label68.Text = "Сумма залогового или другого обеспечения"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkF2_R66_INVEST.BackColor = System.Drawing.Color.Transparent
        Me.chkF2_R66_INVEST.Location = New System.Drawing.Point(320, 32)
        Me.chkF2_R66_INVEST.Name = "chkF2_R66_INVEST"
        Me.chkF2_R66_INVEST.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkF2_R66_INVEST.Size = New System.Drawing.Size(16, 20)
        Me.chkF2_R66_INVEST.TabIndex = 0
        Me.Label66.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Label66.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label66.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label66.Location = New System.Drawing.Point(0, 64)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(664, 24)
        Me.Label66.TabIndex = 1
        Me.Label66.Text = "Сумма залогового или другого обеспечения"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label62.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Label62.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label62.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label62.Location = New System.Drawing.Point(0, 0)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(664, 24)
        Me.Label62.TabIndex = 0
        Me.Label62.Text = "Отметка о наличии отношений прямого инвестирования"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        Me.TabZAIM.Text = "6.8. Информация о кредите (займе)"
        Me.cmbNameVALK68.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbNameVALK68.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALK68.Location = New System.Drawing.Point(300, 110)
        Me.cmbNameVALK68.Name = "cmbNameVALK68"
        Me.cmbNameVALK68.Size = New System.Drawing.Size(354, 20)
        Me.cmbNameVALK68.TabIndex = 33
        Me.cmbNameVALK68.TabStop = False
        Me.cmbVALK68.Location = New System.Drawing.Point(232, 110)
        Me.cmbVALK68.MaxLength = 3
        Me.cmbVALK68.Name = "cmbVALK68"
        Me.cmbVALK68.Size = New System.Drawing.Size(61, 21)
        Me.cmbVALK68.TabIndex = 32
        Me.btnDel68.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnDel68.Location = New System.Drawing.Point(560, 322)
        Me.btnDel68.Name = "btnDel68"
        Me.btnDel68.Size = New System.Drawing.Size(93, 23)
        Me.btnDel68.TabIndex = 5
        Me.btnDel68.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnDel68.Text = "Удалить"
        Me.btnEdit68.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btnEdit68.Location = New System.Drawing.Point(120, 322)
        Me.btnEdit68.Name = "btnEdit68"
        Me.btnEdit68.Size = New System.Drawing.Size(93, 23)
        Me.btnEdit68.TabIndex = 4
        Me.btnEdit68.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnEdit68.Text = "Изменить"
        Me.btnAdd68.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btnAdd68.Location = New System.Drawing.Point(8, 322)
        Me.btnAdd68.Name = "btnAdd68"
        Me.btnAdd68.Size = New System.Drawing.Size(93, 23)
        Me.btnAdd68.TabIndex = 3
        Me.btnAdd68.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnAdd68.Text = "Добавить"
        Me.gridZAIM.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.gridZAIM.CaptionText = "Суммы платежей по датам их осуществления"
        Me.gridZAIM.CaptionVisible = False
        Me.gridZAIM.DataMember = ""
        Me.gridZAIM.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridZAIM.Location = New System.Drawing.Point(8, 184)
        Me.gridZAIM.Name = "gridZAIM"
        Me.gridZAIM.ReadOnly = True
        Me.gridZAIM.Size = New System.Drawing.Size(647, 130)
        Me.gridZAIM.TabIndex = 31
        Me.gridZAIM.TabStop = False
        Me.tbNameSTRZaim.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tbNameSTRZaim.Location = New System.Drawing.Point(300, 85)
        Me.tbNameSTRZaim.Name = "tbNameSTRZaim"
        Me.tbNameSTRZaim.ReadOnly = True
        Me.tbNameSTRZaim.Size = New System.Drawing.Size(354, 20)
        Me.tbNameSTRZaim.TabIndex = 27
        Me.tbNameSTRZaim.TabStop = False
        Me.tbNameSTRZaim.Text = ""
        Me.tbSUM_PROCZaim.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tbSUM_PROCZaim.Location = New System.Drawing.Point(300, 160)
        Me.tbSUM_PROCZaim.MaxLength = 20
        Me.tbSUM_PROCZaim.Name = "tbSUM_PROCZaim"
        Me.tbSUM_PROCZaim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbSUM_PROCZaim.Size = New System.Drawing.Size(354, 20)
        Me.tbSUM_PROCZaim.TabIndex = 2
        Me.tbSUM_PROCZaim.Text = ""
        Me.tbSUM_PROCZaim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label77.BackColor = System.Drawing.Color.Silver
        Me.Label77.Location = New System.Drawing.Point(8, 160)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(285, 20)
        Me.Label77.TabIndex = 25
        Me.Label77.Text = "Доля в общей сумме кредита (займа) %"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbSUMPZaim.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tbSUMPZaim.Location = New System.Drawing.Point(300, 135)
        Me.tbSUMPZaim.MaxLength = 20
        Me.tbSUMPZaim.Name = "tbSUMPZaim"
        Me.tbSUMPZaim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbSUMPZaim.Size = New System.Drawing.Size(354, 20)
        Me.tbSUMPZaim.TabIndex = 1
        Me.tbSUMPZaim.Text = ""
        Me.tbSUMPZaim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label76.BackColor = System.Drawing.Color.Silver
        Me.Label76.Location = New System.Drawing.Point(8, 135)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(285, 20)
        Me.Label76.TabIndex = 23
        Me.Label76.Text = "Предоставляемая сумма "
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label75.BackColor = System.Drawing.Color.Silver
        Me.Label75.Location = New System.Drawing.Point(8, 110)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(216, 20)
        Me.Label75.TabIndex = 9
        Me.Label75.Text = "Код валюты цены "
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tbKODSTR.Location = New System.Drawing.Point(232, 85)
        Me.tbKODSTR.Name = "tbKODSTR"
        Me.tbKODSTR.ReadOnly = True
        Me.tbKODSTR.Size = New System.Drawing.Size(61, 20)
        Me.tbKODSTR.TabIndex = 8
        Me.tbKODSTR.TabStop = False
        Me.tbKODSTR.Text = ""
        Me.Label74.BackColor = System.Drawing.Color.Silver
        Me.Label74.Location = New System.Drawing.Point(8, 85)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(216, 20)
        Me.Label74.TabIndex = 7
        Me.Label74.Text = "Код страны"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GroupBox9.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBox9.Controls.Add(Me.cmbInPartner)
        Me.GroupBox9.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox9.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(646, 48)
        Me.GroupBox9.TabIndex = 2
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Список иностранных контрагентов "
        Me.cmbInPartner.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbInPartner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInPartner.Location = New System.Drawing.Point(8, 16)
        Me.cmbInPartner.Name = "cmbInPartner"
        Me.cmbInPartner.Size = New System.Drawing.Size(630, 20)
        Me.cmbInPartner.TabIndex = 0
        Me.Label65.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Label65.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label65.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label65.Location = New System.Drawing.Point(0, 0)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(664, 32)
        Me.Label65.TabIndex = 0
        Me.Label65.Text = "Информация о получении резидентом кредита (займа), предоставленного нерезидентами" & _
        " на синдицированной (консорциональной) основе"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.TabInfClosePs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabInfClosePs.CausesValidation = False
        Me.TabInfClosePs.Controls.Add(Me.cmbO_CLOSE)
        Me.TabInfClosePs.Controls.Add(Me.tbD_CLOSE)
        Me.TabInfClosePs.Controls.Add(Me.Label25)
        Me.TabInfClosePs.Controls.Add(Me.Label24)
        Me.TabInfClosePs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabInfClosePs.Location = New System.Drawing.Point(4, 127)
        Me.TabInfClosePs.Name = "TabInfClosePs"
        Me.TabInfClosePs.Size = New System.Drawing.Size(664, 350)
        Me.TabInfClosePs.TabIndex = 5
        Me.TabInfClosePs.Text = "Информация о закрытии паспорта сделки"
        Me.TabInfClosePs.Visible = False
        Me.cmbO_CLOSE.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbO_CLOSE.Items.AddRange(New Object() {"3.18.1", "3.18.2", "3.18.3"})
        Me.cmbO_CLOSE.Location = New System.Drawing.Point(8, 56)
        Me.cmbO_CLOSE.MaxLength = 50
        Me.cmbO_CLOSE.Name = "cmbO_CLOSE"
        Me.cmbO_CLOSE.Size = New System.Drawing.Size(648, 20)
        Me.cmbO_CLOSE.TabIndex = 2
        Me.tbD_CLOSE.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tbD_CLOSE.Location = New System.Drawing.Point(392, 5)
        Me.tbD_CLOSE.MaxLength = 10
        Me.tbD_CLOSE.Name = "tbD_CLOSE"
        Me.tbD_CLOSE.Size = New System.Drawing.Size(264, 20)
        Me.tbD_CLOSE.TabIndex = 0
        Me.tbD_CLOSE.Text = ""
        Me.Label25.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Label25.BackColor = System.Drawing.Color.Silver
        Me.Label25.Location = New System.Drawing.Point(8, 30)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(648, 20)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Основание закрытия паспорта сделки"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label24.BackColor = System.Drawing.Color.Silver
        Me.Label24.Location = New System.Drawing.Point(8, 5)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(376, 20)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Дата закрытия паспорта сделки"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TabPodpisi.AutoScroll = True
        Me.TabPodpisi.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPodpisi.CausesValidation = False
        Me.TabPodpisi.Controls.Add(Me.GroupBox7)
        Me.TabPodpisi.Controls.Add(Me.GroupBox6)
        Me.TabPodpisi.Controls.Add(Me.GroupBox5)
        Me.TabPodpisi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabPodpisi.Location = New System.Drawing.Point(4, 127)
        Me.TabPodpisi.Name = "TabPodpisi"
        Me.TabPodpisi.Size = New System.Drawing.Size(664, 350)
        Me.TabPodpisi.TabIndex = 6
        Me.TabPodpisi.Text = "Подписи"
        Me.TabPodpisi.Visible = False
        Me.GroupBox7.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBox7.Controls.Add(Me.cmbFIOUpolnomR2)
        Me.GroupBox7.Controls.Add(Me.tbDatePodpisiR2)
        Me.GroupBox7.Controls.Add(Me.tbDOLUpolnomR2)
        Me.GroupBox7.Controls.Add(Me.Label34)
        Me.GroupBox7.Controls.Add(Me.Label32)
        Me.GroupBox7.Controls.Add(Me.Label31)
        Me.GroupBox7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox7.Location = New System.Drawing.Point(8, 205)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(648, 95)
        Me.GroupBox7.TabIndex = 2
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Уполномоченное лицо Участника ВЭД, наделённое правом второй подписи"
        Me.cmbFIOUpolnomR2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbFIOUpolnomR2.Location = New System.Drawing.Point(112, 40)
        Me.cmbFIOUpolnomR2.MaxLength = 100
        Me.cmbFIOUpolnomR2.Name = "cmbFIOUpolnomR2"
        Me.cmbFIOUpolnomR2.Size = New System.Drawing.Size(528, 20)
        Me.cmbFIOUpolnomR2.TabIndex = 7
        Me.tbDatePodpisiR2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tbDatePodpisiR2.Location = New System.Drawing.Point(464, 65)
        Me.tbDatePodpisiR2.MaxLength = 10
        Me.tbDatePodpisiR2.Name = "tbDatePodpisiR2"
        Me.tbDatePodpisiR2.Size = New System.Drawing.Size(176, 20)
        Me.tbDatePodpisiR2.TabIndex = 8
        Me.tbDatePodpisiR2.Text = ""
        Me.tbDOLUpolnomR2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tbDOLUpolnomR2.Location = New System.Drawing.Point(112, 15)
        Me.tbDOLUpolnomR2.MaxLength = 100
        Me.tbDOLUpolnomR2.Name = "tbDOLUpolnomR2"
        Me.tbDOLUpolnomR2.Size = New System.Drawing.Size(528, 20)
        Me.tbDOLUpolnomR2.TabIndex = 6
        Me.tbDOLUpolnomR2.Text = ""
        Me.Label34.BackColor = System.Drawing.Color.Silver
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(8, 65)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(448, 20)
        Me.Label34.TabIndex = 4
        Me.Label34.Text = "Дата"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label32.BackColor = System.Drawing.Color.Silver
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(8, 15)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(96, 20)
        Me.Label32.TabIndex = 3
        Me.Label32.Text = "Должность"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label31.BackColor = System.Drawing.Color.Silver
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(8, 40)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(96, 20)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Ф.И.О."
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GroupBox6.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBox6.Controls.Add(Me.tbDOLUpolnomR1)
        Me.GroupBox6.Controls.Add(Me.cmbFIOUpolnomR1)
        Me.GroupBox6.Controls.Add(Me.tbDatePodpisiR1)
        Me.GroupBox6.Controls.Add(Me.Label33)
        Me.GroupBox6.Controls.Add(Me.Label30)
        Me.GroupBox6.Controls.Add(Me.Label29)
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox6.Location = New System.Drawing.Point(8, 105)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(648, 95)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Уполномоченное лицо Участника ВЭД, наделённое правом первой подписи"
        Me.tbDOLUpolnomR1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tbDOLUpolnomR1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.tbDOLUpolnomR1.Location = New System.Drawing.Point(112, 15)
        Me.tbDOLUpolnomR1.Name = "tbDOLUpolnomR1"
        Me.tbDOLUpolnomR1.Size = New System.Drawing.Size(528, 20)
        Me.tbDOLUpolnomR1.TabIndex = 3
        Me.cmbFIOUpolnomR1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbFIOUpolnomR1.Location = New System.Drawing.Point(112, 40)
        Me.cmbFIOUpolnomR1.MaxLength = 100
        Me.cmbFIOUpolnomR1.Name = "cmbFIOUpolnomR1"
        Me.cmbFIOUpolnomR1.Size = New System.Drawing.Size(528, 20)
        Me.cmbFIOUpolnomR1.TabIndex = 4
        Me.tbDatePodpisiR1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tbDatePodpisiR1.Location = New System.Drawing.Point(464, 65)
        Me.tbDatePodpisiR1.MaxLength = 10
        Me.tbDatePodpisiR1.Name = "tbDatePodpisiR1"
        Me.tbDatePodpisiR1.Size = New System.Drawing.Size(176, 20)
        Me.tbDatePodpisiR1.TabIndex = 5
        Me.tbDatePodpisiR1.Text = ""
        Me.Label33.BackColor = System.Drawing.Color.Silver
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(8, 65)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(448, 20)
        Me.Label33.TabIndex = 3
        Me.Label33.Text = "Дата"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label30.BackColor = System.Drawing.Color.Silver
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(8, 40)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(96, 20)
        Me.Label30.TabIndex = 2
        Me.Label30.Text = "Ф.И.О."
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label29.BackColor = System.Drawing.Color.Silver
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(8, 15)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(96, 20)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "Должность"
        Me.GroupBox5.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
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
        Me.tbDOLUpolnomB.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tbDOLUpolnomB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.tbDOLUpolnomB.Location = New System.Drawing.Point(112, 15)
        Me.tbDOLUpolnomB.Name = "tbDOLUpolnomB"
        Me.tbDOLUpolnomB.Size = New System.Drawing.Size(528, 20)
        Me.tbDOLUpolnomB.TabIndex = 0
        Me.cmbFIOUpolnomB.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbFIOUpolnomB.Location = New System.Drawing.Point(112, 40)
        Me.cmbFIOUpolnomB.MaxLength = 100
        Me.cmbFIOUpolnomB.Name = "cmbFIOUpolnomB"
        Me.cmbFIOUpolnomB.Size = New System.Drawing.Size(528, 20)
        Me.cmbFIOUpolnomB.TabIndex = 1
        Me.tbDatePodpisiB.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tbDatePodpisiB.Location = New System.Drawing.Point(464, 65)
        Me.tbDatePodpisiB.MaxLength = 10
        Me.tbDatePodpisiB.Name = "tbDatePodpisiB"
        Me.tbDatePodpisiB.Size = New System.Drawing.Size(176, 20)
        Me.tbDatePodpisiB.TabIndex = 2
        Me.tbDatePodpisiB.Text = ""
        Me.Label28.BackColor = System.Drawing.Color.Silver
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(8, 65)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(448, 20)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Дата"
        Me.Label27.BackColor = System.Drawing.Color.Silver
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(8, 40)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(96, 20)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "Ф.И.О."
        Me.Label26.BackColor = System.Drawing.Color.Silver
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(8, 15)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(96, 20)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Должность"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    End Sub
#End Region

End Class
End Namespace
