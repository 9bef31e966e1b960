Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOBESPECHD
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbNameVALP As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVALP As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbKODOB As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmbExit As System.Windows.Forms.Button
    Friend WithEvents txtSUMK As System.Windows.Forms.TextBox
    Friend WithEvents txtSUMP As System.Windows.Forms.TextBox
    Friend WithEvents txtD_PRED As System.Windows.Forms.TextBox
    Friend WithEvents cmbVALK As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNameVALK As System.Windows.Forms.ComboBox
    Friend WithEvents па As System.Windows.Forms.Label
    Friend WithEvents tbKKURS As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmOBESPECHD))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.tbKKURS = New System.Windows.Forms.TextBox
        Me.па = New System.Windows.Forms.Label
        Me.cmbNameVALK = New System.Windows.Forms.ComboBox
        Me.cmbVALK = New System.Windows.Forms.ComboBox
        Me.txtSUMK = New System.Windows.Forms.TextBox
        Me.txtSUMP = New System.Windows.Forms.TextBox
        Me.cmbNameVALP = New System.Windows.Forms.ComboBox
        Me.cmbVALP = New System.Windows.Forms.ComboBox
        Me.cmbKODOB = New System.Windows.Forms.ComboBox
        Me.txtD_PRED = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmbExit = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.tbKKURS)
        Me.GroupBox1.Controls.Add(Me.па)
        Me.GroupBox1.Controls.Add(Me.cmbNameVALK)
        Me.GroupBox1.Controls.Add(Me.cmbVALK)
        Me.GroupBox1.Controls.Add(Me.txtSUMK)
        Me.GroupBox1.Controls.Add(Me.txtSUMP)
        Me.GroupBox1.Controls.Add(Me.cmbNameVALP)
        Me.GroupBox1.Controls.Add(Me.cmbVALP)
        Me.GroupBox1.Controls.Add(Me.cmbKODOB)
        Me.GroupBox1.Controls.Add(Me.txtD_PRED)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(520, 202)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Обеспечение исполнения обязательств нерезидента перед резидентом"
        '
        'tbKKURS
        '
        Me.tbKKURS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbKKURS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbKKURS.Location = New System.Drawing.Point(224, 173)
        Me.tbKKURS.MaxLength = 20
        Me.tbKKURS.Name = "tbKKURS"
        Me.tbKKURS.Size = New System.Drawing.Size(289, 20)
        Me.tbKKURS.TabIndex = 8
        Me.tbKKURS.Text = ""
        '
        'па
        '
        Me.па.BackColor = System.Drawing.Color.Silver
        Me.па.ForeColor = System.Drawing.SystemColors.ControlText
        Me.па.Location = New System.Drawing.Point(8, 173)
        Me.па.Name = "па"
        Me.па.Size = New System.Drawing.Size(208, 20)
        Me.па.TabIndex = 77
        Me.па.Text = "Кросс-курс"
        Me.па.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbNameVALK
        '
        Me.cmbNameVALK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNameVALK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbNameVALK.Location = New System.Drawing.Point(312, 122)
        Me.cmbNameVALK.Name = "cmbNameVALK"
        Me.cmbNameVALK.Size = New System.Drawing.Size(201, 21)
        Me.cmbNameVALK.TabIndex = 6
        Me.cmbNameVALK.TabStop = False
        '
        'cmbVALK
        '
        Me.cmbVALK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbVALK.Location = New System.Drawing.Point(224, 122)
        Me.cmbVALK.MaxLength = 3
        Me.cmbVALK.Name = "cmbVALK"
        Me.cmbVALK.Size = New System.Drawing.Size(82, 21)
        Me.cmbVALK.TabIndex = 5
        '
        'txtSUMK
        '
        Me.txtSUMK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSUMK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSUMK.Location = New System.Drawing.Point(224, 147)
        Me.txtSUMK.MaxLength = 20
        Me.txtSUMK.Name = "txtSUMK"
        Me.txtSUMK.Size = New System.Drawing.Size(289, 20)
        Me.txtSUMK.TabIndex = 7
        Me.txtSUMK.Text = ""
        '
        'txtSUMP
        '
        Me.txtSUMP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSUMP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSUMP.Location = New System.Drawing.Point(224, 96)
        Me.txtSUMP.MaxLength = 20
        Me.txtSUMP.Name = "txtSUMP"
        Me.txtSUMP.Size = New System.Drawing.Size(289, 20)
        Me.txtSUMP.TabIndex = 4
        Me.txtSUMP.Text = ""
        '
        'cmbNameVALP
        '
        Me.cmbNameVALP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNameVALP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbNameVALP.Location = New System.Drawing.Point(312, 70)
        Me.cmbNameVALP.Name = "cmbNameVALP"
        Me.cmbNameVALP.Size = New System.Drawing.Size(201, 21)
        Me.cmbNameVALP.TabIndex = 3
        Me.cmbNameVALP.TabStop = False
        '
        'cmbVALP
        '
        Me.cmbVALP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbVALP.Location = New System.Drawing.Point(224, 70)
        Me.cmbVALP.MaxLength = 3
        Me.cmbVALP.Name = "cmbVALP"
        Me.cmbVALP.Size = New System.Drawing.Size(80, 21)
        Me.cmbVALP.TabIndex = 2
        '
        'cmbKODOB
        '
        Me.cmbKODOB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbKODOB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKODOB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbKODOB.Location = New System.Drawing.Point(224, 45)
        Me.cmbKODOB.Name = "cmbKODOB"
        Me.cmbKODOB.Size = New System.Drawing.Size(289, 21)
        Me.cmbKODOB.TabIndex = 1
        '
        'txtD_PRED
        '
        Me.txtD_PRED.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtD_PRED.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtD_PRED.Location = New System.Drawing.Point(224, 20)
        Me.txtD_PRED.MaxLength = 10
        Me.txtD_PRED.Name = "txtD_PRED"
        Me.txtD_PRED.Size = New System.Drawing.Size(289, 20)
        Me.txtD_PRED.TabIndex = 0
        Me.txtD_PRED.Text = ""
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Silver
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(8, 147)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(210, 20)
        Me.Label15.TabIndex = 75
        Me.Label15.Text = "Сумма в валюте цены контракта "
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Silver
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 122)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(208, 20)
        Me.Label14.TabIndex = 74
        Me.Label14.Text = "Валюта цены контракта "
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Silver
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 96)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(208, 20)
        Me.Label10.TabIndex = 70
        Me.Label10.Text = "Сумма обеспечения"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Silver
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 70)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(208, 20)
        Me.Label9.TabIndex = 69
        Me.Label9.Text = "Валюта обеспечения"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Silver
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(208, 20)
        Me.Label7.TabIndex = 67
        Me.Label7.Text = "Код вида обеспечения"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(210, 20)
        Me.Label6.TabIndex = 66
        Me.Label6.Text = "Дата предоставления обеспечения"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmdAdd.Location = New System.Drawing.Point(8, 216)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(93, 23)
        Me.cmdAdd.TabIndex = 9
        Me.cmdAdd.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.cmdAdd.Text = "Добавить"
        '
        'cmbExit
        '
        Me.cmbExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmbExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbExit.Location = New System.Drawing.Point(432, 216)
        Me.cmbExit.Name = "cmbExit"
        Me.cmbExit.Size = New System.Drawing.Size(93, 23)
        Me.cmbExit.TabIndex = 10
        Me.cmbExit.Text = "Выход"
        '
        'FrmOBESPECHD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.cmbExit
        Me.ClientSize = New System.Drawing.Size(536, 245)
        Me.Controls.Add(Me.cmbExit)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdAdd)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(544, 272)
        Me.Name = "FrmOBESPECHD"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
