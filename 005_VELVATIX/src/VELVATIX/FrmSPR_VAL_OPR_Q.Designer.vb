Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSPR_VAL_OPR_Q
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSPR As System.Windows.Forms.Button
    Friend WithEvents cmdVAL_OPR As System.Windows.Forms.Button
    Friend WithEvents lbQuestion As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents RadioBtn_138I As System.Windows.Forms.RadioButton
    Friend WithEvents gb138I As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtn_117I As System.Windows.Forms.RadioButton
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSPR_VAL_OPR_Q))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lbQuestion = New System.Windows.Forms.Label
        Me.cmdSPR = New System.Windows.Forms.Button
        Me.cmdVAL_OPR = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.gb138I = New System.Windows.Forms.GroupBox
        Me.RadioBtn_117I = New System.Windows.Forms.RadioButton
        Me.RadioBtn_138I = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.gb138I.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.gb138I)
        Me.GroupBox1.Controls.Add(Me.lbQuestion)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(537, 168)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'lbQuestion
        '
        Me.lbQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbQuestion.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lbQuestion.Location = New System.Drawing.Point(8, 8)
        Me.lbQuestion.Name = "lbQuestion"
        Me.lbQuestion.Size = New System.Drawing.Size(520, 72)
        Me.lbQuestion.TabIndex = 1
        Me.lbQuestion.Text = "Вы хотите добавить новую Справку о валютных операциях или валютную операцию в те" & _
        "кущую Справку о ВО?"
        Me.lbQuestion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSPR
        '
        Me.cmdSPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmdSPR.Location = New System.Drawing.Point(24, 136)
        Me.cmdSPR.Name = "cmdSPR"
        Me.cmdSPR.Size = New System.Drawing.Size(240, 24)
        Me.cmdSPR.TabIndex = 1
        Me.cmdSPR.Text = "Добавить новую Справку о ВО"
        '
        'cmdVAL_OPR
        '
        Me.cmdVAL_OPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmdVAL_OPR.Location = New System.Drawing.Point(288, 136)
        Me.cmdVAL_OPR.Name = "cmdVAL_OPR"
        Me.cmdVAL_OPR.Size = New System.Drawing.Size(240, 24)
        Me.cmdVAL_OPR.TabIndex = 2
        Me.cmdVAL_OPR.Text = "Добавить ВО в текущую Справку о ВО"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(248, 88)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(0, 0)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.TabStop = False
        Me.btnCancel.Text = "Отменить"
        '
        'gb138I
        '
        Me.gb138I.Controls.Add(Me.RadioBtn_117I)
        Me.gb138I.Controls.Add(Me.RadioBtn_138I)
        Me.gb138I.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gb138I.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.gb138I.Location = New System.Drawing.Point(16, 80)
        Me.gb138I.Name = "gb138I"
        Me.gb138I.Size = New System.Drawing.Size(240, 48)
        Me.gb138I.TabIndex = 8
        Me.gb138I.TabStop = False
        Me.gb138I.Text = "Форма  Справки о ВО"
        '
        'RadioBtn_117I
        '
        Me.RadioBtn_117I.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtn_117I.Location = New System.Drawing.Point(144, 18)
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
        'FrmSPR_VAL_OPR_Q
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(554, 175)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.cmdVAL_OPR)
        Me.Controls.Add(Me.cmdSPR)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSPR_VAL_OPR_Q"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Справка о валютных операциях"
        Me.GroupBox1.ResumeLayout(False)
        Me.gb138I.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
