Namespace LANMERIA
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTRANSH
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
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents tbSUM_TR As System.Windows.Forms.TextBox
    Friend WithEvents cmbKODP As System.Windows.Forms.ComboBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents gridTRANSH As System.Windows.Forms.DataGrid
    Friend WithEvents cmbVALK As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNameVALK As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmTRANSH))
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.tbSUM_TR = New System.Windows.Forms.TextBox
        Me.cmbKODP = New System.Windows.Forms.ComboBox
        Me.gridTRANSH = New System.Windows.Forms.DataGrid
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnDel = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.cmbVALK = New System.Windows.Forms.ComboBox
        Me.cmbNameVALK = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        CType(Me.gridTRANSH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Silver
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label45.Location = New System.Drawing.Point(7, 35)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(175, 20)
        Me.Label45.TabIndex = 26
        Me.Label45.Text = "Сумма транша"
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Silver
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label46.Location = New System.Drawing.Point(7, 62)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(175, 20)
        Me.Label46.TabIndex = 27
        Me.Label46.Text = "Код срока погашения транша"
        '
        'tbSUM_TR
        '
        Me.tbSUM_TR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbSUM_TR.Location = New System.Drawing.Point(180, 35)
        Me.tbSUM_TR.MaxLength = 20
        Me.tbSUM_TR.Name = "tbSUM_TR"
        Me.tbSUM_TR.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbSUM_TR.Size = New System.Drawing.Size(260, 20)
        Me.tbSUM_TR.TabIndex = 3
        Me.tbSUM_TR.Text = ""
        '
        'cmbKODP
        '
        Me.cmbKODP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKODP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbKODP.Items.AddRange(New Object() {"до 30 дней", "от 31 до 90 дней", "от 91 до 180 дней", "от 181 дня до 1 года", "от 1 года до 3 лет", "свыше 3 лет", "до востребования"})
        Me.cmbKODP.Location = New System.Drawing.Point(180, 62)
        Me.cmbKODP.Name = "cmbKODP"
        Me.cmbKODP.Size = New System.Drawing.Size(260, 21)
        Me.cmbKODP.TabIndex = 4
        '
        'gridTRANSH
        '
        Me.gridTRANSH.CaptionVisible = False
        Me.gridTRANSH.DataMember = ""
        Me.gridTRANSH.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridTRANSH.Location = New System.Drawing.Point(7, 90)
        Me.gridTRANSH.Name = "gridTRANSH"
        Me.gridTRANSH.ReadOnly = True
        Me.gridTRANSH.Size = New System.Drawing.Size(433, 126)
        Me.gridTRANSH.TabIndex = 31
        Me.gridTRANSH.TabStop = False
        '
        'btnAdd
        '
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(456, 7)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(93, 23)
        Me.btnAdd.TabIndex = 5
        Me.btnAdd.Text = "Добавить"
        '
        'btnEdit
        '
        Me.btnEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnEdit.Location = New System.Drawing.Point(456, 40)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(93, 23)
        Me.btnEdit.TabIndex = 6
        Me.btnEdit.Text = "Изменить"
        '
        'btnDel
        '
        Me.btnDel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnDel.Location = New System.Drawing.Point(456, 72)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(93, 23)
        Me.btnDel.TabIndex = 7
        Me.btnDel.Text = "Удалить"
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnExit.Location = New System.Drawing.Point(456, 194)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(93, 23)
        Me.btnExit.TabIndex = 8
        Me.btnExit.Text = "Выход"
        '
        'cmbVALK
        '
        Me.cmbVALK.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbVALK.Location = New System.Drawing.Point(180, 7)
        Me.cmbVALK.MaxLength = 3
        Me.cmbVALK.Name = "cmbVALK"
        Me.cmbVALK.Size = New System.Drawing.Size(67, 21)
        Me.cmbVALK.TabIndex = 1
        '
        'cmbNameVALK
        '
        Me.cmbNameVALK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameVALK.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbNameVALK.Location = New System.Drawing.Point(247, 7)
        Me.cmbNameVALK.Name = "cmbNameVALK"
        Me.cmbNameVALK.Size = New System.Drawing.Size(193, 21)
        Me.cmbNameVALK.TabIndex = 2
        Me.cmbNameVALK.TabStop = False
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Silver
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.Location = New System.Drawing.Point(7, 7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(173, 20)
        Me.Label14.TabIndex = 75
        Me.Label14.Text = "Валюта цены контракта "
        '
        'FrmTRANSH
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(562, 231)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cmbNameVALK)
        Me.Controls.Add(Me.cmbVALK)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.gridTRANSH)
        Me.Controls.Add(Me.cmbKODP)
        Me.Controls.Add(Me.tbSUM_TR)
        Me.Controls.Add(Me.Label46)
        Me.Controls.Add(Me.Label45)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmTRANSH"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Информация о траншах"
        CType(Me.gridTRANSH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
