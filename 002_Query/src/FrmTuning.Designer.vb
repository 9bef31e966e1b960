Partial Class FrmTuning
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnSaveAndExit As System.Windows.Forms.Button
    Friend WithEvents ChkMaxCount As System.Windows.Forms.CheckBox
    Friend WithEvents UpDownMaxCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents rbPreviewEnabled_ON As System.Windows.Forms.RadioButton
    Friend WithEvents rbPreviewEnabled_OFF As System.Windows.Forms.RadioButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmTuning))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbPreviewEnabled_OFF = New System.Windows.Forms.RadioButton
        Me.rbPreviewEnabled_ON = New System.Windows.Forms.RadioButton
        Me.UpDownMaxCount = New System.Windows.Forms.NumericUpDown
        Me.ChkMaxCount = New System.Windows.Forms.CheckBox
        Me.BtnSaveAndExit = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.UpDownMaxCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.rbPreviewEnabled_OFF)
        Me.GroupBox1.Controls.Add(Me.rbPreviewEnabled_ON)
        Me.GroupBox1.Controls.Add(Me.UpDownMaxCount)
        Me.GroupBox1.Controls.Add(Me.ChkMaxCount)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(464, 128)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Предварительный просмотр возможных значений столбцов"
        '
        'rbPreviewEnabled_OFF
        '
        Me.rbPreviewEnabled_OFF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbPreviewEnabled_OFF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbPreviewEnabled_OFF.Location = New System.Drawing.Point(8, 88)
        Me.rbPreviewEnabled_OFF.Name = "rbPreviewEnabled_OFF"
        Me.rbPreviewEnabled_OFF.Size = New System.Drawing.Size(360, 24)
        Me.rbPreviewEnabled_OFF.TabIndex = 4
        Me.rbPreviewEnabled_OFF.Text = "Отключить режим предварительного просмотра"
        '
        'rbPreviewEnabled_ON
        '
        Me.rbPreviewEnabled_ON.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbPreviewEnabled_ON.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbPreviewEnabled_ON.Location = New System.Drawing.Point(8, 24)
        Me.rbPreviewEnabled_ON.Name = "rbPreviewEnabled_ON"
        Me.rbPreviewEnabled_ON.Size = New System.Drawing.Size(360, 24)
        Me.rbPreviewEnabled_ON.TabIndex = 3
        Me.rbPreviewEnabled_ON.Text = "Включить режим предварительного просмотра"
        '
        'UpDownMaxCount
        '
        Me.UpDownMaxCount.Enabled = False
        Me.UpDownMaxCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.UpDownMaxCount.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.UpDownMaxCount.Location = New System.Drawing.Point(400, 48)
        Me.UpDownMaxCount.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.UpDownMaxCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDownMaxCount.Name = "UpDownMaxCount"
        Me.UpDownMaxCount.Size = New System.Drawing.Size(56, 20)
        Me.UpDownMaxCount.TabIndex = 2
        Me.UpDownMaxCount.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'ChkMaxCount
        '
        Me.ChkMaxCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ChkMaxCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkMaxCount.Location = New System.Drawing.Point(24, 48)
        Me.ChkMaxCount.Name = "ChkMaxCount"
        Me.ChkMaxCount.Size = New System.Drawing.Size(376, 22)
        Me.ChkMaxCount.TabIndex = 1
        Me.ChkMaxCount.Text = "Максимальное число возвращаемых записей  (не более 10000)"
        '
        'BtnSaveAndExit
        '
        Me.BtnSaveAndExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnSaveAndExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnSaveAndExit.Location = New System.Drawing.Point(8, 145)
        Me.BtnSaveAndExit.Name = "BtnSaveAndExit"
        Me.BtnSaveAndExit.Size = New System.Drawing.Size(93, 23)
        Me.BtnSaveAndExit.TabIndex = 5
        Me.BtnSaveAndExit.Text = "Сохранить"
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnExit.Location = New System.Drawing.Point(376, 145)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(93, 23)
        Me.btnExit.TabIndex = 6
        Me.btnExit.Text = "Закрыть"
        '
        'FrmTuning
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(482, 175)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.BtnSaveAndExit)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmTuning"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Настройка"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.UpDownMaxCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
