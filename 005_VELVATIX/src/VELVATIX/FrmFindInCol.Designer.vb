Namespace VELVATIX
Partial Class FrmFindInCol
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tbFindText As System.Windows.Forms.TextBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents ChkRegistr As System.Windows.Forms.CheckBox
    Friend WithEvents btnFindDown As System.Windows.Forms.Button
    Friend WithEvents btnFindUp As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents LblHeaderCol As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmFindInCol))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.tbFindText = New System.Windows.Forms.TextBox
        Me.btnFindDown = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnFindUp = New System.Windows.Forms.Button
        Me.ChkRegistr = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.LblHeaderCol = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.tbFindText)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 88)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(256, 48)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Контекст для поиска"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(8, -104)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(256, 54)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Контекст для поиска"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(8, 16)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(240, 20)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Text = ""
        '
        'tbFindText
        '
        Me.tbFindText.Location = New System.Drawing.Point(8, 16)
        Me.tbFindText.Name = "tbFindText"
        Me.tbFindText.Size = New System.Drawing.Size(240, 20)
        Me.tbFindText.TabIndex = 0
        Me.tbFindText.Text = ""
        '
        'btnFindDown
        '
        Me.btnFindDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnFindDown.Image = CType(resources.GetObject("btnFindDown.Image"), System.Drawing.Image)
        Me.btnFindDown.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFindDown.Location = New System.Drawing.Point(272, 88)
        Me.btnFindDown.Name = "btnFindDown"
        Me.btnFindDown.Size = New System.Drawing.Size(120, 24)
        Me.btnFindDown.TabIndex = 2
        Me.btnFindDown.Text = "Найти ниже"
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnExit.Location = New System.Drawing.Point(272, 152)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(120, 24)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "Закрыть"
        '
        'btnFindUp
        '
        Me.btnFindUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnFindUp.Image = CType(resources.GetObject("btnFindUp.Image"), System.Drawing.Image)
        Me.btnFindUp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFindUp.Location = New System.Drawing.Point(272, 120)
        Me.btnFindUp.Name = "btnFindUp"
        Me.btnFindUp.Size = New System.Drawing.Size(120, 24)
        Me.btnFindUp.TabIndex = 4
        Me.btnFindUp.Text = "Найти выше"
        '
        'ChkRegistr
        '
        Me.ChkRegistr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ChkRegistr.Location = New System.Drawing.Point(8, 136)
        Me.ChkRegistr.Name = "ChkRegistr"
        Me.ChkRegistr.Size = New System.Drawing.Size(256, 24)
        Me.ChkRegistr.TabIndex = 9
        Me.ChkRegistr.TabStop = False
        Me.ChkRegistr.Text = "Учитывать регистр"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LblHeaderCol)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(384, 72)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Текущая колонка"
        '
        'LblHeaderCol
        '
        Me.LblHeaderCol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblHeaderCol.Location = New System.Drawing.Point(8, 16)
        Me.LblHeaderCol.Name = "LblHeaderCol"
        Me.LblHeaderCol.Size = New System.Drawing.Size(368, 48)
        Me.LblHeaderCol.TabIndex = 0
        '
        'FrmFindInCol
        '
        Me.AcceptButton = Me.btnFindDown
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(400, 187)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.ChkRegistr)
        Me.Controls.Add(Me.btnFindUp)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnFindDown)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFindInCol"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Поиск по контексту в текущей колонке"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
