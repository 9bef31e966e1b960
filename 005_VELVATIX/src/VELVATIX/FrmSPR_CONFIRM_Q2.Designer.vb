Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSPR_CONFIRM_Q2
  Inherits System.Windows.Forms.Form

  'Форма переопределяет dispose для очистки списка компонентов.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso Not components Is Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents lbQuestion As System.Windows.Forms.Label
  Friend WithEvents cmdSPR As System.Windows.Forms.Button
  Friend WithEvents cmdDOC As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents cmdRemoveAll As System.Windows.Forms.Button
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label

  'Является обязательной для конструктора форм Windows Forms
  Private components As System.ComponentModel.IContainer

  'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
  'Для ее изменения используйте конструктор форм Windows Form.  
  'Не изменяйте ее в редакторе исходного кода.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSPR_CONFIRM_Q2))
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.lbQuestion = New System.Windows.Forms.Label()
    Me.cmdSPR = New System.Windows.Forms.Button()
    Me.cmdDOC = New System.Windows.Forms.Button()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.cmdRemoveAll = New System.Windows.Forms.Button()
    Me.Button1 = New System.Windows.Forms.Button()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.GroupBox1.SuspendLayout()
    Me.SuspendLayout()
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.lbQuestion)
    Me.GroupBox1.Location = New System.Drawing.Point(7, 0)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(657, 112)
    Me.GroupBox1.TabIndex = 1
    Me.GroupBox1.TabStop = False
    '
    'lbQuestion
    '
    Me.lbQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.lbQuestion.ForeColor = System.Drawing.SystemColors.ActiveCaption
    Me.lbQuestion.Location = New System.Drawing.Point(16, 16)
    Me.lbQuestion.Name = "lbQuestion"
    Me.lbQuestion.Size = New System.Drawing.Size(632, 88)
    Me.lbQuestion.TabIndex = 1
    Me.lbQuestion.Text = "Вы хотите удалить Справку о ПД, удалить текущий подтверждающий документ, исключит" & _
        "ь все подтверждающие документы из Справки о ПД или исключить текущий подтверждаю" & _
        "щий документ из Справки о ПД?"
    Me.lbQuestion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'cmdSPR
    '
    Me.cmdSPR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.cmdSPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.cmdSPR.Location = New System.Drawing.Point(8, 120)
    Me.cmdSPR.Name = "cmdSPR"
    Me.cmdSPR.Size = New System.Drawing.Size(248, 24)
    Me.cmdSPR.TabIndex = 2
    Me.cmdSPR.Text = "Удалить Справку о ПД"
    '
    'cmdDOC
    '
    Me.cmdDOC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.cmdDOC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.cmdDOC.Location = New System.Drawing.Point(8, 160)
    Me.cmdDOC.Name = "cmdDOC"
    Me.cmdDOC.Size = New System.Drawing.Size(248, 24)
    Me.cmdDOC.TabIndex = 3
    Me.cmdDOC.Text = "Удалить текущий ПД"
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
    'cmdRemoveAll
    '
    Me.cmdRemoveAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.cmdRemoveAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.cmdRemoveAll.Location = New System.Drawing.Point(8, 200)
    Me.cmdRemoveAll.Name = "cmdRemoveAll"
    Me.cmdRemoveAll.Size = New System.Drawing.Size(248, 24)
    Me.cmdRemoveAll.TabIndex = 5
    Me.cmdRemoveAll.Text = "Исключить все ПД из Справки о ПД"
    '
    'Button1
    '
    Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.Button1.Location = New System.Drawing.Point(8, 240)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(248, 24)
    Me.Button1.TabIndex = 6
    Me.Button1.Text = "Исключить текуший ПД из Справки о ПД"
    '
    'Label8
    '
    Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.Label8.BackColor = System.Drawing.Color.Transparent
    Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
    Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label8.Location = New System.Drawing.Point(264, 120)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(400, 24)
    Me.Label8.TabIndex = 13
    Me.Label8.Text = "Все ПД, включённые в Справку о ПД, будут удалены из базы данных "
    Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label1
    '
    Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.Label1.BackColor = System.Drawing.Color.Transparent
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
    Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label1.Location = New System.Drawing.Point(264, 160)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(400, 24)
    Me.Label1.TabIndex = 14
    Me.Label1.Text = "Текущий ПД, включённый в Справку о ПД, будет удалён из базы данных "
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label2
    '
    Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.Label2.BackColor = System.Drawing.Color.Transparent
    Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
    Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label2.Location = New System.Drawing.Point(264, 200)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(400, 24)
    Me.Label2.TabIndex = 15
    Me.Label2.Text = "Все ПД, включённые в Справку о ПД, будут исключены из справки, но останутся в баз" & _
        "е данных "
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label3
    '
    Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.Label3.BackColor = System.Drawing.Color.Transparent
    Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
    Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label3.Location = New System.Drawing.Point(264, 240)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(400, 24)
    Me.Label3.TabIndex = 16
    Me.Label3.Text = "Текущий ПД, включённый в Справку о ПД, будет исключён из справки, но останется в б" & _
        "азе данных "
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'FrmSPR_CONFIRM_Q2
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(674, 279)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.Label8)
    Me.Controls.Add(Me.Button1)
    Me.Controls.Add(Me.cmdRemoveAll)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.cmdDOC)
    Me.Controls.Add(Me.cmdSPR)
    Me.Controls.Add(Me.GroupBox1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "FrmSPR_CONFIRM_Q2"
    Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Справка о подтверждающих документах"
    Me.GroupBox1.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
End Namespace
