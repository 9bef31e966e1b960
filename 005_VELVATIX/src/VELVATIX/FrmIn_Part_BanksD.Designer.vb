Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmIn_Part_BanksD
	Inherits System.Windows.Forms.Form

	'Форма переопределяет dispose для очистки списка компонентов.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents BtnAdd As System.Windows.Forms.Button
	Friend WithEvents BtnExit As System.Windows.Forms.Button
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents tbNAMEB As System.Windows.Forms.TextBox
	Friend WithEvents tbBIK As System.Windows.Forms.TextBox
	Friend WithEvents tbSWIFT As System.Windows.Forms.TextBox
	Friend WithEvents cmbHP As System.Windows.Forms.ComboBox
	Friend WithEvents btnFindSWIFT As System.Windows.Forms.Button
	Friend WithEvents btnFindBIK As System.Windows.Forms.Button
	Friend WithEvents Label24 As System.Windows.Forms.Label
	Friend WithEvents cmbKODS As System.Windows.Forms.ComboBox
	Friend WithEvents CmbNameKODS As System.Windows.Forms.ComboBox

	'Требуется переменная конструктора форм Windows.
	Private components As System.ComponentModel.IContainer

	'Примечание: следующая процедура является обязательной для конструктора форм Windows.
	'Для ее изменения используйте конструктор форм Windows. 
	'Не изменяйте ее в редакторе исходного кода.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmIn_Part_BanksD))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.CmbNameKODS = New System.Windows.Forms.ComboBox
        Me.cmbKODS = New System.Windows.Forms.ComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.btnFindSWIFT = New System.Windows.Forms.Button
        Me.btnFindBIK = New System.Windows.Forms.Button
        Me.cmbHP = New System.Windows.Forms.ComboBox
        Me.tbSWIFT = New System.Windows.Forms.TextBox
        Me.tbBIK = New System.Windows.Forms.TextBox
        Me.tbNAMEB = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.BtnAdd = New System.Windows.Forms.Button
        Me.BtnExit = New System.Windows.Forms.Button
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.CmbNameKODS)
        Me.GroupBox2.Controls.Add(Me.cmbKODS)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.btnFindSWIFT)
        Me.GroupBox2.Controls.Add(Me.btnFindBIK)
        Me.GroupBox2.Controls.Add(Me.cmbHP)
        Me.GroupBox2.Controls.Add(Me.tbSWIFT)
        Me.GroupBox2.Controls.Add(Me.tbBIK)
        Me.GroupBox2.Controls.Add(Me.tbNAMEB)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(472, 169)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Реквизиты Банка Иностранного контрагента"
        '
        'CmbNameKODS
        '
        Me.CmbNameKODS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbNameKODS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbNameKODS.Location = New System.Drawing.Point(208, 133)
        Me.CmbNameKODS.Name = "CmbNameKODS"
        Me.CmbNameKODS.Size = New System.Drawing.Size(256, 21)
        Me.CmbNameKODS.TabIndex = 7
        Me.CmbNameKODS.TabStop = False
        '
        'cmbKODS
        '
        Me.cmbKODS.Location = New System.Drawing.Point(120, 133)
        Me.cmbKODS.MaxLength = 3
        Me.cmbKODS.Name = "cmbKODS"
        Me.cmbKODS.Size = New System.Drawing.Size(80, 21)
        Me.cmbKODS.TabIndex = 6
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Silver
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(8, 133)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(104, 20)
        Me.Label24.TabIndex = 103
        Me.Label24.Text = "Код страны  "
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFindSWIFT
        '
        Me.btnFindSWIFT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindSWIFT.Image = CType(resources.GetObject("btnFindSWIFT.Image"), System.Drawing.Image)
        Me.btnFindSWIFT.Location = New System.Drawing.Point(434, 70)
        Me.btnFindSWIFT.Name = "btnFindSWIFT"
        Me.btnFindSWIFT.Size = New System.Drawing.Size(27, 23)
        Me.btnFindSWIFT.TabIndex = 4
        '
        'btnFindBIK
        '
        Me.btnFindBIK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindBIK.Image = CType(resources.GetObject("btnFindBIK.Image"), System.Drawing.Image)
        Me.btnFindBIK.Location = New System.Drawing.Point(434, 45)
        Me.btnFindBIK.Name = "btnFindBIK"
        Me.btnFindBIK.Size = New System.Drawing.Size(27, 23)
        Me.btnFindBIK.TabIndex = 2
        '
        'cmbHP
        '
        Me.cmbHP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbHP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHP.Items.AddRange(New Object() {"", "НР"})
        Me.cmbHP.Location = New System.Drawing.Point(280, 108)
        Me.cmbHP.Name = "cmbHP"
        Me.cmbHP.Size = New System.Drawing.Size(183, 21)
        Me.cmbHP.TabIndex = 5
        '
        'tbSWIFT
        '
        Me.tbSWIFT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSWIFT.Location = New System.Drawing.Point(280, 70)
        Me.tbSWIFT.MaxLength = 11
        Me.tbSWIFT.Name = "tbSWIFT"
        Me.tbSWIFT.Size = New System.Drawing.Size(146, 20)
        Me.tbSWIFT.TabIndex = 3
        Me.tbSWIFT.Text = ""
        '
        'tbBIK
        '
        Me.tbBIK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbBIK.Location = New System.Drawing.Point(280, 45)
        Me.tbBIK.MaxLength = 9
        Me.tbBIK.Name = "tbBIK"
        Me.tbBIK.Size = New System.Drawing.Size(146, 20)
        Me.tbBIK.TabIndex = 1
        Me.tbBIK.Text = ""
        '
        'tbNAMEB
        '
        Me.tbNAMEB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbNAMEB.Location = New System.Drawing.Point(120, 20)
        Me.tbNAMEB.MaxLength = 300
        Me.tbNAMEB.Name = "tbNAMEB"
        Me.tbNAMEB.Size = New System.Drawing.Size(340, 20)
        Me.tbNAMEB.TabIndex = 0
        Me.tbNAMEB.Text = ""
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(264, 20)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Код ""НР"" - для других банков-нерезидентов"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(264, 32)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Код банка по справочнику ""СВИФТ"" для банка-нерезидента, участника системы ""СВИФТ" & _
            """"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(264, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "БИК, для уполномоченных Банков"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Наименование"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnAdd
        '
        Me.BtnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnAdd.Location = New System.Drawing.Point(8, 184)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(93, 23)
        Me.BtnAdd.TabIndex = 8
        Me.BtnAdd.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.BtnAdd.Text = "Добавить"
        '
        'BtnExit
        '
        Me.BtnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnExit.Location = New System.Drawing.Point(384, 184)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(93, 23)
        Me.BtnExit.TabIndex = 9
        Me.BtnExit.Text = "Выход"
        '
        'FrmIn_Part_BanksD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BtnExit
        Me.ClientSize = New System.Drawing.Size(488, 213)
        Me.Controls.Add(Me.BtnAdd)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.BtnExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(496, 240)
        Me.Name = "FrmIn_Part_BanksD"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
