Imports System.Drawing.Color
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System
Imports CrystalDecisions.CrystalReports.Engine

Imports VELVATIX.CF_Pub
Imports VELVATIX.CF_Pub3

Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I

    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------------
#Region "Конструктор - генерируемый код форм Windows"
    ''' <summary>
    ''' Обязательный метод для поддержки конструктора - не изменяйте 
    ''' содержимое данного метода при помощи редактора кода.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        '
        'tbD_OFORM_PEREVOD
        '
        Me.tbD_OFORM_PEREVOD.Location = New System.Drawing.Point(224, 40)
        Me.tbD_OFORM_PEREVOD.MaxLength = 10
        Me.tbD_OFORM_PEREVOD.Name = "tbD_OFORM_PEREVOD"
        Me.tbD_OFORM_PEREVOD.Size = New System.Drawing.Size(96, 20)
        Me.tbD_OFORM_PEREVOD.TabIndex = 2
        Me.tbD_OFORM_PEREVOD.Text = ""
        '
        'Label60
        '
        Me.Label60.BackColor = System.Drawing.Color.Silver
        Me.Label60.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label60.Location = New System.Drawing.Point(8, 40)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(208, 20)
        Me.Label60.TabIndex = 19
        Me.Label60.Text = "Дата принятия ПС при его переводе"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_PRED
        '
        Me.tbD_PRED.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_PRED.Location = New System.Drawing.Point(544, 16)
        Me.tbD_PRED.MaxLength = 10
        Me.tbD_PRED.Name = "tbD_PRED"
        Me.tbD_PRED.Size = New System.Drawing.Size(96, 20)
        Me.tbD_PRED.TabIndex = 1
        Me.tbD_PRED.Text = ""
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.Silver
        Me.Label56.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label56.Location = New System.Drawing.Point(8, 16)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(528, 20)
        Me.Label56.TabIndex = 8
        Me.Label56.Text = "Дата представления документов для оформления ПС"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_CLOSE
        '
        Me.tbD_CLOSE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_CLOSE.Location = New System.Drawing.Point(544, 40)
        Me.tbD_CLOSE.MaxLength = 10
        Me.tbD_CLOSE.Name = "tbD_CLOSE"
        Me.tbD_CLOSE.Size = New System.Drawing.Size(96, 20)
        Me.tbD_CLOSE.TabIndex = 3
        Me.tbD_CLOSE.Text = ""
        '
        'cmbO_CLOSE
        '
        Me.cmbO_CLOSE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbO_CLOSE.Items.AddRange(New Object() {"7.1.1", "7.1.2", "7.1.3", "7.1.4", "7.1.5", "7.1.6", "7.9", "15.1", "20.4"})
        Me.cmbO_CLOSE.Location = New System.Drawing.Point(224, 64)
        Me.cmbO_CLOSE.MaxLength = 50
        Me.cmbO_CLOSE.Name = "cmbO_CLOSE"
        Me.cmbO_CLOSE.Size = New System.Drawing.Size(416, 20)
        Me.cmbO_CLOSE.TabIndex = 4
        '
        'TabPS_MOD
        '
        Me.TabPS_MOD.AutoScroll = True
        Me.TabPS_MOD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPS_MOD.CausesValidation = False
        Me.TabPS_MOD.Controls.Add(Me.GroupBox11)
        Me.TabPS_MOD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabPS_MOD.Location = New System.Drawing.Point(4, 127)
        Me.TabPS_MOD.Name = "TabPS_MOD"
        Me.TabPS_MOD.Size = New System.Drawing.Size(664, 350)
        Me.TabPS_MOD.TabIndex = 4
        Me.TabPS_MOD.Text = "5. Сведения о переоформлении ПС"
        Me.TabPS_MOD.Visible = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox11.Controls.Add(Me.tbPRIM_PS_MOD)
        Me.GroupBox11.Controls.Add(Me.Label11)
        Me.GroupBox11.Controls.Add(Me.btnDelPS_MOD)
        Me.GroupBox11.Controls.Add(Me.btnEditPS_MOD)
        Me.GroupBox11.Controls.Add(Me.btnAddPS_MOD)
        Me.GroupBox11.Controls.Add(Me.gridPS_MOD)
        Me.GroupBox11.Controls.Add(Me.tbN_DOC_PEREOF)
        Me.GroupBox11.Controls.Add(Me.tbD_SIGN_PEREOF)
        Me.GroupBox11.Controls.Add(Me.Label90)
        Me.GroupBox11.Controls.Add(Me.Label87)
        Me.GroupBox11.Controls.Add(Me.lbN_PS_MOD)
        Me.GroupBox11.Controls.Add(Me.Label83)
        Me.GroupBox11.Controls.Add(Me.Label84)
        Me.GroupBox11.Controls.Add(Me.Label85)
        Me.GroupBox11.Controls.Add(Me.tbD_PRED_PEREOF)
        Me.GroupBox11.Controls.Add(Me.tbN_PS_MOD)
        Me.GroupBox11.Controls.Add(Me.tbD_PS_MOD)
        Me.GroupBox11.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox11.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(648, 336)
        Me.GroupBox11.TabIndex = 0
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Сведения о переоформлении ПС"
        '
        'tbPRIM_PS_MOD
        '
        Me.tbPRIM_PS_MOD.Location = New System.Drawing.Point(96, 136)
        Me.tbPRIM_PS_MOD.MaxLength = 20
        Me.tbPRIM_PS_MOD.Name = "tbPRIM_PS_MOD"
        Me.tbPRIM_PS_MOD.Size = New System.Drawing.Size(544, 20)
        Me.tbPRIM_PS_MOD.TabIndex = 6
        Me.tbPRIM_PS_MOD.Text = ""
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Silver
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 136)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 20)
        Me.Label11.TabIndex = 42
        Me.Label11.Text = "Примечание"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnDelPS_MOD
        '
        Me.btnDelPS_MOD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelPS_MOD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDelPS_MOD.Location = New System.Drawing.Point(544, 304)
        Me.btnDelPS_MOD.Name = "btnDelPS_MOD"
        Me.btnDelPS_MOD.Size = New System.Drawing.Size(93, 23)
        Me.btnDelPS_MOD.TabIndex = 8
        Me.btnDelPS_MOD.Tag = ""
        Me.btnDelPS_MOD.Text = "Удалить"
        '
        'btnEditPS_MOD
        '
        Me.btnEditPS_MOD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditPS_MOD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEditPS_MOD.Location = New System.Drawing.Point(544, 200)
        Me.btnEditPS_MOD.Name = "btnEditPS_MOD"
        Me.btnEditPS_MOD.Size = New System.Drawing.Size(93, 23)
        Me.btnEditPS_MOD.TabIndex = 7
        Me.btnEditPS_MOD.Tag = ""
        Me.btnEditPS_MOD.Text = "Изменить"
        '
        'btnAddPS_MOD
        '
        Me.btnAddPS_MOD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddPS_MOD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddPS_MOD.Location = New System.Drawing.Point(544, 168)
        Me.btnAddPS_MOD.Name = "btnAddPS_MOD"
        Me.btnAddPS_MOD.Size = New System.Drawing.Size(93, 23)
        Me.btnAddPS_MOD.TabIndex = 6
        Me.btnAddPS_MOD.Tag = ""
        Me.btnAddPS_MOD.Text = "Добавить"
        '
        'gridPS_MOD
        '
        Me.gridPS_MOD.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridPS_MOD.CaptionVisible = False
        Me.gridPS_MOD.DataMember = ""
        Me.gridPS_MOD.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridPS_MOD.Location = New System.Drawing.Point(8, 160)
        Me.gridPS_MOD.Name = "gridPS_MOD"
        Me.gridPS_MOD.ReadOnly = True
        Me.gridPS_MOD.Size = New System.Drawing.Size(528, 168)
        Me.gridPS_MOD.TabIndex = 40
        '
        'tbN_DOC_PEREOF
        '
        Me.tbN_DOC_PEREOF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbN_DOC_PEREOF.Location = New System.Drawing.Point(424, 64)
        Me.tbN_DOC_PEREOF.MaxLength = 100
        Me.tbN_DOC_PEREOF.Name = "tbN_DOC_PEREOF"
        Me.tbN_DOC_PEREOF.Size = New System.Drawing.Size(216, 20)
        Me.tbN_DOC_PEREOF.TabIndex = 3
        Me.tbN_DOC_PEREOF.Text = ""
        '
        'tbD_SIGN_PEREOF
        '
        Me.tbD_SIGN_PEREOF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_SIGN_PEREOF.Location = New System.Drawing.Point(424, 88)
        Me.tbD_SIGN_PEREOF.MaxLength = 10
        Me.tbD_SIGN_PEREOF.Name = "tbD_SIGN_PEREOF"
        Me.tbD_SIGN_PEREOF.Size = New System.Drawing.Size(216, 20)
        Me.tbD_SIGN_PEREOF.TabIndex = 4
        Me.tbD_SIGN_PEREOF.Text = ""
        '
        'Label90
        '
        Me.Label90.BackColor = System.Drawing.Color.Silver
        Me.Label90.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label90.Location = New System.Drawing.Point(8, 112)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(408, 20)
        Me.Label90.TabIndex = 37
        Me.Label90.Text = "Дата представления документов для переоформления ПС"
        Me.Label90.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label87
        '
        Me.Label87.BackColor = System.Drawing.Color.Silver
        Me.Label87.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label87.Location = New System.Drawing.Point(8, 88)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(408, 20)
        Me.Label87.TabIndex = 36
        Me.Label87.Text = "Дата документа-основания для переоформления ПС"
        Me.Label87.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbN_PS_MOD
        '
        Me.lbN_PS_MOD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbN_PS_MOD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbN_PS_MOD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbN_PS_MOD.Location = New System.Drawing.Point(472, 16)
        Me.lbN_PS_MOD.Name = "lbN_PS_MOD"
        Me.lbN_PS_MOD.Size = New System.Drawing.Size(168, 20)
        Me.lbN_PS_MOD.TabIndex = 35
        Me.lbN_PS_MOD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label83
        '
        Me.Label83.BackColor = System.Drawing.Color.Silver
        Me.Label83.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label83.Location = New System.Drawing.Point(8, 16)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(184, 20)
        Me.Label83.TabIndex = 5
        Me.Label83.Text = "Номер переоформления ПС"
        Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label84
        '
        Me.Label84.BackColor = System.Drawing.Color.Silver
        Me.Label84.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label84.Location = New System.Drawing.Point(8, 40)
        Me.Label84.Name = "Label84"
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
        'tbD_PRED_PEREOF
        '
        Me.tbD_PRED_PEREOF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_PRED_PEREOF.Location = New System.Drawing.Point(424, 112)
        Me.tbD_PRED_PEREOF.MaxLength = 10
        Me.tbD_PRED_PEREOF.Name = "tbD_PRED_PEREOF"
        Me.tbD_PRED_PEREOF.Size = New System.Drawing.Size(216, 20)
        Me.tbD_PRED_PEREOF.TabIndex = 5
        Me.tbD_PRED_PEREOF.Text = ""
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
        'tbD_PS_MOD
        '
        Me.tbD_PS_MOD.Location = New System.Drawing.Point(200, 40)
        Me.tbD_PS_MOD.MaxLength = 10
        Me.tbD_PS_MOD.Name = "tbD_PS_MOD"
        Me.tbD_PS_MOD.Size = New System.Drawing.Size(216, 20)
        Me.tbD_PS_MOD.TabIndex = 2
        Me.tbD_PS_MOD.Text = ""
        '
        'TabPS_DR
        '
        Me.TabPS_DR.AutoScroll = True
        Me.TabPS_DR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPS_DR.Controls.Add(Me.GroupBox4)
        Me.TabPS_DR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabPS_DR.Location = New System.Drawing.Point(4, 127)
        Me.TabPS_DR.Name = "TabPS_DR"
        Me.TabPS_DR.Size = New System.Drawing.Size(664, 350)
        Me.TabPS_DR.TabIndex = 9
        Me.TabPS_DR.Text = "6. Сведения о ранее оформленном ПС по кредитному договору"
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
        Me.GroupBox4.Text = "Номер паспорта сделки,  ранее оформленного по кредитному договору "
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
        Me.TabDopInformation.Controls.Add(Me.GroupBox12)
        Me.TabDopInformation.Controls.Add(Me.tbDATE_PS_NAPRAV)
        Me.TabDopInformation.Controls.Add(Me.cmbTYPE_PS_NAPRAV)
        Me.TabDopInformation.Controls.Add(Me.tbDATE_DOC_PRED)
        Me.TabDopInformation.Controls.Add(Me.cmbTYPE_DOC_PRED)
        Me.TabDopInformation.Controls.Add(Me.Label86)
        Me.TabDopInformation.Controls.Add(Me.Label80)
        Me.TabDopInformation.Location = New System.Drawing.Point(4, 127)
        Me.TabDopInformation.Name = "TabDopInformation"
        Me.TabDopInformation.Size = New System.Drawing.Size(664, 350)
        Me.TabDopInformation.TabIndex = 15
        Me.TabDopInformation.Text = "7. Справочная информация"
        '
        'GroupBox12
        '
        Me.GroupBox12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox12.Controls.Add(Me.tbNAMEB_OFORM)
        Me.GroupBox12.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox12.Location = New System.Drawing.Point(7, 168)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(648, 48)
        Me.GroupBox12.TabIndex = 4
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Наименование банка, впервые оформившего ПС"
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
        Me.tbDATE_PS_NAPRAV.Location = New System.Drawing.Point(560, 120)
        Me.tbDATE_PS_NAPRAV.MaxLength = 10
        Me.tbDATE_PS_NAPRAV.Name = "tbDATE_PS_NAPRAV"
        Me.tbDATE_PS_NAPRAV.Size = New System.Drawing.Size(96, 20)
        Me.tbDATE_PS_NAPRAV.TabIndex = 3
        Me.tbDATE_PS_NAPRAV.Text = ""
        '
        'cmbTYPE_PS_NAPRAV
        '
        Me.cmbTYPE_PS_NAPRAV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTYPE_PS_NAPRAV.Items.AddRange(New Object() {"", "1 - ПС направлен банком ПС резиденту на бумажном носителе", "2 - ПС направлен банком ПС резиденту в электронном виде "})
        Me.cmbTYPE_PS_NAPRAV.Location = New System.Drawing.Point(8, 120)
        Me.cmbTYPE_PS_NAPRAV.MaxLength = 50
        Me.cmbTYPE_PS_NAPRAV.Name = "cmbTYPE_PS_NAPRAV"
        Me.cmbTYPE_PS_NAPRAV.Size = New System.Drawing.Size(544, 20)
        Me.cmbTYPE_PS_NAPRAV.TabIndex = 2
        '
        'tbDATE_DOC_PRED
        '
        Me.tbDATE_DOC_PRED.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDATE_DOC_PRED.Location = New System.Drawing.Point(560, 40)
        Me.tbDATE_DOC_PRED.MaxLength = 10
        Me.tbDATE_DOC_PRED.Name = "tbDATE_DOC_PRED"
        Me.tbDATE_DOC_PRED.Size = New System.Drawing.Size(96, 20)
        Me.tbDATE_DOC_PRED.TabIndex = 1
        Me.tbDATE_DOC_PRED.Text = ""
        '
        'cmbTYPE_DOC_PRED
        '
        Me.cmbTYPE_DOC_PRED.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTYPE_DOC_PRED.Items.AddRange(New Object() {"1 - документы предоставлены резидентом на бумажных носителях", "2 - документы предоставлены резидентом в электронном виде "})
        Me.cmbTYPE_DOC_PRED.Location = New System.Drawing.Point(8, 40)
        Me.cmbTYPE_DOC_PRED.MaxLength = 50
        Me.cmbTYPE_DOC_PRED.Name = "cmbTYPE_DOC_PRED"
        Me.cmbTYPE_DOC_PRED.Size = New System.Drawing.Size(544, 20)
        Me.cmbTYPE_DOC_PRED.TabIndex = 0
        '
        'Label86
        '
        Me.Label86.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label86.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label86.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label86.Location = New System.Drawing.Point(0, 80)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(664, 32)
        Me.Label86.TabIndex = 2
        Me.Label86.Text = "7.2. Способ  и дата направления резиденту оформленного (переоформленного, принят" & _
        "ого на обслуживание, закрытого) паспорта сделки "
        Me.Label86.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label80
        '
        Me.Label80.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label80.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label80.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label80.Location = New System.Drawing.Point(0, 0)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(664, 32)
        Me.Label80.TabIndex = 1
        Me.Label80.Text = "7.1. Способ  и дата представления резидентом документов для оформления, (переофор" & _
        "мления, принятия на обслуживание, закрытия) паспорта сделки"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TabPaymentCredit
        '
        Me.TabPaymentCredit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPaymentCredit.Controls.Add(Me.tbF2_R8_2)
        Me.TabPaymentCredit.Controls.Add(Me.Label79)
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
        Me.TabPaymentCredit.Text = "8.1. и 8.2. Платежи"
        Me.TabPaymentCredit.ToolTipText = "Процентные и иные платежи, предусмотренные кредитным договором"
        '
        'tbF2_R8_2
        '
        Me.tbF2_R8_2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbF2_R8_2.Location = New System.Drawing.Point(3, 216)
        Me.tbF2_R8_2.MaxLength = 250
        Me.tbF2_R8_2.Multiline = True
        Me.tbF2_R8_2.Name = "tbF2_R8_2"
        Me.tbF2_R8_2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbF2_R8_2.Size = New System.Drawing.Size(656, 120)
        Me.tbF2_R8_2.TabIndex = 4
        Me.tbF2_R8_2.Text = ""
        '
        'Label79
        '
        Me.Label79.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label79.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label79.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label79.Location = New System.Drawing.Point(0, 176)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(664, 32)
        Me.Label79.TabIndex = 9
        Me.Label79.Text = "8.2. Иные платежи, предусмотренные кредитным договором " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(за исключением платежей по в" & _
        "озврату основного долга и процентных платежей, указанных в пункте 8.1)  "
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tbF2_R61_G4
        '
        Me.tbF2_R61_G4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbF2_R61_G4.Location = New System.Drawing.Point(352, 136)
        Me.tbF2_R61_G4.MaxLength = 250
        Me.tbF2_R61_G4.Name = "tbF2_R61_G4"
        Me.tbF2_R61_G4.Size = New System.Drawing.Size(304, 20)
        Me.tbF2_R61_G4.TabIndex = 3
        Me.tbF2_R61_G4.Text = ""
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.Silver
        Me.Label53.Location = New System.Drawing.Point(8, 136)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(336, 32)
        Me.Label53.TabIndex = 7
        Me.Label53.Text = "Размер процентной надбавки (дополнительных платежей) к базовой процентной ставке," & _
        " % годовых"
        '
        'tbF2_R61_G3
        '
        Me.tbF2_R61_G3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbF2_R61_G3.Location = New System.Drawing.Point(8, 112)
        Me.tbF2_R61_G3.MaxLength = 250
        Me.tbF2_R61_G3.Name = "tbF2_R61_G3"
        Me.tbF2_R61_G3.Size = New System.Drawing.Size(648, 20)
        Me.tbF2_R61_G3.TabIndex = 2
        Me.tbF2_R61_G3.Text = ""
        '
        'Label52
        '
        Me.Label52.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label52.BackColor = System.Drawing.Color.Silver
        Me.Label52.Location = New System.Drawing.Point(8, 88)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(648, 20)
        Me.Label52.TabIndex = 5
        Me.Label52.Text = "Другие методы определения процентной ставки"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbF2_R61_G2
        '
        Me.cmbF2_R61_G2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbF2_R61_G2.Location = New System.Drawing.Point(352, 64)
        Me.cmbF2_R61_G2.MaxLength = 6
        Me.cmbF2_R61_G2.Name = "cmbF2_R61_G2"
        Me.cmbF2_R61_G2.Size = New System.Drawing.Size(304, 20)
        Me.cmbF2_R61_G2.TabIndex = 1
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Silver
        Me.Label51.Location = New System.Drawing.Point(8, 64)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(336, 20)
        Me.Label51.TabIndex = 3
        Me.Label51.Text = "Код ставки ""ЛИБОР"""
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbF2_R61_G1
        '
        Me.tbF2_R61_G1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbF2_R61_G1.Location = New System.Drawing.Point(352, 40)
        Me.tbF2_R61_G1.MaxLength = 250
        Me.tbF2_R61_G1.Name = "tbF2_R61_G1"
        Me.tbF2_R61_G1.Size = New System.Drawing.Size(304, 20)
        Me.tbF2_R61_G1.TabIndex = 0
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
        Me.Label49.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label49.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label49.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label49.Location = New System.Drawing.Point(0, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(664, 32)
        Me.Label49.TabIndex = 0
        Me.Label49.Text = "8.1. Процентные платежи, предусмотренные кредитным договором " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(за исключением платежей по в" & _
        "озврату основного долга) "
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
        Me.TabZadolgnost.Text = "8.3. Сумма задолженности"
        '
        'tbF2_R62_G3_DATE
        '
        Me.tbF2_R62_G3_DATE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbF2_R62_G3_DATE.Location = New System.Drawing.Point(560, 80)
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
        Me.Label89.Location = New System.Drawing.Point(8, 80)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(544, 20)
        Me.Label89.TabIndex = 42
        Me.Label89.Text = "Дата, по состоянию на которую указывается задолженность по основному долгу"
        Me.Label89.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PnlZadol
        '
        Me.PnlZadol.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlZadol.Controls.Add(Me.gridZADOL)
        Me.PnlZadol.Controls.Add(Me.btnDelZadol)
        Me.PnlZadol.Controls.Add(Me.btnEditZadol)
        Me.PnlZadol.Controls.Add(Me.btnAddZadol)
        Me.PnlZadol.Location = New System.Drawing.Point(3, 144)
        Me.PnlZadol.Name = "PnlZadol"
        Me.PnlZadol.Size = New System.Drawing.Size(656, 200)
        Me.PnlZadol.TabIndex = 41
        '
        'gridZADOL
        '
        Me.gridZADOL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridZADOL.CaptionVisible = False
        Me.gridZADOL.DataMember = ""
        Me.gridZADOL.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridZADOL.Location = New System.Drawing.Point(8, 8)
        Me.gridZADOL.Name = "gridZADOL"
        Me.gridZADOL.ReadOnly = True
        Me.gridZADOL.Size = New System.Drawing.Size(648, 152)
        Me.gridZADOL.TabIndex = 42
        Me.gridZADOL.TabStop = False
        '
        'btnDelZadol
        '
        Me.btnDelZadol.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelZadol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnDelZadol.Location = New System.Drawing.Point(560, 168)
        Me.btnDelZadol.Name = "btnDelZadol"
        Me.btnDelZadol.Size = New System.Drawing.Size(93, 23)
        Me.btnDelZadol.TabIndex = 6
        Me.btnDelZadol.Tag = ""
        Me.btnDelZadol.Text = "Удалить"
        '
        'btnEditZadol
        '
        Me.btnEditZadol.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.btnEditZadol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnEditZadol.Location = New System.Drawing.Point(120, 168)
        Me.btnEditZadol.Name = "btnEditZadol"
        Me.btnEditZadol.Size = New System.Drawing.Size(93, 23)
        Me.btnEditZadol.TabIndex = 5
        Me.btnEditZadol.Tag = ""
        Me.btnEditZadol.Text = "Изменить"
        '
        'btnAddZadol
        '
        Me.btnAddZadol.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.btnAddZadol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAddZadol.Location = New System.Drawing.Point(8, 168)
        Me.btnAddZadol.Name = "btnAddZadol"
        Me.btnAddZadol.Size = New System.Drawing.Size(93, 23)
        Me.btnAddZadol.TabIndex = 4
        Me.btnAddZadol.Tag = ""
        Me.btnAddZadol.Text = "Добавить"
        '
        'LblZadol
        '
        Me.LblZadol.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblZadol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblZadol.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.LblZadol.Location = New System.Drawing.Point(0, 112)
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
        Me.cmbF2_R62_G1.Location = New System.Drawing.Point(224, 32)
        Me.cmbF2_R62_G1.MaxLength = 3
        Me.cmbF2_R62_G1.Name = "cmbF2_R62_G1"
        Me.cmbF2_R62_G1.Size = New System.Drawing.Size(60, 21)
        Me.cmbF2_R62_G1.TabIndex = 0
        '
        'tbF2_R62_G2
        '
        Me.tbF2_R62_G2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbF2_R62_G2.Location = New System.Drawing.Point(224, 56)
        Me.tbF2_R62_G2.MaxLength = 20
        Me.tbF2_R62_G2.Name = "tbF2_R62_G2"
        Me.tbF2_R62_G2.Size = New System.Drawing.Size(432, 20)
        Me.tbF2_R62_G2.TabIndex = 2
        Me.tbF2_R62_G2.Text = ""
        Me.tbF2_R62_G2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.Silver
        Me.Label57.Location = New System.Drawing.Point(8, 56)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(208, 20)
        Me.Label57.TabIndex = 10
        Me.Label57.Text = "Сумма"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbNAMEV
        '
        Me.tbNAMEV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbNAMEV.Location = New System.Drawing.Point(288, 32)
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
        Me.Label55.Location = New System.Drawing.Point(8, 32)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(208, 20)
        Me.Label55.TabIndex = 7
        Me.Label55.Text = "Код и наименование валюты цены"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label54
        '
        Me.Label54.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label54.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label54.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label54.Location = New System.Drawing.Point(0, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label54.Size = New System.Drawing.Size(664, 24)
        Me.Label54.TabIndex = 0
        Me.Label54.Text = "8.3. Сумма задолженности по основному долгу на дату, предшествующую дате оформлен" & _
        "ия  ПС"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabGRAF_VOZVRAT
        '
        Me.TabGRAF_VOZVRAT.AutoScroll = True
        Me.TabGRAF_VOZVRAT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.gbGRAF_VOZVR)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.chkF2_R9_1_2)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.Label67)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.chkF2_R9_1_1)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.Label25)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.lblGRAF_VOZVR)
        Me.TabGRAF_VOZVRAT.Controls.Add(Me.Label63)
        Me.TabGRAF_VOZVRAT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabGRAF_VOZVRAT.Location = New System.Drawing.Point(4, 127)
        Me.TabGRAF_VOZVRAT.Name = "TabGRAF_VOZVRAT"
        Me.TabGRAF_VOZVRAT.Size = New System.Drawing.Size(664, 350)
        Me.TabGRAF_VOZVRAT.TabIndex = 10
        Me.TabGRAF_VOZVRAT.Text = "9.1. и 9.2. График платежей"
        '
        'gbGRAF_VOZVR
        '
        Me.gbGRAF_VOZVR.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbGRAF_VOZVR.Controls.Add(Me.tbF2_R64_USL)
        Me.gbGRAF_VOZVR.Controls.Add(Me.lblF2_R64_USL)
        Me.gbGRAF_VOZVR.Controls.Add(Me.Label59)
        Me.gbGRAF_VOZVR.Controls.Add(Me.Label69)
        Me.gbGRAF_VOZVR.Controls.Add(Me.cmbVALK64)
        Me.gbGRAF_VOZVR.Controls.Add(Me.cmbNameVALK64)
        Me.gbGRAF_VOZVR.Controls.Add(Me.Label70)
        Me.gbGRAF_VOZVR.Controls.Add(Me.tbD_VOZV)
        Me.gbGRAF_VOZVR.Controls.Add(Me.Label71)
        Me.gbGRAF_VOZVR.Controls.Add(Me.tbSUM_VOZV)
        Me.gbGRAF_VOZVR.Controls.Add(Me.Label72)
        Me.gbGRAF_VOZVR.Controls.Add(Me.tbD_PROC)
        Me.gbGRAF_VOZVR.Controls.Add(Me.Label73)

    End Sub
#End Region


End Class
End Namespace
