Option Strict Off
Option Explicit On
Namespace LANMERIA
Partial Class FrmSPR_CONFIRM_Q
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSPR_CONFIRM_Q))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lbQuestion = New System.Windows.Forms.Label()
        Me.cmdSPR = New System.Windows.Forms.Button()
        Me.cmdDOC = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lbQuestion)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(520, 80)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'lbQuestion
        '
        Me.lbQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbQuestion.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lbQuestion.Location = New System.Drawing.Point(24, 16)
        Me.lbQuestion.Name = "lbQuestion"
        Me.lbQuestion.Size = New System.Drawing.Size(480, 48)
        Me.lbQuestion.TabIndex = 1
        Me.lbQuestion.Text = "Вы хотите оформить новую справку о подтверждающих документах или подтверждающий д" & _
            "окумент в текущую справку ?"
        Me.lbQuestion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSPR
        '
        Me.cmdSPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmdSPR.Location = New System.Drawing.Point(8, 88)
        Me.cmdSPR.Name = "cmdSPR"
        Me.cmdSPR.Size = New System.Drawing.Size(232, 24)
        Me.cmdSPR.TabIndex = 2
        Me.cmdSPR.Text = "Добавить справку"
        '
        'cmdDOC
        '
        Me.cmdDOC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmdDOC.Location = New System.Drawing.Point(296, 88)
        Me.cmdDOC.Name = "cmdDOC"
        Me.cmdDOC.Size = New System.Drawing.Size(232, 24)
        Me.cmdDOC.TabIndex = 3
        Me.cmdDOC.Text = "Добавить подтверждающий документ"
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
        Me.ClientSize = New System.Drawing.Size(534, 119)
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
        Me.ResumeLayout(False)

    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbQuestion As System.Windows.Forms.Label
    Friend WithEvents cmdSPR As System.Windows.Forms.Button
    Friend WithEvents cmdDOC As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
#End Region
End Class
End Namespace
