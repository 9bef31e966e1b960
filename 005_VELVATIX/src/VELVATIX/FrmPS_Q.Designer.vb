Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPS_Q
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
    Friend WithEvents lbQuestion As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cmbKodContract As System.Windows.Forms.ComboBox
    Friend WithEvents gb138I As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtn_117I As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtn_138I As System.Windows.Forms.RadioButton
    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее с помощью редактора исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmPS_Q))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbKodContract = New System.Windows.Forms.ComboBox()
        Me.lbQuestion = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gb138I = New System.Windows.Forms.GroupBox()
        Me.RadioBtn_117I = New System.Windows.Forms.RadioButton()
        Me.RadioBtn_138I = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.gb138I.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmbKodContract)
        Me.GroupBox1.Controls.Add(Me.lbQuestion)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(522, 80)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'cmbKodContract
        '
        Me.cmbKodContract.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbKodContract.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKodContract.Location = New System.Drawing.Point(8, 48)
        Me.cmbKodContract.Name = "cmbKodContract"
        Me.cmbKodContract.Size = New System.Drawing.Size(506, 21)
        Me.cmbKodContract.TabIndex = 2
        '
        'lbQuestion
        '
        Me.lbQuestion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbQuestion.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lbQuestion.Location = New System.Drawing.Point(8, 16)
        Me.lbQuestion.Name = "lbQuestion"
        Me.lbQuestion.Size = New System.Drawing.Size(506, 24)
        Me.lbQuestion.TabIndex = 1
        Me.lbQuestion.Text = "Выберите тип Паспорта сделки, который Вы хотите оформить :"
        Me.lbQuestion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnOK.Location = New System.Drawing.Point(8, 144)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(93, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "Выбрать"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(432, 144)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(93, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Отменить"
        '
        'gb138I
        '
        Me.gb138I.Controls.Add(Me.RadioBtn_117I)
        Me.gb138I.Controls.Add(Me.RadioBtn_138I)
        Me.gb138I.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gb138I.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.gb138I.Location = New System.Drawing.Point(8, 88)
        Me.gb138I.Name = "gb138I"
        Me.gb138I.Size = New System.Drawing.Size(288, 48)
        Me.gb138I.TabIndex = 8
        Me.gb138I.TabStop = False
        Me.gb138I.Text = "Форма  ПС"
        '
        'RadioBtn_117I
        '
        Me.RadioBtn_117I.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtn_117I.Location = New System.Drawing.Point(184, 18)
        Me.RadioBtn_117I.Name = "RadioBtn_117I"
        Me.RadioBtn_117I.Size = New System.Drawing.Size(80, 17)
        Me.RadioBtn_117I.TabIndex = 8
        Me.RadioBtn_117I.Text = "по 117-И"
        '
        'RadioBtn_138I
        '
        Me.RadioBtn_138I.Checked = True
        Me.RadioBtn_138I.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtn_138I.Location = New System.Drawing.Point(24, 18)
        Me.RadioBtn_138I.Name = "RadioBtn_138I"
        Me.RadioBtn_138I.Size = New System.Drawing.Size(80, 17)
        Me.RadioBtn_138I.TabIndex = 7
        Me.RadioBtn_138I.TabStop = True
        Me.RadioBtn_138I.Text = "по 138-И"
        '
        'FrmPS_Q
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(538, 174)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gb138I)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPS_Q"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Добавление Паспорта сделки"
        Me.GroupBox1.ResumeLayout(False)
        Me.gb138I.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
