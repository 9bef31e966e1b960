Namespace VELVATIX
Partial Class FrmContrSrok
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtnPrintPrinter As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnPrintWindow As System.Windows.Forms.RadioButton
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFindResident As System.Windows.Forms.Button
    Friend WithEvents cmbResidents As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFindPS As System.Windows.Forms.Button
    Friend WithEvents cmbPS As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkExport As System.Windows.Forms.CheckBox
    Friend WithEvents ChkImport As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtnRaspred_All As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtnSrok_All As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnSrok_Out As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
    Friend WithEvents Label2_2 As System.Windows.Forms.Label
    Friend WithEvents txtDEND_PO As System.Windows.Forms.TextBox
    Friend WithEvents Label2_3 As System.Windows.Forms.Label
    Friend WithEvents txtDEND_C As System.Windows.Forms.TextBox
    Friend WithEvents Label2_1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChkOPEN_PS As System.Windows.Forms.CheckBox
    Friend WithEvents RadioBtnRaspred_Bez_Ost As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnRaspred_S_Ost As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDSROK_PO As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDSROK_C As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnFindBanks As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmContrSrok))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.RadioBtnPrintPrinter = New System.Windows.Forms.RadioButton
        Me.RadioBtnPrintWindow = New System.Windows.Forms.RadioButton
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnFindResident = New System.Windows.Forms.Button
        Me.cmbResidents = New System.Windows.Forms.ComboBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.ChkOPEN_PS = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2_2 = New System.Windows.Forms.Label
        Me.txtDEND_PO = New System.Windows.Forms.TextBox
        Me.Label2_3 = New System.Windows.Forms.Label
        Me.txtDEND_C = New System.Windows.Forms.TextBox
        Me.Label2_1 = New System.Windows.Forms.Label
        Me.btnFindPS = New System.Windows.Forms.Button
        Me.cmbPS = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDSROK_PO = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDSROK_C = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.ChkExport = New System.Windows.Forms.CheckBox
        Me.ChkImport = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.RadioBtnRaspred_Bez_Ost = New System.Windows.Forms.RadioButton
        Me.RadioBtnRaspred_All = New System.Windows.Forms.RadioButton
        Me.RadioBtnRaspred_S_Ost = New System.Windows.Forms.RadioButton
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.RadioBtnSrok_All = New System.Windows.Forms.RadioButton
        Me.RadioBtnSrok_Out = New System.Windows.Forms.RadioButton
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.btnFindBanks = New System.Windows.Forms.Button
        Me.cmbBanks = New System.Windows.Forms.ComboBox
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioBtnPrintPrinter)
        Me.GroupBox3.Controls.Add(Me.RadioBtnPrintWindow)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox3.Location = New System.Drawing.Point(8, 424)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox3.TabIndex = 23
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Способы печати"
        '
        'RadioBtnPrintPrinter
        '
        Me.RadioBtnPrintPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnPrintPrinter.Location = New System.Drawing.Point(144, 18)
        Me.RadioBtnPrintPrinter.Name = "RadioBtnPrintPrinter"
        Me.RadioBtnPrintPrinter.Size = New System.Drawing.Size(140, 17)
        Me.RadioBtnPrintPrinter.TabIndex = 25
        Me.RadioBtnPrintPrinter.Text = "Печать на принтер"
        '
        'RadioBtnPrintWindow
        '
        Me.RadioBtnPrintWindow.Checked = True
        Me.RadioBtnPrintWindow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnPrintWindow.Location = New System.Drawing.Point(16, 18)
        Me.RadioBtnPrintWindow.Name = "RadioBtnPrintWindow"
        Me.RadioBtnPrintWindow.Size = New System.Drawing.Size(120, 17)
        Me.RadioBtnPrintWindow.TabIndex = 24
        Me.RadioBtnPrintWindow.TabStop = True
        Me.RadioBtnPrintWindow.Text = "Печать в окно"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(8, 480)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 23)
        Me.btnPrint.TabIndex = 26
        Me.btnPrint.Text = "Выполнить"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClose.Location = New System.Drawing.Point(544, 480)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(93, 23)
        Me.btnClose.TabIndex = 27
        Me.btnClose.Text = "Закрыть"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnFindResident)
        Me.GroupBox2.Controls.Add(Me.cmbResidents)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Участник ВЭД"
        '
        'btnFindResident
        '
        Me.btnFindResident.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindResident.Image = CType(resources.GetObject("btnFindResident.Image"), System.Drawing.Image)
        Me.btnFindResident.Location = New System.Drawing.Point(598, 16)
        Me.btnFindResident.Name = "btnFindResident"
        Me.btnFindResident.Size = New System.Drawing.Size(26, 22)
        Me.btnFindResident.TabIndex = 2
        '
        'cmbResidents
        '
        Me.cmbResidents.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResidents.Location = New System.Drawing.Point(8, 16)
        Me.cmbResidents.Name = "cmbResidents"
        Me.cmbResidents.Size = New System.Drawing.Size(584, 21)
        Me.cmbResidents.TabIndex = 1
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ChkOPEN_PS)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.Label2_2)
        Me.GroupBox4.Controls.Add(Me.txtDEND_PO)
        Me.GroupBox4.Controls.Add(Me.Label2_3)
        Me.GroupBox4.Controls.Add(Me.txtDEND_C)
        Me.GroupBox4.Controls.Add(Me.Label2_1)
        Me.GroupBox4.Controls.Add(Me.btnFindPS)
        Me.GroupBox4.Controls.Add(Me.cmbPS)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox4.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(632, 104)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Паспорт сделки"
        '
        'ChkOPEN_PS
        '
        Me.ChkOPEN_PS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkOPEN_PS.Location = New System.Drawing.Point(280, 72)
        Me.ChkOPEN_PS.Name = "ChkOPEN_PS"
        Me.ChkOPEN_PS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkOPEN_PS.Size = New System.Drawing.Size(24, 20)
        Me.ChkOPEN_PS.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(256, 20)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Только по действующим ПС"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2_2
        '
        Me.Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_2.Location = New System.Drawing.Point(264, 48)
        Me.Label2_2.Name = "Label2_2"
        Me.Label2_2.Size = New System.Drawing.Size(16, 20)
        Me.Label2_2.TabIndex = 43
        Me.Label2_2.Text = "с"
        Me.Label2_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDEND_PO
        '
        Me.txtDEND_PO.Location = New System.Drawing.Point(472, 48)
        Me.txtDEND_PO.MaxLength = 10
        Me.txtDEND_PO.Name = "txtDEND_PO"
        Me.txtDEND_PO.Size = New System.Drawing.Size(120, 20)
        Me.txtDEND_PO.TabIndex = 9
        Me.txtDEND_PO.Text = ""
        '
        'Label2_3
        '
        Me.Label2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_3.Location = New System.Drawing.Point(448, 48)
        Me.Label2_3.Name = "Label2_3"
        Me.Label2_3.Size = New System.Drawing.Size(24, 20)
        Me.Label2_3.TabIndex = 42
        Me.Label2_3.Text = "по"
        Me.Label2_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDEND_C
        '
        Me.txtDEND_C.Location = New System.Drawing.Point(280, 48)
        Me.txtDEND_C.MaxLength = 10
        Me.txtDEND_C.Name = "txtDEND_C"
        Me.txtDEND_C.Size = New System.Drawing.Size(120, 20)
        Me.txtDEND_C.TabIndex = 8
        Me.txtDEND_C.Text = ""
        '
        'Label2_1
        '
        Me.Label2_1.BackColor = System.Drawing.Color.Silver
        Me.Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_1.Location = New System.Drawing.Point(8, 48)
        Me.Label2_1.Name = "Label2_1"
        Me.Label2_1.Size = New System.Drawing.Size(256, 20)
        Me.Label2_1.TabIndex = 44
        Me.Label2_1.Text = "Дата завершения исполнения обязательств"
        Me.Label2_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFindPS
        '
        Me.btnFindPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindPS.Image = CType(resources.GetObject("btnFindPS.Image"), System.Drawing.Image)
        Me.btnFindPS.Location = New System.Drawing.Point(598, 16)
        Me.btnFindPS.Name = "btnFindPS"
        Me.btnFindPS.Size = New System.Drawing.Size(26, 22)
        Me.btnFindPS.TabIndex = 7
        '
        'cmbPS
        '
        Me.cmbPS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPS.Location = New System.Drawing.Point(8, 16)
        Me.cmbPS.Name = "cmbPS"
        Me.cmbPS.Size = New System.Drawing.Size(584, 21)
        Me.cmbPS.TabIndex = 6
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtDSROK_PO)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtDSROK_C)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.ChkExport)
        Me.GroupBox1.Controls.Add(Me.ChkImport)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(7, 200)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(632, 128)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Контроль"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(264, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 20)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "с"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDSROK_PO
        '
        Me.txtDSROK_PO.Location = New System.Drawing.Point(472, 48)
        Me.txtDSROK_PO.MaxLength = 10
        Me.txtDSROK_PO.Name = "txtDSROK_PO"
        Me.txtDSROK_PO.Size = New System.Drawing.Size(120, 20)
        Me.txtDSROK_PO.TabIndex = 15
        Me.txtDSROK_PO.Text = ""
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(448, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 20)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "по"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDSROK_C
        '
        Me.txtDSROK_C.Location = New System.Drawing.Point(280, 48)
        Me.txtDSROK_C.MaxLength = 10
        Me.txtDSROK_C.Name = "txtDSROK_C"
        Me.txtDSROK_C.Size = New System.Drawing.Size(120, 20)
        Me.txtDSROK_C.TabIndex = 14
        Me.txtDSROK_C.Text = ""
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(248, 20)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "Дата истечения контрактного срока"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Silver
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(16, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(608, 40)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Примечание: контроль выполняется для ПС, у которых контрактный срок по ПС (п.6.2) указан в днях или контрактный срок по Договору (контракту) указан в днях или контрактный срок по Платежу (для импорта)/по ПД (для экспорта) указан в днях"
        '
        'ChkExport
        '
        Me.ChkExport.Checked = True
        Me.ChkExport.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkExport.Location = New System.Drawing.Point(280, 16)
        Me.ChkExport.Name = "ChkExport"
        Me.ChkExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkExport.Size = New System.Drawing.Size(256, 20)
        Me.ChkExport.TabIndex = 13
        Me.ChkExport.Text = "Экспорт товаров и Экспорт услуг"
        '
        'ChkImport
        '
        Me.ChkImport.Checked = True
        Me.ChkImport.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkImport.Location = New System.Drawing.Point(16, 16)
        Me.ChkImport.Name = "ChkImport"
        Me.ChkImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkImport.Size = New System.Drawing.Size(264, 20)
        Me.ChkImport.TabIndex = 12
        Me.ChkImport.Text = "Импорт товаров и Импорт услуг"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.RadioBtnRaspred_Bez_Ost)
        Me.GroupBox5.Controls.Add(Me.RadioBtnRaspred_All)
        Me.GroupBox5.Controls.Add(Me.RadioBtnRaspred_S_Ost)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox5.Location = New System.Drawing.Point(8, 328)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox5.TabIndex = 16
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Распределение"
        '
        'RadioBtnRaspred_Bez_Ost
        '
        Me.RadioBtnRaspred_Bez_Ost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnRaspred_Bez_Ost.Location = New System.Drawing.Point(488, 16)
        Me.RadioBtnRaspred_Bez_Ost.Name = "RadioBtnRaspred_Bez_Ost"
        Me.RadioBtnRaspred_Bez_Ost.Size = New System.Drawing.Size(104, 17)
        Me.RadioBtnRaspred_Bez_Ost.TabIndex = 19
        Me.RadioBtnRaspred_Bez_Ost.Text = "Без  остатка"
        '
        'RadioBtnRaspred_All
        '
        Me.RadioBtnRaspred_All.Checked = True
        Me.RadioBtnRaspred_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnRaspred_All.Location = New System.Drawing.Point(16, 18)
        Me.RadioBtnRaspred_All.Name = "RadioBtnRaspred_All"
        Me.RadioBtnRaspred_All.Size = New System.Drawing.Size(176, 17)
        Me.RadioBtnRaspred_All.TabIndex = 17
        Me.RadioBtnRaspred_All.TabStop = True
        Me.RadioBtnRaspred_All.Text = "С  остатком  и  без  остатка"
        '
        'RadioBtnRaspred_S_Ost
        '
        Me.RadioBtnRaspred_S_Ost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnRaspred_S_Ost.Location = New System.Drawing.Point(296, 18)
        Me.RadioBtnRaspred_S_Ost.Name = "RadioBtnRaspred_S_Ost"
        Me.RadioBtnRaspred_S_Ost.Size = New System.Drawing.Size(112, 17)
        Me.RadioBtnRaspred_S_Ost.TabIndex = 18
        Me.RadioBtnRaspred_S_Ost.Text = "С  остатком"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.RadioBtnSrok_All)
        Me.GroupBox6.Controls.Add(Me.RadioBtnSrok_Out)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox6.Location = New System.Drawing.Point(8, 376)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox6.TabIndex = 20
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Контрактный срок"
        '
        'RadioBtnSrok_All
        '
        Me.RadioBtnSrok_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnSrok_All.Location = New System.Drawing.Point(296, 18)
        Me.RadioBtnSrok_All.Name = "RadioBtnSrok_All"
        Me.RadioBtnSrok_All.Size = New System.Drawing.Size(140, 17)
        Me.RadioBtnSrok_All.TabIndex = 22
        Me.RadioBtnSrok_All.Text = "Все"
        '
        'RadioBtnSrok_Out
        '
        Me.RadioBtnSrok_Out.Checked = True
        Me.RadioBtnSrok_Out.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnSrok_Out.Location = New System.Drawing.Point(16, 18)
        Me.RadioBtnSrok_Out.Name = "RadioBtnSrok_Out"
        Me.RadioBtnSrok_Out.Size = New System.Drawing.Size(240, 17)
        Me.RadioBtnSrok_Out.TabIndex = 21
        Me.RadioBtnSrok_Out.TabStop = True
        Me.RadioBtnSrok_Out.Text = "С истекшим контрактным сроком"
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.btnFindBanks)
        Me.GroupBox7.Controls.Add(Me.cmbBanks)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox7.Location = New System.Drawing.Point(8, 48)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox7.TabIndex = 3
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Уполномоченный Банк"
        '
        'btnFindBanks
        '
        Me.btnFindBanks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindBanks.Image = CType(resources.GetObject("btnFindBanks.Image"), System.Drawing.Image)
        Me.btnFindBanks.Location = New System.Drawing.Point(598, 16)
        Me.btnFindBanks.Name = "btnFindBanks"
        Me.btnFindBanks.Size = New System.Drawing.Size(26, 22)
        Me.btnFindBanks.TabIndex = 4
        '
        'cmbBanks
        '
        Me.cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanks.Location = New System.Drawing.Point(8, 16)
        Me.cmbBanks.Name = "cmbBanks"
        Me.cmbBanks.Size = New System.Drawing.Size(584, 21)
        Me.cmbBanks.TabIndex = 3
        '
        'FrmContrSrok
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(646, 507)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmContrSrok"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Контроль контрактных сроков по ПС"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
