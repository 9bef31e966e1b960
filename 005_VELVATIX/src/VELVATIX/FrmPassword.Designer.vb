Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPassword
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmPassword))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbUserName = New System.Windows.Forms.TextBox
        Me.tbUserPassword = New System.Windows.Forms.TextBox
        Me.btnGo = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnNewPW = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.tbNewPWConfirm = New System.Windows.Forms.TextBox
        Me.tbNewPW = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.LblDB = New System.Windows.Forms.Label
        Me.cmbDB = New System.Windows.Forms.ComboBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Пользователь"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 24)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Пароль"
        '
        'tbUserName
        '
        Me.tbUserName.Location = New System.Drawing.Point(112, 16)
        Me.tbUserName.Name = "tbUserName"
        Me.tbUserName.Size = New System.Drawing.Size(128, 20)
        Me.tbUserName.TabIndex = 0
        Me.tbUserName.Text = ""
        '
        'tbUserPassword
        '
        Me.tbUserPassword.Location = New System.Drawing.Point(112, 48)
        Me.tbUserPassword.Name = "tbUserPassword"
        Me.tbUserPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbUserPassword.Size = New System.Drawing.Size(128, 20)
        Me.tbUserPassword.TabIndex = 1
        Me.tbUserPassword.Text = ""
        '
        'btnGo
        '
        Me.btnGo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnGo.Location = New System.Drawing.Point(256, 16)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(144, 24)
        Me.btnGo.TabIndex = 3
        Me.btnGo.Text = "Вход  в систему"
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnExit.Location = New System.Drawing.Point(256, 48)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(144, 24)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "Отмена  входа"
        '
        'btnNewPW
        '
        Me.btnNewPW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnNewPW.Location = New System.Drawing.Point(256, 80)
        Me.btnNewPW.Name = "btnNewPW"
        Me.btnNewPW.Size = New System.Drawing.Size(144, 24)
        Me.btnNewPW.TabIndex = 5
        Me.btnNewPW.Text = "Изменение  пароля >>"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tbNewPWConfirm)
        Me.GroupBox1.Controls.Add(Me.tbNewPW)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(392, 80)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'tbNewPWConfirm
        '
        Me.tbNewPWConfirm.Location = New System.Drawing.Point(256, 48)
        Me.tbNewPWConfirm.Name = "tbNewPWConfirm"
        Me.tbNewPWConfirm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbNewPWConfirm.Size = New System.Drawing.Size(128, 20)
        Me.tbNewPWConfirm.TabIndex = 8
        Me.tbNewPWConfirm.Text = ""
        '
        'tbNewPW
        '
        Me.tbNewPW.Location = New System.Drawing.Point(256, 16)
        Me.tbNewPW.Name = "tbNewPW"
        Me.tbNewPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbNewPW.Size = New System.Drawing.Size(128, 20)
        Me.tbNewPW.TabIndex = 7
        Me.tbNewPW.Text = ""
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(200, 24)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Подтверждение  нового пароля"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 24)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Новый  пароль"
        '
        'LblDB
        '
        Me.LblDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblDB.Location = New System.Drawing.Point(8, 80)
        Me.LblDB.Name = "LblDB"
        Me.LblDB.Size = New System.Drawing.Size(104, 24)
        Me.LblDB.TabIndex = 8
        Me.LblDB.Text = "База  данных"
        Me.LblDB.Visible = False
        '
        'cmbDB
        '
        Me.cmbDB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDB.Location = New System.Drawing.Point(112, 80)
        Me.cmbDB.MaxDropDownItems = 10
        Me.cmbDB.MaxLength = 300
        Me.cmbDB.Name = "cmbDB"
        Me.cmbDB.Size = New System.Drawing.Size(128, 21)
        Me.cmbDB.TabIndex = 2
        Me.cmbDB.Visible = False
        '
        'FrmPassword
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(406, 204)
        Me.Controls.Add(Me.cmbDB)
        Me.Controls.Add(Me.LblDB)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnNewPW)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnGo)
        Me.Controls.Add(Me.tbUserPassword)
        Me.Controls.Add(Me.tbUserName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Регистрация Пользователя"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbUserName As System.Windows.Forms.TextBox
    Friend WithEvents tbUserPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnGo As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnNewPW As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbNewPW As System.Windows.Forms.TextBox
    Friend WithEvents tbNewPWConfirm As System.Windows.Forms.TextBox
    Friend WithEvents LblDB As System.Windows.Forms.Label
    Friend WithEvents cmbDB As System.Windows.Forms.ComboBox

#End Region

End Class
End Namespace
