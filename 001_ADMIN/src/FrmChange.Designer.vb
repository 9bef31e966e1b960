Partial Class FrmChange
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

	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents cmbUSER_ID As System.Windows.Forms.ComboBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents tbUSER_PW As System.Windows.Forms.TextBox
	Friend WithEvents tbUSER_PW_CONFIRM As System.Windows.Forms.TextBox
	Friend WithEvents cmbROLE As System.Windows.Forms.ComboBox
	Friend WithEvents tbFIO As System.Windows.Forms.TextBox
	Friend WithEvents btnSave As System.Windows.Forms.Button
	Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
	Friend WithEvents btnExit As System.Windows.Forms.Button
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents grdUSERS_BANKS As System.Windows.Forms.DataGrid
	Friend WithEvents btnSelectAll As System.Windows.Forms.Button
	Friend WithEvents btnUnSelectAll As System.Windows.Forms.Button
	Friend WithEvents PanelUserResidents As System.Windows.Forms.Panel
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents ChBBLK As System.Windows.Forms.CheckBox
	Friend WithEvents btnSQLServer As System.Windows.Forms.Button
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmChange))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ChBBLK = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.tbFIO = New System.Windows.Forms.TextBox
        Me.cmbROLE = New System.Windows.Forms.ComboBox
        Me.tbUSER_PW_CONFIRM = New System.Windows.Forms.TextBox
        Me.tbUSER_PW = New System.Windows.Forms.TextBox
        Me.cmbUSER_ID = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.btnExit = New System.Windows.Forms.Button
        Me.PanelUserResidents = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.grdUSERS_BANKS = New System.Windows.Forms.DataGrid
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.btnUnSelectAll = New System.Windows.Forms.Button
        Me.btnSQLServer = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.PanelUserResidents.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdUSERS_BANKS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ChBBLK)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.tbFIO)
        Me.GroupBox1.Controls.Add(Me.cmbROLE)
        Me.GroupBox1.Controls.Add(Me.tbUSER_PW_CONFIRM)
        Me.GroupBox1.Controls.Add(Me.tbUSER_PW)
        Me.GroupBox1.Controls.Add(Me.cmbUSER_ID)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(536, 160)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Информация о Пользователе"
        '
        'ChBBLK
        '
        Me.ChBBLK.Location = New System.Drawing.Point(168, 136)
        Me.ChBBLK.Name = "ChBBLK"
        Me.ChBBLK.Size = New System.Drawing.Size(20, 20)
        Me.ChBBLK.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Silver
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 136)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(160, 20)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Блокировка  Пользователя"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbFIO
        '
        Me.tbFIO.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbFIO.Location = New System.Drawing.Point(168, 112)
        Me.tbFIO.MaxLength = 30
        Me.tbFIO.Name = "tbFIO"
        Me.tbFIO.Size = New System.Drawing.Size(360, 20)
        Me.tbFIO.TabIndex = 4
        Me.tbFIO.Text = ""
        '
        'cmbROLE
        '
        Me.cmbROLE.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbROLE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbROLE.Location = New System.Drawing.Point(168, 88)
        Me.cmbROLE.Name = "cmbROLE"
        Me.cmbROLE.Size = New System.Drawing.Size(360, 21)
        Me.cmbROLE.TabIndex = 3
        '
        'tbUSER_PW_CONFIRM
        '
        Me.tbUSER_PW_CONFIRM.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbUSER_PW_CONFIRM.Location = New System.Drawing.Point(168, 64)
        Me.tbUSER_PW_CONFIRM.MaxLength = 30
        Me.tbUSER_PW_CONFIRM.Name = "tbUSER_PW_CONFIRM"
        Me.tbUSER_PW_CONFIRM.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbUSER_PW_CONFIRM.Size = New System.Drawing.Size(360, 20)
        Me.tbUSER_PW_CONFIRM.TabIndex = 2
        Me.tbUSER_PW_CONFIRM.Text = ""
        '
        'tbUSER_PW
        '
        Me.tbUSER_PW.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbUSER_PW.Location = New System.Drawing.Point(168, 40)
        Me.tbUSER_PW.MaxLength = 30
        Me.tbUSER_PW.Name = "tbUSER_PW"
        Me.tbUSER_PW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbUSER_PW.Size = New System.Drawing.Size(360, 20)
        Me.tbUSER_PW.TabIndex = 1
        Me.tbUSER_PW.Text = ""
        '
        'cmbUSER_ID
        '
        Me.cmbUSER_ID.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbUSER_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUSER_ID.Location = New System.Drawing.Point(168, 16)
        Me.cmbUSER_ID.MaxLength = 30
        Me.cmbUSER_ID.Name = "cmbUSER_ID"
        Me.cmbUSER_ID.Size = New System.Drawing.Size(360, 21)
        Me.cmbUSER_ID.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 20)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Ф. И. О."
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 20)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Выполняемые функции"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(160, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Подтверждение пароля"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Пароль"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Идентификатор"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSave.Location = New System.Drawing.Point(552, 16)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(95, 23)
        Me.btnSave.TabIndex = 9
        Me.btnSave.Text = "Добавить"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "ADMIN.chm"
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnExit.Location = New System.Drawing.Point(552, 144)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(95, 23)
        Me.btnExit.TabIndex = 11
        Me.btnExit.Text = "Закрыть"
        '
        'PanelUserResidents
        '
        Me.PanelUserResidents.Controls.Add(Me.GroupBox3)
        Me.PanelUserResidents.Location = New System.Drawing.Point(0, 184)
        Me.PanelUserResidents.Name = "PanelUserResidents"
        Me.PanelUserResidents.Size = New System.Drawing.Size(656, 240)
        Me.PanelUserResidents.TabIndex = 13
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdUSERS_BANKS)
        Me.GroupBox3.Controls.Add(Me.btnSelectAll)
        Me.GroupBox3.Controls.Add(Me.btnUnSelectAll)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox3.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(640, 240)
        Me.GroupBox3.TabIndex = 12
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Список  Участников ВЭД   ( Пользователю доступны помеченные )"
        '
        'grdUSERS_BANKS
        '
        Me.grdUSERS_BANKS.CaptionVisible = False
        Me.grdUSERS_BANKS.DataMember = ""
        Me.grdUSERS_BANKS.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdUSERS_BANKS.Location = New System.Drawing.Point(8, 16)
        Me.grdUSERS_BANKS.Name = "grdUSERS_BANKS"
        Me.grdUSERS_BANKS.ReadOnly = True
        Me.grdUSERS_BANKS.Size = New System.Drawing.Size(624, 184)
        Me.grdUSERS_BANKS.TabIndex = 6
        Me.grdUSERS_BANKS.TabStop = False
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelectAll.Location = New System.Drawing.Point(8, 208)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(95, 23)
        Me.btnSelectAll.TabIndex = 7
        Me.btnSelectAll.Text = "Выбрать все"
        '
        'btnUnSelectAll
        '
        Me.btnUnSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUnSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnUnSelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUnSelectAll.Location = New System.Drawing.Point(120, 208)
        Me.btnUnSelectAll.Name = "btnUnSelectAll"
        Me.btnUnSelectAll.Size = New System.Drawing.Size(95, 23)
        Me.btnUnSelectAll.TabIndex = 8
        Me.btnUnSelectAll.Text = "Отменить все"
        '
        'btnSQLServer
        '
        Me.btnSQLServer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSQLServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSQLServer.Location = New System.Drawing.Point(552, 48)
        Me.btnSQLServer.Name = "btnSQLServer"
        Me.btnSQLServer.Size = New System.Drawing.Size(95, 88)
        Me.btnSQLServer.TabIndex = 10
        Me.btnSQLServer.Text = "Установить соответствие Пользователя ВК УВЭД и Пользователя SQL Server"
        '
        'FrmChange
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(658, 430)
        Me.Controls.Add(Me.btnSQLServer)
        Me.Controls.Add(Me.PanelUserResidents)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProvider1.SetHelpKeyword(Me, "ADMIN.htm")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmChange"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Изменение списка Пользователей"
        Me.GroupBox1.ResumeLayout(False)
        Me.PanelUserResidents.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdUSERS_BANKS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
