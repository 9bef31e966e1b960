Option Strict Off
Option Explicit On

Namespace VELVATIX
Partial Class FrmFilterOplata
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lbPS As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDREF_PO As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDREF_C As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ChkLstBoxKVALK As System.Windows.Forms.CheckedListBox
    Friend WithEvents ChkLstBoxKVALP As System.Windows.Forms.CheckedListBox
    Friend WithEvents ChkLstBoxPS As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmbPRIZ_OUT As System.Windows.Forms.ComboBox
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents cmbNaprav As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTipKODOP As System.Windows.Forms.ToolTip
    Friend WithEvents txtD_PLAT_PO As System.Windows.Forms.TextBox
    Friend WithEvents txtD_PLAT_C As System.Windows.Forms.TextBox
    Friend WithEvents txtSUMK_PO As System.Windows.Forms.TextBox
    Friend WithEvents txtSUMK_C As System.Windows.Forms.TextBox
    Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
    Friend WithEvents txtSUMP_PO As System.Windows.Forms.TextBox
    Friend WithEvents txtSUMP_C As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnUnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents ChkLstBoxKODOP As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ChkLstBoxVidUslug As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmFilterOplata))
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnFilter = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.cmbBanks = New System.Windows.Forms.ComboBox
        Me.ChkLstBoxVidUslug = New System.Windows.Forms.CheckedListBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ChkLstBoxKODOP = New System.Windows.Forms.CheckedListBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnUnSelectAll = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.cmbPRIZ_OUT = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtD_PLAT_PO = New System.Windows.Forms.TextBox
        Me.txtD_PLAT_C = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtSUMK_PO = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtSUMK_C = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtSUMP_PO = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtSUMP_C = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ChkLstBoxPS = New System.Windows.Forms.CheckedListBox
        Me.ChkLstBoxKVALK = New System.Windows.Forms.CheckedListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ChkLstBoxKVALP = New System.Windows.Forms.CheckedListBox
        Me.cmbNaprav = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbPS = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtDREF_PO = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtDREF_C = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ToolTipKODOP = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnExit.Location = New System.Drawing.Point(530, 460)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(93, 23)
        Me.btnExit.TabIndex = 21
        Me.btnExit.Text = "Отмена"
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnFilter.Location = New System.Drawing.Point(8, 460)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(93, 23)
        Me.btnFilter.TabIndex = 19
        Me.btnFilter.Text = "Выполнить"
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClear.Location = New System.Drawing.Point(120, 460)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(93, 23)
        Me.btnClear.TabIndex = 20
        Me.btnClear.Text = "Очистить"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Controls.Add(Me.cmbBanks)
        Me.GroupBox2.Controls.Add(Me.ChkLstBoxVidUslug)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.ChkLstBoxKODOP)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.cmbPRIZ_OUT)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.txtD_PLAT_PO)
        Me.GroupBox2.Controls.Add(Me.txtD_PLAT_C)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtSUMK_PO)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtSUMK_C)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtSUMP_PO)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtSUMP_C)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.ChkLstBoxPS)
        Me.GroupBox2.Controls.Add(Me.ChkLstBoxKVALK)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.ChkLstBoxKVALP)
        Me.GroupBox2.Controls.Add(Me.cmbNaprav)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.lbPS)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtDREF_PO)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtDREF_C)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(616, 440)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Условия отбора "
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Silver
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(8, 16)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(224, 20)
        Me.Label38.TabIndex = 122
        Me.Label38.Text = "Уполномоченный Банк"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbBanks
        '
        Me.cmbBanks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanks.Location = New System.Drawing.Point(240, 16)
        Me.cmbBanks.Name = "cmbBanks"
        Me.cmbBanks.Size = New System.Drawing.Size(368, 21)
        Me.cmbBanks.TabIndex = 0
        '
        'ChkLstBoxVidUslug
        '
        Me.ChkLstBoxVidUslug.Location = New System.Drawing.Point(240, 304)
        Me.ChkLstBoxVidUslug.Name = "ChkLstBoxVidUslug"
        Me.ChkLstBoxVidUslug.ScrollAlwaysVisible = True
        Me.ChkLstBoxVidUslug.Size = New System.Drawing.Size(368, 49)
        Me.ChkLstBoxVidUslug.Sorted = True
        Me.ChkLstBoxVidUslug.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Silver
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 304)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(224, 50)
        Me.Label7.TabIndex = 119
        Me.Label7.Text = "Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельн" & _
        "ости, операций неторгового характера "
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkLstBoxKODOP
        '
        Me.ChkLstBoxKODOP.Location = New System.Drawing.Point(240, 144)
        Me.ChkLstBoxKODOP.Name = "ChkLstBoxKODOP"
        Me.ChkLstBoxKODOP.ScrollAlwaysVisible = True
        Me.ChkLstBoxKODOP.Size = New System.Drawing.Size(368, 34)
        Me.ChkLstBoxKODOP.Sorted = True
        Me.ChkLstBoxKODOP.TabIndex = 4
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnUnSelectAll)
        Me.GroupBox4.Controls.Add(Me.btnSelectAll)
        Me.GroupBox4.Location = New System.Drawing.Point(496, 352)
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
        Me.btnUnSelectAll.TabIndex = 18
        Me.btnUnSelectAll.Text = "Отменить все"
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelectAll.Location = New System.Drawing.Point(8, 16)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(93, 23)
        Me.btnSelectAll.TabIndex = 17
        Me.btnSelectAll.Text = "Выбрать все"
        '
        'cmbPRIZ_OUT
        '
        Me.cmbPRIZ_OUT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPRIZ_OUT.Items.AddRange(New Object() {"< все >", "ЧЕРЕЗ СЧЕТА РЕЗИДЕНТА В БАНКАХ ПС", "ЧЕРЕЗ СЧЕТА РЕЗИДЕНТА В БАНКАХ ЗА ПРЕДЕЛАМИ РФ"})
        Me.cmbPRIZ_OUT.Location = New System.Drawing.Point(240, 280)
        Me.cmbPRIZ_OUT.Name = "cmbPRIZ_OUT"
        Me.cmbPRIZ_OUT.Size = New System.Drawing.Size(368, 21)
        Me.cmbPRIZ_OUT.TabIndex = 13
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Silver
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(8, 280)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(224, 20)
        Me.Label19.TabIndex = 118
        Me.Label19.Text = "Проведение расчётов "
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtD_PLAT_PO
        '
        Me.txtD_PLAT_PO.Location = New System.Drawing.Point(456, 208)
        Me.txtD_PLAT_PO.MaxLength = 10
        Me.txtD_PLAT_PO.Name = "txtD_PLAT_PO"
        Me.txtD_PLAT_PO.Size = New System.Drawing.Size(152, 20)
        Me.txtD_PLAT_PO.TabIndex = 8
        Me.txtD_PLAT_PO.Text = ""
        '
        'txtD_PLAT_C
        '
        Me.txtD_PLAT_C.Location = New System.Drawing.Point(240, 208)
        Me.txtD_PLAT_C.MaxLength = 10
        Me.txtD_PLAT_C.Name = "txtD_PLAT_C"
        Me.txtD_PLAT_C.Size = New System.Drawing.Size(152, 20)
        Me.txtD_PLAT_C.TabIndex = 7
        Me.txtD_PLAT_C.Text = ""
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(424, 208)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(24, 20)
        Me.Label18.TabIndex = 55
        Me.Label18.Text = " по"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(216, 208)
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
        Me.Label16.Location = New System.Drawing.Point(8, 208)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(208, 20)
        Me.Label16.TabIndex = 53
        Me.Label16.Text = "Дата платежного поручения"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSUMK_PO
        '
        Me.txtSUMK_PO.Location = New System.Drawing.Point(456, 256)
        Me.txtSUMK_PO.MaxLength = 20
        Me.txtSUMK_PO.Name = "txtSUMK_PO"
        Me.txtSUMK_PO.Size = New System.Drawing.Size(152, 20)
        Me.txtSUMK_PO.TabIndex = 12
        Me.txtSUMK_PO.Text = ""
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(424, 256)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(24, 20)
        Me.Label15.TabIndex = 51
        Me.Label15.Text = " по"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSUMK_C
        '
        Me.txtSUMK_C.Location = New System.Drawing.Point(240, 256)
        Me.txtSUMK_C.MaxLength = 20
        Me.txtSUMK_C.Name = "txtSUMK_C"
        Me.txtSUMK_C.Size = New System.Drawing.Size(152, 20)
        Me.txtSUMK_C.TabIndex = 11
        Me.txtSUMK_C.Text = ""
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(216, 256)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 20)
        Me.Label12.TabIndex = 49
        Me.Label12.Text = " с"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 256)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(208, 20)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "Сумма платежа в валюте контракта"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSUMP_PO
        '
        Me.txtSUMP_PO.Location = New System.Drawing.Point(456, 232)
        Me.txtSUMP_PO.MaxLength = 20
        Me.txtSUMP_PO.Name = "txtSUMP_PO"
        Me.txtSUMP_PO.Size = New System.Drawing.Size(152, 20)
        Me.txtSUMP_PO.TabIndex = 10
        Me.txtSUMP_PO.Text = ""
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(424, 232)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 20)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = " по"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSUMP_C
        '
        Me.txtSUMP_C.Location = New System.Drawing.Point(240, 232)
        Me.txtSUMP_C.MaxLength = 20
        Me.txtSUMP_C.Name = "txtSUMP_C"
        Me.txtSUMP_C.Size = New System.Drawing.Size(152, 20)
        Me.txtSUMP_C.TabIndex = 9
        Me.txtSUMP_C.Text = ""
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(216, 232)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 20)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = " с"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 232)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(208, 20)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "Сумма платежа в валюте платежа"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkLstBoxPS
        '
        Me.ChkLstBoxPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ChkLstBoxPS.Location = New System.Drawing.Point(240, 360)
        Me.ChkLstBoxPS.Name = "ChkLstBoxPS"
        Me.ChkLstBoxPS.Size = New System.Drawing.Size(248, 68)
        Me.ChkLstBoxPS.Sorted = True
        Me.ChkLstBoxPS.TabIndex = 15
        '
        'ChkLstBoxKVALK
        '
        Me.ChkLstBoxKVALK.Location = New System.Drawing.Point(240, 104)
        Me.ChkLstBoxKVALK.Name = "ChkLstBoxKVALK"
        Me.ChkLstBoxKVALK.ScrollAlwaysVisible = True
        Me.ChkLstBoxKVALK.Size = New System.Drawing.Size(368, 34)
        Me.ChkLstBoxKVALK.Sorted = True
        Me.ChkLstBoxKVALK.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(224, 20)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "Код валюты контракта"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkLstBoxKVALP
        '
        Me.ChkLstBoxKVALP.Location = New System.Drawing.Point(240, 64)
        Me.ChkLstBoxKVALP.Name = "ChkLstBoxKVALP"
        Me.ChkLstBoxKVALP.ScrollAlwaysVisible = True
        Me.ChkLstBoxKVALP.Size = New System.Drawing.Size(368, 34)
        Me.ChkLstBoxKVALP.Sorted = True
        Me.ChkLstBoxKVALP.TabIndex = 2
        '
        'cmbNaprav
        '
        Me.cmbNaprav.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNaprav.Items.AddRange(New Object() {"< все >", "1 - ЗАЧИСЛЕНИЕ", "2 - СПИСАНИЕ"})
        Me.cmbNaprav.Location = New System.Drawing.Point(240, 40)
        Me.cmbNaprav.Name = "cmbNaprav"
        Me.cmbNaprav.Size = New System.Drawing.Size(368, 21)
        Me.cmbNaprav.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(224, 20)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Признак платежа (направление)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbPS
        '
        Me.lbPS.BackColor = System.Drawing.Color.Silver
        Me.lbPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbPS.Location = New System.Drawing.Point(8, 360)
        Me.lbPS.Name = "lbPS"
        Me.lbPS.Size = New System.Drawing.Size(224, 20)
        Me.lbPS.TabIndex = 30
        Me.lbPS.Text = "Номер ПС"
        Me.lbPS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(224, 20)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Код вида валютной операции"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Silver
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 64)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(224, 20)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "Код валюты платежа"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDREF_PO
        '
        Me.txtDREF_PO.Location = New System.Drawing.Point(456, 184)
        Me.txtDREF_PO.MaxLength = 10
        Me.txtDREF_PO.Name = "txtDREF_PO"
        Me.txtDREF_PO.Size = New System.Drawing.Size(152, 20)
        Me.txtDREF_PO.TabIndex = 6
        Me.txtDREF_PO.Text = ""
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(424, 184)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 20)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = " по"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(216, 184)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 20)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = " с"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDREF_C
        '
        Me.txtDREF_C.Location = New System.Drawing.Point(240, 184)
        Me.txtDREF_C.MaxLength = 10
        Me.txtDREF_C.Name = "txtDREF_C"
        Me.txtDREF_C.Size = New System.Drawing.Size(152, 20)
        Me.txtDREF_C.TabIndex = 5
        Me.txtDREF_C.Text = ""
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Silver
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 184)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(208, 20)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Дата платежа"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolTipKODOP
        '
        Me.ToolTipKODOP.AutoPopDelay = 5000
        Me.ToolTipKODOP.InitialDelay = 500
        Me.ToolTipKODOP.ReshowDelay = 100
        '
        'FrmFilterOplata
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(632, 490)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFilterOplata"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "FrmFilterOplata"
        Me.Text = "Расширенный фильтр по Платежам"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
