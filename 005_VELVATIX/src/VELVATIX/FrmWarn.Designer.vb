Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWarn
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
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtnPrintPrinter As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnPrintWindow As System.Windows.Forms.RadioButton
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFindResident As System.Windows.Forms.Button
    Friend WithEvents cmbResidents As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFindPS As System.Windows.Forms.Button
    Friend WithEvents cmbPS As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPS_ID As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk117_1_3 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk258_2_7 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip_Comm As System.Windows.Forms.ToolTip
    Friend WithEvents Chk117_4_10 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk258_2_4 As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmWarn))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.RadioBtnPrintPrinter = New System.Windows.Forms.RadioButton
        Me.RadioBtnPrintWindow = New System.Windows.Forms.RadioButton
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnFindResident = New System.Windows.Forms.Button
        Me.cmbResidents = New System.Windows.Forms.ComboBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cmbPS_ID = New System.Windows.Forms.ComboBox
        Me.btnFindPS = New System.Windows.Forms.Button
        Me.cmbPS = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Chk117_4_10 = New System.Windows.Forms.CheckBox
        Me.Chk258_2_7 = New System.Windows.Forms.CheckBox
        Me.Chk258_2_4 = New System.Windows.Forms.CheckBox
        Me.Chk117_1_3 = New System.Windows.Forms.CheckBox
        Me.ToolTip_Comm = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioBtnPrintPrinter)
        Me.GroupBox3.Controls.Add(Me.RadioBtnPrintWindow)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox3.Location = New System.Drawing.Point(8, 200)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(584, 48)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Способы печати"
        '
        'RadioBtnPrintPrinter
        '
        Me.RadioBtnPrintPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnPrintPrinter.Location = New System.Drawing.Point(136, 18)
        Me.RadioBtnPrintPrinter.Name = "RadioBtnPrintPrinter"
        Me.RadioBtnPrintPrinter.Size = New System.Drawing.Size(140, 17)
        Me.RadioBtnPrintPrinter.TabIndex = 12
        Me.RadioBtnPrintPrinter.Text = "Печать на принтер"
        '
        'RadioBtnPrintWindow
        '
        Me.RadioBtnPrintWindow.Checked = True
        Me.RadioBtnPrintWindow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnPrintWindow.Location = New System.Drawing.Point(8, 18)
        Me.RadioBtnPrintWindow.Name = "RadioBtnPrintWindow"
        Me.RadioBtnPrintWindow.Size = New System.Drawing.Size(120, 17)
        Me.RadioBtnPrintWindow.TabIndex = 11
        Me.RadioBtnPrintWindow.TabStop = True
        Me.RadioBtnPrintWindow.Text = "Печать в окно"
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(8, 256)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 23)
        Me.btnPrint.TabIndex = 13
        Me.btnPrint.Text = "Выполнить"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClose.Location = New System.Drawing.Point(496, 256)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(93, 23)
        Me.btnClose.TabIndex = 14
        Me.btnClose.Text = "Закрыть"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnFindResident)
        Me.GroupBox2.Controls.Add(Me.cmbResidents)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(584, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Участник ВЭД"
        '
        'btnFindResident
        '
        Me.btnFindResident.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnFindResident.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindResident.Image = CType(resources.GetObject("btnFindResident.Image"), System.Drawing.Image)
        Me.btnFindResident.Location = New System.Drawing.Point(550, 16)
        Me.btnFindResident.Name = "btnFindResident"
        Me.btnFindResident.Size = New System.Drawing.Size(26, 22)
        Me.btnFindResident.TabIndex = 2
        '
        'cmbResidents
        '
        Me.cmbResidents.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResidents.Location = New System.Drawing.Point(8, 16)
        Me.cmbResidents.Name = "cmbResidents"
        Me.cmbResidents.Size = New System.Drawing.Size(536, 21)
        Me.cmbResidents.TabIndex = 1
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmbPS_ID)
        Me.GroupBox4.Controls.Add(Me.btnFindPS)
        Me.GroupBox4.Controls.Add(Me.cmbPS)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox4.Location = New System.Drawing.Point(8, 48)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(584, 48)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Паспорт сделки"
        '
        'cmbPS_ID
        '
        Me.cmbPS_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPS_ID.Location = New System.Drawing.Point(26, 14)
        Me.cmbPS_ID.Name = "cmbPS_ID"
        Me.cmbPS_ID.Size = New System.Drawing.Size(0, 21)
        Me.cmbPS_ID.TabIndex = 9
        Me.cmbPS_ID.Visible = False
        '
        'btnFindPS
        '
        Me.btnFindPS.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnFindPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindPS.Image = CType(resources.GetObject("btnFindPS.Image"), System.Drawing.Image)
        Me.btnFindPS.Location = New System.Drawing.Point(550, 16)
        Me.btnFindPS.Name = "btnFindPS"
        Me.btnFindPS.Size = New System.Drawing.Size(26, 22)
        Me.btnFindPS.TabIndex = 5
        '
        'cmbPS
        '
        Me.cmbPS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPS.Location = New System.Drawing.Point(8, 16)
        Me.cmbPS.Name = "cmbPS"
        Me.cmbPS.Size = New System.Drawing.Size(536, 21)
        Me.cmbPS.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk117_4_10)
        Me.GroupBox1.Controls.Add(Me.Chk258_2_7)
        Me.GroupBox1.Controls.Add(Me.Chk258_2_4)
        Me.GroupBox1.Controls.Add(Me.Chk117_1_3)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(584, 102)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Нарушения"
        '
        'Chk117_4_10
        '
        Me.Chk117_4_10.Checked = True
        Me.Chk117_4_10.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk117_4_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk117_4_10.Location = New System.Drawing.Point(304, 24)
        Me.Chk117_4_10.Name = "Chk117_4_10"
        Me.Chk117_4_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk117_4_10.Size = New System.Drawing.Size(272, 20)
        Me.Chk117_4_10.TabIndex = 10
        Me.Chk117_4_10.Text = "Инструкции ЦБ России № 117-И пункт 4.10"
        Me.ToolTip_Comm.SetToolTip(Me.Chk117_4_10, "Для оформления нового ПС по контракту (кредитному договору) в уполномоченном банк" & _
                "е резидент не позднее 40 календарных дней, исчисляемых начиная с даты закрытия П" & _
                "С в банке ПС (Инструкция ЦБ России № 117-И пункт 4.10)")
        '
        'Chk258_2_7
        '
        Me.Chk258_2_7.Checked = True
        Me.Chk258_2_7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk258_2_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk258_2_7.Location = New System.Drawing.Point(16, 72)
        Me.Chk258_2_7.Name = "Chk258_2_7"
        Me.Chk258_2_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk258_2_7.Size = New System.Drawing.Size(272, 20)
        Me.Chk258_2_7.TabIndex = 9
        Me.Chk258_2_7.Text = "контрольных сроков представления СПВРФ"
        Me.ToolTip_Comm.SetToolTip(Me.Chk258_2_7, "117-И пункт 2.4, 258-П пункт 2.7")
        '
        'Chk258_2_4
        '
        Me.Chk258_2_4.Checked = True
        Me.Chk258_2_4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk258_2_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Chk258_2_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk258_2_4.Location = New System.Drawing.Point(16, 48)
        Me.Chk258_2_4.Name = "Chk258_2_4"
        Me.Chk258_2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk258_2_4.Size = New System.Drawing.Size(272, 20)
        Me.Chk258_2_4.TabIndex = 8
        Me.Chk258_2_4.Text = "контрольных сроков представления СПД"
        Me.ToolTip_Comm.SetToolTip(Me.Chk258_2_4, "258-П пункт 2.4, 258-П пункт 2.17, 138-И пункт 9.2.1, 138-И пункт 9.2.2, 138-И пунк" & _
                "т 9.7")
        '
        'Chk117_1_3
        '
        Me.Chk117_1_3.Checked = True
        Me.Chk117_1_3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk117_1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk117_1_3.Location = New System.Drawing.Point(16, 24)
        Me.Chk117_1_3.Name = "Chk117_1_3"
        Me.Chk117_1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk117_1_3.Size = New System.Drawing.Size(260, 20)
        Me.Chk117_1_3.TabIndex = 7
        Me.Chk117_1_3.Text = "контрольных сроков представления СВО"
        Me.ToolTip_Comm.SetToolTip(Me.Chk117_1_3, "117-И пункт 1.3, 138-И пункт 2.3, 138-И пункт 3.8, 138_И пункт 2.9, 138_И пункт 3." & _
                "15, 138-И пункт 11.10, 138-И пункт 12.5, 138-И пункт 16.3  ")
        '
        'ToolTip_Comm
        '
        Me.ToolTip_Comm.AutoPopDelay = 5000
        Me.ToolTip_Comm.InitialDelay = 500
        Me.ToolTip_Comm.ReshowDelay = 10
        '
        'FrmWarn
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(598, 283)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmWarn"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Предупреждения о возможных нарушениях актов валютного законодательства"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
