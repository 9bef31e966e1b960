Imports System
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports VELVATIX.GlobalVariables
Imports VELVATIX.ReportStatic

Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'Label84
        '
        Me.Label84.Size = New System.Drawing.Size(184, 20)
        Me.Label84.TabIndex = 7
        Me.Label84.Text = "Дата переоформления ПС"
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label85
        '
        Me.Label85.BackColor = System.Drawing.Color.Silver
        Me.Label85.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label85.Location = New System.Drawing.Point(8, 64)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(408, 20)
        Me.Label85.TabIndex = 9
        Me.Label85.Text = "Номер документа-основания для переоформления ПС"
        Me.Label85.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbN_PS_MOD
        '
        Me.tbN_PS_MOD.Location = New System.Drawing.Point(200, 16)
        Me.tbN_PS_MOD.MaxLength = 20
        Me.tbN_PS_MOD.Name = "tbN_PS_MOD"
        Me.tbN_PS_MOD.Size = New System.Drawing.Size(216, 20)
        Me.tbN_PS_MOD.TabIndex = 1
        Me.tbN_PS_MOD.Text = ""
        '
        'lbN_PS_MOD
        '
        Me.lbN_PS_MOD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbN_PS_MOD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbN_PS_MOD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbN_PS_MOD.Location = New System.Drawing.Point(432, 16)
        Me.lbN_PS_MOD.Name = "lbN_PS_MOD"
        Me.lbN_PS_MOD.Size = New System.Drawing.Size(208, 20)
        Me.lbN_PS_MOD.TabIndex = 34
        Me.lbN_PS_MOD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_PS_MOD
        '
        Me.tbD_PS_MOD.Location = New System.Drawing.Point(200, 40)
        Me.tbD_PS_MOD.MaxLength = 10
        Me.tbD_PS_MOD.Name = "tbD_PS_MOD"
        Me.tbD_PS_MOD.Size = New System.Drawing.Size(216, 20)
        Me.tbD_PS_MOD.TabIndex = 2
        Me.tbD_PS_MOD.Text = ""
        '
        'tbD_PRED_PEREOF
        '
        Me.tbD_PRED_PEREOF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_PRED_PEREOF.Location = New System.Drawing.Point(424, 112)
        Me.tbD_PRED_PEREOF.MaxLength = 10
        Me.tbD_PRED_PEREOF.Name = "tbD_PRED_PEREOF"
        Me.tbD_PRED_PEREOF.Size = New System.Drawing.Size(216, 20)
        Me.tbD_PRED_PEREOF.TabIndex = 5
        Me.tbD_PRED_PEREOF.Text = ""
        '
        'TabPS_DR
        '
        Me.TabPS_DR.AutoScroll = True
        Me.TabPS_DR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPS_DR.Controls.Add(Me.GroupBox4)
        Me.TabPS_DR.Location = New System.Drawing.Point(4, 106)
        Me.TabPS_DR.Name = "TabPS_DR"
        Me.TabPS_DR.Size = New System.Drawing.Size(664, 363)
        Me.TabPS_DR.TabIndex = 7
        Me.TabPS_DR.Text = "6. Сведения о ранее оформленном ПС по контракту"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.tbN_PS_DR)
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(648, 48)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Номер Паспорта сделки,  ранее оформленного по контракту"
        '
        'tbN_PS_DR
        '
        Me.tbN_PS_DR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbN_PS_DR.Location = New System.Drawing.Point(8, 16)
        Me.tbN_PS_DR.MaxLength = 22
        Me.tbN_PS_DR.Name = "tbN_PS_DR"
        Me.tbN_PS_DR.Size = New System.Drawing.Size(632, 20)
        Me.tbN_PS_DR.TabIndex = 1
        Me.tbN_PS_DR.Text = ""
        '
        'TabDopInformation
        '
        Me.TabDopInformation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabDopInformation.Controls.Add(Me.GroupBox15)
        Me.TabDopInformation.Controls.Add(Me.tbDATE_PS_NAPRAV)
        Me.TabDopInformation.Controls.Add(Me.cmbTYPE_PS_NAPRAV)
        Me.TabDopInformation.Controls.Add(Me.Label86)
        Me.TabDopInformation.Controls.Add(Me.tbDATE_DOC_PRED)
        Me.TabDopInformation.Controls.Add(Me.cmbTYPE_DOC_PRED)
        Me.TabDopInformation.Controls.Add(Me.Label80)
        Me.TabDopInformation.Location = New System.Drawing.Point(4, 106)
        Me.TabDopInformation.Name = "TabDopInformation"
        Me.TabDopInformation.Size = New System.Drawing.Size(664, 363)
        Me.TabDopInformation.TabIndex = 10
        Me.TabDopInformation.Text = "7. Справочная информация"
        '
        'GroupBox15
        '
        Me.GroupBox15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox15.Controls.Add(Me.tbNAMEB_OFORM)
        Me.GroupBox15.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox15.Location = New System.Drawing.Point(7, 168)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(648, 48)
        Me.GroupBox15.TabIndex = 4
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Наименование банка, впервые оформившего ПС"
        '
        'tbNAMEB_OFORM
        '
        Me.tbNAMEB_OFORM.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbNAMEB_OFORM.Location = New System.Drawing.Point(8, 16)
        Me.tbNAMEB_OFORM.MaxLength = 300
        Me.tbNAMEB_OFORM.Name = "tbNAMEB_OFORM"
        Me.tbNAMEB_OFORM.Size = New System.Drawing.Size(632, 20)
        Me.tbNAMEB_OFORM.TabIndex = 5
        Me.tbNAMEB_OFORM.Text = ""
        '
        'tbDATE_PS_NAPRAV
        '
        Me.tbDATE_PS_NAPRAV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDATE_PS_NAPRAV.Location = New System.Drawing.Point(559, 120)
        Me.tbDATE_PS_NAPRAV.MaxLength = 10
        Me.tbDATE_PS_NAPRAV.Name = "tbDATE_PS_NAPRAV"
        Me.tbDATE_PS_NAPRAV.Size = New System.Drawing.Size(96, 20)
        Me.tbDATE_PS_NAPRAV.TabIndex = 3
        Me.tbDATE_PS_NAPRAV.Text = ""
        '
        'cmbTYPE_PS_NAPRAV
        '
        Me.cmbTYPE_PS_NAPRAV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTYPE_PS_NAPRAV.Items.AddRange(New Object() {"", "1 - ПС направлен банком ПС резиденту на бумажном носителе", "2 - ПС направлен банком ПС резиденту в электронном виде "})
        Me.cmbTYPE_PS_NAPRAV.Location = New System.Drawing.Point(7, 120)
        Me.cmbTYPE_PS_NAPRAV.MaxLength = 50
        Me.cmbTYPE_PS_NAPRAV.Name = "cmbTYPE_PS_NAPRAV"
        Me.cmbTYPE_PS_NAPRAV.Size = New System.Drawing.Size(544, 20)
        Me.cmbTYPE_PS_NAPRAV.TabIndex = 2
        '
        'Label86
        '
        Me.Label86.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label86.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label86.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label86.Location = New System.Drawing.Point(0, 80)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(664, 32)
        Me.Label86.TabIndex = 7
        Me.Label86.Text = "7.2. Способ  и  дата направления резиденту оформленного (переоформленного, приняты" & _
        "го на обслуживание, закрытого) паспорта сделки "
        Me.Label86.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tbDATE_DOC_PRED
        '
        Me.tbDATE_DOC_PRED.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDATE_DOC_PRED.Location = New System.Drawing.Point(559, 40)
        Me.tbDATE_DOC_PRED.MaxLength = 10
        Me.tbDATE_DOC_PRED.Name = "tbDATE_DOC_PRED"
        Me.tbDATE_DOC_PRED.Size = New System.Drawing.Size(96, 20)
        Me.tbDATE_DOC_PRED.TabIndex = 1
        Me.tbDATE_DOC_PRED.Text = ""
        '
        'cmbTYPE_DOC_PRED
        '
        Me.cmbTYPE_DOC_PRED.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTYPE_DOC_PRED.Items.AddRange(New Object() {"1 - документы предоставлены резидентом на бумажных носителях", "2 - документы предоставлены резидентом в электронном виде "})
        Me.cmbTYPE_DOC_PRED.Location = New System.Drawing.Point(7, 40)
        Me.cmbTYPE_DOC_PRED.MaxLength = 50
        Me.cmbTYPE_DOC_PRED.Name = "cmbTYPE_DOC_PRED"
        Me.cmbTYPE_DOC_PRED.Size = New System.Drawing.Size(544, 20)
        Me.cmbTYPE_DOC_PRED.TabIndex = 0
        '
        'Label80
        '
        Me.Label80.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label80.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label80.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label80.Location = New System.Drawing.Point(0, 0)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(664, 32)
        Me.Label80.TabIndex = 2
        Me.Label80.Text = "7.1. Способ  и  дата представления резидентом документов для оформления, (переофо" & _
        "рмления, принятия на обслуживание, закрытия) паспорта сделки"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TabVBK
        '
        Me.TabVBK.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabVBK.Controls.Add(Me.GroupBox12)
        Me.TabVBK.Controls.Add(Me.GroupBox8)
        Me.TabVBK.Location = New System.Drawing.Point(4, 106)
        Me.TabVBK.Name = "TabVBK"
        Me.TabVBK.Size = New System.Drawing.Size(664, 363)
        Me.TabVBK.TabIndex = 9
        Me.TabVBK.Text = "Информация для ВБК"
        '
        'GroupBox12
        '
        Me.GroupBox12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox12.Controls.Add(Me.tbF1_VBK_R7_2_2_DAYS)
        Me.GroupBox12.Controls.Add(Me.Label56)
        Me.GroupBox12.Controls.Add(Me.chkF1_VBK_R7_2_1_PRIZ)
        Me.GroupBox12.Controls.Add(Me.Label55)
        Me.GroupBox12.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox12.Location = New System.Drawing.Point(8, 160)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(648, 72)
        Me.GroupBox12.TabIndex = 6
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Особые условия контракта (раздел 7.2 ВБК)"
        '
        'tbF1_VBK_R7_2_2_DAYS
        '
        Me.tbF1_VBK_R7_2_2_DAYS.Location = New System.Drawing.Point(376, 40)
        Me.tbF1_VBK_R7_2_2_DAYS.MaxLength = 100
        Me.tbF1_VBK_R7_2_2_DAYS.Name = "tbF1_VBK_R7_2_2_DAYS"
        Me.tbF1_VBK_R7_2_2_DAYS.Size = New System.Drawing.Size(96, 20)
        Me.tbF1_VBK_R7_2_2_DAYS.TabIndex = 8
        Me.tbF1_VBK_R7_2_2_DAYS.Text = ""
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.Silver
        Me.Label56.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label56.Location = New System.Drawing.Point(8, 40)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(360, 20)
        Me.Label56.TabIndex = 6
        Me.Label56.Text = "Периодичность платежей, в днях"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkF1_VBK_R7_2_1_PRIZ
        '
        Me.chkF1_VBK_R7_2_1_PRIZ.BackColor = System.Drawing.Color.Transparent
        Me.chkF1_VBK_R7_2_1_PRIZ.Location = New System.Drawing.Point(624, 16)
        Me.chkF1_VBK_R7_2_1_PRIZ.Name = "chkF1_VBK_R7_2_1_PRIZ"
        Me.chkF1_VBK_R7_2_1_PRIZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkF1_VBK_R7_2_1_PRIZ.Size = New System.Drawing.Size(16, 20)
        Me.chkF1_VBK_R7_2_1_PRIZ.TabIndex = 7
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.Silver
        Me.Label55.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label55.Location = New System.Drawing.Point(8, 16)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(608, 20)
        Me.Label55.TabIndex = 4
        Me.Label55.Text = "Признак оформления ПС по контракту, указанному в пункте 9.5 Инструкции 138-И"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.Label69)
        Me.GroupBox8.Controls.Add(Me.cmbVALK4)
        Me.GroupBox8.Controls.Add(Me.cmbNameVALK4)
        Me.GroupBox8.Controls.Add(Me.Label45)
        Me.GroupBox8.Controls.Add(Me.tbN_RAZR)
        Me.GroupBox8.Controls.Add(Me.Label46)
        Me.GroupBox8.Controls.Add(Me.tbD_RAZR)
        Me.GroupBox8.Controls.Add(Me.Label47)
        Me.GroupBox8.Controls.Add(Me.tbSUM_RAZR)
        Me.GroupBox8.Controls.Add(Me.Label48)
        Me.GroupBox8.Controls.Add(Me.tbD_END_RAZR)
        Me.GroupBox8.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox8.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(648, 144)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Сведения о разрешении (раздел 7.1 ВБК)"
        '
        'Label69
        '
        Me.Label69.BackColor = System.Drawing.Color.Silver
        Me.Label69.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label69.Location = New System.Drawing.Point(8, 16)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(232, 20)
        Me.Label69.TabIndex = 15
        Me.Label69.Text = "Код валюты цены  контракта"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbVALK4
        '
        Me.cmbVALK4.Location = New System.Drawing.Point(248, 16)
        Me.cmbVALK4.MaxLength = 3
        Me.cmbVALK4.Name = "cmbVALK4"
        Me.cmbVALK4.Size = New System.Drawing.Size(72, 21)
        Me.cmbVALK4.TabIndex = 1
        '
        'cmbNameVALK4
        '
        Me.cmbNameVALK4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNameVALK4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALK4.Location = New System.Drawing.Point(328, 16)
        Me.cmbNameVALK4.Name = "cmbNameVALK4"
        Me.cmbNameVALK4.Size = New System.Drawing.Size(312, 20)
        Me.cmbNameVALK4.TabIndex = 1
        Me.cmbNameVALK4.TabStop = False
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Silver
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Location = New System.Drawing.Point(8, 40)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(232, 20)
        Me.Label45.TabIndex = 0
        Me.Label45.Text = "Номер разрешения"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbN_RAZR
        '
        Me.tbN_RAZR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbN_RAZR.Location = New System.Drawing.Point(248, 40)
        Me.tbN_RAZR.MaxLength = 100
        Me.tbN_RAZR.Name = "tbN_RAZR"
        Me.tbN_RAZR.Size = New System.Drawing.Size(392, 20)
        Me.tbN_RAZR.TabIndex = 2
        Me.tbN_RAZR.Text = ""
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Silver
        Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label46.Location = New System.Drawing.Point(8, 64)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(360, 20)
        Me.Label46.TabIndex = 1
        Me.Label46.Text = "Дата выдачи разрешения"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_RAZR
        '
        Me.tbD_RAZR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_RAZR.Location = New System.Drawing.Point(376, 64)
        Me.tbD_RAZR.MaxLength = 10
        Me.tbD_RAZR.Name = "tbD_RAZR"
        Me.tbD_RAZR.Size = New System.Drawing.Size(264, 20)
        Me.tbD_RAZR.TabIndex = 3
        Me.tbD_RAZR.Text = ""
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.Silver
        Me.Label47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label47.Location = New System.Drawing.Point(8, 88)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(360, 20)
        Me.Label47.TabIndex = 2
        Me.Label47.Text = "Сумма в валюте цены контракта"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbSUM_RAZR
        '
        Me.tbSUM_RAZR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSUM_RAZR.Location = New System.Drawing.Point(376, 88)
        Me.tbSUM_RAZR.MaxLength = 20
        Me.tbSUM_RAZR.Name = "tbSUM_RAZR"
        Me.tbSUM_RAZR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbSUM_RAZR.Size = New System.Drawing.Size(264, 20)
        Me.tbSUM_RAZR.TabIndex = 4
        Me.tbSUM_RAZR.Text = ""
        Me.tbSUM_RAZR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.Color.Silver
        Me.Label48.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label48.Location = New System.Drawing.Point(8, 112)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(360, 20)
        Me.Label48.TabIndex = 3
        Me.Label48.Text = "Срок окончания действия разрешения"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_END_RAZR
        '
        Me.tbD_END_RAZR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_END_RAZR.Location = New System.Drawing.Point(376, 112)
        Me.tbD_END_RAZR.MaxLength = 10
        Me.tbD_END_RAZR.Name = "tbD_END_RAZR"
        Me.tbD_END_RAZR.Size = New System.Drawing.Size(264, 20)
        Me.tbD_END_RAZR.TabIndex = 5
        Me.tbD_END_RAZR.Text = ""
        '
        'TabPodpisi
        '
        Me.TabPodpisi.AutoScroll = True
        Me.TabPodpisi.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPodpisi.Controls.Add(Me.Label22)
        Me.TabPodpisi.Controls.Add(Me.Label21)
        Me.TabPodpisi.Controls.Add(Me.GroupBox7)
        Me.TabPodpisi.Controls.Add(Me.GroupBox6)
        Me.TabPodpisi.Controls.Add(Me.GroupBox5)
        Me.TabPodpisi.Controls.Add(Me.tbPRIM)
        Me.TabPodpisi.Controls.Add(Me.chbPRIZ_NOT_USE)
        Me.TabPodpisi.Location = New System.Drawing.Point(4, 106)
        Me.TabPodpisi.Name = "TabPodpisi"
        Me.TabPodpisi.Size = New System.Drawing.Size(664, 363)
        Me.TabPodpisi.TabIndex = 6
        Me.TabPodpisi.Text = "Подписи и особые отметки"
        '
        'Label22
        '
        Me.Label22.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.BackColor = System.Drawing.Color.Silver
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(8, 336)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(624, 20)
        Me.Label22.TabIndex = 103
        Me.Label22.Text = "ПС не используется. Есть другой (более новый) экземпляр ПС в данном Уполномоченно" & _
        "м банке."
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Silver
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(8, 304)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(136, 20)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Особые отметки банка"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.cmbFIOUpolnomR2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFIOUpolnomR2.Location = New System.Drawing.Point(104, 40)
        Me.cmbFIOUpolnomR2.MaxLength = 100
        Me.cmbFIOUpolnomR2.Name = "cmbFIOUpolnomR2"
        Me.cmbFIOUpolnomR2.Size = New System.Drawing.Size(536, 21)
        Me.cmbFIOUpolnomR2.TabIndex = 7
        '
        'tbDatePodpisiR2
        '
        Me.tbDatePodpisiR2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDatePodpisiR2.Location = New System.Drawing.Point(352, 65)
        Me.tbDatePodpisiR2.MaxLength = 10
        Me.tbDatePodpisiR2.Name = "tbDatePodpisiR2"
        Me.tbDatePodpisiR2.Size = New System.Drawing.Size(288, 20)
        Me.tbDatePodpisiR2.TabIndex = 8
        Me.tbDatePodpisiR2.Text = ""
        '
        'tbDOLUpolnomR2
        '
        Me.tbDOLUpolnomR2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDOLUpolnomR2.Location = New System.Drawing.Point(104, 15)
        Me.tbDOLUpolnomR2.MaxLength = 100
        Me.tbDOLUpolnomR2.Name = "tbDOLUpolnomR2"
        Me.tbDOLUpolnomR2.Size = New System.Drawing.Size(536, 20)
        Me.tbDOLUpolnomR2.TabIndex = 6
        Me.tbDOLUpolnomR2.Text = ""
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Silver
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(8, 65)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(336, 20)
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
        Me.Label32.Size = New System.Drawing.Size(88, 20)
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
        Me.Label31.Size = New System.Drawing.Size(88, 20)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Ф.И.О."
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.tbDOLUpolnomR1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDOLUpolnomR1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.tbDOLUpolnomR1.Location = New System.Drawing.Point(104, 15)
        Me.tbDOLUpolnomR1.Name = "tbDOLUpolnomR1"
        Me.tbDOLUpolnomR1.Size = New System.Drawing.Size(536, 20)
        Me.tbDOLUpolnomR1.TabIndex = 3
        '
        'cmbFIOUpolnomR1
        '
        Me.cmbFIOUpolnomR1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFIOUpolnomR1.Location = New System.Drawing.Point(104, 40)
        Me.cmbFIOUpolnomR1.MaxLength = 100
        Me.cmbFIOUpolnomR1.Name = "cmbFIOUpolnomR1"
        Me.cmbFIOUpolnomR1.Size = New System.Drawing.Size(536, 21)
        Me.cmbFIOUpolnomR1.TabIndex = 4
        '
        'tbDatePodpisiR1
        '
        Me.tbDatePodpisiR1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDatePodpisiR1.Location = New System.Drawing.Point(352, 65)
        Me.tbDatePodpisiR1.MaxLength = 10
        Me.tbDatePodpisiR1.Name = "tbDatePodpisiR1"
        Me.tbDatePodpisiR1.Size = New System.Drawing.Size(288, 20)
        Me.tbDatePodpisiR1.TabIndex = 5
        Me.tbDatePodpisiR1.Text = ""
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Silver
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(8, 65)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(336, 20)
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
        Me.Label30.Size = New System.Drawing.Size(88, 20)
        Me.Label30.TabIndex = 2
        Me.Label30.Text = "Ф.И.О."
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Silver
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(8, 15)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(88, 20)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "Должность"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.tbDOLUpolnomB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDOLUpolnomB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.tbDOLUpolnomB.Location = New System.Drawing.Point(104, 15)
        Me.tbDOLUpolnomB.Name = "tbDOLUpolnomB"
        Me.tbDOLUpolnomB.Size = New System.Drawing.Size(536, 20)
        Me.tbDOLUpolnomB.TabIndex = 0
        '
        'cmbFIOUpolnomB
        '
        Me.cmbFIOUpolnomB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFIOUpolnomB.Location = New System.Drawing.Point(104, 40)
        Me.cmbFIOUpolnomB.MaxLength = 100
        Me.cmbFIOUpolnomB.Name = "cmbFIOUpolnomB"
        Me.cmbFIOUpolnomB.Size = New System.Drawing.Size(536, 21)
        Me.cmbFIOUpolnomB.TabIndex = 1
        '
        'tbDatePodpisiB
        '
        Me.tbDatePodpisiB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDatePodpisiB.Location = New System.Drawing.Point(352, 65)
        Me.tbDatePodpisiB.MaxLength = 10
        Me.tbDatePodpisiB.Name = "tbDatePodpisiB"
        Me.tbDatePodpisiB.Size = New System.Drawing.Size(288, 20)
        Me.tbDatePodpisiB.TabIndex = 2
        Me.tbDatePodpisiB.Text = ""
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Silver
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(8, 65)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(336, 20)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Дата"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Silver
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(8, 40)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 20)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "Ф.И.О."
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Silver
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(8, 15)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(88, 20)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Должность"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbPRIM
        '
        Me.tbPRIM.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPRIM.Location = New System.Drawing.Point(152, 304)
        Me.tbPRIM.MaxLength = 500
        Me.tbPRIM.Name = "tbPRIM"
        Me.tbPRIM.Size = New System.Drawing.Size(504, 20)
        Me.tbPRIM.TabIndex = 9
        Me.tbPRIM.Text = ""
        '
        'chbPRIZ_NOT_USE
        '
        Me.chbPRIZ_NOT_USE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbPRIZ_NOT_USE.Location = New System.Drawing.Point(640, 336)
        Me.chbPRIZ_NOT_USE.Name = "chbPRIZ_NOT_USE"
        Me.chbPRIZ_NOT_USE.Size = New System.Drawing.Size(16, 16)
        Me.chbPRIZ_NOT_USE.TabIndex = 102
        '
        'TabOPLATA
        '
        Me.TabOPLATA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabOPLATA.Controls.Add(Me.LbCountOPLATA)
        Me.TabOPLATA.Controls.Add(Me.gridOPLATA)
        Me.TabOPLATA.Controls.Add(Me.LblOPLATA_VBK)
        Me.TabOPLATA.Controls.Add(Me.btnShowOPLATA)
        Me.TabOPLATA.Location = New System.Drawing.Point(4, 106)
        Me.TabOPLATA.Name = "TabOPLATA"
        Me.TabOPLATA.Size = New System.Drawing.Size(664, 363)
        Me.TabOPLATA.TabIndex = 11
        Me.TabOPLATA.Text = "Платежи в других банках"
        '
        'LbCountOPLATA
        '
        Me.LbCountOPLATA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LbCountOPLATA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LbCountOPLATA.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.LbCountOPLATA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LbCountOPLATA.Location = New System.Drawing.Point(8, 336)
        Me.LbCountOPLATA.Name = "LbCountOPLATA"
        Me.LbCountOPLATA.Size = New System.Drawing.Size(646, 16)
        Me.LbCountOPLATA.TabIndex = 90
        '
        'gridOPLATA
        '
        Me.gridOPLATA.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridOPLATA.CaptionVisible = False
        Me.gridOPLATA.ContextMenu = Me.CntMnuOplata
        Me.gridOPLATA.DataMember = ""
        Me.gridOPLATA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridOPLATA.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridOPLATA.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridOPLATA.Location = New System.Drawing.Point(8, 40)
        Me.gridOPLATA.Name = "gridOPLATA"
        Me.gridOPLATA.ReadOnly = True
        Me.gridOPLATA.Size = New System.Drawing.Size(646, 296)
        Me.gridOPLATA.TabIndex = 89
        '
        'CntMnuOplata
        '
        Me.CntMnuOplata.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAddOplata, Me.MnuEditOplata, Me.MnuDelOplata, Me.MenuItem15, Me.MnuUseOPLATA_For_Dogovor, Me.MnuNotUseOPLATA_For_Dogovor, Me.MenuItem16, Me.MnuFindLOplata, Me.MenuItem21, Me.MnuColorOplata, Me.MnuTunGridOplata})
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
        'MnuUseOPLATA_For_Dogovor
        '
        Me.MnuUseOPLATA_For_Dogovor.Index = 4
        Me.MnuUseOPLATA_For_Dogovor.Text = "Использовать все Платежи других банков в расчётах по Договору"
        '
        'MnuNotUseOPLATA_For_Dogovor
        '
        Me.MnuNotUseOPLATA_For_Dogovor.Index = 5
        Me.MnuNotUseOPLATA_For_Dogovor.Text = "Не использовать все Платежи других банков в расчётах по Договору"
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
        Me.LblOPLATA_VBK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblOPLATA_VBK.BackColor = System.Drawing.Color.Transparent
        Me.LblOPLATA_VBK.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblOPLATA_VBK.Location = New System.Drawing.Point(8, 8)
        Me.LblOPLATA_VBK.Name = "LblOPLATA_VBK"
        Me.LblOPLATA_VBK.Size = New System.Drawing.Size(608, 24)
        Me.LblOPLATA_VBK.TabIndex = 84
        Me.LblOPLATA_VBK.Text = "Платежи в других банках для ПС, переведённого на обслуживание из другого банка. Д" & _
        "ля работы с данными пользуйтесь контекстным меню. "
        Me.LblOPLATA_VBK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnShowOPLATA
        '
        Me.btnShowOPLATA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowOPLATA.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))

    End Sub
End Class
End Namespace
