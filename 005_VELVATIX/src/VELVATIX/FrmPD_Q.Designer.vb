Namespace VELVATIX
Partial Class FrmPD_Q
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmPD_Q))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lbQuestion = New System.Windows.Forms.Label
        Me.cmdAddSPR = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.RadioBtnOldSPR = New System.Windows.Forms.RadioButton
        Me.RadioBtnNewSPR = New System.Windows.Forms.RadioButton
        Me.LbNewSPR1 = New System.Windows.Forms.Label
        Me.LbNewSPR2 = New System.Windows.Forms.Label
        Me.tbNumberSpravki = New System.Windows.Forms.TextBox
        Me.tbD_PRED = New System.Windows.Forms.TextBox
        Me.GBOldSPR = New System.Windows.Forms.GroupBox
        Me.cmbSPR_CONFIRM = New System.Windows.Forms.ComboBox
        Me.cmbSPR_CONFIRM_ID = New System.Windows.Forms.ComboBox
        Me.GroupBox1.SuspendLayout()
        Me.GBOldSPR.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lbQuestion)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(457, 88)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'lbQuestion
        '
        Me.lbQuestion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbQuestion.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lbQuestion.Location = New System.Drawing.Point(8, 16)
        Me.lbQuestion.Name = "lbQuestion"
        Me.lbQuestion.Size = New System.Drawing.Size(440, 56)
        Me.lbQuestion.TabIndex = 1
        Me.lbQuestion.Text = "Вы хотите включить ПД в новую Справку о ПД или в существующую Справку о ПД ?"
        Me.lbQuestion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdAddSPR
        '
        Me.cmdAddSPR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAddSPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmdAddSPR.Location = New System.Drawing.Point(8, 184)
        Me.cmdAddSPR.Name = "cmdAddSPR"
        Me.cmdAddSPR.Size = New System.Drawing.Size(112, 24)
        Me.cmdAddSPR.TabIndex = 6
        Me.cmdAddSPR.Text = "Включить"
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmdExit.Location = New System.Drawing.Point(352, 184)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(112, 24)
        Me.cmdExit.TabIndex = 7
        Me.cmdExit.Text = "Закрыть"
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
        'RadioBtnOldSPR
        '
        Me.RadioBtnOldSPR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioBtnOldSPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioBtnOldSPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnOldSPR.Location = New System.Drawing.Point(248, 96)
        Me.RadioBtnOldSPR.Name = "RadioBtnOldSPR"
        Me.RadioBtnOldSPR.Size = New System.Drawing.Size(200, 17)
        Me.RadioBtnOldSPR.TabIndex = 2
        Me.RadioBtnOldSPR.Text = "в существующую Справку о ПД"
        '
        'RadioBtnNewSPR
        '
        Me.RadioBtnNewSPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioBtnNewSPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnNewSPR.Location = New System.Drawing.Point(48, 96)
        Me.RadioBtnNewSPR.Name = "RadioBtnNewSPR"
        Me.RadioBtnNewSPR.Size = New System.Drawing.Size(160, 17)
        Me.RadioBtnNewSPR.TabIndex = 1
        Me.RadioBtnNewSPR.Text = "в новую Справку о ПД"
        '
        'LbNewSPR1
        '
        Me.LbNewSPR1.BackColor = System.Drawing.Color.Silver
        Me.LbNewSPR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LbNewSPR1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LbNewSPR1.Location = New System.Drawing.Point(40, 128)
        Me.LbNewSPR1.Name = "LbNewSPR1"
        Me.LbNewSPR1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LbNewSPR1.Size = New System.Drawing.Size(248, 20)
        Me.LbNewSPR1.TabIndex = 22
        Me.LbNewSPR1.Text = "Справка о подтверждающих документах №"
        Me.LbNewSPR1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LbNewSPR1.Visible = False
        '
        'LbNewSPR2
        '
        Me.LbNewSPR2.BackColor = System.Drawing.Color.Silver
        Me.LbNewSPR2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LbNewSPR2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LbNewSPR2.Location = New System.Drawing.Point(40, 152)
        Me.LbNewSPR2.Name = "LbNewSPR2"
        Me.LbNewSPR2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LbNewSPR2.Size = New System.Drawing.Size(248, 20)
        Me.LbNewSPR2.TabIndex = 21
        Me.LbNewSPR2.Text = "от "
        Me.LbNewSPR2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LbNewSPR2.Visible = False
        '
        'tbNumberSpravki
        '
        Me.tbNumberSpravki.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbNumberSpravki.Location = New System.Drawing.Point(296, 128)
        Me.tbNumberSpravki.Name = "tbNumberSpravki"
        Me.tbNumberSpravki.Size = New System.Drawing.Size(112, 20)
        Me.tbNumberSpravki.TabIndex = 3
        Me.tbNumberSpravki.Text = ""
        Me.tbNumberSpravki.Visible = False
        '
        'tbD_PRED
        '
        Me.tbD_PRED.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbD_PRED.Location = New System.Drawing.Point(296, 152)
        Me.tbD_PRED.MaxLength = 10
        Me.tbD_PRED.Name = "tbD_PRED"
        Me.tbD_PRED.Size = New System.Drawing.Size(112, 20)
        Me.tbD_PRED.TabIndex = 4
        Me.tbD_PRED.Text = ""
        '
        'GBOldSPR
        '
        Me.GBOldSPR.Controls.Add(Me.cmbSPR_CONFIRM)
        Me.GBOldSPR.Controls.Add(Me.cmbSPR_CONFIRM_ID)
        Me.GBOldSPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GBOldSPR.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GBOldSPR.Location = New System.Drawing.Point(8, 120)
        Me.GBOldSPR.Name = "GBOldSPR"
        Me.GBOldSPR.Size = New System.Drawing.Size(456, 48)
        Me.GBOldSPR.TabIndex = 23
        Me.GBOldSPR.TabStop = False
        Me.GBOldSPR.Text = "Список справок о подтверждающих документах"
        Me.GBOldSPR.Visible = False
        '
        'cmbSPR_CONFIRM
        '
        Me.cmbSPR_CONFIRM.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSPR_CONFIRM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSPR_CONFIRM.Location = New System.Drawing.Point(8, 16)
        Me.cmbSPR_CONFIRM.Name = "cmbSPR_CONFIRM"
        Me.cmbSPR_CONFIRM.Size = New System.Drawing.Size(444, 21)
        Me.cmbSPR_CONFIRM.TabIndex = 5
        Me.cmbSPR_CONFIRM.Visible = False
        '
        'cmbSPR_CONFIRM_ID
        '
        Me.cmbSPR_CONFIRM_ID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSPR_CONFIRM_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSPR_CONFIRM_ID.Location = New System.Drawing.Point(488, 16)
        Me.cmbSPR_CONFIRM_ID.Name = "cmbSPR_CONFIRM_ID"
        Me.cmbSPR_CONFIRM_ID.Size = New System.Drawing.Size(0, 20)
        Me.cmbSPR_CONFIRM_ID.TabIndex = 4
        Me.cmbSPR_CONFIRM_ID.Visible = False
        '
        'FrmPD_Q
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(474, 215)
        Me.Controls.Add(Me.GBOldSPR)
        Me.Controls.Add(Me.LbNewSPR1)
        Me.Controls.Add(Me.LbNewSPR2)
        Me.Controls.Add(Me.tbNumberSpravki)
        Me.Controls.Add(Me.tbD_PRED)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdAddSPR)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.RadioBtnOldSPR)
        Me.Controls.Add(Me.RadioBtnNewSPR)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPD_Q"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Включение ПД в Справку о ПД"
        Me.GroupBox1.ResumeLayout(False)
        Me.GBOldSPR.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbQuestion As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cmdAddSPR As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents RadioBtnOldSPR As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnNewSPR As System.Windows.Forms.RadioButton
    Friend WithEvents LbNewSPR1 As System.Windows.Forms.Label
    Friend WithEvents LbNewSPR2 As System.Windows.Forms.Label
    Friend WithEvents tbNumberSpravki As System.Windows.Forms.TextBox
    Friend WithEvents tbD_PRED As System.Windows.Forms.TextBox
    Friend WithEvents cmbSPR_CONFIRM As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSPR_CONFIRM_ID As System.Windows.Forms.ComboBox
    Friend WithEvents GBOldSPR As System.Windows.Forms.GroupBox
End Class
End Namespace
