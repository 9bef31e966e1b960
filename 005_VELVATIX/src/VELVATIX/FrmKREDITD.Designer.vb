Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FrmKREDITD
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmKREDITD))
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.tbD_RESERV = New System.Windows.Forms.TextBox()
    Me.tbSUMK_RESERV = New System.Windows.Forms.TextBox()
    Me.tbSUMK = New System.Windows.Forms.TextBox()
    Me.tbD_BEG = New System.Windows.Forms.TextBox()
    Me.tbD_CALC = New System.Windows.Forms.TextBox()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.cmbNameVALK = New System.Windows.Forms.ComboBox()
    Me.cmbVALK = New System.Windows.Forms.ComboBox()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.GroupBox2 = New System.Windows.Forms.GroupBox()
    Me.tbNARUSH = New System.Windows.Forms.TextBox()
    Me.tbSUM_RUB_DOLG = New System.Windows.Forms.TextBox()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.BtnAdd = New System.Windows.Forms.Button()
    Me.BtnExit = New System.Windows.Forms.Button()
    Me.btnFillR2VBK = New System.Windows.Forms.Button()
    Me.btnFillR3VBK = New System.Windows.Forms.Button()
    Me.GroupBox1.SuspendLayout()
    Me.GroupBox2.SuspendLayout()
    Me.SuspendLayout()
    '
    'GroupBox1
    '
    Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupBox1.Controls.Add(Me.tbD_RESERV)
    Me.GroupBox1.Controls.Add(Me.tbSUMK_RESERV)
    Me.GroupBox1.Controls.Add(Me.tbSUMK)
    Me.GroupBox1.Controls.Add(Me.tbD_BEG)
    Me.GroupBox1.Controls.Add(Me.tbD_CALC)
    Me.GroupBox1.Controls.Add(Me.Label7)
    Me.GroupBox1.Controls.Add(Me.Label6)
    Me.GroupBox1.Controls.Add(Me.Label5)
    Me.GroupBox1.Controls.Add(Me.cmbNameVALK)
    Me.GroupBox1.Controls.Add(Me.cmbVALK)
    Me.GroupBox1.Controls.Add(Me.Label4)
    Me.GroupBox1.Controls.Add(Me.Label1)
    Me.GroupBox1.Controls.Add(Me.GroupBox2)
    Me.GroupBox1.Controls.Add(Me.Label3)
    Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(576, 248)
    Me.GroupBox1.TabIndex = 0
    Me.GroupBox1.TabStop = False
    '
    'tbD_RESERV
    '
    Me.tbD_RESERV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.tbD_RESERV.Location = New System.Drawing.Point(288, 148)
    Me.tbD_RESERV.MaxLength = 10
    Me.tbD_RESERV.Name = "tbD_RESERV"
    Me.tbD_RESERV.Size = New System.Drawing.Size(280, 20)
    Me.tbD_RESERV.TabIndex = 7
    Me.tbD_RESERV.Text = ""
    '
    'tbSUMK_RESERV
    '
    Me.tbSUMK_RESERV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.tbSUMK_RESERV.Location = New System.Drawing.Point(288, 115)
    Me.tbSUMK_RESERV.MaxLength = 20
    Me.tbSUMK_RESERV.Name = "tbSUMK_RESERV"
    Me.tbSUMK_RESERV.Size = New System.Drawing.Size(280, 20)
    Me.tbSUMK_RESERV.TabIndex = 6
    Me.tbSUMK_RESERV.Text = ""
    '
    'tbSUMK
    '
    Me.tbSUMK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.tbSUMK.Location = New System.Drawing.Point(288, 90)
    Me.tbSUMK.MaxLength = 20
    Me.tbSUMK.Name = "tbSUMK"
    Me.tbSUMK.Size = New System.Drawing.Size(280, 20)
    Me.tbSUMK.TabIndex = 5
    Me.tbSUMK.Text = ""
    '
    'tbD_BEG
    '
    Me.tbD_BEG.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.tbD_BEG.Location = New System.Drawing.Point(288, 40)
    Me.tbD_BEG.MaxLength = 10
    Me.tbD_BEG.Name = "tbD_BEG"
    Me.tbD_BEG.Size = New System.Drawing.Size(280, 20)
    Me.tbD_BEG.TabIndex = 2
    Me.tbD_BEG.Text = ""
    '
    'tbD_CALC
    '
    Me.tbD_CALC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.tbD_CALC.Location = New System.Drawing.Point(288, 15)
    Me.tbD_CALC.MaxLength = 10
    Me.tbD_CALC.Name = "tbD_CALC"
    Me.tbD_CALC.Size = New System.Drawing.Size(280, 20)
    Me.tbD_CALC.TabIndex = 1
    Me.tbD_CALC.Text = ""
    '
    'Label7
    '
    Me.Label7.BackColor = System.Drawing.Color.Silver
    Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.Label7.Location = New System.Drawing.Point(8, 148)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(272, 20)
    Me.Label7.TabIndex = 70
    Me.Label7.Text = "Расчётная дата резервирования "
    Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label6
    '
    Me.Label6.BackColor = System.Drawing.Color.Silver
    Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.Label6.Location = New System.Drawing.Point(8, 115)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(272, 28)
    Me.Label6.TabIndex = 69
    Me.Label6.Text = "Сумма, подлежащая резервированию,  в валюте цены контракта"
    '
    'Label5
    '
    Me.Label5.BackColor = System.Drawing.Color.Silver
    Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.Label5.Location = New System.Drawing.Point(8, 90)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(272, 20)
    Me.Label5.TabIndex = 68
    Me.Label5.Text = "Сумма обязательств в валюте цены контракта "
    Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'cmbNameVALK
    '
    Me.cmbNameVALK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmbNameVALK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbNameVALK.Location = New System.Drawing.Point(360, 65)
    Me.cmbNameVALK.Name = "cmbNameVALK"
    Me.cmbNameVALK.Size = New System.Drawing.Size(208, 21)
    Me.cmbNameVALK.TabIndex = 4
    Me.cmbNameVALK.TabStop = False
    '
    'cmbVALK
    '
    Me.cmbVALK.Location = New System.Drawing.Point(288, 65)
    Me.cmbVALK.MaxLength = 3
    Me.cmbVALK.Name = "cmbVALK"
    Me.cmbVALK.Size = New System.Drawing.Size(72, 21)
    Me.cmbVALK.TabIndex = 3
    '
    'Label4
    '
    Me.Label4.BackColor = System.Drawing.Color.Silver
    Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.Label4.Location = New System.Drawing.Point(8, 65)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(272, 20)
    Me.Label4.TabIndex = 65
    Me.Label4.Text = "Валюта цены контракта "
    Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label1
    '
    Me.Label1.BackColor = System.Drawing.Color.Silver
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.Label1.Location = New System.Drawing.Point(8, 40)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(272, 20)
    Me.Label1.TabIndex = 64
    Me.Label1.Text = "Дата возникновения обязательств"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'GroupBox2
    '
    Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupBox2.Controls.Add(Me.tbNARUSH)
    Me.GroupBox2.Controls.Add(Me.tbSUM_RUB_DOLG)
    Me.GroupBox2.Controls.Add(Me.Label2)
    Me.GroupBox2.Controls.Add(Me.Label9)
    Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
    Me.GroupBox2.Location = New System.Drawing.Point(8, 173)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(560, 68)
    Me.GroupBox2.TabIndex = 8
    Me.GroupBox2.TabStop = False
    Me.GroupBox2.Text = "По расчётам банка ПС"
    '
    'tbNARUSH
    '
    Me.tbNARUSH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.tbNARUSH.Location = New System.Drawing.Point(280, 40)
    Me.tbNARUSH.MaxLength = 10
    Me.tbNARUSH.Name = "tbNARUSH"
    Me.tbNARUSH.Size = New System.Drawing.Size(272, 20)
    Me.tbNARUSH.TabIndex = 10
    Me.tbNARUSH.Text = ""
    '
    'tbSUM_RUB_DOLG
    '
    Me.tbSUM_RUB_DOLG.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.tbSUM_RUB_DOLG.Location = New System.Drawing.Point(280, 15)
    Me.tbSUM_RUB_DOLG.MaxLength = 20
    Me.tbSUM_RUB_DOLG.Name = "tbSUM_RUB_DOLG"
    Me.tbSUM_RUB_DOLG.Size = New System.Drawing.Size(272, 20)
    Me.tbSUM_RUB_DOLG.TabIndex = 9
    Me.tbSUM_RUB_DOLG.Text = ""
    '
    'Label2
    '
    Me.Label2.BackColor = System.Drawing.Color.Silver
    Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label2.Location = New System.Drawing.Point(8, 15)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(265, 20)
    Me.Label2.TabIndex = 121
    Me.Label2.Text = "Задолженность по резервированию, в рублях "
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label9
    '
    Me.Label9.BackColor = System.Drawing.Color.Silver
    Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label9.Location = New System.Drawing.Point(8, 40)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(265, 20)
    Me.Label9.TabIndex = 121
    Me.Label9.Text = "Несоблюдение срока резервирования"
    Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label3
    '
    Me.Label3.BackColor = System.Drawing.Color.Silver
    Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.Label3.Location = New System.Drawing.Point(8, 15)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(272, 20)
    Me.Label3.TabIndex = 63
    Me.Label3.Text = "Дата  расчёта"
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'BtnAdd
    '
    Me.BtnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.BtnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.BtnAdd.Location = New System.Drawing.Point(8, 262)
    Me.BtnAdd.Name = "BtnAdd"
    Me.BtnAdd.Size = New System.Drawing.Size(93, 23)
    Me.BtnAdd.TabIndex = 11
    Me.BtnAdd.Tag = "кнопка недоступна для ролей: AUDIT"
    Me.BtnAdd.Text = "Добавить"
    '
    'BtnExit
    '
    Me.BtnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BtnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.BtnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.BtnExit.Location = New System.Drawing.Point(490, 262)
    Me.BtnExit.Name = "BtnExit"
    Me.BtnExit.Size = New System.Drawing.Size(93, 23)
    Me.BtnExit.TabIndex = 14
    Me.BtnExit.Text = "Выход"
    '
    'btnFillR2VBK
    '
    Me.btnFillR2VBK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnFillR2VBK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.btnFillR2VBK.Location = New System.Drawing.Point(110, 262)
    Me.btnFillR2VBK.Name = "btnFillR2VBK"
    Me.btnFillR2VBK.Size = New System.Drawing.Size(176, 23)
    Me.btnFillR2VBK.TabIndex = 12
    Me.btnFillR2VBK.Tag = "кнопка недоступна для ролей: AUDIT"
    Me.btnFillR2VBK.Text = "Заполнить из II раздела ВБК"
    '
    'btnFillR3VBK
    '
    Me.btnFillR3VBK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnFillR3VBK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.btnFillR3VBK.Location = New System.Drawing.Point(296, 262)
    Me.btnFillR3VBK.Name = "btnFillR3VBK"
    Me.btnFillR3VBK.Size = New System.Drawing.Size(176, 23)
    Me.btnFillR3VBK.TabIndex = 13
    Me.btnFillR3VBK.Tag = "кнопка недоступна для ролей: AUDIT"
    Me.btnFillR3VBK.Text = "Заполнить из III раздела ВБК"
    '
    'FrmKREDITD
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.BtnExit
    Me.ClientSize = New System.Drawing.Size(594, 293)
    Me.Controls.Add(Me.btnFillR3VBK)
    Me.Controls.Add(Me.btnFillR2VBK)
    Me.Controls.Add(Me.BtnExit)
    Me.Controls.Add(Me.BtnAdd)
    Me.Controls.Add(Me.GroupBox1)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(602, 320)
    Me.Name = "FrmKREDITD"
    Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox2.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Требуется для конструктора форм Windows Forms
	Private components As System.ComponentModel.IContainer

	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents cmbVALK As System.Windows.Forms.ComboBox
	Friend WithEvents cmbNameVALK As System.Windows.Forms.ComboBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents tbD_CALC As System.Windows.Forms.TextBox
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents tbD_BEG As System.Windows.Forms.TextBox
	Friend WithEvents tbSUMK_RESERV As System.Windows.Forms.TextBox
	Friend WithEvents tbD_RESERV As System.Windows.Forms.TextBox
	Friend WithEvents tbSUM_RUB_DOLG As System.Windows.Forms.TextBox
	Friend WithEvents tbNARUSH As System.Windows.Forms.TextBox
	Friend WithEvents BtnAdd As System.Windows.Forms.Button
  Friend WithEvents BtnExit As System.Windows.Forms.Button
  Friend WithEvents btnFillR2VBK As System.Windows.Forms.Button
  Friend WithEvents btnFillR3VBK As System.Windows.Forms.Button
  Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents tbSUMK As System.Windows.Forms.TextBox
#End Region

End Class
End Namespace
