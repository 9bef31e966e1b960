Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSPR_CONFIRM_Q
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbQuestion As System.Windows.Forms.Label
    Friend WithEvents cmdSPR As System.Windows.Forms.Button
    Friend WithEvents cmdDOC As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents RadioBtn_258P As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtn_138I As System.Windows.Forms.RadioButton
    Friend WithEvents gb138I As System.Windows.Forms.GroupBox
    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSPR_CONFIRM_Q))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.gb138I = New System.Windows.Forms.GroupBox
        Me.RadioBtn_258P = New System.Windows.Forms.RadioButton
        Me.RadioBtn_138I = New System.Windows.Forms.RadioButton
        Me.lbQuestion = New System.Windows.Forms.Label
        Me.cmdSPR = New System.Windows.Forms.Button
        Me.cmdDOC = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.gb138I.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.gb138I)
        Me.GroupBox1.Controls.Add(Me.lbQuestion)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(537, 168)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'gb138I
        '
        Me.gb138I.Controls.Add(Me.RadioBtn_258P)
        Me.gb138I.Controls.Add(Me.RadioBtn_138I)
        Me.gb138I.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gb138I.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.gb138I.Location = New System.Drawing.Point(16, 80)
        Me.gb138I.Name = "gb138I"
        Me.gb138I.Size = New System.Drawing.Size(240, 48)
        Me.gb138I.TabIndex = 7
        Me.gb138I.TabStop = False
        Me.gb138I.Text = "Форма  Справки о ПД"
        '
        'RadioBtn_258P
        '
        Me.RadioBtn_258P.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtn_258P.Location = New System.Drawing.Point(144, 18)
        Me.RadioBtn_258P.Name = "RadioBtn_258P"
        Me.RadioBtn_258P.Size = New System.Drawing.Size(80, 17)
        Me.RadioBtn_258P.TabIndex = 8
        Me.RadioBtn_258P.Text = "по 258-П"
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
        'lbQuestion
        '
        Me.lbQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbQuestion.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lbQuestion.Location = New System.Drawing.Point(8, 8)
        Me.lbQuestion.Name = "lbQuestion"
        Me.lbQuestion.Size = New System.Drawing.Size(520, 72)
        Me.lbQuestion.TabIndex = 1
        Me.lbQuestion.Text = "Вы хотите добавить новую Справку о подтверждающих документах или подтверждающий " & _
            "документ в текущую Справку о ПД ?"
        Me.lbQuestion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSPR
        '
        Me.cmdSPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmdSPR.Location = New System.Drawing.Point(24, 136)
        Me.cmdSPR.Name = "cmdSPR"
        Me.cmdSPR.Size = New System.Drawing.Size(240, 24)
        Me.cmdSPR.TabIndex = 2
        Me.cmdSPR.Text = "Добавить новую Справку о ПД"
        '
        'cmdDOC
        '
        Me.cmdDOC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmdDOC.Location = New System.Drawing.Point(288, 136)
        Me.cmdDOC.Name = "cmdDOC"
        Me.cmdDOC.Size = New System.Drawing.Size(240, 24)
        Me.cmdDOC.TabIndex = 3
        Me.cmdDOC.Text = "Добавить ПД в текущую Справку о ПД"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(248, 80)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(0, 0)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.TabStop = False
        Me.btnCancel.Text = "Отменить"
        '
        'FrmSPR_CONFIRM_Q
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(554, 175)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.cmdDOC)
        Me.Controls.Add(Me.cmdSPR)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSPR_CONFIRM_Q"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Справка о подтверждающих документах"
        Me.GroupBox1.ResumeLayout(False)
        Me.gb138I.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
