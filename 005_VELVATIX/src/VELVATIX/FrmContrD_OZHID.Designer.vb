Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmContrD_OZHID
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

    friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtnPrintPrinter As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnPrintWindow As System.Windows.Forms.RadioButton
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFindResident As System.Windows.Forms.Button
    Friend WithEvents cmbResidents As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtnSrok_All As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnSrok_Out As System.Windows.Forms.RadioButton
    Friend WithEvents btnFindDOGOVOR As System.Windows.Forms.Button
    Friend WithEvents cmbDOGOVOR As System.Windows.Forms.ComboBox
    Friend WithEvents Label2_2 As System.Windows.Forms.Label
    Friend WithEvents txtDEND_PO As System.Windows.Forms.TextBox
    Friend WithEvents Label2_3 As System.Windows.Forms.Label
    Friend WithEvents txtDEND_C As System.Windows.Forms.TextBox
    Friend WithEvents Label2_1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RadioBtnSrok_WithOut As System.Windows.Forms.RadioButton
    Friend WithEvents txtD_OZHID_PO As System.Windows.Forms.TextBox
    Friend WithEvents txtD_OZHID_C As System.Windows.Forms.TextBox
    Friend WithEvents ChkSPR_CONFIRM As System.Windows.Forms.CheckBox
    Friend WithEvents ChkOPLATA As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtnRaspred_Bez_Ost As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnRaspred_All As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnRaspred_S_Ost As System.Windows.Forms.RadioButton

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmContrD_OZHID))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.RadioBtnPrintPrinter = New System.Windows.Forms.RadioButton
        Me.RadioBtnPrintWindow = New System.Windows.Forms.RadioButton
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnFindResident = New System.Windows.Forms.Button
        Me.cmbResidents = New System.Windows.Forms.ComboBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label2_2 = New System.Windows.Forms.Label
        Me.txtDEND_PO = New System.Windows.Forms.TextBox
        Me.Label2_3 = New System.Windows.Forms.Label
        Me.txtDEND_C = New System.Windows.Forms.TextBox
        Me.Label2_1 = New System.Windows.Forms.Label
        Me.btnFindDOGOVOR = New System.Windows.Forms.Button
        Me.cmbDOGOVOR = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtD_OZHID_PO = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtD_OZHID_C = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ChkSPR_CONFIRM = New System.Windows.Forms.CheckBox
        Me.ChkOPLATA = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.RadioBtnSrok_WithOut = New System.Windows.Forms.RadioButton
        Me.RadioBtnSrok_All = New System.Windows.Forms.RadioButton
        Me.RadioBtnSrok_Out = New System.Windows.Forms.RadioButton
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.RadioBtnRaspred_Bez_Ost = New System.Windows.Forms.RadioButton
        Me.RadioBtnRaspred_All = New System.Windows.Forms.RadioButton
        Me.RadioBtnRaspred_S_Ost = New System.Windows.Forms.RadioButton
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.RadioBtnPrintPrinter)
        Me.GroupBox3.Controls.Add(Me.RadioBtnPrintWindow)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox3.Location = New System.Drawing.Point(8, 304)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox3.TabIndex = 21
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Способы печати"
        '
        'RadioBtnPrintPrinter
        '
        Me.RadioBtnPrintPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnPrintPrinter.Location = New System.Drawing.Point(144, 18)
        Me.RadioBtnPrintPrinter.Name = "RadioBtnPrintPrinter"
        Me.RadioBtnPrintPrinter.Size = New System.Drawing.Size(140, 17)
        Me.RadioBtnPrintPrinter.TabIndex = 23
        Me.RadioBtnPrintPrinter.Text = "Печать на принтер"
        '
        'RadioBtnPrintWindow
        '
        Me.RadioBtnPrintWindow.Checked = True
        Me.RadioBtnPrintWindow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnPrintWindow.Location = New System.Drawing.Point(16, 18)
        Me.RadioBtnPrintWindow.Name = "RadioBtnPrintWindow"
        Me.RadioBtnPrintWindow.Size = New System.Drawing.Size(120, 17)
        Me.RadioBtnPrintWindow.TabIndex = 22
        Me.RadioBtnPrintWindow.TabStop = True
        Me.RadioBtnPrintWindow.Text = "Печать в окно"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(8, 360)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 23)
        Me.btnPrint.TabIndex = 24
        Me.btnPrint.Text = "Выполнить"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClose.Location = New System.Drawing.Point(544, 360)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(93, 23)
        Me.btnClose.TabIndex = 25
        Me.btnClose.Text = "Закрыть"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.btnFindResident)
        Me.GroupBox2.Controls.Add(Me.cmbResidents)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Участник ВЭД"
        '
        'btnFindResident
        '
        Me.btnFindResident.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindResident.Image = CType(resources.GetObject("btnFindResident.Image"), System.Drawing.Image)
        Me.btnFindResident.Location = New System.Drawing.Point(598, 16)
        Me.btnFindResident.Name = "btnFindResident"
        Me.btnFindResident.Size = New System.Drawing.Size(26, 22)
        Me.btnFindResident.TabIndex = 2
        '
        'cmbResidents
        '
        Me.cmbResidents.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResidents.Location = New System.Drawing.Point(8, 16)
        Me.cmbResidents.Name = "cmbResidents"
        Me.cmbResidents.Size = New System.Drawing.Size(584, 21)
        Me.cmbResidents.TabIndex = 1
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.Label2_2)
        Me.GroupBox4.Controls.Add(Me.txtDEND_PO)
        Me.GroupBox4.Controls.Add(Me.Label2_3)
        Me.GroupBox4.Controls.Add(Me.txtDEND_C)
        Me.GroupBox4.Controls.Add(Me.Label2_1)
        Me.GroupBox4.Controls.Add(Me.btnFindDOGOVOR)
        Me.GroupBox4.Controls.Add(Me.cmbDOGOVOR)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox4.Location = New System.Drawing.Point(8, 48)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(632, 80)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Договор (контракт)"
        '
        'Label2_2
        '
        Me.Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_2.Location = New System.Drawing.Point(264, 48)
        Me.Label2_2.Name = "Label2_2"
        Me.Label2_2.Size = New System.Drawing.Size(16, 20)
        Me.Label2_2.TabIndex = 38
        Me.Label2_2.Text = "с"
        Me.Label2_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDEND_PO
        '
        Me.txtDEND_PO.Location = New System.Drawing.Point(472, 48)
        Me.txtDEND_PO.MaxLength = 10
        Me.txtDEND_PO.Name = "txtDEND_PO"
        Me.txtDEND_PO.Size = New System.Drawing.Size(120, 20)
        Me.txtDEND_PO.TabIndex = 7
        Me.txtDEND_PO.Text = ""
        '
        'Label2_3
        '
        Me.Label2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_3.Location = New System.Drawing.Point(448, 48)
        Me.Label2_3.Name = "Label2_3"
        Me.Label2_3.Size = New System.Drawing.Size(24, 20)
        Me.Label2_3.TabIndex = 37
        Me.Label2_3.Text = "по"
        Me.Label2_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDEND_C
        '
        Me.txtDEND_C.Location = New System.Drawing.Point(280, 48)
        Me.txtDEND_C.MaxLength = 10
        Me.txtDEND_C.Name = "txtDEND_C"
        Me.txtDEND_C.Size = New System.Drawing.Size(120, 20)
        Me.txtDEND_C.TabIndex = 6
        Me.txtDEND_C.Text = ""
        '
        'Label2_1
        '
        Me.Label2_1.BackColor = System.Drawing.Color.Silver
        Me.Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_1.Location = New System.Drawing.Point(8, 48)
        Me.Label2_1.Name = "Label2_1"
        Me.Label2_1.Size = New System.Drawing.Size(256, 20)
        Me.Label2_1.TabIndex = 39
        Me.Label2_1.Text = "Дата завершения исполнения обязательств"
        Me.Label2_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFindDOGOVOR
        '
        Me.btnFindDOGOVOR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindDOGOVOR.Image = CType(resources.GetObject("btnFindDOGOVOR.Image"), System.Drawing.Image)
        Me.btnFindDOGOVOR.Location = New System.Drawing.Point(598, 16)
        Me.btnFindDOGOVOR.Name = "btnFindDOGOVOR"
        Me.btnFindDOGOVOR.Size = New System.Drawing.Size(26, 22)
        Me.btnFindDOGOVOR.TabIndex = 5
        '
        'cmbDOGOVOR
        '
        Me.cmbDOGOVOR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDOGOVOR.Location = New System.Drawing.Point(8, 16)
        Me.cmbDOGOVOR.Name = "cmbDOGOVOR"
        Me.cmbDOGOVOR.Size = New System.Drawing.Size(584, 21)
        Me.cmbDOGOVOR.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtD_OZHID_PO)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtD_OZHID_C)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ChkSPR_CONFIRM)
        Me.GroupBox1.Controls.Add(Me.ChkOPLATA)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 128)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(632, 80)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Контроль"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(264, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 20)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "с"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtD_OZHID_PO
        '
        Me.txtD_OZHID_PO.Location = New System.Drawing.Point(472, 48)
        Me.txtD_OZHID_PO.MaxLength = 10
        Me.txtD_OZHID_PO.Name = "txtD_OZHID_PO"
        Me.txtD_OZHID_PO.Size = New System.Drawing.Size(120, 20)
        Me.txtD_OZHID_PO.TabIndex = 12
        Me.txtD_OZHID_PO.Text = ""
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(448, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 20)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "по"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtD_OZHID_C
        '
        Me.txtD_OZHID_C.Location = New System.Drawing.Point(280, 48)
        Me.txtD_OZHID_C.MaxLength = 10
        Me.txtD_OZHID_C.Name = "txtD_OZHID_C"
        Me.txtD_OZHID_C.Size = New System.Drawing.Size(120, 20)
        Me.txtD_OZHID_C.TabIndex = 11
        Me.txtD_OZHID_C.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(248, 20)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Дата ожидаемого срока"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkSPR_CONFIRM
        '
        Me.ChkSPR_CONFIRM.Checked = True
        Me.ChkSPR_CONFIRM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkSPR_CONFIRM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkSPR_CONFIRM.Location = New System.Drawing.Point(280, 16)
        Me.ChkSPR_CONFIRM.Name = "ChkSPR_CONFIRM"
        Me.ChkSPR_CONFIRM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkSPR_CONFIRM.Size = New System.Drawing.Size(240, 20)
        Me.ChkSPR_CONFIRM.TabIndex = 10
        Me.ChkSPR_CONFIRM.Text = "по  Подтверждающим  документам"
        '
        'ChkOPLATA
        '
        Me.ChkOPLATA.Checked = True
        Me.ChkOPLATA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkOPLATA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkOPLATA.Location = New System.Drawing.Point(16, 16)
        Me.ChkOPLATA.Name = "ChkOPLATA"
        Me.ChkOPLATA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkOPLATA.Size = New System.Drawing.Size(240, 20)
        Me.ChkOPLATA.TabIndex = 9
        Me.ChkOPLATA.Text = "по  Платежам"
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.RadioBtnSrok_WithOut)
        Me.GroupBox6.Controls.Add(Me.RadioBtnSrok_All)
        Me.GroupBox6.Controls.Add(Me.RadioBtnSrok_Out)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox6.Location = New System.Drawing.Point(8, 208)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox6.TabIndex = 13
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Ожидаемый срок"
        '
        'RadioBtnSrok_WithOut
        '
        Me.RadioBtnSrok_WithOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnSrok_WithOut.Location = New System.Drawing.Point(448, 16)
        Me.RadioBtnSrok_WithOut.Name = "RadioBtnSrok_WithOut"
        Me.RadioBtnSrok_WithOut.Size = New System.Drawing.Size(112, 17)
        Me.RadioBtnSrok_WithOut.TabIndex = 16
        Me.RadioBtnSrok_WithOut.Text = "Без нарушения"
        '
        'RadioBtnSrok_All
        '
        Me.RadioBtnSrok_All.Checked = True
        Me.RadioBtnSrok_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnSrok_All.Location = New System.Drawing.Point(16, 16)
        Me.RadioBtnSrok_All.Name = "RadioBtnSrok_All"
        Me.RadioBtnSrok_All.Size = New System.Drawing.Size(208, 17)
        Me.RadioBtnSrok_All.TabIndex = 14
        Me.RadioBtnSrok_All.TabStop = True
        Me.RadioBtnSrok_All.Text = "С нарушением и без нарушения"
        '
        'RadioBtnSrok_Out
        '
        Me.RadioBtnSrok_Out.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnSrok_Out.Location = New System.Drawing.Point(264, 16)
        Me.RadioBtnSrok_Out.Name = "RadioBtnSrok_Out"
        Me.RadioBtnSrok_Out.Size = New System.Drawing.Size(112, 17)
        Me.RadioBtnSrok_Out.TabIndex = 15
        Me.RadioBtnSrok_Out.Text = "С нарушением"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.RadioBtnRaspred_Bez_Ost)
        Me.GroupBox5.Controls.Add(Me.RadioBtnRaspred_All)
        Me.GroupBox5.Controls.Add(Me.RadioBtnRaspred_S_Ost)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox5.Location = New System.Drawing.Point(8, 256)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox5.TabIndex = 17
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Распределение"
        '
        'RadioBtnRaspred_Bez_Ost
        '
        Me.RadioBtnRaspred_Bez_Ost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnRaspred_Bez_Ost.Location = New System.Drawing.Point(448, 16)
        Me.RadioBtnRaspred_Bez_Ost.Name = "RadioBtnRaspred_Bez_Ost"
        Me.RadioBtnRaspred_Bez_Ost.Size = New System.Drawing.Size(104, 17)
        Me.RadioBtnRaspred_Bez_Ost.TabIndex = 20
        Me.RadioBtnRaspred_Bez_Ost.Text = "Без  остатка"
        '
        'RadioBtnRaspred_All
        '
        Me.RadioBtnRaspred_All.Checked = True
        Me.RadioBtnRaspred_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnRaspred_All.Location = New System.Drawing.Point(16, 18)
        Me.RadioBtnRaspred_All.Name = "RadioBtnRaspred_All"
        Me.RadioBtnRaspred_All.Size = New System.Drawing.Size(176, 17)
        Me.RadioBtnRaspred_All.TabIndex = 18
        Me.RadioBtnRaspred_All.TabStop = True
        Me.RadioBtnRaspred_All.Text = "С  остатком  и  без  остатка"
        '
        'RadioBtnRaspred_S_Ost
        '
        Me.RadioBtnRaspred_S_Ost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnRaspred_S_Ost.Location = New System.Drawing.Point(264, 18)
        Me.RadioBtnRaspred_S_Ost.Name = "RadioBtnRaspred_S_Ost"
        Me.RadioBtnRaspred_S_Ost.Size = New System.Drawing.Size(112, 17)
        Me.RadioBtnRaspred_S_Ost.TabIndex = 19
        Me.RadioBtnRaspred_S_Ost.Text = "С  остатком"
        '
        'FrmContrD_OZHID
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(646, 387)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmContrD_OZHID"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Контроль ожидаемых сроков (по распределению)"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
