Partial Class FrmProxyTuner
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents rbDefaultProxy As System.Windows.Forms.RadioButton
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents rbTunerProxy As System.Windows.Forms.RadioButton
    Friend WithEvents lbPassword As System.Windows.Forms.Label
    Friend WithEvents lbProxyPort As System.Windows.Forms.Label
    Friend WithEvents rbWithoutProxy As System.Windows.Forms.RadioButton
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents chkAuthorization As System.Windows.Forms.CheckBox
    Friend WithEvents lbUser As System.Windows.Forms.Label
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents lbProxyIP As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmProxyTuner))
        Me.rbDefaultProxy = New System.Windows.Forms.RadioButton
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.rbTunerProxy = New System.Windows.Forms.RadioButton
        Me.lbPassword = New System.Windows.Forms.Label
        Me.lbProxyPort = New System.Windows.Forms.Label
        Me.chkAuthorization = New System.Windows.Forms.CheckBox
        Me.rbWithoutProxy = New System.Windows.Forms.RadioButton
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.txtIP = New System.Windows.Forms.TextBox
        Me.lbUser = New System.Windows.Forms.Label
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.lbProxyIP = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbDefaultProxy
        '
        Me.rbDefaultProxy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbDefaultProxy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbDefaultProxy.Location = New System.Drawing.Point(16, 40)
        Me.rbDefaultProxy.Name = "rbDefaultProxy"
        Me.rbDefaultProxy.Size = New System.Drawing.Size(312, 20)
        Me.rbDefaultProxy.TabIndex = 1
        Me.rbDefaultProxy.Text = "Использовать системные настройки прокси-сервера"
        '
        'txtPassword
        '
        Me.txtPassword.Enabled = False
        Me.txtPassword.Location = New System.Drawing.Point(128, 176)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(192, 20)
        Me.txtPassword.TabIndex = 11
        Me.txtPassword.Text = ""
        '
        'rbTunerProxy
        '
        Me.rbTunerProxy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbTunerProxy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbTunerProxy.Location = New System.Drawing.Point(16, 64)
        Me.rbTunerProxy.Name = "rbTunerProxy"
        Me.rbTunerProxy.Size = New System.Drawing.Size(312, 20)
        Me.rbTunerProxy.TabIndex = 2
        Me.rbTunerProxy.Text = "Ручная настройка прокси-сервера:"
        '
        'lbPassword
        '
        Me.lbPassword.BackColor = System.Drawing.Color.Silver
        Me.lbPassword.Enabled = False
        Me.lbPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbPassword.Location = New System.Drawing.Point(32, 176)
        Me.lbPassword.Name = "lbPassword"
        Me.lbPassword.Size = New System.Drawing.Size(88, 20)
        Me.lbPassword.TabIndex = 10
        Me.lbPassword.Text = "Пароль"
        Me.lbPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbProxyPort
        '
        Me.lbProxyPort.BackColor = System.Drawing.Color.Silver
        Me.lbProxyPort.Enabled = False
        Me.lbProxyPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbProxyPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbProxyPort.Location = New System.Drawing.Point(224, 88)
        Me.lbProxyPort.Name = "lbProxyPort"
        Me.lbProxyPort.Size = New System.Drawing.Size(40, 20)
        Me.lbProxyPort.TabIndex = 5
        Me.lbProxyPort.Text = "Порт"
        Me.lbProxyPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAuthorization
        '
        Me.chkAuthorization.Enabled = False
        Me.chkAuthorization.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkAuthorization.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAuthorization.Location = New System.Drawing.Point(32, 128)
        Me.chkAuthorization.Name = "chkAuthorization"
        Me.chkAuthorization.Size = New System.Drawing.Size(248, 20)
        Me.chkAuthorization.TabIndex = 7
        Me.chkAuthorization.Text = "Авторизация"
        '
        'rbWithoutProxy
        '
        Me.rbWithoutProxy.Checked = True
        Me.rbWithoutProxy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbWithoutProxy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbWithoutProxy.Location = New System.Drawing.Point(16, 16)
        Me.rbWithoutProxy.Name = "rbWithoutProxy"
        Me.rbWithoutProxy.Size = New System.Drawing.Size(312, 20)
        Me.rbWithoutProxy.TabIndex = 0
        Me.rbWithoutProxy.TabStop = True
        Me.rbWithoutProxy.Text = "Без прокси-сервера"
        '
        'txtUser
        '
        Me.txtUser.Enabled = False
        Me.txtUser.Location = New System.Drawing.Point(128, 152)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(192, 20)
        Me.txtUser.TabIndex = 9
        Me.txtUser.Text = ""
        '
        'txtIP
        '
        Me.txtIP.Enabled = False
        Me.txtIP.Location = New System.Drawing.Point(80, 88)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(128, 20)
        Me.txtIP.TabIndex = 4
        Me.txtIP.Text = ""
        '
        'lbUser
        '
        Me.lbUser.BackColor = System.Drawing.Color.Silver
        Me.lbUser.Enabled = False
        Me.lbUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbUser.Location = New System.Drawing.Point(32, 152)
        Me.lbUser.Name = "lbUser"
        Me.lbUser.Size = New System.Drawing.Size(88, 20)
        Me.lbUser.TabIndex = 8
        Me.lbUser.Text = "Пользователь"
        Me.lbUser.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPort
        '
        Me.txtPort.Enabled = False
        Me.txtPort.Location = New System.Drawing.Point(272, 88)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(48, 20)
        Me.txtPort.TabIndex = 6
        Me.txtPort.Text = "8080"
        '
        'lbProxyIP
        '
        Me.lbProxyIP.BackColor = System.Drawing.Color.Silver
        Me.lbProxyIP.Enabled = False
        Me.lbProxyIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbProxyIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbProxyIP.Location = New System.Drawing.Point(32, 88)
        Me.lbProxyIP.Name = "lbProxyIP"
        Me.lbProxyIP.Size = New System.Drawing.Size(40, 20)
        Me.lbProxyIP.TabIndex = 3
        Me.lbProxyIP.Text = "Адрес"
        Me.lbProxyIP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(8, 224)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(93, 23)
        Me.btnSave.TabIndex = 12
        Me.btnSave.Text = "Сохранить"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(248, 224)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(93, 23)
        Me.btnClose.TabIndex = 13
        Me.btnClose.Text = "Закрыть"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbDefaultProxy)
        Me.GroupBox1.Controls.Add(Me.txtPassword)
        Me.GroupBox1.Controls.Add(Me.rbTunerProxy)
        Me.GroupBox1.Controls.Add(Me.lbPassword)
        Me.GroupBox1.Controls.Add(Me.lbProxyPort)
        Me.GroupBox1.Controls.Add(Me.chkAuthorization)
        Me.GroupBox1.Controls.Add(Me.rbWithoutProxy)
        Me.GroupBox1.Controls.Add(Me.txtUser)
        Me.GroupBox1.Controls.Add(Me.txtIP)
        Me.GroupBox1.Controls.Add(Me.lbUser)
        Me.GroupBox1.Controls.Add(Me.txtPort)
        Me.GroupBox1.Controls.Add(Me.lbProxyIP)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(336, 208)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        '
        'FrmProxyTuner
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(350, 258)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmProxyTuner"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Настройки прокси-сервера"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

End Class
