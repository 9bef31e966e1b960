Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFilterPS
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmFilterPS))
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnFilter = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.cmbF1_R62_SROK_C = New System.Windows.Forms.ComboBox
        Me.cmbF1_R62_SROK_PO = New System.Windows.Forms.ComboBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.TxtD_PS_MOD_PO = New System.Windows.Forms.TextBox
        Me.TxtD_PS_MOD_C = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtD_CLOSE_PO = New System.Windows.Forms.TextBox
        Me.TxtD_CLOSE_C = New System.Windows.Forms.TextBox
        Me.cmbListInPartner = New System.Windows.Forms.ComboBox
        Me.cmbKodContract = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.cmbBanks = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtD_END_PO = New System.Windows.Forms.TextBox
        Me.txtD_END_C = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtSUMK_PO = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtSUMK_C = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ChkLstBoxKVALK = New System.Windows.Forms.CheckedListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtD_PS_PO = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtD_PS_C = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ToolTipKODOP = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnExit.Location = New System.Drawing.Point(544, 396)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(93, 23)
        Me.btnExit.TabIndex = 18
        Me.btnExit.Text = "Отмена"
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnFilter.Location = New System.Drawing.Point(8, 396)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(93, 23)
        Me.btnFilter.TabIndex = 16
        Me.btnFilter.Text = "Выполнить"
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClear.Location = New System.Drawing.Point(120, 396)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(93, 23)
        Me.btnClear.TabIndex = 17
        Me.btnClear.Text = "Очистить"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.cmbF1_R62_SROK_C)
        Me.GroupBox2.Controls.Add(Me.cmbF1_R62_SROK_PO)
        Me.GroupBox2.Controls.Add(Me.Label43)
        Me.GroupBox2.Controls.Add(Me.TxtD_PS_MOD_PO)
        Me.GroupBox2.Controls.Add(Me.TxtD_PS_MOD_C)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.TxtD_CLOSE_PO)
        Me.GroupBox2.Controls.Add(Me.TxtD_CLOSE_C)
        Me.GroupBox2.Controls.Add(Me.cmbListInPartner)
        Me.GroupBox2.Controls.Add(Me.cmbKodContract)
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Controls.Add(Me.cmbBanks)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.txtD_END_PO)
        Me.GroupBox2.Controls.Add(Me.txtD_END_C)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtSUMK_PO)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtSUMK_C)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.ChkLstBoxKVALK)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtD_PS_PO)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtD_PS_C)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(632, 384)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Условия отбора "
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Silver
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(440, 352)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 20)
        Me.Label7.TabIndex = 135
        Me.Label7.Text = " по"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Silver
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(232, 352)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(16, 20)
        Me.Label20.TabIndex = 134
        Me.Label20.Text = " с"
        '
        'cmbF1_R62_SROK_C
        '
        Me.cmbF1_R62_SROK_C.Location = New System.Drawing.Point(256, 352)
        Me.cmbF1_R62_SROK_C.MaxLength = 4
        Me.cmbF1_R62_SROK_C.Name = "cmbF1_R62_SROK_C"
        Me.cmbF1_R62_SROK_C.Size = New System.Drawing.Size(152, 21)
        Me.cmbF1_R62_SROK_C.TabIndex = 14
        '
        'cmbF1_R62_SROK_PO
        '
        Me.cmbF1_R62_SROK_PO.Location = New System.Drawing.Point(472, 352)
        Me.cmbF1_R62_SROK_PO.MaxLength = 4
        Me.cmbF1_R62_SROK_PO.Name = "cmbF1_R62_SROK_PO"
        Me.cmbF1_R62_SROK_PO.Size = New System.Drawing.Size(152, 21)
        Me.cmbF1_R62_SROK_PO.TabIndex = 15
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.Silver
        Me.Label43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label43.Location = New System.Drawing.Point(8, 296)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(616, 80)
        Me.Label43.TabIndex = 131
        Me.Label43.Text = "Срок от даты выпуска (условного выпуска) товаров таможенными органами при экспорт" & _
            "е товаров до даты зачисления денежных средств от нерезидента на банковский счет " & _
            "резидента (отсрочка платежа), срок от даты оплаты резидентом ввозимых на таможен" & _
            "ную территорию Российской Федерации товаров до даты ввоза товаров на таможенную " & _
            "территорию Российской Федерации при импорте товаров (предварительная оплата)  (т" & _
            "олько для контрактов)"
        '
        'TxtD_PS_MOD_PO
        '
        Me.TxtD_PS_MOD_PO.Location = New System.Drawing.Point(472, 264)
        Me.TxtD_PS_MOD_PO.MaxLength = 10
        Me.TxtD_PS_MOD_PO.Name = "TxtD_PS_MOD_PO"
        Me.TxtD_PS_MOD_PO.Size = New System.Drawing.Size(152, 20)
        Me.TxtD_PS_MOD_PO.TabIndex = 13
        Me.TxtD_PS_MOD_PO.Text = ""
        '
        'TxtD_PS_MOD_C
        '
        Me.TxtD_PS_MOD_C.Location = New System.Drawing.Point(256, 264)
        Me.TxtD_PS_MOD_C.MaxLength = 10
        Me.TxtD_PS_MOD_C.Name = "TxtD_PS_MOD_C"
        Me.TxtD_PS_MOD_C.Size = New System.Drawing.Size(152, 20)
        Me.TxtD_PS_MOD_C.TabIndex = 12
        Me.TxtD_PS_MOD_C.Text = ""
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(440, 264)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(24, 20)
        Me.Label11.TabIndex = 128
        Me.Label11.Text = " по"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(232, 264)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 20)
        Me.Label3.TabIndex = 127
        Me.Label3.Text = " с"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtD_CLOSE_PO
        '
        Me.TxtD_CLOSE_PO.Location = New System.Drawing.Point(472, 240)
        Me.TxtD_CLOSE_PO.MaxLength = 10
        Me.TxtD_CLOSE_PO.Name = "TxtD_CLOSE_PO"
        Me.TxtD_CLOSE_PO.Size = New System.Drawing.Size(152, 20)
        Me.TxtD_CLOSE_PO.TabIndex = 11
        Me.TxtD_CLOSE_PO.Text = ""
        '
        'TxtD_CLOSE_C
        '
        Me.TxtD_CLOSE_C.Location = New System.Drawing.Point(256, 240)
        Me.TxtD_CLOSE_C.MaxLength = 10
        Me.TxtD_CLOSE_C.Name = "TxtD_CLOSE_C"
        Me.TxtD_CLOSE_C.Size = New System.Drawing.Size(152, 20)
        Me.TxtD_CLOSE_C.TabIndex = 10
        Me.TxtD_CLOSE_C.Text = ""
        '
        'cmbListInPartner
        '
        Me.cmbListInPartner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbListInPartner.Location = New System.Drawing.Point(256, 64)
        Me.cmbListInPartner.Name = "cmbListInPartner"
        Me.cmbListInPartner.Size = New System.Drawing.Size(368, 21)
        Me.cmbListInPartner.TabIndex = 2
        '
        'cmbKodContract
        '
        Me.cmbKodContract.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKodContract.Location = New System.Drawing.Point(256, 40)
        Me.cmbKodContract.Name = "cmbKodContract"
        Me.cmbKodContract.Size = New System.Drawing.Size(368, 21)
        Me.cmbKodContract.TabIndex = 1
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Silver
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(8, 16)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(240, 20)
        Me.Label38.TabIndex = 122
        Me.Label38.Text = "Уполномоченный Банк"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbBanks
        '
        Me.cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanks.Location = New System.Drawing.Point(256, 16)
        Me.cmbBanks.Name = "cmbBanks"
        Me.cmbBanks.Size = New System.Drawing.Size(368, 21)
        Me.cmbBanks.TabIndex = 0
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Silver
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(8, 264)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(224, 20)
        Me.Label19.TabIndex = 118
        Me.Label19.Text = "Дата переоформления ПС"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtD_END_PO
        '
        Me.txtD_END_PO.Location = New System.Drawing.Point(472, 192)
        Me.txtD_END_PO.MaxLength = 10
        Me.txtD_END_PO.Name = "txtD_END_PO"
        Me.txtD_END_PO.Size = New System.Drawing.Size(152, 20)
        Me.txtD_END_PO.TabIndex = 9
        Me.txtD_END_PO.Text = ""
        '
        'txtD_END_C
        '
        Me.txtD_END_C.Location = New System.Drawing.Point(256, 192)
        Me.txtD_END_C.MaxLength = 10
        Me.txtD_END_C.Name = "txtD_END_C"
        Me.txtD_END_C.Size = New System.Drawing.Size(152, 20)
        Me.txtD_END_C.TabIndex = 8
        Me.txtD_END_C.Text = ""
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(440, 192)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(24, 20)
        Me.Label18.TabIndex = 55
        Me.Label18.Text = " по"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(232, 192)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(16, 20)
        Me.Label17.TabIndex = 54
        Me.Label17.Text = " с"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Silver
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(8, 192)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(224, 40)
        Me.Label16.TabIndex = 53
        Me.Label16.Text = "Дата завершения исполнения обязательств по контракту (кредитному договору)"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(440, 240)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(24, 20)
        Me.Label15.TabIndex = 51
        Me.Label15.Text = " по"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(232, 240)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 20)
        Me.Label12.TabIndex = 49
        Me.Label12.Text = " с"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 240)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(224, 20)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "Дата закрытия ПС"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSUMK_PO
        '
        Me.txtSUMK_PO.Location = New System.Drawing.Point(472, 152)
        Me.txtSUMK_PO.MaxLength = 20
        Me.txtSUMK_PO.Name = "txtSUMK_PO"
        Me.txtSUMK_PO.Size = New System.Drawing.Size(152, 20)
        Me.txtSUMK_PO.TabIndex = 7
        Me.txtSUMK_PO.Text = ""
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(440, 152)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 20)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = " по"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSUMK_C
        '
        Me.txtSUMK_C.Location = New System.Drawing.Point(256, 152)
        Me.txtSUMK_C.MaxLength = 20
        Me.txtSUMK_C.Name = "txtSUMK_C"
        Me.txtSUMK_C.Size = New System.Drawing.Size(152, 20)
        Me.txtSUMK_C.TabIndex = 6
        Me.txtSUMK_C.Text = ""
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(232, 152)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 20)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = " с"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(224, 32)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "Сумма контракта (кредитного договора)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkLstBoxKVALK
        '
        Me.ChkLstBoxKVALK.Location = New System.Drawing.Point(256, 112)
        Me.ChkLstBoxKVALK.Name = "ChkLstBoxKVALK"
        Me.ChkLstBoxKVALK.ScrollAlwaysVisible = True
        Me.ChkLstBoxKVALK.Size = New System.Drawing.Size(368, 34)
        Me.ChkLstBoxKVALK.Sorted = True
        Me.ChkLstBoxKVALK.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(240, 32)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "Код валюты контракта (кредитного договора)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 20)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Код вида контракта (кредитного договора)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Silver
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 64)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(240, 20)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "Иностранный контрагент"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtD_PS_PO
        '
        Me.txtD_PS_PO.Location = New System.Drawing.Point(472, 88)
        Me.txtD_PS_PO.MaxLength = 10
        Me.txtD_PS_PO.Name = "txtD_PS_PO"
        Me.txtD_PS_PO.Size = New System.Drawing.Size(152, 20)
        Me.txtD_PS_PO.TabIndex = 4
        Me.txtD_PS_PO.Text = ""
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(440, 88)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 20)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = " по"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(232, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 20)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = " с"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtD_PS_C
        '
        Me.txtD_PS_C.Location = New System.Drawing.Point(256, 88)
        Me.txtD_PS_C.MaxLength = 10
        Me.txtD_PS_C.Name = "txtD_PS_C"
        Me.txtD_PS_C.Size = New System.Drawing.Size(152, 20)
        Me.txtD_PS_C.TabIndex = 3
        Me.txtD_PS_C.Text = ""
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Silver
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 88)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(224, 20)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Дата оформления ПС"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolTipKODOP
        '
        Me.ToolTipKODOP.AutoPopDelay = 5000
        Me.ToolTipKODOP.InitialDelay = 500
        Me.ToolTipKODOP.ReshowDelay = 100
        '
        'FrmFilterPS
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(646, 426)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFilterPS"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "FrmFilterPS"
        Me.Text = "Расширенный фильтр по ПС"
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ChkLstBoxKVALK As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents ToolTipKODOP As System.Windows.Forms.ToolTip
    Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cmbKodContract As System.Windows.Forms.ComboBox
    Friend WithEvents cmbListInPartner As System.Windows.Forms.ComboBox
    Friend WithEvents txtD_PS_PO As System.Windows.Forms.TextBox
    Friend WithEvents txtD_PS_C As System.Windows.Forms.TextBox
    Friend WithEvents txtD_END_PO As System.Windows.Forms.TextBox
    Friend WithEvents txtD_END_C As System.Windows.Forms.TextBox
    Friend WithEvents txtSUMK_C As System.Windows.Forms.TextBox
    Friend WithEvents txtSUMK_PO As System.Windows.Forms.TextBox
    Friend WithEvents TxtD_CLOSE_C As System.Windows.Forms.TextBox
    Friend WithEvents TxtD_CLOSE_PO As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TxtD_PS_MOD_PO As System.Windows.Forms.TextBox
    Friend WithEvents TxtD_PS_MOD_C As System.Windows.Forms.TextBox
    Friend WithEvents cmbF1_R62_SROK_PO As System.Windows.Forms.ComboBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents cmbF1_R62_SROK_C As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
End Class
End Namespace
