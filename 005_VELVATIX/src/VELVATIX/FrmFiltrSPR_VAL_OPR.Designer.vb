Namespace VELVATIX
Partial Public Class FrmFiltrSPR_VAL_OPR
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents ToolTipChkLstBoxVALK As System.Windows.Forms.ToolTip
    Friend WithEvents txtDPRED_C As System.Windows.Forms.TextBox
    Friend WithEvents txtDPRED_PO As System.Windows.Forms.TextBox
    Friend WithEvents txtDPRED_BANK_PO As System.Windows.Forms.TextBox
    Friend WithEvents txtDPRED_BANK_C As System.Windows.Forms.TextBox
    Friend WithEvents txtDDOC_PO As System.Windows.Forms.TextBox
    Friend WithEvents txtDDOC_C As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ChkLstBoxVALP As System.Windows.Forms.CheckedListBox
    Friend WithEvents ChkLstBoxVALK As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChkLstBoxKODOP As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbNaprav As System.Windows.Forms.ComboBox
    Friend WithEvents txtSUMP_PO As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSUMP_C As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtSUMK_PO As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtSUMK_C As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lbPS As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnUnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents ChkLstBoxPS As System.Windows.Forms.CheckedListBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmFiltrSPR_VAL_OPR))
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnFilter = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnUnSelectAll = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.ChkLstBoxPS = New System.Windows.Forms.CheckedListBox
        Me.lbPS = New System.Windows.Forms.Label
        Me.txtSUMK_PO = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtSUMK_C = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtSUMP_PO = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtSUMP_C = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbNaprav = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.ChkLstBoxKODOP = New System.Windows.Forms.CheckedListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.cmbBanks = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ChkLstBoxVALK = New System.Windows.Forms.CheckedListBox
        Me.txtDPRED_BANK_PO = New System.Windows.Forms.TextBox
        Me.txtDPRED_BANK_C = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtDDOC_PO = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtDDOC_C = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ChkLstBoxVALP = New System.Windows.Forms.CheckedListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDPRED_PO = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtDPRED_C = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ToolTipChkLstBoxVALK = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnExit.Location = New System.Drawing.Point(528, 412)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(93, 23)
        Me.btnExit.TabIndex = 20
        Me.btnExit.Text = "Отмена"
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnFilter.Location = New System.Drawing.Point(8, 412)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(93, 23)
        Me.btnFilter.TabIndex = 18
        Me.btnFilter.Text = "Выполнить"
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClear.Location = New System.Drawing.Point(120, 412)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(93, 23)
        Me.btnClear.TabIndex = 19
        Me.btnClear.Text = "Очистить"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.ChkLstBoxPS)
        Me.GroupBox2.Controls.Add(Me.lbPS)
        Me.GroupBox2.Controls.Add(Me.txtSUMK_PO)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtSUMK_C)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.txtSUMP_PO)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtSUMP_C)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.cmbNaprav)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.ChkLstBoxKODOP)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Controls.Add(Me.cmbBanks)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.ChkLstBoxVALK)
        Me.GroupBox2.Controls.Add(Me.txtDPRED_BANK_PO)
        Me.GroupBox2.Controls.Add(Me.txtDPRED_BANK_C)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtDDOC_PO)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtDDOC_C)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.ChkLstBoxVALP)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtDPRED_PO)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtDPRED_C)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(616, 392)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Условия отбора "
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnUnSelectAll)
        Me.GroupBox4.Controls.Add(Me.btnSelectAll)
        Me.GroupBox4.Location = New System.Drawing.Point(496, 304)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(112, 80)
        Me.GroupBox4.TabIndex = 16
        Me.GroupBox4.TabStop = False
        '
        'btnUnSelectAll
        '
        Me.btnUnSelectAll.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnUnSelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUnSelectAll.Location = New System.Drawing.Point(8, 48)
        Me.btnUnSelectAll.Name = "btnUnSelectAll"
        Me.btnUnSelectAll.Size = New System.Drawing.Size(93, 23)
        Me.btnUnSelectAll.TabIndex = 17
        Me.btnUnSelectAll.Text = "Отменить все"
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelectAll.Location = New System.Drawing.Point(8, 16)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(93, 23)
        Me.btnSelectAll.TabIndex = 16
        Me.btnSelectAll.Text = "Выбрать все"
        '
        'ChkLstBoxPS
        '
        Me.ChkLstBoxPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ChkLstBoxPS.Location = New System.Drawing.Point(240, 312)
        Me.ChkLstBoxPS.Name = "ChkLstBoxPS"
        Me.ChkLstBoxPS.Size = New System.Drawing.Size(248, 64)
        Me.ChkLstBoxPS.Sorted = True
        Me.ChkLstBoxPS.TabIndex = 15
        '
        'lbPS
        '
        Me.lbPS.BackColor = System.Drawing.Color.Silver
        Me.lbPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbPS.Location = New System.Drawing.Point(8, 312)
        Me.lbPS.Name = "lbPS"
        Me.lbPS.Size = New System.Drawing.Size(224, 20)
        Me.lbPS.TabIndex = 138
        Me.lbPS.Text = "Номер ПС"
        Me.lbPS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSUMK_PO
        '
        Me.txtSUMK_PO.Location = New System.Drawing.Point(456, 280)
        Me.txtSUMK_PO.MaxLength = 20
        Me.txtSUMK_PO.Name = "txtSUMK_PO"
        Me.txtSUMK_PO.Size = New System.Drawing.Size(152, 20)
        Me.txtSUMK_PO.TabIndex = 14
        Me.txtSUMK_PO.Text = ""
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(424, 280)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(24, 20)
        Me.Label15.TabIndex = 137
        Me.Label15.Text = " по"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSUMK_C
        '
        Me.txtSUMK_C.Location = New System.Drawing.Point(240, 280)
        Me.txtSUMK_C.MaxLength = 20
        Me.txtSUMK_C.Name = "txtSUMK_C"
        Me.txtSUMK_C.Size = New System.Drawing.Size(152, 20)
        Me.txtSUMK_C.TabIndex = 13
        Me.txtSUMK_C.Text = ""
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(216, 280)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(16, 20)
        Me.Label14.TabIndex = 136
        Me.Label14.Text = " с"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Silver
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(8, 280)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(208, 28)
        Me.Label19.TabIndex = 135
        Me.Label19.Text = "Сумма в валюте контракта (крелитного логовора)"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSUMP_PO
        '
        Me.txtSUMP_PO.Location = New System.Drawing.Point(456, 256)
        Me.txtSUMP_PO.MaxLength = 20
        Me.txtSUMP_PO.Name = "txtSUMP_PO"
        Me.txtSUMP_PO.Size = New System.Drawing.Size(152, 20)
        Me.txtSUMP_PO.TabIndex = 12
        Me.txtSUMP_PO.Text = ""
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(424, 256)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 20)
        Me.Label7.TabIndex = 132
        Me.Label7.Text = " по"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSUMP_C
        '
        Me.txtSUMP_C.Location = New System.Drawing.Point(240, 256)
        Me.txtSUMP_C.MaxLength = 20
        Me.txtSUMP_C.Name = "txtSUMP_C"
        Me.txtSUMP_C.Size = New System.Drawing.Size(152, 20)
        Me.txtSUMP_C.TabIndex = 11
        Me.txtSUMP_C.Text = ""
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(216, 256)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(16, 20)
        Me.Label11.TabIndex = 131
        Me.Label11.Text = " с"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Silver
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 256)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(208, 20)
        Me.Label12.TabIndex = 130
        Me.Label12.Text = "Сумма в валюте платежа"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbNaprav
        '
        Me.cmbNaprav.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNaprav.Items.AddRange(New Object() {"< все >", "1 - ЗАЧИСЛЕНИЕ", "2 - СПИСАНИЕ"})
        Me.cmbNaprav.Location = New System.Drawing.Point(240, 112)
        Me.cmbNaprav.Name = "cmbNaprav"
        Me.cmbNaprav.Size = New System.Drawing.Size(368, 21)
        Me.cmbNaprav.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(224, 20)
        Me.Label5.TabIndex = 126
        Me.Label5.Text = "Признак платежа (направление)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkLstBoxKODOP
        '
        Me.ChkLstBoxKODOP.Location = New System.Drawing.Point(240, 136)
        Me.ChkLstBoxKODOP.Name = "ChkLstBoxKODOP"
        Me.ChkLstBoxKODOP.ScrollAlwaysVisible = True
        Me.ChkLstBoxKODOP.Size = New System.Drawing.Size(368, 34)
        Me.ChkLstBoxKODOP.Sorted = True
        Me.ChkLstBoxKODOP.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(224, 20)
        Me.Label1.TabIndex = 124
        Me.Label1.Text = "Код вида валютной операции"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Silver
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(8, 16)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(224, 20)
        Me.Label38.TabIndex = 123
        Me.Label38.Text = "Уполномоченный Банк"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbBanks
        '
        Me.cmbBanks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanks.Location = New System.Drawing.Point(240, 16)
        Me.cmbBanks.Name = "cmbBanks"
        Me.cmbBanks.Size = New System.Drawing.Size(368, 21)
        Me.cmbBanks.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(208, 20)
        Me.Label4.TabIndex = 120
        Me.Label4.Text = "Дата документа"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkLstBoxVALK
        '
        Me.ChkLstBoxVALK.Location = New System.Drawing.Point(240, 216)
        Me.ChkLstBoxVALK.Name = "ChkLstBoxVALK"
        Me.ChkLstBoxVALK.ScrollAlwaysVisible = True
        Me.ChkLstBoxVALK.Size = New System.Drawing.Size(368, 34)
        Me.ChkLstBoxVALK.Sorted = True
        Me.ChkLstBoxVALK.TabIndex = 10
        '
        'txtDPRED_BANK_PO
        '
        Me.txtDPRED_BANK_PO.Location = New System.Drawing.Point(456, 64)
        Me.txtDPRED_BANK_PO.MaxLength = 10
        Me.txtDPRED_BANK_PO.Name = "txtDPRED_BANK_PO"
        Me.txtDPRED_BANK_PO.Size = New System.Drawing.Size(152, 20)
        Me.txtDPRED_BANK_PO.TabIndex = 4
        Me.txtDPRED_BANK_PO.Text = ""
        '
        'txtDPRED_BANK_C
        '
        Me.txtDPRED_BANK_C.Location = New System.Drawing.Point(240, 64)
        Me.txtDPRED_BANK_C.MaxLength = 10
        Me.txtDPRED_BANK_C.Name = "txtDPRED_BANK_C"
        Me.txtDPRED_BANK_C.Size = New System.Drawing.Size(152, 20)
        Me.txtDPRED_BANK_C.TabIndex = 3
        Me.txtDPRED_BANK_C.Text = ""
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(424, 64)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(24, 20)
        Me.Label18.TabIndex = 55
        Me.Label18.Text = " по"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(216, 64)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(16, 20)
        Me.Label17.TabIndex = 54
        Me.Label17.Text = " с"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Silver
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(8, 64)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(208, 20)
        Me.Label16.TabIndex = 53
        Me.Label16.Text = "Дата представления справки в Банк"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDDOC_PO
        '
        Me.txtDDOC_PO.Location = New System.Drawing.Point(456, 88)
        Me.txtDDOC_PO.MaxLength = 20
        Me.txtDDOC_PO.Name = "txtDDOC_PO"
        Me.txtDDOC_PO.Size = New System.Drawing.Size(152, 20)
        Me.txtDDOC_PO.TabIndex = 6
        Me.txtDDOC_PO.Text = ""
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(424, 88)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 20)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = " по"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDDOC_C
        '
        Me.txtDDOC_C.Location = New System.Drawing.Point(240, 88)
        Me.txtDDOC_C.MaxLength = 20
        Me.txtDDOC_C.Name = "txtDDOC_C"
        Me.txtDDOC_C.Size = New System.Drawing.Size(152, 20)
        Me.txtDDOC_C.TabIndex = 5
        Me.txtDDOC_C.Text = ""
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(216, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 20)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = " с"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkLstBoxVALP
        '
        Me.ChkLstBoxVALP.Location = New System.Drawing.Point(240, 176)
        Me.ChkLstBoxVALP.Name = "ChkLstBoxVALP"
        Me.ChkLstBoxVALP.ScrollAlwaysVisible = True
        Me.ChkLstBoxVALP.Size = New System.Drawing.Size(368, 34)
        Me.ChkLstBoxVALP.Sorted = True
        Me.ChkLstBoxVALP.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 176)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(224, 20)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "Код валюты платежа"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 216)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(224, 32)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Код валюты цены контракта (кредитного договора)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDPRED_PO
        '
        Me.txtDPRED_PO.Location = New System.Drawing.Point(456, 40)
        Me.txtDPRED_PO.MaxLength = 10
        Me.txtDPRED_PO.Name = "txtDPRED_PO"
        Me.txtDPRED_PO.Size = New System.Drawing.Size(152, 20)
        Me.txtDPRED_PO.TabIndex = 2
        Me.txtDPRED_PO.Text = ""
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(424, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 20)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = " по"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(216, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 20)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = " с"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDPRED_C
        '
        Me.txtDPRED_C.Location = New System.Drawing.Point(240, 40)
        Me.txtDPRED_C.MaxLength = 10
        Me.txtDPRED_C.Name = "txtDPRED_C"
        Me.txtDPRED_C.Size = New System.Drawing.Size(152, 20)
        Me.txtDPRED_C.TabIndex = 1
        Me.txtDPRED_C.Text = ""
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Silver
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(208, 20)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Дата справки"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolTipChkLstBoxVALK
        '
        Me.ToolTipChkLstBoxVALK.AutoPopDelay = 5000
        Me.ToolTipChkLstBoxVALK.InitialDelay = 500
        Me.ToolTipChkLstBoxVALK.ReshowDelay = 100
        '
        'FrmFiltrSPR_VAL_OPR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(632, 442)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFiltrSPR_VAL_OPR"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "FrmFiltrSPR_VAL_OPR"
        Me.Text = "Расширенный фильтр по валютным операциям"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
