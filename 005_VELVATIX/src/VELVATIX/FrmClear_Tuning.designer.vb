Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmClear_Tuning
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ChckBoxUpolnomr As System.Windows.Forms.CheckBox
    Friend WithEvents ChckBoxSchet As System.Windows.Forms.CheckBox
    Friend WithEvents ChckBoxIn_Part As System.Windows.Forms.CheckBox
    Friend WithEvents ChckBoxSPR_PD As System.Windows.Forms.CheckBox
    Friend WithEvents ChckBoxPS_KONTR As System.Windows.Forms.CheckBox
    Friend WithEvents ChckBoxPS_KRED As System.Windows.Forms.CheckBox
    Friend WithEvents ChckBoxOplata As System.Windows.Forms.CheckBox
    Friend WithEvents ChckBoxSPR_VO As System.Windows.Forms.CheckBox
    Friend WithEvents ChckBoxSPR_RUB As System.Windows.Forms.CheckBox
    Friend WithEvents ChckBoxOBESPECH As System.Windows.Forms.CheckBox
    Friend WithEvents ChckBoxKredit As System.Windows.Forms.CheckBox
    Friend WithEvents ChckBoxISPOLNENIE As System.Windows.Forms.CheckBox
    Friend WithEvents BtnSaveAndExit As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ChckBoxBanks As System.Windows.Forms.CheckBox
    Friend WithEvents ChckBoxDOGOVOR_KONTR As System.Windows.Forms.CheckBox
    Friend WithEvents ChckBoxDOGOVOR_KRED As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmClear_Tuning))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ChckBoxDOGOVOR_KRED = New System.Windows.Forms.CheckBox
        Me.ChckBoxDOGOVOR_KONTR = New System.Windows.Forms.CheckBox
        Me.ChckBoxISPOLNENIE = New System.Windows.Forms.CheckBox
        Me.ChckBoxKredit = New System.Windows.Forms.CheckBox
        Me.ChckBoxOBESPECH = New System.Windows.Forms.CheckBox
        Me.ChckBoxSPR_RUB = New System.Windows.Forms.CheckBox
        Me.ChckBoxSPR_PD = New System.Windows.Forms.CheckBox
        Me.ChckBoxSPR_VO = New System.Windows.Forms.CheckBox
        Me.ChckBoxOplata = New System.Windows.Forms.CheckBox
        Me.ChckBoxPS_KRED = New System.Windows.Forms.CheckBox
        Me.ChckBoxPS_KONTR = New System.Windows.Forms.CheckBox
        Me.ChckBoxIn_Part = New System.Windows.Forms.CheckBox
        Me.ChckBoxSchet = New System.Windows.Forms.CheckBox
        Me.ChckBoxUpolnomr = New System.Windows.Forms.CheckBox
        Me.ChckBoxBanks = New System.Windows.Forms.CheckBox
        Me.BtnSaveAndExit = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.ChckBoxDOGOVOR_KRED)
        Me.GroupBox1.Controls.Add(Me.ChckBoxDOGOVOR_KONTR)
        Me.GroupBox1.Controls.Add(Me.ChckBoxISPOLNENIE)
        Me.GroupBox1.Controls.Add(Me.ChckBoxKredit)
        Me.GroupBox1.Controls.Add(Me.ChckBoxOBESPECH)
        Me.GroupBox1.Controls.Add(Me.ChckBoxSPR_RUB)
        Me.GroupBox1.Controls.Add(Me.ChckBoxSPR_PD)
        Me.GroupBox1.Controls.Add(Me.ChckBoxSPR_VO)
        Me.GroupBox1.Controls.Add(Me.ChckBoxOplata)
        Me.GroupBox1.Controls.Add(Me.ChckBoxPS_KRED)
        Me.GroupBox1.Controls.Add(Me.ChckBoxPS_KONTR)
        Me.GroupBox1.Controls.Add(Me.ChckBoxIn_Part)
        Me.GroupBox1.Controls.Add(Me.ChckBoxSchet)
        Me.GroupBox1.Controls.Add(Me.ChckBoxUpolnomr)
        Me.GroupBox1.Controls.Add(Me.ChckBoxBanks)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(432, 392)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Очищать содержимое полей для следующих форм ввода:"
        '
        'ChckBoxDOGOVOR_KRED
        '
        Me.ChckBoxDOGOVOR_KRED.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChckBoxDOGOVOR_KRED.Location = New System.Drawing.Point(8, 144)
        Me.ChckBoxDOGOVOR_KRED.Name = "ChckBoxDOGOVOR_KRED"
        Me.ChckBoxDOGOVOR_KRED.Size = New System.Drawing.Size(416, 24)
        Me.ChckBoxDOGOVOR_KRED.TabIndex = 15
        Me.ChckBoxDOGOVOR_KRED.Text = "Договора (кредиты)"
        '
        'ChckBoxDOGOVOR_KONTR
        '
        Me.ChckBoxDOGOVOR_KONTR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChckBoxDOGOVOR_KONTR.Location = New System.Drawing.Point(8, 120)
        Me.ChckBoxDOGOVOR_KONTR.Name = "ChckBoxDOGOVOR_KONTR"
        Me.ChckBoxDOGOVOR_KONTR.Size = New System.Drawing.Size(416, 24)
        Me.ChckBoxDOGOVOR_KONTR.TabIndex = 14
        Me.ChckBoxDOGOVOR_KONTR.Text = "Договора (контракты)"
        '
        'ChckBoxISPOLNENIE
        '
        Me.ChckBoxISPOLNENIE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChckBoxISPOLNENIE.Location = New System.Drawing.Point(8, 360)
        Me.ChckBoxISPOLNENIE.Name = "ChckBoxISPOLNENIE"
        Me.ChckBoxISPOLNENIE.Size = New System.Drawing.Size(416, 24)
        Me.ChckBoxISPOLNENIE.TabIndex = 13
        Me.ChckBoxISPOLNENIE.Text = "Исполнения обязательств иным способом"
        '
        'ChckBoxKredit
        '
        Me.ChckBoxKredit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChckBoxKredit.Location = New System.Drawing.Point(8, 336)
        Me.ChckBoxKredit.Name = "ChckBoxKredit"
        Me.ChckBoxKredit.Size = New System.Drawing.Size(416, 24)
        Me.ChckBoxKredit.TabIndex = 12
        Me.ChckBoxKredit.Text = "Предоставленного кредита"
        '
        'ChckBoxOBESPECH
        '
        Me.ChckBoxOBESPECH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChckBoxOBESPECH.Location = New System.Drawing.Point(8, 312)
        Me.ChckBoxOBESPECH.Name = "ChckBoxOBESPECH"
        Me.ChckBoxOBESPECH.Size = New System.Drawing.Size(416, 24)
        Me.ChckBoxOBESPECH.TabIndex = 10
        Me.ChckBoxOBESPECH.Text = "Обеспечения исполнения обязательств"
        '
        'ChckBoxSPR_RUB
        '
        Me.ChckBoxSPR_RUB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChckBoxSPR_RUB.Location = New System.Drawing.Point(8, 288)
        Me.ChckBoxSPR_RUB.Name = "ChckBoxSPR_RUB"
        Me.ChckBoxSPR_RUB.Size = New System.Drawing.Size(416, 24)
        Me.ChckBoxSPR_RUB.TabIndex = 9
        Me.ChckBoxSPR_RUB.Text = "Поступления валюты РФ"
        '
        'ChckBoxSPR_PD
        '
        Me.ChckBoxSPR_PD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChckBoxSPR_PD.Location = New System.Drawing.Point(8, 264)
        Me.ChckBoxSPR_PD.Name = "ChckBoxSPR_PD"
        Me.ChckBoxSPR_PD.Size = New System.Drawing.Size(416, 24)
        Me.ChckBoxSPR_PD.TabIndex = 8
        Me.ChckBoxSPR_PD.Text = "Подтверждающего документа"
        '
        'ChckBoxSPR_VO
        '
        Me.ChckBoxSPR_VO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChckBoxSPR_VO.Location = New System.Drawing.Point(8, 240)
        Me.ChckBoxSPR_VO.Name = "ChckBoxSPR_VO"
        Me.ChckBoxSPR_VO.Size = New System.Drawing.Size(416, 24)
        Me.ChckBoxSPR_VO.TabIndex = 7
        Me.ChckBoxSPR_VO.Text = "Валютной операции"
        '
        'ChckBoxOplata
        '
        Me.ChckBoxOplata.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChckBoxOplata.Location = New System.Drawing.Point(8, 216)
        Me.ChckBoxOplata.Name = "ChckBoxOplata"
        Me.ChckBoxOplata.Size = New System.Drawing.Size(416, 24)
        Me.ChckBoxOplata.TabIndex = 6
        Me.ChckBoxOplata.Text = "Платежа"
        '
        'ChckBoxPS_KRED
        '
        Me.ChckBoxPS_KRED.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChckBoxPS_KRED.Location = New System.Drawing.Point(8, 192)
        Me.ChckBoxPS_KRED.Name = "ChckBoxPS_KRED"
        Me.ChckBoxPS_KRED.Size = New System.Drawing.Size(416, 24)
        Me.ChckBoxPS_KRED.TabIndex = 5
        Me.ChckBoxPS_KRED.Text = "Паспорта сделки (кредиты)"
        '
        'ChckBoxPS_KONTR
        '
        Me.ChckBoxPS_KONTR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChckBoxPS_KONTR.Location = New System.Drawing.Point(8, 168)
        Me.ChckBoxPS_KONTR.Name = "ChckBoxPS_KONTR"
        Me.ChckBoxPS_KONTR.Size = New System.Drawing.Size(416, 24)
        Me.ChckBoxPS_KONTR.TabIndex = 4
        Me.ChckBoxPS_KONTR.Text = "Паспорта сделки (контракты)"
        '
        'ChckBoxIn_Part
        '
        Me.ChckBoxIn_Part.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChckBoxIn_Part.Location = New System.Drawing.Point(8, 96)
        Me.ChckBoxIn_Part.Name = "ChckBoxIn_Part"
        Me.ChckBoxIn_Part.Size = New System.Drawing.Size(416, 24)
        Me.ChckBoxIn_Part.TabIndex = 3
        Me.ChckBoxIn_Part.Text = "Иностранного контрагента"
        '
        'ChckBoxSchet
        '
        Me.ChckBoxSchet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChckBoxSchet.Location = New System.Drawing.Point(8, 72)
        Me.ChckBoxSchet.Name = "ChckBoxSchet"
        Me.ChckBoxSchet.Size = New System.Drawing.Size(416, 24)
        Me.ChckBoxSchet.TabIndex = 2
        Me.ChckBoxSchet.Text = "Счёта Участника ВЭД"
        '
        'ChckBoxUpolnomr
        '
        Me.ChckBoxUpolnomr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChckBoxUpolnomr.Location = New System.Drawing.Point(8, 48)
        Me.ChckBoxUpolnomr.Name = "ChckBoxUpolnomr"
        Me.ChckBoxUpolnomr.Size = New System.Drawing.Size(416, 24)
        Me.ChckBoxUpolnomr.TabIndex = 1
        Me.ChckBoxUpolnomr.Text = "Уполномоченного лица Участника ВЭД"
        '
        'ChckBoxBanks
        '
        Me.ChckBoxBanks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChckBoxBanks.Location = New System.Drawing.Point(8, 24)
        Me.ChckBoxBanks.Name = "ChckBoxBanks"
        Me.ChckBoxBanks.Size = New System.Drawing.Size(416, 24)
        Me.ChckBoxBanks.TabIndex = 0
        Me.ChckBoxBanks.Text = "Уполномоченного Банка"
        '
        'BtnSaveAndExit
        '
        Me.BtnSaveAndExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnSaveAndExit.Location = New System.Drawing.Point(8, 408)
        Me.BtnSaveAndExit.Name = "BtnSaveAndExit"
        Me.BtnSaveAndExit.Size = New System.Drawing.Size(93, 23)
        Me.BtnSaveAndExit.TabIndex = 2
        Me.BtnSaveAndExit.Text = "Сохранить"
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button2.Location = New System.Drawing.Point(346, 408)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Закрыть"
        '
        'FrmClear_Tuning
        '
        Me.AcceptButton = Me.BtnSaveAndExit
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(448, 436)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.BtnSaveAndExit)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmClear_Tuning"
        Me.Text = "Очистка полей форм ввода"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
