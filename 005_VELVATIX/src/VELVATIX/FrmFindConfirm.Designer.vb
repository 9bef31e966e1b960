Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFindConfirm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmFindConfirm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.tbVALK = New System.Windows.Forms.TextBox
        Me.tbSUMK = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.tbSUMP = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.tbVALP = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.tbD_DOC_END = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbD_DOC_BEG = New System.Windows.Forms.TextBox
        Me.tbKODD = New System.Windows.Forms.TextBox
        Me.tbN_GTD = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnFind = New System.Windows.Forms.Button
        Me.btnFindDown = New System.Windows.Forms.Button
        Me.btnFindUp = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.LblPrim = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.tbVALK)
        Me.GroupBox1.Controls.Add(Me.tbSUMK)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.tbSUMP)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.tbVALP)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.tbKODD)
        Me.GroupBox1.Controls.Add(Me.tbN_GTD)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(416, 224)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Контекст для поиска"
        '
        'tbVALK
        '
        Me.tbVALK.Location = New System.Drawing.Point(200, 115)
        Me.tbVALK.MaxLength = 3
        Me.tbVALK.Name = "tbVALK"
        Me.tbVALK.Size = New System.Drawing.Size(208, 20)
        Me.tbVALK.TabIndex = 4
        Me.tbVALK.Text = ""
        '
        'tbSUMK
        '
        Me.tbSUMK.Location = New System.Drawing.Point(200, 140)
        Me.tbSUMK.MaxLength = 16
        Me.tbSUMK.Name = "tbSUMK"
        Me.tbSUMK.Size = New System.Drawing.Size(208, 20)
        Me.tbSUMK.TabIndex = 5
        Me.tbSUMK.Text = ""
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 140)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(184, 20)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Сумма в валюте цены контракта"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbSUMP
        '
        Me.tbSUMP.Location = New System.Drawing.Point(200, 90)
        Me.tbSUMP.MaxLength = 16
        Me.tbSUMP.Name = "tbSUMP"
        Me.tbSUMP.Size = New System.Drawing.Size(208, 20)
        Me.tbSUMP.TabIndex = 3
        Me.tbSUMP.Text = ""
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(184, 20)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Сумма в валюте документа"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Silver
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(184, 20)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "Код валюты документа"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbVALP
        '
        Me.tbVALP.Location = New System.Drawing.Point(200, 65)
        Me.tbVALP.MaxLength = 3
        Me.tbVALP.Name = "tbVALP"
        Me.tbVALP.Size = New System.Drawing.Size(208, 20)
        Me.tbVALP.TabIndex = 2
        Me.tbVALP.Text = ""
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Silver
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 115)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(184, 20)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "Код валюты цены контракта"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.tbD_DOC_END)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.tbD_DOC_BEG)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 165)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(400, 48)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Дата документа"
        '
        'tbD_DOC_END
        '
        Me.tbD_DOC_END.Location = New System.Drawing.Point(240, 16)
        Me.tbD_DOC_END.MaxLength = 10
        Me.tbD_DOC_END.Name = "tbD_DOC_END"
        Me.tbD_DOC_END.Size = New System.Drawing.Size(152, 20)
        Me.tbD_DOC_END.TabIndex = 8
        Me.tbD_DOC_END.Text = ""
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(216, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 20)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "по"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 20)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "с"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_DOC_BEG
        '
        Me.tbD_DOC_BEG.Location = New System.Drawing.Point(40, 16)
        Me.tbD_DOC_BEG.MaxLength = 10
        Me.tbD_DOC_BEG.Name = "tbD_DOC_BEG"
        Me.tbD_DOC_BEG.Size = New System.Drawing.Size(152, 20)
        Me.tbD_DOC_BEG.TabIndex = 7
        Me.tbD_DOC_BEG.Text = ""
        '
        'tbKODD
        '
        Me.tbKODD.Location = New System.Drawing.Point(200, 40)
        Me.tbKODD.MaxLength = 4
        Me.tbKODD.Name = "tbKODD"
        Me.tbKODD.Size = New System.Drawing.Size(208, 20)
        Me.tbKODD.TabIndex = 1
        Me.tbKODD.Text = ""
        '
        'tbN_GTD
        '
        Me.tbN_GTD.Location = New System.Drawing.Point(200, 15)
        Me.tbN_GTD.MaxLength = 100
        Me.tbN_GTD.Name = "tbN_GTD"
        Me.tbN_GTD.Size = New System.Drawing.Size(208, 20)
        Me.tbN_GTD.TabIndex = 0
        Me.tbN_GTD.Text = ""
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Silver
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 40)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(184, 20)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Код вида документа"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Номер документа"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFind
        '
        Me.btnFind.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnFind.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFind.Location = New System.Drawing.Point(432, 16)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(120, 24)
        Me.btnFind.TabIndex = 9
        Me.btnFind.Text = "Найти"
        '
        'btnFindDown
        '
        Me.btnFindDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnFindDown.Image = CType(resources.GetObject("btnFindDown.Image"), System.Drawing.Image)
        Me.btnFindDown.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFindDown.Location = New System.Drawing.Point(432, 48)
        Me.btnFindDown.Name = "btnFindDown"
        Me.btnFindDown.Size = New System.Drawing.Size(120, 24)
        Me.btnFindDown.TabIndex = 10
        Me.btnFindDown.Text = "Следующий"
        '
        'btnFindUp
        '
        Me.btnFindUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnFindUp.Image = CType(resources.GetObject("btnFindUp.Image"), System.Drawing.Image)
        Me.btnFindUp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFindUp.Location = New System.Drawing.Point(432, 80)
        Me.btnFindUp.Name = "btnFindUp"
        Me.btnFindUp.Size = New System.Drawing.Size(120, 24)
        Me.btnFindUp.TabIndex = 11
        Me.btnFindUp.Text = " Предыдущий"
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnExit.Location = New System.Drawing.Point(432, 200)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(120, 24)
        Me.btnExit.TabIndex = 12
        Me.btnExit.Text = "Закрыть"
        '
        'LblPrim
        '
        Me.LblPrim.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblPrim.BackColor = System.Drawing.Color.Transparent
        Me.LblPrim.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblPrim.Location = New System.Drawing.Point(7, 240)
        Me.LblPrim.Name = "LblPrim"
        Me.LblPrim.Size = New System.Drawing.Size(553, 48)
        Me.LblPrim.TabIndex = 90
        Me.LblPrim.Text = "Примечание: Найденный Подтверждающий документ отображается в списочной форме ''П" & _
        "одтверждающие документы''. Для отображения найденного Подтверждающего документа " & _
        "в списочной форме ''Справки о подтверждающих документах'' пользуйтесь пунктом ко" & _
        "нтекстного меню ''Перейти к Справке о ПД'' списочной формы ''Подтверждающие доку" & _
        "менты''."
        '
        'FrmFindConfirm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(558, 291)
        Me.Controls.Add(Me.LblPrim)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnFindUp)
        Me.Controls.Add(Me.btnFindDown)
        Me.Controls.Add(Me.btnFind)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFindConfirm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "FrmFindConfirm"
        Me.Text = "Глобальный поиск Подтверждающего документа"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents btnFindDown As System.Windows.Forms.Button
    Friend WithEvents btnFindUp As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents tbVALP As System.Windows.Forms.TextBox
    Friend WithEvents tbKODD As System.Windows.Forms.TextBox
    Friend WithEvents tbN_GTD As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbSUMP As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbSUMK As System.Windows.Forms.TextBox
    Friend WithEvents tbD_DOC_END As System.Windows.Forms.TextBox
    Friend WithEvents tbD_DOC_BEG As System.Windows.Forms.TextBox
    Friend WithEvents tbVALK As System.Windows.Forms.TextBox
    Friend WithEvents LblPrim As System.Windows.Forms.Label
End Class
End Namespace
