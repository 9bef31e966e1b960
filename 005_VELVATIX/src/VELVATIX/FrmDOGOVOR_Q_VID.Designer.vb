Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDOGOVOR_Q_VID
    Inherits System.Windows.Forms.Form

    'Форма (Form) переопределяет метод Dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lbQuestion As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cmbKodContract As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GBVid As System.Windows.Forms.GroupBox
    Friend WithEvents RBtOldDOG As System.Windows.Forms.RadioButton
    Friend WithEvents RBtNewDOG As System.Windows.Forms.RadioButton
    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form. 
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmDOGOVOR_Q_VID))
        Me.GBVid = New System.Windows.Forms.GroupBox
        Me.cmbKodContract = New System.Windows.Forms.ComboBox
        Me.lbQuestion = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.RBtOldDOG = New System.Windows.Forms.RadioButton
        Me.RBtNewDOG = New System.Windows.Forms.RadioButton
        Me.GBVid.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GBVid
        '
        Me.GBVid.Controls.Add(Me.cmbKodContract)
        Me.GBVid.Controls.Add(Me.lbQuestion)
        Me.GBVid.Location = New System.Drawing.Point(8, 88)
        Me.GBVid.Name = "GBVid"
        Me.GBVid.Size = New System.Drawing.Size(624, 72)
        Me.GBVid.TabIndex = 3
        Me.GBVid.TabStop = False
        '
        'cmbKodContract
        '
        Me.cmbKodContract.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbKodContract.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKodContract.Location = New System.Drawing.Point(8, 40)
        Me.cmbKodContract.Name = "cmbKodContract"
        Me.cmbKodContract.Size = New System.Drawing.Size(608, 21)
        Me.cmbKodContract.TabIndex = 4
        '
        'lbQuestion
        '
        Me.lbQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbQuestion.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lbQuestion.Location = New System.Drawing.Point(8, 16)
        Me.lbQuestion.Name = "lbQuestion"
        Me.lbQuestion.Size = New System.Drawing.Size(608, 16)
        Me.lbQuestion.TabIndex = 1
        Me.lbQuestion.Text = "Выберите вид контракта (кредитного договора)"
        Me.lbQuestion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnOK.Location = New System.Drawing.Point(8, 168)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(93, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "Выполнить"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(536, 168)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(93, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Отменить"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RBtOldDOG)
        Me.GroupBox2.Controls.Add(Me.RBtNewDOG)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(624, 88)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label1.Location = New System.Drawing.Point(136, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(360, 32)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Вы хотите оформить новый Договор или дополнительное соглашение к текущему Договору" & _
            " ?"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RBtOldDOG
        '
        Me.RBtOldDOG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RBtOldDOG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBtOldDOG.Location = New System.Drawing.Point(296, 56)
        Me.RBtOldDOG.Name = "RBtOldDOG"
        Me.RBtOldDOG.Size = New System.Drawing.Size(312, 17)
        Me.RBtOldDOG.TabIndex = 2
        Me.RBtOldDOG.Text = "Дополнительное соглашение к текущему Договору"
        '
        'RBtNewDOG
        '
        Me.RBtNewDOG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RBtNewDOG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBtNewDOG.Location = New System.Drawing.Point(72, 56)
        Me.RBtNewDOG.Name = "RBtNewDOG"
        Me.RBtNewDOG.Size = New System.Drawing.Size(120, 17)
        Me.RBtNewDOG.TabIndex = 1
        Me.RBtNewDOG.Text = "Новый Договор"
        '
        'FrmDOGOVOR_Q_VID
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(640, 199)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GBVid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDOGOVOR_Q_VID"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Добавление Договора / дополнительного соглашения к Договору"
        Me.GBVid.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
