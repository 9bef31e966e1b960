Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPS_ZADOL
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmPS_ZADOL))
        Me.GroupBox44 = New System.Windows.Forms.GroupBox
        Me.RadioBtnPrintPrinter = New System.Windows.Forms.RadioButton
        Me.RadioBtnPrintWindow = New System.Windows.Forms.RadioButton
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.btnFindResident = New System.Windows.Forms.Button
        Me.cmbResidents = New System.Windows.Forms.ComboBox
        Me.GroupBox22 = New System.Windows.Forms.GroupBox
        Me.Label2_2 = New System.Windows.Forms.Label
        Me.txtDEND_PO = New System.Windows.Forms.TextBox
        Me.Label2_3 = New System.Windows.Forms.Label
        Me.txtDEND_C = New System.Windows.Forms.TextBox
        Me.Label2_1 = New System.Windows.Forms.Label
        Me.cmbPS = New System.Windows.Forms.ComboBox
        Me.btnFindPS = New System.Windows.Forms.Button
        Me.ChkPSChangeValk = New System.Windows.Forms.CheckBox
        Me.GroupBox33 = New System.Windows.Forms.GroupBox
        Me.RadiobtnAll = New System.Windows.Forms.RadioButton
        Me.RadiobtnOtr = New System.Windows.Forms.RadioButton
        Me.RadiobtnPol = New System.Windows.Forms.RadioButton
        Me.RadiobtnNul = New System.Windows.Forms.RadioButton
        Me.txtDSOST = New System.Windows.Forms.TextBox
        Me.Label3_1 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.cmbBanks = New System.Windows.Forms.ComboBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.cmbKodContract = New System.Windows.Forms.ComboBox
        Me.btnFindBank = New System.Windows.Forms.Button
        Me.GroupBox44.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox33.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox44
        '
        Me.GroupBox44.Controls.Add(Me.RadioBtnPrintPrinter)
        Me.GroupBox44.Controls.Add(Me.RadioBtnPrintWindow)
        Me.GroupBox44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox44.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox44.Location = New System.Drawing.Point(8, 336)
        Me.GroupBox44.Name = "GroupBox44"
        Me.GroupBox44.Size = New System.Drawing.Size(592, 48)
        Me.GroupBox44.TabIndex = 19
        Me.GroupBox44.TabStop = False
        Me.GroupBox44.Text = "Способы печати"
        '
        'RadioBtnPrintPrinter
        '
        Me.RadioBtnPrintPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnPrintPrinter.Location = New System.Drawing.Point(144, 18)
        Me.RadioBtnPrintPrinter.Name = "RadioBtnPrintPrinter"
        Me.RadioBtnPrintPrinter.Size = New System.Drawing.Size(152, 17)
        Me.RadioBtnPrintPrinter.TabIndex = 21
        Me.RadioBtnPrintPrinter.Text = "Печать на принтер"
        '
        'RadioBtnPrintWindow
        '
        Me.RadioBtnPrintWindow.Checked = True
        Me.RadioBtnPrintWindow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnPrintWindow.Location = New System.Drawing.Point(16, 18)
        Me.RadioBtnPrintWindow.Name = "RadioBtnPrintWindow"
        Me.RadioBtnPrintWindow.Size = New System.Drawing.Size(120, 17)
        Me.RadioBtnPrintWindow.TabIndex = 20
        Me.RadioBtnPrintWindow.TabStop = True
        Me.RadioBtnPrintWindow.Text = "Печать в окно"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(8, 392)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 23)
        Me.btnPrint.TabIndex = 22
        Me.btnPrint.Text = "Выполнить"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClose.Location = New System.Drawing.Point(504, 392)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(93, 23)
        Me.btnClose.TabIndex = 23
        Me.btnClose.Text = "Закрыть"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.btnFindResident)
        Me.GroupBox11.Controls.Add(Me.cmbResidents)
        Me.GroupBox11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox11.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox11.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(592, 48)
        Me.GroupBox11.TabIndex = 0
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Участник ВЭД"
        '
        'btnFindResident
        '
        Me.btnFindResident.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindResident.Image = CType(resources.GetObject("btnFindResident.Image"), System.Drawing.Image)
        Me.btnFindResident.Location = New System.Drawing.Point(558, 16)
        Me.btnFindResident.Name = "btnFindResident"
        Me.btnFindResident.Size = New System.Drawing.Size(26, 22)
        Me.btnFindResident.TabIndex = 2
        '
        'cmbResidents
        '
        Me.cmbResidents.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResidents.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbResidents.Location = New System.Drawing.Point(7, 16)
        Me.cmbResidents.Name = "cmbResidents"
        Me.cmbResidents.Size = New System.Drawing.Size(545, 21)
        Me.cmbResidents.TabIndex = 1
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.Label2_2)
        Me.GroupBox22.Controls.Add(Me.txtDEND_PO)
        Me.GroupBox22.Controls.Add(Me.Label2_3)
        Me.GroupBox22.Controls.Add(Me.txtDEND_C)
        Me.GroupBox22.Controls.Add(Me.Label2_1)
        Me.GroupBox22.Controls.Add(Me.cmbPS)
        Me.GroupBox22.Controls.Add(Me.btnFindPS)
        Me.GroupBox22.Controls.Add(Me.ChkPSChangeValk)
        Me.GroupBox22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox22.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox22.Location = New System.Drawing.Point(8, 144)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(592, 112)
        Me.GroupBox22.TabIndex = 7
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Паспорт сделки"
        '
        'Label2_2
        '
        Me.Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_2.Location = New System.Drawing.Point(264, 48)
        Me.Label2_2.Name = "Label2_2"
        Me.Label2_2.Size = New System.Drawing.Size(16, 20)
        Me.Label2_2.TabIndex = 25
        Me.Label2_2.Text = "с"
        Me.Label2_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDEND_PO
        '
        Me.txtDEND_PO.Location = New System.Drawing.Point(440, 48)
        Me.txtDEND_PO.MaxLength = 10
        Me.txtDEND_PO.Name = "txtDEND_PO"
        Me.txtDEND_PO.Size = New System.Drawing.Size(112, 20)
        Me.txtDEND_PO.TabIndex = 11
        Me.txtDEND_PO.Text = ""
        '
        'Label2_3
        '
        Me.Label2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_3.Location = New System.Drawing.Point(416, 48)
        Me.Label2_3.Name = "Label2_3"
        Me.Label2_3.Size = New System.Drawing.Size(24, 20)
        Me.Label2_3.TabIndex = 23
        Me.Label2_3.Text = "по"
        Me.Label2_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDEND_C
        '
        Me.txtDEND_C.Location = New System.Drawing.Point(280, 48)
        Me.txtDEND_C.MaxLength = 10
        Me.txtDEND_C.Name = "txtDEND_C"
        Me.txtDEND_C.Size = New System.Drawing.Size(112, 20)
        Me.txtDEND_C.TabIndex = 10
        Me.txtDEND_C.Text = ""
        '
        'Label2_1
        '
        Me.Label2_1.BackColor = System.Drawing.Color.Silver
        Me.Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_1.Location = New System.Drawing.Point(8, 48)
        Me.Label2_1.Name = "Label2_1"
        Me.Label2_1.Size = New System.Drawing.Size(256, 20)
        Me.Label2_1.TabIndex = 21
        Me.Label2_1.Text = "Дата завершения исполнения обязательств"
        Me.Label2_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbPS
        '
        Me.cmbPS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPS.Location = New System.Drawing.Point(8, 16)
        Me.cmbPS.Name = "cmbPS"
        Me.cmbPS.Size = New System.Drawing.Size(544, 21)
        Me.cmbPS.TabIndex = 8
        '
        'btnFindPS
        '
        Me.btnFindPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindPS.Image = CType(resources.GetObject("btnFindPS.Image"), System.Drawing.Image)
        Me.btnFindPS.Location = New System.Drawing.Point(558, 16)
        Me.btnFindPS.Name = "btnFindPS"
        Me.btnFindPS.Size = New System.Drawing.Size(26, 22)
        Me.btnFindPS.TabIndex = 9
        '
        'ChkPSChangeValk
        '
        Me.ChkPSChangeValk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ChkPSChangeValk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkPSChangeValk.Location = New System.Drawing.Point(8, 80)
        Me.ChkPSChangeValk.Name = "ChkPSChangeValk"
        Me.ChkPSChangeValk.Size = New System.Drawing.Size(536, 20)
        Me.ChkPSChangeValk.TabIndex = 12
        Me.ChkPSChangeValk.Text = "Только Паспорта сделок, у которых менялась валюта цены кредитного договора"
        '
        'GroupBox33
        '
        Me.GroupBox33.Controls.Add(Me.RadiobtnAll)
        Me.GroupBox33.Controls.Add(Me.RadiobtnOtr)
        Me.GroupBox33.Controls.Add(Me.RadiobtnPol)
        Me.GroupBox33.Controls.Add(Me.RadiobtnNul)
        Me.GroupBox33.Controls.Add(Me.txtDSOST)
        Me.GroupBox33.Controls.Add(Me.Label3_1)
        Me.GroupBox33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox33.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox33.Location = New System.Drawing.Point(8, 256)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(592, 80)
        Me.GroupBox33.TabIndex = 13
        Me.GroupBox33.TabStop = False
        Me.GroupBox33.Tag = ""
        Me.GroupBox33.Text = "Задолженность по основному долгу"
        '
        'RadiobtnAll
        '
        Me.RadiobtnAll.Checked = True
        Me.RadiobtnAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadiobtnAll.Location = New System.Drawing.Point(7, 49)
        Me.RadiobtnAll.Name = "RadiobtnAll"
        Me.RadiobtnAll.Size = New System.Drawing.Size(112, 17)
        Me.RadiobtnAll.TabIndex = 15
        Me.RadiobtnAll.TabStop = True
        Me.RadiobtnAll.Text = "Любая"
        '
        'RadiobtnOtr
        '
        Me.RadiobtnOtr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadiobtnOtr.Location = New System.Drawing.Point(407, 49)
        Me.RadiobtnOtr.Name = "RadiobtnOtr"
        Me.RadiobtnOtr.Size = New System.Drawing.Size(111, 17)
        Me.RadiobtnOtr.TabIndex = 18
        Me.RadiobtnOtr.Text = "Отрицательная"
        '
        'RadiobtnPol
        '
        Me.RadiobtnPol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadiobtnPol.Location = New System.Drawing.Point(263, 49)
        Me.RadiobtnPol.Name = "RadiobtnPol"
        Me.RadiobtnPol.Size = New System.Drawing.Size(111, 17)
        Me.RadiobtnPol.TabIndex = 17
        Me.RadiobtnPol.Text = "Положительная"
        '
        'RadiobtnNul
        '
        Me.RadiobtnNul.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadiobtnNul.Location = New System.Drawing.Point(135, 49)
        Me.RadiobtnNul.Name = "RadiobtnNul"
        Me.RadiobtnNul.Size = New System.Drawing.Size(111, 17)
        Me.RadiobtnNul.TabIndex = 16
        Me.RadiobtnNul.Text = "Нулевая"
        '
        'txtDSOST
        '
        Me.txtDSOST.Location = New System.Drawing.Point(280, 16)
        Me.txtDSOST.MaxLength = 10
        Me.txtDSOST.Name = "txtDSOST"
        Me.txtDSOST.Size = New System.Drawing.Size(112, 20)
        Me.txtDSOST.TabIndex = 14
        Me.txtDSOST.Text = ""
        '
        'Label3_1
        '
        Me.Label3_1.BackColor = System.Drawing.Color.Silver
        Me.Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3_1.Location = New System.Drawing.Point(8, 16)
        Me.Label3_1.Name = "Label3_1"
        Me.Label3_1.Size = New System.Drawing.Size(264, 20)
        Me.Label3_1.TabIndex = 27
        Me.Label3_1.Text = "по состоянию на"
        Me.Label3_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.btnFindBank)
        Me.GroupBox6.Controls.Add(Me.cmbBanks)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox6.Location = New System.Drawing.Point(8, 48)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(592, 48)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Уполномоченный Банк"
        '
        'cmbBanks
        '
        Me.cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanks.Location = New System.Drawing.Point(8, 16)
        Me.cmbBanks.Name = "cmbBanks"
        Me.cmbBanks.Size = New System.Drawing.Size(544, 21)
        Me.cmbBanks.TabIndex = 4
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.cmbKodContract)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox7.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(592, 48)
        Me.GroupBox7.TabIndex = 6
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Тип Паспорта сделки"
        '
        'cmbKodContract
        '
        Me.cmbKodContract.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKodContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbKodContract.Location = New System.Drawing.Point(8, 16)
        Me.cmbKodContract.Name = "cmbKodContract"
        Me.cmbKodContract.Size = New System.Drawing.Size(544, 21)
        Me.cmbKodContract.TabIndex = 6
        '
        'btnFindBank
        '
        Me.btnFindBank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindBank.Image = CType(resources.GetObject("btnFindBank.Image"), System.Drawing.Image)
        Me.btnFindBank.Location = New System.Drawing.Point(558, 16)
        Me.btnFindBank.Name = "btnFindBank"
        Me.btnFindBank.Size = New System.Drawing.Size(26, 22)
        Me.btnFindBank.TabIndex = 5
        '
        'FrmPS_ZADOL
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(606, 419)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox22)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.GroupBox44)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.GroupBox33)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPS_ZADOL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "FrmPS_ZADOL"
        Me.Text = "Задолженность по основному долгу по ПС (кредитные договоры)"
        Me.GroupBox44.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RadioBtnPrintPrinter As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnPrintWindow As System.Windows.Forms.RadioButton
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents cmbResidents As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPS As System.Windows.Forms.ComboBox
    Friend WithEvents txtDEND_PO As System.Windows.Forms.TextBox
    Friend WithEvents txtDEND_C As System.Windows.Forms.TextBox
    Friend WithEvents RadiobtnOtr As System.Windows.Forms.RadioButton
    Friend WithEvents RadiobtnPol As System.Windows.Forms.RadioButton
    Friend WithEvents RadiobtnNul As System.Windows.Forms.RadioButton
    Friend WithEvents txtDSOST As System.Windows.Forms.TextBox
    Friend WithEvents RadiobtnAll As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox44 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2_2 As System.Windows.Forms.Label
    Friend WithEvents Label2_3 As System.Windows.Forms.Label
    Friend WithEvents Label2_1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox33 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3_1 As System.Windows.Forms.Label
    Friend WithEvents btnFindResident As System.Windows.Forms.Button
    Friend WithEvents btnFindPS As System.Windows.Forms.Button
    Friend WithEvents ChkPSChangeValk As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbKodContract As System.Windows.Forms.ComboBox
    Friend WithEvents btnFindBank As System.Windows.Forms.Button
End Class
End Namespace
