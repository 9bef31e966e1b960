Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmKontrakt_CreditD
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents tbD_PS_MOD As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents tbN_PS_MOD As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents tbR3_G7 As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents tbD_END As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents tbSUMK As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents tbNameValw As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents cmbKVALK As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents tbD_KONTR As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents tbN_KONTR As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents tbF2_R3_G8 As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents cmbF2_R3_G10 As System.Windows.Forms.ComboBox
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
    Friend WithEvents cmbExit As System.Windows.Forms.Button
    Friend WithEvents chkF2_R3_G9 As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmKontrakt_CreditD))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbF2_R3_G10 = New System.Windows.Forms.ComboBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.tbF2_R3_G8 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.tbD_PS_MOD = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.tbN_PS_MOD = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.chkF2_R3_G9 = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.tbR3_G7 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.tbD_END = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.tbSUMK = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.tbNameValw = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.cmbKVALK = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.tbD_KONTR = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.tbN_KONTR = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.BtnAdd = New System.Windows.Forms.Button()
        Me.cmbExit = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbF2_R3_G10)
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.tbF2_R3_G8)
        Me.GroupBox1.Controls.Add(Me.Label41)
        Me.GroupBox1.Controls.Add(Me.tbD_PS_MOD)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.tbN_PS_MOD)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.chkF2_R3_G9)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.tbR3_G7)
        Me.GroupBox1.Controls.Add(Me.Label42)
        Me.GroupBox1.Controls.Add(Me.tbD_END)
        Me.GroupBox1.Controls.Add(Me.Label40)
        Me.GroupBox1.Controls.Add(Me.tbSUMK)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.tbNameValw)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.cmbKVALK)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.tbD_KONTR)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.tbN_KONTR)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(474, 301)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'cmbF2_R3_G10
        '
        Me.cmbF2_R3_G10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbF2_R3_G10.Location = New System.Drawing.Point(343, 228)
        Me.cmbF2_R3_G10.Name = "cmbF2_R3_G10"
        Me.cmbF2_R3_G10.Size = New System.Drawing.Size(126, 21)
        Me.cmbF2_R3_G10.TabIndex = 10
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.Silver
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label43.Location = New System.Drawing.Point(6, 228)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(337, 19)
        Me.Label43.TabIndex = 34
        Me.Label43.Text = "Код срока погашения по кредитному договору"
        '
        'tbF2_R3_G8
        '
        Me.tbF2_R3_G8.Location = New System.Drawing.Point(343, 179)
        Me.tbF2_R3_G8.MaxLength = 20
        Me.tbF2_R3_G8.Name = "tbF2_R3_G8"
        Me.tbF2_R3_G8.Size = New System.Drawing.Size(126, 19)
        Me.tbF2_R3_G8.TabIndex = 8
        Me.tbF2_R3_G8.Text = ""
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.Silver
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label41.Location = New System.Drawing.Point(6, 180)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(337, 18)
        Me.Label41.TabIndex = 32
        Me.Label41.Text = "Погашение за счёт валютной выручки"
        '
        'tbD_PS_MOD
        '
        Me.tbD_PS_MOD.Location = New System.Drawing.Point(343, 276)
        Me.tbD_PS_MOD.MaxLength = 10
        Me.tbD_PS_MOD.Name = "tbD_PS_MOD"
        Me.tbD_PS_MOD.Size = New System.Drawing.Size(126, 19)
        Me.tbD_PS_MOD.TabIndex = 12
        Me.tbD_PS_MOD.Text = ""
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Silver
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label23.Location = New System.Drawing.Point(6, 276)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(337, 18)
        Me.Label23.TabIndex = 31
        Me.Label23.Text = "Дата внесения изменений"
        '
        'tbN_PS_MOD
        '
        Me.tbN_PS_MOD.Location = New System.Drawing.Point(343, 252)
        Me.tbN_PS_MOD.MaxLength = 2
        Me.tbN_PS_MOD.Name = "tbN_PS_MOD"
        Me.tbN_PS_MOD.Size = New System.Drawing.Size(126, 19)
        Me.tbN_PS_MOD.TabIndex = 11
        Me.tbN_PS_MOD.Text = ""
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Silver
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label22.Location = New System.Drawing.Point(6, 252)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(337, 18)
        Me.Label22.TabIndex = 29
        Me.Label22.Text = "Порядковый номер изменений"
        '
        'chkF2_R3_G9
        '
        Me.chkF2_R3_G9.Location = New System.Drawing.Point(457, 204)
        Me.chkF2_R3_G9.Name = "chkF2_R3_G9"
        Me.chkF2_R3_G9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkF2_R3_G9.Size = New System.Drawing.Size(12, 22)
        Me.chkF2_R3_G9.TabIndex = 9
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Silver
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.Location = New System.Drawing.Point(6, 204)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(455, 18)
        Me.Label19.TabIndex = 23
        Me.Label19.Text = "Валютная оговорка"
        '
        'tbR3_G7
        '
        Me.tbR3_G7.Location = New System.Drawing.Point(343, 156)
        Me.tbR3_G7.MaxLength = 20
        Me.tbR3_G7.Name = "tbR3_G7"
        Me.tbR3_G7.Size = New System.Drawing.Size(126, 19)
        Me.tbR3_G7.TabIndex = 7
        Me.tbR3_G7.Text = ""
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Silver
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label42.Location = New System.Drawing.Point(6, 156)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(337, 18)
        Me.Label42.TabIndex = 15
        Me.Label42.Text = "Зачисление на счета за рубежом "
        '
        'tbD_END
        '
        Me.tbD_END.Location = New System.Drawing.Point(343, 132)
        Me.tbD_END.MaxLength = 10
        Me.tbD_END.Name = "tbD_END"
        Me.tbD_END.Size = New System.Drawing.Size(126, 19)
        Me.tbD_END.TabIndex = 6
        Me.tbD_END.Text = ""
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Silver
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label40.Location = New System.Drawing.Point(6, 132)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(337, 18)
        Me.Label40.TabIndex = 13
        Me.Label40.Text = "Дата завершения исполнения обязательств "
        '
        'tbSUMK
        '
        Me.tbSUMK.Location = New System.Drawing.Point(343, 108)
        Me.tbSUMK.MaxLength = 20
        Me.tbSUMK.Name = "tbSUMK"
        Me.tbSUMK.Size = New System.Drawing.Size(126, 19)
        Me.tbSUMK.TabIndex = 5
        Me.tbSUMK.Text = ""
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Silver
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label39.Location = New System.Drawing.Point(6, 108)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(337, 18)
        Me.Label39.TabIndex = 11
        Me.Label39.Text = "Сумма"
        '
        'tbNameValw
        '
        Me.tbNameValw.Enabled = False
        Me.tbNameValw.Location = New System.Drawing.Point(120, 84)
        Me.tbNameValw.Name = "tbNameValw"
        Me.tbNameValw.Size = New System.Drawing.Size(349, 19)
        Me.tbNameValw.TabIndex = 4
        Me.tbNameValw.Text = ""
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Silver
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label37.Location = New System.Drawing.Point(6, 84)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(116, 30)
        Me.Label37.TabIndex = 9
        Me.Label37.Text = "Наименование валюты цены"
        '
        'cmbKVALK
        '
        Me.cmbKVALK.Location = New System.Drawing.Point(343, 60)
        Me.cmbKVALK.MaxLength = 3
        Me.cmbKVALK.Name = "cmbKVALK"
        Me.cmbKVALK.Size = New System.Drawing.Size(130, 21)
        Me.cmbKVALK.Sorted = True
        Me.cmbKVALK.TabIndex = 3
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Silver
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label38.Location = New System.Drawing.Point(6, 60)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(337, 18)
        Me.Label38.TabIndex = 7
        Me.Label38.Text = "Код валюты цены"
        '
        'tbD_KONTR
        '
        Me.tbD_KONTR.Location = New System.Drawing.Point(343, 36)
        Me.tbD_KONTR.MaxLength = 10
        Me.tbD_KONTR.Name = "tbD_KONTR"
        Me.tbD_KONTR.Size = New System.Drawing.Size(126, 19)
        Me.tbD_KONTR.TabIndex = 2
        Me.tbD_KONTR.Text = ""
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Silver
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label36.Location = New System.Drawing.Point(6, 36)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(337, 18)
        Me.Label36.TabIndex = 3
        Me.Label36.Text = "Дата подписания"
        '
        'tbN_KONTR
        '
        Me.tbN_KONTR.Location = New System.Drawing.Point(120, 12)
        Me.tbN_KONTR.MaxLength = 100
        Me.tbN_KONTR.Name = "tbN_KONTR"
        Me.tbN_KONTR.Size = New System.Drawing.Size(349, 19)
        Me.tbN_KONTR.TabIndex = 1
        Me.tbN_KONTR.Text = ""
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Silver
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label35.Location = New System.Drawing.Point(6, 12)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(116, 18)
        Me.Label35.TabIndex = 1
        Me.Label35.Text = "Номер"
        '
        'BtnAdd
        '
        Me.BtnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnAdd.Location = New System.Drawing.Point(8, 307)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(93, 23)
        Me.BtnAdd.TabIndex = 13
        Me.BtnAdd.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.BtnAdd.Text = "Добавить"
        '
        'cmbExit
        '
        Me.cmbExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmbExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbExit.Location = New System.Drawing.Point(386, 307)
        Me.cmbExit.Name = "cmbExit"
        Me.cmbExit.Size = New System.Drawing.Size(93, 23)
        Me.cmbExit.TabIndex = 14
        Me.cmbExit.Text = "Выход"
        '
        'FrmKontrakt_CreditD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.cmbExit
        Me.ClientSize = New System.Drawing.Size(484, 335)
        Me.Controls.Add(Me.cmbExit)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.BtnAdd)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FrmKontrakt_CreditD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
End Namespace
