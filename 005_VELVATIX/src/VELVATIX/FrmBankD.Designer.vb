Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FrmBankD
#Region "Windows Form Designer generated code "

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
    Friend WithEvents GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtName As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtOGRN As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TxtOKATO As System.Windows.Forms.TextBox
    Friend WithEvents TxtBIK As System.Windows.Forms.TextBox
    Friend WithEvents TxtOKPO As System.Windows.Forms.TextBox
    Friend WithEvents TxtRegNum As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtADR As System.Windows.Forms.TextBox
    Friend WithEvents TxtADR_POST As System.Windows.Forms.TextBox
    Friend WithEvents txtNAME_S As System.Windows.Forms.TextBox
    Friend WithEvents txtNAME_F As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmBankD))
        Me.GroupBox = New System.Windows.Forms.GroupBox
        Me.txtNAME_F = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtADR_POST = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNAME_S = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.TxtADR = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TxtOKATO = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TxtBIK = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TxtOKPO = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TxtRegNum = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.TxtOGRN = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TxtName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.BtnExit = New System.Windows.Forms.Button
        Me.BtnAdd = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox
        '
        Me.GroupBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox.Controls.Add(Me.Label5)
        Me.GroupBox.Controls.Add(Me.Label4)
        Me.GroupBox.Controls.Add(Me.txtNAME_F)
        Me.GroupBox.Controls.Add(Me.Label3)
        Me.GroupBox.Controls.Add(Me.TxtADR_POST)
        Me.GroupBox.Controls.Add(Me.Label2)
        Me.GroupBox.Controls.Add(Me.txtNAME_S)
        Me.GroupBox.Controls.Add(Me.Label26)
        Me.GroupBox.Controls.Add(Me.TxtADR)
        Me.GroupBox.Controls.Add(Me.Label16)
        Me.GroupBox.Controls.Add(Me.TxtOKATO)
        Me.GroupBox.Controls.Add(Me.Label14)
        Me.GroupBox.Controls.Add(Me.TxtBIK)
        Me.GroupBox.Controls.Add(Me.Label13)
        Me.GroupBox.Controls.Add(Me.TxtOKPO)
        Me.GroupBox.Controls.Add(Me.Label12)
        Me.GroupBox.Controls.Add(Me.TxtRegNum)
        Me.GroupBox.Controls.Add(Me.Label11)
        Me.GroupBox.Controls.Add(Me.TxtOGRN)
        Me.GroupBox.Controls.Add(Me.Label10)
        Me.GroupBox.Controls.Add(Me.TxtName)
        Me.GroupBox.Controls.Add(Me.Label1)
        Me.GroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox.Name = "GroupBox"
        Me.GroupBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox.Size = New System.Drawing.Size(608, 288)
        Me.GroupBox.TabIndex = 0
        Me.GroupBox.TabStop = False
        Me.GroupBox.Text = "Реквизиты Уполномоченного Банка"
        '
        'txtNAME_F
        '
        Me.txtNAME_F.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNAME_F.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNAME_F.Location = New System.Drawing.Point(177, 64)
        Me.txtNAME_F.MaxLength = 300
        Me.txtNAME_F.Name = "txtNAME_F"
        Me.txtNAME_F.Size = New System.Drawing.Size(424, 20)
        Me.txtNAME_F.TabIndex = 3
        Me.txtNAME_F.Text = ""
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(161, 20)
        Me.Label3.TabIndex = 55
        Me.Label3.Text = "Фирменное наименование *"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtADR_POST
        '
        Me.TxtADR_POST.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtADR_POST.Location = New System.Drawing.Point(176, 232)
        Me.TxtADR_POST.MaxLength = 300
        Me.TxtADR_POST.Name = "TxtADR_POST"
        Me.TxtADR_POST.Size = New System.Drawing.Size(424, 20)
        Me.TxtADR_POST.TabIndex = 10
        Me.TxtADR_POST.Text = ""
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 232)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 20)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "Почтовый адрес"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNAME_S
        '
        Me.txtNAME_S.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNAME_S.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNAME_S.Location = New System.Drawing.Point(176, 40)
        Me.txtNAME_S.MaxLength = 300
        Me.txtNAME_S.Name = "txtNAME_S"
        Me.txtNAME_S.Size = New System.Drawing.Size(424, 20)
        Me.txtNAME_S.TabIndex = 2
        Me.txtNAME_S.Text = ""
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Silver
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(7, 40)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(161, 20)
        Me.Label26.TabIndex = 52
        Me.Label26.Text = "Краткое наименование"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtADR
        '
        Me.TxtADR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtADR.Location = New System.Drawing.Point(176, 208)
        Me.TxtADR.MaxLength = 300
        Me.TxtADR.Name = "TxtADR"
        Me.TxtADR.Size = New System.Drawing.Size(424, 20)
        Me.TxtADR.TabIndex = 9
        Me.TxtADR.Text = ""
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Silver
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(7, 208)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(161, 20)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "Юридический адрес"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtOKATO
        '
        Me.TxtOKATO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtOKATO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtOKATO.Location = New System.Drawing.Point(360, 184)
        Me.TxtOKATO.MaxLength = 11
        Me.TxtOKATO.Name = "TxtOKATO"
        Me.TxtOKATO.Size = New System.Drawing.Size(240, 20)
        Me.TxtOKATO.TabIndex = 8
        Me.TxtOKATO.Text = ""
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Silver
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 184)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(344, 20)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "ОКАТО"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtBIK
        '
        Me.TxtBIK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtBIK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtBIK.Location = New System.Drawing.Point(360, 160)
        Me.TxtBIK.MaxLength = 9
        Me.TxtBIK.Name = "TxtBIK"
        Me.TxtBIK.Size = New System.Drawing.Size(240, 20)
        Me.TxtBIK.TabIndex = 7
        Me.TxtBIK.Text = ""
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Silver
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(8, 160)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(344, 20)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "БИК"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtOKPO
        '
        Me.TxtOKPO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtOKPO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtOKPO.Location = New System.Drawing.Point(360, 136)
        Me.TxtOKPO.MaxLength = 8
        Me.TxtOKPO.Name = "TxtOKPO"
        Me.TxtOKPO.Size = New System.Drawing.Size(240, 20)
        Me.TxtOKPO.TabIndex = 6
        Me.TxtOKPO.Text = ""
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Silver
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 136)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(344, 20)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Код ОКПО"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtRegNum
        '
        Me.TxtRegNum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRegNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtRegNum.Location = New System.Drawing.Point(360, 112)
        Me.TxtRegNum.MaxLength = 9
        Me.TxtRegNum.Name = "TxtRegNum"
        Me.TxtRegNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRegNum.Size = New System.Drawing.Size(240, 20)
        Me.TxtRegNum.TabIndex = 5
        Me.TxtRegNum.Text = ""
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Silver
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 112)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(344, 20)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Регистрационный номер / порядковый номер"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtOGRN
        '
        Me.TxtOGRN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtOGRN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtOGRN.Location = New System.Drawing.Point(360, 88)
        Me.TxtOGRN.MaxLength = 13
        Me.TxtOGRN.Name = "TxtOGRN"
        Me.TxtOGRN.Size = New System.Drawing.Size(240, 20)
        Me.TxtOGRN.TabIndex = 4
        Me.TxtOGRN.Text = ""
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Silver
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 88)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(344, 20)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Основной государственный регистрационный номер"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtName
        '
        Me.TxtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtName.Location = New System.Drawing.Point(176, 15)
        Me.TxtName.MaxLength = 300
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Size = New System.Drawing.Size(424, 20)
        Me.TxtName.TabIndex = 1
        Me.TxtName.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(7, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(161, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Полное наименование"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnExit
        '
        Me.BtnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnExit.Location = New System.Drawing.Point(520, 296)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(93, 23)
        Me.BtnExit.TabIndex = 12
        Me.BtnExit.Text = "Выход"
        '
        'BtnAdd
        '
        Me.BtnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnAdd.Location = New System.Drawing.Point(8, 296)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(93, 23)
        Me.BtnAdd.TabIndex = 11
        Me.BtnAdd.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.BtnAdd.Text = "Добавить"
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(80, 256)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(520, 24)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "Полное или сокращённое фирменное наименование уполномоченного банка используется " & _
        "для отображения в печатных формах документов по Инструкции ЦБ РФ № 138-И"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 256)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 24)
        Me.Label5.TabIndex = 57
        Me.Label5.Text = "*Примечание:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FrmBankD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BtnExit
        Me.ClientSize = New System.Drawing.Size(624, 325)
        Me.Controls.Add(Me.BtnAdd)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.GroupBox)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(632, 304)
        Me.Name = "FrmBankD"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
End Namespace
