Namespace VELVATIX
Partial Class FrmOTCHET_SPR
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNameV As System.Windows.Forms.TextBox
    Friend WithEvents cmbKVALK As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbResidents As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtnPrint As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnView As System.Windows.Forms.RadioButton
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbNaprav As System.Windows.Forms.ComboBox
    Friend WithEvents txtDZAP_PO As System.Windows.Forms.TextBox
    Friend WithEvents txtDZAP_C As System.Windows.Forms.TextBox
    Friend WithEvents cmbKODOP As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAccountsOrPS As System.Windows.Forms.ComboBox
    Friend WithEvents lbSchetOrPS As System.Windows.Forms.Label
    Friend WithEvents ToolTipKODOP As System.Windows.Forms.ToolTip
    Friend WithEvents btnFindResident As System.Windows.Forms.Button
    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmOTCHET_SPR))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnFindResident = New System.Windows.Forms.Button
        Me.cmbAccountsOrPS = New System.Windows.Forms.ComboBox
        Me.lbSchetOrPS = New System.Windows.Forms.Label
        Me.cmbKODOP = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbNaprav = New System.Windows.Forms.ComboBox
        Me.txtNameV = New System.Windows.Forms.TextBox
        Me.cmbKVALK = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtDZAP_PO = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtDZAP_C = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbResidents = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioBtnPrint = New System.Windows.Forms.RadioButton
        Me.RadioBtnView = New System.Windows.Forms.RadioButton
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.ToolTipKODOP = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnFindResident)
        Me.GroupBox2.Controls.Add(Me.cmbAccountsOrPS)
        Me.GroupBox2.Controls.Add(Me.lbSchetOrPS)
        Me.GroupBox2.Controls.Add(Me.cmbKODOP)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cmbNaprav)
        Me.GroupBox2.Controls.Add(Me.txtNameV)
        Me.GroupBox2.Controls.Add(Me.cmbKVALK)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtDZAP_PO)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtDZAP_C)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.cmbResidents)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(554, 185)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Условия отбора "
        '
        'btnFindResident
        '
        Me.btnFindResident.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnFindResident.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindResident.Image = CType(resources.GetObject("btnFindResident.Image"), System.Drawing.Image)
        Me.btnFindResident.Location = New System.Drawing.Point(518, 24)
        Me.btnFindResident.Name = "btnFindResident"
        Me.btnFindResident.Size = New System.Drawing.Size(26, 23)
        Me.btnFindResident.TabIndex = 2
        '
        'cmbAccountsOrPS
        '
        Me.cmbAccountsOrPS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccountsOrPS.Location = New System.Drawing.Point(152, 48)
        Me.cmbAccountsOrPS.Name = "cmbAccountsOrPS"
        Me.cmbAccountsOrPS.Size = New System.Drawing.Size(358, 21)
        Me.cmbAccountsOrPS.TabIndex = 3
        '
        'lbSchetOrPS
        '
        Me.lbSchetOrPS.BackColor = System.Drawing.Color.Silver
        Me.lbSchetOrPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbSchetOrPS.Location = New System.Drawing.Point(8, 48)
        Me.lbSchetOrPS.Name = "lbSchetOrPS"
        Me.lbSchetOrPS.Size = New System.Drawing.Size(136, 20)
        Me.lbSchetOrPS.TabIndex = 30
        Me.lbSchetOrPS.Text = "Номер счёта"
        Me.lbSchetOrPS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbKODOP
        '
        Me.cmbKODOP.Location = New System.Drawing.Point(152, 155)
        Me.cmbKODOP.MaxLength = 5
        Me.cmbKODOP.Name = "cmbKODOP"
        Me.cmbKODOP.Size = New System.Drawing.Size(392, 21)
        Me.cmbKODOP.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 32)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Код вида валютной операции"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbNaprav
        '
        Me.cmbNaprav.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNaprav.Items.AddRange(New Object() {"< все >", "1 - ЗАЧИСЛЕНИЕ", "2 - СПИСАНИЕ"})
        Me.cmbNaprav.Location = New System.Drawing.Point(152, 72)
        Me.cmbNaprav.Name = "cmbNaprav"
        Me.cmbNaprav.Size = New System.Drawing.Size(358, 21)
        Me.cmbNaprav.TabIndex = 4
        '
        'txtNameV
        '
        Me.txtNameV.Enabled = False
        Me.txtNameV.Location = New System.Drawing.Point(247, 120)
        Me.txtNameV.Name = "txtNameV"
        Me.txtNameV.Size = New System.Drawing.Size(296, 20)
        Me.txtNameV.TabIndex = 8
        Me.txtNameV.Text = ""
        '
        'cmbKVALK
        '
        Me.cmbKVALK.Location = New System.Drawing.Point(152, 120)
        Me.cmbKVALK.MaxLength = 3
        Me.cmbKVALK.Name = "cmbKVALK"
        Me.cmbKVALK.Size = New System.Drawing.Size(88, 21)
        Me.cmbKVALK.TabIndex = 7
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Silver
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 120)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(136, 20)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "Код валюты платежа"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDZAP_PO
        '
        Me.txtDZAP_PO.Location = New System.Drawing.Point(368, 96)
        Me.txtDZAP_PO.MaxLength = 10
        Me.txtDZAP_PO.Name = "txtDZAP_PO"
        Me.txtDZAP_PO.Size = New System.Drawing.Size(175, 20)
        Me.txtDZAP_PO.TabIndex = 6
        Me.txtDZAP_PO.Text = ""
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(344, 96)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 16)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "по"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(136, 96)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 20)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "с"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDZAP_C
        '
        Me.txtDZAP_C.Location = New System.Drawing.Point(152, 96)
        Me.txtDZAP_C.MaxLength = 10
        Me.txtDZAP_C.Name = "txtDZAP_C"
        Me.txtDZAP_C.Size = New System.Drawing.Size(175, 20)
        Me.txtDZAP_C.TabIndex = 5
        Me.txtDZAP_C.Text = ""
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Silver
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 96)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(144, 20)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Дата заполнения"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Направление платежа"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbResidents
        '
        Me.cmbResidents.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResidents.Location = New System.Drawing.Point(152, 24)
        Me.cmbResidents.MaxLength = 300
        Me.cmbResidents.Name = "cmbResidents"
        Me.cmbResidents.Size = New System.Drawing.Size(358, 21)
        Me.cmbResidents.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Участник ВЭД"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioBtnPrint)
        Me.GroupBox1.Controls.Add(Me.RadioBtnView)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 184)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(554, 48)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Способы печати"
        '
        'RadioBtnPrint
        '
        Me.RadioBtnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioBtnPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnPrint.Location = New System.Drawing.Point(136, 18)
        Me.RadioBtnPrint.Name = "RadioBtnPrint"
        Me.RadioBtnPrint.Size = New System.Drawing.Size(144, 16)
        Me.RadioBtnPrint.TabIndex = 12
        Me.RadioBtnPrint.Text = "Печать на принтер"
        '
        'RadioBtnView
        '
        Me.RadioBtnView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioBtnView.Checked = True
        Me.RadioBtnView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnView.Location = New System.Drawing.Point(8, 18)
        Me.RadioBtnView.Name = "RadioBtnView"
        Me.RadioBtnView.Size = New System.Drawing.Size(120, 16)
        Me.RadioBtnView.TabIndex = 11
        Me.RadioBtnView.TabStop = True
        Me.RadioBtnView.Text = "Печать в окно"
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(8, 240)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 23)
        Me.btnPrint.TabIndex = 13
        Me.btnPrint.Text = "Выполнить"
        '
        'btnClear
        '
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClear.Location = New System.Drawing.Point(120, 240)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(93, 23)
        Me.btnClear.TabIndex = 14
        Me.btnClear.Text = "Очистить"
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnExit.Location = New System.Drawing.Point(468, 240)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(93, 23)
        Me.btnExit.TabIndex = 15
        Me.btnExit.Text = "Закрыть"
        '
        'ToolTipKODOP
        '
        Me.ToolTipKODOP.AutoPopDelay = 5000
        Me.ToolTipKODOP.InitialDelay = 500
        Me.ToolTipKODOP.ReshowDelay = 100
        '
        'FrmOTCHET_SPR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(569, 267)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmOTCHET_SPR"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Список Справок о ..."
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
