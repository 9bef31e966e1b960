Imports System.ComponentModel

Namespace VELVATIX
Partial Public Class FrmSPR_RUBD
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSPR_RUBD))
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbNumberSpravki = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbD_PRED = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnSelectKODOP = New System.Windows.Forms.Button
        Me.btnFindSchet = New System.Windows.Forms.Button
        Me.tbTypeSchet = New System.Windows.Forms.TextBox
        Me.btnAddSchet = New System.Windows.Forms.Button
        Me.btnTuningKODOP = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.tbPrim = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbNameVALK = New System.Windows.Forms.ComboBox
        Me.cmbVALK = New System.Windows.Forms.ComboBox
        Me.tbKKURS = New System.Windows.Forms.TextBox
        Me.па = New System.Windows.Forms.Label
        Me.tbSUMK = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbPS = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbKODOP = New System.Windows.Forms.ComboBox
        Me.tbSUM_RUB = New System.Windows.Forms.TextBox
        Me.tbD_ZACH = New System.Windows.Forms.TextBox
        Me.tbNPP = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbNumSchet = New System.Windows.Forms.ComboBox
        Me.tbKODOP = New System.Windows.Forms.TextBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.cmbExit = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbBanks = New System.Windows.Forms.ComboBox
        Me.cmbNumberSpravki = New System.Windows.Forms.ComboBox
        Me.ToolTipKODOP = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnClrD_UnLoad = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.tbD_PRED_BANK = New System.Windows.Forms.TextBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPageNull = New System.Windows.Forms.TabPage
        Me.TabPageGeneral = New System.Windows.Forms.TabPage
        Me.TabPagePodpisi = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.cmbFIOUpolnomR2 = New System.Windows.Forms.ComboBox
        Me.tbDOLUpolnomR2 = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.tbDOLUpolnomR1 = New System.Windows.Forms.TextBox
        Me.cmbFIOUpolnomR1 = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.tbDOLUpolnomB = New System.Windows.Forms.TextBox
        Me.cmbFIOUpolnomB = New System.Windows.Forms.ComboBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.LblBankInfo = New System.Windows.Forms.Label
        Me.ChbFlagReadyToBank = New System.Windows.Forms.CheckBox
        Me.LblFlagReadyToBank = New System.Windows.Forms.Label
        Me.tbD_UnLoad = New System.Windows.Forms.TextBox
        Me.LblD_UnLoad = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPageGeneral.SuspendLayout()
        Me.TabPagePodpisi.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 24)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Справка о поступлении валюты РФ №"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbNumberSpravki
        '
        Me.tbNumberSpravki.Location = New System.Drawing.Point(368, 8)
        Me.tbNumberSpravki.Name = "tbNumberSpravki"
        Me.tbNumberSpravki.Size = New System.Drawing.Size(192, 20)
        Me.tbNumberSpravki.TabIndex = 0
        Me.tbNumberSpravki.Text = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(184, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(176, 20)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "от"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbD_PRED
        '
        Me.tbD_PRED.Location = New System.Drawing.Point(368, 32)
        Me.tbD_PRED.MaxLength = 10
        Me.tbD_PRED.Name = "tbD_PRED"
        Me.tbD_PRED.Size = New System.Drawing.Size(192, 20)
        Me.tbD_PRED.TabIndex = 1
        Me.tbD_PRED.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnSelectKODOP)
        Me.GroupBox1.Controls.Add(Me.btnFindSchet)
        Me.GroupBox1.Controls.Add(Me.tbTypeSchet)
        Me.GroupBox1.Controls.Add(Me.btnAddSchet)
        Me.GroupBox1.Controls.Add(Me.btnTuningKODOP)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.tbPrim)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cmbNameVALK)
        Me.GroupBox1.Controls.Add(Me.cmbVALK)
        Me.GroupBox1.Controls.Add(Me.tbKKURS)
        Me.GroupBox1.Controls.Add(Me.па)
        Me.GroupBox1.Controls.Add(Me.tbSUMK)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.cmbPS)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.cmbKODOP)
        Me.GroupBox1.Controls.Add(Me.tbSUM_RUB)
        Me.GroupBox1.Controls.Add(Me.tbD_ZACH)
        Me.GroupBox1.Controls.Add(Me.tbNPP)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmbNumSchet)
        Me.GroupBox1.Controls.Add(Me.tbKODOP)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(648, 260)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'btnSelectKODOP
        '
        Me.btnSelectKODOP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectKODOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSelectKODOP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelectKODOP.Image = CType(resources.GetObject("btnSelectKODOP.Image"), System.Drawing.Image)
        Me.btnSelectKODOP.Location = New System.Drawing.Point(616, 88)
        Me.btnSelectKODOP.Name = "btnSelectKODOP"
        Me.btnSelectKODOP.Size = New System.Drawing.Size(26, 22)
        Me.btnSelectKODOP.TabIndex = 9
        Me.btnSelectKODOP.TabStop = False
        Me.ToolTipKODOP.SetToolTip(Me.btnSelectKODOP, "Выбрать код вида валютной операции")
        '
        'btnFindSchet
        '
        Me.btnFindSchet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindSchet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindSchet.Image = CType(resources.GetObject("btnFindSchet.Image"), System.Drawing.Image)
        Me.btnFindSchet.Location = New System.Drawing.Point(616, 40)
        Me.btnFindSchet.Name = "btnFindSchet"
        Me.btnFindSchet.Size = New System.Drawing.Size(26, 22)
        Me.btnFindSchet.TabIndex = 7
        Me.btnFindSchet.TabStop = False
        Me.ToolTipKODOP.SetToolTip(Me.btnFindSchet, "Поиск в выпадающем списке")
        '
        'tbTypeSchet
        '
        Me.tbTypeSchet.Location = New System.Drawing.Point(216, 40)
        Me.tbTypeSchet.MaxLength = 0
        Me.tbTypeSchet.Name = "tbTypeSchet"
        Me.tbTypeSchet.ReadOnly = True
        Me.tbTypeSchet.Size = New System.Drawing.Size(168, 20)
        Me.tbTypeSchet.TabIndex = 126
        Me.tbTypeSchet.TabStop = False
        Me.tbTypeSchet.Text = ""
        '
        'btnAddSchet
        '
        Me.btnAddSchet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddSchet.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAddSchet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddSchet.Location = New System.Drawing.Point(584, 40)
        Me.btnAddSchet.Name = "btnAddSchet"
        Me.btnAddSchet.Size = New System.Drawing.Size(26, 22)
        Me.btnAddSchet.TabIndex = 7
        Me.btnAddSchet.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnAddSchet.Text = "+"
        Me.ToolTipKODOP.SetToolTip(Me.btnAddSchet, "Добавить счёт в выбранном Уполномоченном Банке")
        '
        'btnTuningKODOP
        '
        Me.btnTuningKODOP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTuningKODOP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTuningKODOP.Image = CType(resources.GetObject("btnTuningKODOP.Image"), System.Drawing.Image)
        Me.btnTuningKODOP.Location = New System.Drawing.Point(584, 88)
        Me.btnTuningKODOP.Name = "btnTuningKODOP"
        Me.btnTuningKODOP.Size = New System.Drawing.Size(26, 22)
        Me.btnTuningKODOP.TabIndex = 9
        Me.btnTuningKODOP.TabStop = False
        Me.ToolTipKODOP.SetToolTip(Me.btnTuningKODOP, "Настройка кодов ВО, используемых в Платежах по ПС")
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Silver
        Me.Label8.Location = New System.Drawing.Point(8, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(200, 20)
        Me.Label8.TabIndex = 89
        Me.Label8.Text = "Дата зачисления"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbPrim
        '
        Me.tbPrim.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPrim.Location = New System.Drawing.Point(216, 232)
        Me.tbPrim.MaxLength = 500
        Me.tbPrim.Name = "tbPrim"
        Me.tbPrim.Size = New System.Drawing.Size(424, 20)
        Me.tbPrim.TabIndex = 15
        Me.tbPrim.Text = ""
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.Location = New System.Drawing.Point(8, 232)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(200, 20)
        Me.Label4.TabIndex = 88
        Me.Label4.Text = "Примечание"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbNameVALK
        '
        Me.cmbNameVALK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNameVALK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALK.Location = New System.Drawing.Point(288, 160)
        Me.cmbNameVALK.Name = "cmbNameVALK"
        Me.cmbNameVALK.Size = New System.Drawing.Size(354, 21)
        Me.cmbNameVALK.TabIndex = 12
        Me.cmbNameVALK.TabStop = False
        '
        'cmbVALK
        '
        Me.cmbVALK.Location = New System.Drawing.Point(216, 160)
        Me.cmbVALK.MaxLength = 3
        Me.cmbVALK.Name = "cmbVALK"
        Me.cmbVALK.Size = New System.Drawing.Size(64, 21)
        Me.cmbVALK.TabIndex = 12
        '
        'tbKKURS
        '
        Me.tbKKURS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbKKURS.Location = New System.Drawing.Point(376, 208)
        Me.tbKKURS.MaxLength = 20
        Me.tbKKURS.Name = "tbKKURS"
        Me.tbKKURS.Size = New System.Drawing.Size(264, 20)
        Me.tbKKURS.TabIndex = 14
        Me.tbKKURS.Text = ""
        '
        'па
        '
        Me.па.BackColor = System.Drawing.Color.Silver
        Me.па.Location = New System.Drawing.Point(8, 208)
        Me.па.Name = "па"
        Me.па.Size = New System.Drawing.Size(360, 20)
        Me.па.TabIndex = 87
        Me.па.Text = "Кросс-курс"
        Me.па.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbSUMK
        '
        Me.tbSUMK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSUMK.Location = New System.Drawing.Point(376, 184)
        Me.tbSUMK.MaxLength = 20
        Me.tbSUMK.Name = "tbSUMK"
        Me.tbSUMK.Size = New System.Drawing.Size(264, 20)
        Me.tbSUMK.TabIndex = 13
        Me.tbSUMK.Text = ""
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Silver
        Me.Label15.Location = New System.Drawing.Point(8, 184)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(360, 20)
        Me.Label15.TabIndex = 85
        Me.Label15.Text = "Сумма в валюте цены контракта "
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Silver
        Me.Label14.Location = New System.Drawing.Point(8, 160)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(200, 20)
        Me.Label14.TabIndex = 82
        Me.Label14.Text = "Валюта цены контракта "
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbPS
        '
        Me.cmbPS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPS.Location = New System.Drawing.Point(216, 136)
        Me.cmbPS.MaxLength = 22
        Me.cmbPS.Name = "cmbPS"
        Me.cmbPS.Size = New System.Drawing.Size(426, 21)
        Me.cmbPS.TabIndex = 11
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Silver
        Me.Label13.Location = New System.Drawing.Point(8, 136)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(200, 20)
        Me.Label13.TabIndex = 80
        Me.Label13.Text = "Номер Паспорта сделки"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbKODOP
        '
        Me.cmbKODOP.Location = New System.Drawing.Point(216, 88)
        Me.cmbKODOP.MaxLength = 5
        Me.cmbKODOP.Name = "cmbKODOP"
        Me.cmbKODOP.Size = New System.Drawing.Size(64, 21)
        Me.cmbKODOP.TabIndex = 9
        '
        'tbSUM_RUB
        '
        Me.tbSUM_RUB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSUM_RUB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbSUM_RUB.Location = New System.Drawing.Point(376, 112)
        Me.tbSUM_RUB.MaxLength = 20
        Me.tbSUM_RUB.Name = "tbSUM_RUB"
        Me.tbSUM_RUB.Size = New System.Drawing.Size(266, 20)
        Me.tbSUM_RUB.TabIndex = 10
        Me.tbSUM_RUB.Text = ""
        '
        'tbD_ZACH
        '
        Me.tbD_ZACH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_ZACH.Location = New System.Drawing.Point(216, 64)
        Me.tbD_ZACH.MaxLength = 10
        Me.tbD_ZACH.Name = "tbD_ZACH"
        Me.tbD_ZACH.Size = New System.Drawing.Size(426, 20)
        Me.tbD_ZACH.TabIndex = 8
        Me.tbD_ZACH.Text = ""
        '
        'tbNPP
        '
        Me.tbNPP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbNPP.Location = New System.Drawing.Point(216, 15)
        Me.tbNPP.MaxLength = 20
        Me.tbNPP.Name = "tbNPP"
        Me.tbNPP.Size = New System.Drawing.Size(426, 20)
        Me.tbNPP.TabIndex = 6
        Me.tbNPP.Text = ""
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Silver
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 112)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(360, 20)
        Me.Label12.TabIndex = 72
        Me.Label12.Text = "Сумма платежа в рублях"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Silver
        Me.Label7.Location = New System.Drawing.Point(8, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(200, 20)
        Me.Label7.TabIndex = 67
        Me.Label7.Text = "Код вида валютной операции"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.Location = New System.Drawing.Point(8, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(200, 20)
        Me.Label6.TabIndex = 66
        Me.Label6.Text = "Вид и номер счёта в валюте РФ"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.Location = New System.Drawing.Point(8, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(200, 20)
        Me.Label3.TabIndex = 63
        Me.Label3.Text = "Номер п/п строки в справке"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbNumSchet
        '
        Me.cmbNumSchet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNumSchet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumSchet.Location = New System.Drawing.Point(392, 40)
        Me.cmbNumSchet.MaxLength = 50
        Me.cmbNumSchet.Name = "cmbNumSchet"
        Me.cmbNumSchet.Size = New System.Drawing.Size(184, 21)
        Me.cmbNumSchet.TabIndex = 7
        '
        'tbKODOP
        '
        Me.tbKODOP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbKODOP.Location = New System.Drawing.Point(288, 88)
        Me.tbKODOP.MaxLength = 0
        Me.tbKODOP.Name = "tbKODOP"
        Me.tbKODOP.ReadOnly = True
        Me.tbKODOP.Size = New System.Drawing.Size(288, 20)
        Me.tbKODOP.TabIndex = 9
        Me.tbKODOP.TabStop = False
        Me.tbKODOP.Text = ""
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(8, 480)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(93, 23)
        Me.btnAdd.TabIndex = 23
        Me.btnAdd.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnAdd.Text = "Добавить"
        '
        'cmbExit
        '
        Me.cmbExit.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmbExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmbExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbExit.Location = New System.Drawing.Point(568, 480)
        Me.cmbExit.Name = "cmbExit"
        Me.cmbExit.Size = New System.Drawing.Size(93, 23)
        Me.cmbExit.TabIndex = 24
        Me.cmbExit.Text = "Выход"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.cmbBanks)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(8, 88)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(656, 48)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Уполномоченный Банк "
        '
        'cmbBanks
        '
        Me.cmbBanks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanks.Location = New System.Drawing.Point(8, 16)
        Me.cmbBanks.Name = "cmbBanks"
        Me.cmbBanks.Size = New System.Drawing.Size(642, 21)
        Me.cmbBanks.TabIndex = 3
        '
        'cmbNumberSpravki
        '
        Me.cmbNumberSpravki.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumberSpravki.Location = New System.Drawing.Point(368, 8)
        Me.cmbNumberSpravki.Name = "cmbNumberSpravki"
        Me.cmbNumberSpravki.Size = New System.Drawing.Size(192, 21)
        Me.cmbNumberSpravki.TabIndex = 0
        Me.cmbNumberSpravki.Visible = False
        '
        'ToolTipKODOP
        '
        Me.ToolTipKODOP.AutoPopDelay = 5000
        Me.ToolTipKODOP.InitialDelay = 500
        Me.ToolTipKODOP.ReshowDelay = 100
        '
        'BtnClrD_UnLoad
        '
        Me.BtnClrD_UnLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnClrD_UnLoad.Image = CType(resources.GetObject("BtnClrD_UnLoad.Image"), System.Drawing.Image)
        Me.BtnClrD_UnLoad.Location = New System.Drawing.Point(272, 144)
        Me.BtnClrD_UnLoad.Name = "BtnClrD_UnLoad"
        Me.BtnClrD_UnLoad.Size = New System.Drawing.Size(23, 20)
        Me.BtnClrD_UnLoad.TabIndex = 48
        Me.BtnClrD_UnLoad.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.ToolTipKODOP.SetToolTip(Me.BtnClrD_UnLoad, "Очистить дату передачи в Банк")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(144, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(216, 20)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "Дата представления справки в Банк"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbD_PRED_BANK
        '
        Me.tbD_PRED_BANK.Location = New System.Drawing.Point(368, 56)
        Me.tbD_PRED_BANK.MaxLength = 10
        Me.tbD_PRED_BANK.Name = "tbD_PRED_BANK"
        Me.tbD_PRED_BANK.Size = New System.Drawing.Size(192, 20)
        Me.tbD_PRED_BANK.TabIndex = 2
        Me.tbD_PRED_BANK.Text = ""
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPageNull)
        Me.TabControl1.Controls.Add(Me.TabPageGeneral)
        Me.TabControl1.Controls.Add(Me.TabPagePodpisi)
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(8, 168)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(656, 296)
        Me.TabControl1.TabIndex = 5
        '
        'TabPageNull
        '
        Me.TabPageNull.Location = New System.Drawing.Point(4, 22)
        Me.TabPageNull.Name = "TabPageNull"
        Me.TabPageNull.Size = New System.Drawing.Size(648, 270)
        Me.TabPageNull.TabIndex = 2
        Me.TabPageNull.Text = "TabPageNull"
        '
        'TabPageGeneral
        '
        Me.TabPageGeneral.AutoScroll = True
        Me.TabPageGeneral.Controls.Add(Me.GroupBox1)
        Me.TabPageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.TabPageGeneral.Name = "TabPageGeneral"
        Me.TabPageGeneral.Size = New System.Drawing.Size(648, 270)
        Me.TabPageGeneral.TabIndex = 0
        Me.TabPageGeneral.Text = "Основная информация"
        '
        'TabPagePodpisi
        '
        Me.TabPagePodpisi.AutoScroll = True
        Me.TabPagePodpisi.Controls.Add(Me.GroupBox7)
        Me.TabPagePodpisi.Controls.Add(Me.GroupBox6)
        Me.TabPagePodpisi.Controls.Add(Me.GroupBox5)
        Me.TabPagePodpisi.Controls.Add(Me.LblBankInfo)
        Me.TabPagePodpisi.Location = New System.Drawing.Point(4, 22)
        Me.TabPagePodpisi.Name = "TabPagePodpisi"
        Me.TabPagePodpisi.Size = New System.Drawing.Size(648, 270)
        Me.TabPagePodpisi.TabIndex = 1
        Me.TabPagePodpisi.Text = "Подписи уполномоченных лиц от Банка и Участника ВЭД"
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.cmbFIOUpolnomR2)
        Me.GroupBox7.Controls.Add(Me.tbDOLUpolnomR2)
        Me.GroupBox7.Controls.Add(Me.Label32)
        Me.GroupBox7.Controls.Add(Me.Label31)
        Me.GroupBox7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox7.Location = New System.Drawing.Point(8, 168)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(632, 72)
        Me.GroupBox7.TabIndex = 21
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Уполномоченное лицо Участника ВЭД, наделенное правом второй подписи"
        '
        'cmbFIOUpolnomR2
        '
        Me.cmbFIOUpolnomR2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFIOUpolnomR2.Location = New System.Drawing.Point(104, 40)
        Me.cmbFIOUpolnomR2.MaxLength = 100
        Me.cmbFIOUpolnomR2.Name = "cmbFIOUpolnomR2"
        Me.cmbFIOUpolnomR2.Size = New System.Drawing.Size(520, 21)
        Me.cmbFIOUpolnomR2.TabIndex = 22
        '
        'tbDOLUpolnomR2
        '
        Me.tbDOLUpolnomR2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDOLUpolnomR2.Location = New System.Drawing.Point(104, 16)
        Me.tbDOLUpolnomR2.MaxLength = 100
        Me.tbDOLUpolnomR2.Name = "tbDOLUpolnomR2"
        Me.tbDOLUpolnomR2.Size = New System.Drawing.Size(520, 20)
        Me.tbDOLUpolnomR2.TabIndex = 21
        Me.tbDOLUpolnomR2.Text = ""
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Silver
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(8, 16)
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
        Me.GroupBox6.Controls.Add(Me.Label30)
        Me.GroupBox6.Controls.Add(Me.Label29)
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox6.Location = New System.Drawing.Point(8, 88)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(632, 72)
        Me.GroupBox6.TabIndex = 18
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Уполномоченное лицо Участника ВЭД, наделённое правом первой подписи"
        '
        'tbDOLUpolnomR1
        '
        Me.tbDOLUpolnomR1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDOLUpolnomR1.Location = New System.Drawing.Point(104, 16)
        Me.tbDOLUpolnomR1.MaxLength = 100
        Me.tbDOLUpolnomR1.Name = "tbDOLUpolnomR1"
        Me.tbDOLUpolnomR1.Size = New System.Drawing.Size(520, 20)
        Me.tbDOLUpolnomR1.TabIndex = 19
        Me.tbDOLUpolnomR1.Text = ""
        '
        'cmbFIOUpolnomR1
        '
        Me.cmbFIOUpolnomR1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFIOUpolnomR1.Location = New System.Drawing.Point(104, 40)
        Me.cmbFIOUpolnomR1.MaxLength = 100
        Me.cmbFIOUpolnomR1.Name = "cmbFIOUpolnomR1"
        Me.cmbFIOUpolnomR1.Size = New System.Drawing.Size(520, 21)
        Me.cmbFIOUpolnomR1.TabIndex = 20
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
        Me.Label29.Location = New System.Drawing.Point(8, 16)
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
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox5.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(632, 72)
        Me.GroupBox5.TabIndex = 16
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Уполномоченное лицо Банка"
        '
        'tbDOLUpolnomB
        '
        Me.tbDOLUpolnomB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDOLUpolnomB.Location = New System.Drawing.Point(104, 16)
        Me.tbDOLUpolnomB.MaxLength = 100
        Me.tbDOLUpolnomB.Name = "tbDOLUpolnomB"
        Me.tbDOLUpolnomB.Size = New System.Drawing.Size(520, 20)
        Me.tbDOLUpolnomB.TabIndex = 16
        Me.tbDOLUpolnomB.Text = ""
        '
        'cmbFIOUpolnomB
        '
        Me.cmbFIOUpolnomB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFIOUpolnomB.Location = New System.Drawing.Point(104, 40)
        Me.cmbFIOUpolnomB.MaxLength = 100
        Me.cmbFIOUpolnomB.Name = "cmbFIOUpolnomB"
        Me.cmbFIOUpolnomB.Size = New System.Drawing.Size(520, 21)
        Me.cmbFIOUpolnomB.TabIndex = 17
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
        Me.Label26.Location = New System.Drawing.Point(8, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(88, 20)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Должность"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblBankInfo
        '
        Me.LblBankInfo.BackColor = System.Drawing.Color.Transparent
        Me.LblBankInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblBankInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblBankInfo.Location = New System.Drawing.Point(8, 248)
        Me.LblBankInfo.Name = "LblBankInfo"
        Me.LblBankInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblBankInfo.Size = New System.Drawing.Size(280, 18)
        Me.LblBankInfo.TabIndex = 44
        '
        'ChbFlagReadyToBank
        '
        Me.ChbFlagReadyToBank.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.ChbFlagReadyToBank.Location = New System.Drawing.Point(648, 144)
        Me.ChbFlagReadyToBank.Name = "ChbFlagReadyToBank"
        Me.ChbFlagReadyToBank.Size = New System.Drawing.Size(16, 16)
        Me.ChbFlagReadyToBank.TabIndex = 4
        '
        'LblFlagReadyToBank
        '
        Me.LblFlagReadyToBank.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.LblFlagReadyToBank.BackColor = System.Drawing.Color.Silver
        Me.LblFlagReadyToBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblFlagReadyToBank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblFlagReadyToBank.Location = New System.Drawing.Point(416, 144)
        Me.LblFlagReadyToBank.Name = "LblFlagReadyToBank"
        Me.LblFlagReadyToBank.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblFlagReadyToBank.Size = New System.Drawing.Size(232, 18)
        Me.LblFlagReadyToBank.TabIndex = 46
        Me.LblFlagReadyToBank.Text = "Справка готова для передачи в Банк"
        '
        'tbD_UnLoad
        '
        Me.tbD_UnLoad.Location = New System.Drawing.Point(152, 144)
        Me.tbD_UnLoad.MaxLength = 10
        Me.tbD_UnLoad.Name = "tbD_UnLoad"
        Me.tbD_UnLoad.ReadOnly = True
        Me.tbD_UnLoad.Size = New System.Drawing.Size(112, 20)
        Me.tbD_UnLoad.TabIndex = 47
        Me.tbD_UnLoad.TabStop = False
        Me.tbD_UnLoad.Text = ""
        '
        'LblD_UnLoad
        '
        Me.LblD_UnLoad.BackColor = System.Drawing.Color.Silver
        Me.LblD_UnLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblD_UnLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblD_UnLoad.Location = New System.Drawing.Point(8, 144)
        Me.LblD_UnLoad.Name = "LblD_UnLoad"
        Me.LblD_UnLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblD_UnLoad.Size = New System.Drawing.Size(144, 18)
        Me.LblD_UnLoad.TabIndex = 49
        Me.LblD_UnLoad.Text = "Дата передачи в Банк"
        '
        'FrmSPR_RUBD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.CancelButton = Me.cmbExit
        Me.ClientSize = New System.Drawing.Size(672, 509)
        Me.Controls.Add(Me.BtnClrD_UnLoad)
        Me.Controls.Add(Me.tbD_UnLoad)
        Me.Controls.Add(Me.tbD_PRED_BANK)
        Me.Controls.Add(Me.tbD_PRED)
        Me.Controls.Add(Me.tbNumberSpravki)
        Me.Controls.Add(Me.LblD_UnLoad)
        Me.Controls.Add(Me.ChbFlagReadyToBank)
        Me.Controls.Add(Me.LblFlagReadyToBank)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmbExit)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbNumberSpravki)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(680, 536)
        Me.Name = "FrmSPR_RUBD"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageGeneral.ResumeLayout(False)
        Me.TabPagePodpisi.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
