Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTunerOplataD
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    'Форма переопределяет dispose для очистки списка компонентов.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer
    Friend WithEvents TabAutoFill As System.Windows.Forms.TabPage
    Friend WithEvents TabTuner As System.Windows.Forms.TabControl
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabMsg As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnTunerVIDOP As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabDouble As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmbMode As System.Windows.Forms.ComboBox
    Friend WithEvents chkInPartner As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewMsgCHECK_D_END_PS As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewMsgCHECK_D_CLOSE_PS As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewMsgCHECK_SUMK_PS As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewMsgCHECK_TYPE_SCHET As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp_TunerOplataDCheckSUMK As System.Windows.Forms.Button
    Friend WithEvents chkViewMsgDoubleD_REFER As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewMsgDoubleVID_USLUG As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewMsgDoubleSUMP As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewMsgDoublePS As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewMsgDoubleVALP As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewMsgDoubleKODOP As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewMsgDoubleDIRECTION As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoFillVID_USLUG As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewMsgDoubleVALK As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewMsgDoubleSUMK As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewMsgCHECK_DIR_AND_KODOP As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewMsgCHECK_D_PS As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp_TunerOplataDCheckDIR_AND_KODOP As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkViewMsgKONTR_SROK As System.Windows.Forms.CheckBox
#End Region
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmTunerOplataD))
        Me.TabTuner = New System.Windows.Forms.TabControl
        Me.TabAutoFill = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkAutoFillVID_USLUG = New System.Windows.Forms.CheckBox
        Me.btnTunerVIDOP = New System.Windows.Forms.Button
        Me.chkInPartner = New System.Windows.Forms.CheckBox
        Me.TabMsg = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chkViewMsgKONTR_SROK = New System.Windows.Forms.CheckBox
        Me.btnHelp_TunerOplataDCheckDIR_AND_KODOP = New System.Windows.Forms.Button
        Me.chkViewMsgCHECK_D_PS = New System.Windows.Forms.CheckBox
        Me.chkViewMsgCHECK_DIR_AND_KODOP = New System.Windows.Forms.CheckBox
        Me.btnHelp_TunerOplataDCheckSUMK = New System.Windows.Forms.Button
        Me.chkViewMsgCHECK_TYPE_SCHET = New System.Windows.Forms.CheckBox
        Me.chkViewMsgCHECK_D_CLOSE_PS = New System.Windows.Forms.CheckBox
        Me.chkViewMsgCHECK_SUMK_PS = New System.Windows.Forms.CheckBox
        Me.chkViewMsgCHECK_D_END_PS = New System.Windows.Forms.CheckBox
        Me.TabDouble = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.chkViewMsgDoubleSUMK = New System.Windows.Forms.CheckBox
        Me.chkViewMsgDoubleVALK = New System.Windows.Forms.CheckBox
        Me.chkViewMsgDoubleDIRECTION = New System.Windows.Forms.CheckBox
        Me.chkViewMsgDoubleD_REFER = New System.Windows.Forms.CheckBox
        Me.chkViewMsgDoubleVID_USLUG = New System.Windows.Forms.CheckBox
        Me.chkViewMsgDoubleSUMP = New System.Windows.Forms.CheckBox
        Me.chkViewMsgDoublePS = New System.Windows.Forms.CheckBox
        Me.chkViewMsgDoubleVALP = New System.Windows.Forms.CheckBox
        Me.chkViewMsgDoubleKODOP = New System.Windows.Forms.CheckBox
        Me.BtnExit = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbMode = New System.Windows.Forms.ComboBox
        Me.TabTuner.SuspendLayout()
        Me.TabAutoFill.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabMsg.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabDouble.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabTuner
        '
        Me.TabTuner.Controls.Add(Me.TabAutoFill)
        Me.TabTuner.Controls.Add(Me.TabMsg)
        Me.TabTuner.Controls.Add(Me.TabDouble)
        Me.TabTuner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabTuner.HotTrack = True
        Me.TabTuner.ItemSize = New System.Drawing.Size(250, 25)
        Me.TabTuner.Location = New System.Drawing.Point(8, 40)
        Me.TabTuner.Multiline = True
        Me.TabTuner.Name = "TabTuner"
        Me.TabTuner.SelectedIndex = 0
        Me.TabTuner.Size = New System.Drawing.Size(680, 376)
        Me.TabTuner.TabIndex = 0
        '
        'TabAutoFill
        '
        Me.TabAutoFill.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabAutoFill.Controls.Add(Me.GroupBox1)
        Me.TabAutoFill.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TabAutoFill.Location = New System.Drawing.Point(4, 29)
        Me.TabAutoFill.Name = "TabAutoFill"
        Me.TabAutoFill.Size = New System.Drawing.Size(672, 343)
        Me.TabAutoFill.TabIndex = 0
        Me.TabAutoFill.Text = "Автоматическое заполнение полей "
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(656, 320)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.AutoScrollMinSize = New System.Drawing.Size(10, 10)
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.chkInPartner)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(3, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(650, 301)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkAutoFillVID_USLUG)
        Me.GroupBox4.Controls.Add(Me.btnTunerVIDOP)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 48)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(632, 64)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        '
        'chkAutoFillVID_USLUG
        '
        Me.chkAutoFillVID_USLUG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkAutoFillVID_USLUG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoFillVID_USLUG.Location = New System.Drawing.Point(8, 16)
        Me.chkAutoFillVID_USLUG.Name = "chkAutoFillVID_USLUG"
        Me.chkAutoFillVID_USLUG.Size = New System.Drawing.Size(408, 40)
        Me.chkAutoFillVID_USLUG.TabIndex = 5
        Me.chkAutoFillVID_USLUG.Text = "Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельно" & _
        "сти, операций неторгового характера (перенос из Паспорта сделки  или  из Договор" & _
        "а для платежей без ПС)"
        '
        'btnTunerVIDOP
        '
        Me.btnTunerVIDOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnTunerVIDOP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTunerVIDOP.Location = New System.Drawing.Point(424, 24)
        Me.btnTunerVIDOP.Name = "btnTunerVIDOP"
        Me.btnTunerVIDOP.Size = New System.Drawing.Size(184, 24)
        Me.btnTunerVIDOP.TabIndex = 6
        Me.btnTunerVIDOP.Text = "Настройка Кодов видов ВО"
        '
        'chkInPartner
        '
        Me.chkInPartner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkInPartner.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInPartner.Location = New System.Drawing.Point(16, 8)
        Me.chkInPartner.Name = "chkInPartner"
        Me.chkInPartner.Size = New System.Drawing.Size(536, 32)
        Me.chkInPartner.TabIndex = 3
        Me.chkInPartner.Text = "Сведения о получателе платежа (при списании) или сведения о плательщике (при заче" & _
        "слении) (перенос из Паспорта сделки  или  из Договора для платежей без ПС)"
        '
        'TabMsg
        '
        Me.TabMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabMsg.Controls.Add(Me.GroupBox2)
        Me.TabMsg.Location = New System.Drawing.Point(4, 29)
        Me.TabMsg.Name = "TabMsg"
        Me.TabMsg.Size = New System.Drawing.Size(672, 343)
        Me.TabMsg.TabIndex = 1
        Me.TabMsg.Text = "Предупредительный контроль"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(656, 320)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Показывать предупреждающее сообщение в случае, если :"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.AutoScrollMinSize = New System.Drawing.Size(10, 10)
        Me.Panel2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel2.Controls.Add(Me.chkViewMsgKONTR_SROK)
        Me.Panel2.Controls.Add(Me.btnHelp_TunerOplataDCheckDIR_AND_KODOP)
        Me.Panel2.Controls.Add(Me.chkViewMsgCHECK_D_PS)
        Me.Panel2.Controls.Add(Me.chkViewMsgCHECK_DIR_AND_KODOP)
        Me.Panel2.Controls.Add(Me.btnHelp_TunerOplataDCheckSUMK)
        Me.Panel2.Controls.Add(Me.chkViewMsgCHECK_TYPE_SCHET)
        Me.Panel2.Controls.Add(Me.chkViewMsgCHECK_D_CLOSE_PS)
        Me.Panel2.Controls.Add(Me.chkViewMsgCHECK_SUMK_PS)
        Me.Panel2.Controls.Add(Me.chkViewMsgCHECK_D_END_PS)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel2.Location = New System.Drawing.Point(3, 16)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(650, 301)
        Me.Panel2.TabIndex = 0
        '
        'chkViewMsgKONTR_SROK
        '
        Me.chkViewMsgKONTR_SROK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkViewMsgKONTR_SROK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkViewMsgKONTR_SROK.Location = New System.Drawing.Point(8, 208)
        Me.chkViewMsgKONTR_SROK.Name = "chkViewMsgKONTR_SROK"
        Me.chkViewMsgKONTR_SROK.Size = New System.Drawing.Size(504, 20)
        Me.chkViewMsgKONTR_SROK.TabIndex = 13
        Me.chkViewMsgKONTR_SROK.Text = "У авансового платежа не указан контрактный срок по платежу"
        '
        'btnHelp_TunerOplataDCheckDIR_AND_KODOP
        '
        Me.btnHelp_TunerOplataDCheckDIR_AND_KODOP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp_TunerOplataDCheckDIR_AND_KODOP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnHelp_TunerOplataDCheckDIR_AND_KODOP.Image = CType(resources.GetObject("btnHelp_TunerOplataDCheckDIR_AND_KODOP.Image"), System.Drawing.Image)
        Me.btnHelp_TunerOplataDCheckDIR_AND_KODOP.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnHelp_TunerOplataDCheckDIR_AND_KODOP.Location = New System.Drawing.Point(616, 112)
        Me.btnHelp_TunerOplataDCheckDIR_AND_KODOP.Name = "btnHelp_TunerOplataDCheckDIR_AND_KODOP"
        Me.btnHelp_TunerOplataDCheckDIR_AND_KODOP.Size = New System.Drawing.Size(26, 26)
        Me.btnHelp_TunerOplataDCheckDIR_AND_KODOP.TabIndex = 11
        Me.btnHelp_TunerOplataDCheckDIR_AND_KODOP.TabStop = False
        Me.btnHelp_TunerOplataDCheckDIR_AND_KODOP.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnHelp_TunerOplataDCheckDIR_AND_KODOP.Visible = False
        '
        'chkViewMsgCHECK_D_PS
        '
        Me.chkViewMsgCHECK_D_PS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkViewMsgCHECK_D_PS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkViewMsgCHECK_D_PS.Location = New System.Drawing.Point(8, 72)
        Me.chkViewMsgCHECK_D_PS.Name = "chkViewMsgCHECK_D_PS"
        Me.chkViewMsgCHECK_D_PS.Size = New System.Drawing.Size(504, 30)
        Me.chkViewMsgCHECK_D_PS.TabIndex = 2
        Me.chkViewMsgCHECK_D_PS.Text = "Дата платежа меньше даты подписания Паспорта сделки (или даты подписания Договора" & _
        " для платежей без ПС) "
        '
        'chkViewMsgCHECK_DIR_AND_KODOP
        '
        Me.chkViewMsgCHECK_DIR_AND_KODOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkViewMsgCHECK_DIR_AND_KODOP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkViewMsgCHECK_DIR_AND_KODOP.Location = New System.Drawing.Point(8, 112)
        Me.chkViewMsgCHECK_DIR_AND_KODOP.Name = "chkViewMsgCHECK_DIR_AND_KODOP"
        Me.chkViewMsgCHECK_DIR_AND_KODOP.Size = New System.Drawing.Size(504, 20)
        Me.chkViewMsgCHECK_DIR_AND_KODOP.TabIndex = 3
        Me.chkViewMsgCHECK_DIR_AND_KODOP.Text = "Недопустимое сочетание направления платежа и кода вида валютной операции"
        '
        'btnHelp_TunerOplataDCheckSUMK
        '
        Me.btnHelp_TunerOplataDCheckSUMK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp_TunerOplataDCheckSUMK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnHelp_TunerOplataDCheckSUMK.Image = CType(resources.GetObject("btnHelp_TunerOplataDCheckSUMK.Image"), System.Drawing.Image)
        Me.btnHelp_TunerOplataDCheckSUMK.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnHelp_TunerOplataDCheckSUMK.Location = New System.Drawing.Point(616, 176)
        Me.btnHelp_TunerOplataDCheckSUMK.Name = "btnHelp_TunerOplataDCheckSUMK"
        Me.btnHelp_TunerOplataDCheckSUMK.Size = New System.Drawing.Size(26, 26)
        Me.btnHelp_TunerOplataDCheckSUMK.TabIndex = 8
        Me.btnHelp_TunerOplataDCheckSUMK.TabStop = False
        Me.btnHelp_TunerOplataDCheckSUMK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnHelp_TunerOplataDCheckSUMK.Visible = False
        '
        'chkViewMsgCHECK_TYPE_SCHET
        '
        Me.chkViewMsgCHECK_TYPE_SCHET.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkViewMsgCHECK_TYPE_SCHET.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkViewMsgCHECK_TYPE_SCHET.Location = New System.Drawing.Point(8, 144)
        Me.chkViewMsgCHECK_TYPE_SCHET.Name = "chkViewMsgCHECK_TYPE_SCHET"
        Me.chkViewMsgCHECK_TYPE_SCHET.Size = New System.Drawing.Size(504, 20)
        Me.chkViewMsgCHECK_TYPE_SCHET.TabIndex = 4
        Me.chkViewMsgCHECK_TYPE_SCHET.Text = "Отсутствует вид счёта"
        '
        'chkViewMsgCHECK_D_CLOSE_PS
        '
        Me.chkViewMsgCHECK_D_CLOSE_PS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkViewMsgCHECK_D_CLOSE_PS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkViewMsgCHECK_D_CLOSE_PS.Location = New System.Drawing.Point(8, 40)
        Me.chkViewMsgCHECK_D_CLOSE_PS.Name = "chkViewMsgCHECK_D_CLOSE_PS"
        Me.chkViewMsgCHECK_D_CLOSE_PS.Size = New System.Drawing.Size(504, 20)
        Me.chkViewMsgCHECK_D_CLOSE_PS.TabIndex = 1
        Me.chkViewMsgCHECK_D_CLOSE_PS.Text = "Дата платежа превышает дату закрытия Паспорта сделки"
        '
        'chkViewMsgCHECK_SUMK_PS
        '
        Me.chkViewMsgCHECK_SUMK_PS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkViewMsgCHECK_SUMK_PS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkViewMsgCHECK_SUMK_PS.Location = New System.Drawing.Point(8, 176)
        Me.chkViewMsgCHECK_SUMK_PS.Name = "chkViewMsgCHECK_SUMK_PS"
        Me.chkViewMsgCHECK_SUMK_PS.Size = New System.Drawing.Size(592, 20)
        Me.chkViewMsgCHECK_SUMK_PS.TabIndex = 5
        Me.chkViewMsgCHECK_SUMK_PS.Text = "Общая сумма платежей превышает сумму контракта (кредитного договора) (только для " & _
        "платежей по ПС)"
        '
        'chkViewMsgCHECK_D_END_PS
        '
        Me.chkViewMsgCHECK_D_END_PS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkViewMsgCHECK_D_END_PS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkViewMsgCHECK_D_END_PS.Location = New System.Drawing.Point(8, 8)
        Me.chkViewMsgCHECK_D_END_PS.Name = "chkViewMsgCHECK_D_END_PS"
        Me.chkViewMsgCHECK_D_END_PS.Size = New System.Drawing.Size(504, 20)
        Me.chkViewMsgCHECK_D_END_PS.TabIndex = 0
        Me.chkViewMsgCHECK_D_END_PS.Text = "Дата платежа превышает дату завершения исполнения обязательств по Договору"
        '
        'TabDouble
        '
        Me.TabDouble.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabDouble.Controls.Add(Me.GroupBox3)
        Me.TabDouble.Location = New System.Drawing.Point(4, 29)
        Me.TabDouble.Name = "TabDouble"
        Me.TabDouble.Size = New System.Drawing.Size(672, 343)
        Me.TabDouble.TabIndex = 2
        Me.TabDouble.Text = "Контроль на дублирование информации"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Panel3)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox3.Size = New System.Drawing.Size(656, 320)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Показывать предупреждающее сообщение в случае совпадения следующих реквизитов :"
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.AutoScrollMinSize = New System.Drawing.Size(10, 10)
        Me.Panel3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel3.Controls.Add(Me.chkViewMsgDoubleSUMK)
        Me.Panel3.Controls.Add(Me.chkViewMsgDoubleVALK)
        Me.Panel3.Controls.Add(Me.chkViewMsgDoubleDIRECTION)
        Me.Panel3.Controls.Add(Me.chkViewMsgDoubleD_REFER)
        Me.Panel3.Controls.Add(Me.chkViewMsgDoubleVID_USLUG)
        Me.Panel3.Controls.Add(Me.chkViewMsgDoubleSUMP)
        Me.Panel3.Controls.Add(Me.chkViewMsgDoublePS)
        Me.Panel3.Controls.Add(Me.chkViewMsgDoubleVALP)
        Me.Panel3.Controls.Add(Me.chkViewMsgDoubleKODOP)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel3.Location = New System.Drawing.Point(3, 16)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(650, 301)
        Me.Panel3.TabIndex = 0
        '
        'chkViewMsgDoubleSUMK
        '
        Me.chkViewMsgDoubleSUMK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkViewMsgDoubleSUMK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkViewMsgDoubleSUMK.Location = New System.Drawing.Point(8, 192)
        Me.chkViewMsgDoubleSUMK.Name = "chkViewMsgDoubleSUMK"
        Me.chkViewMsgDoubleSUMK.Size = New System.Drawing.Size(416, 20)
        Me.chkViewMsgDoubleSUMK.TabIndex = 7
        Me.chkViewMsgDoubleSUMK.Text = "Сумма в валюте цены контракта"
        '
        'chkViewMsgDoubleVALK
        '
        Me.chkViewMsgDoubleVALK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkViewMsgDoubleVALK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkViewMsgDoubleVALK.Location = New System.Drawing.Point(8, 160)
        Me.chkViewMsgDoubleVALK.Name = "chkViewMsgDoubleVALK"
        Me.chkViewMsgDoubleVALK.Size = New System.Drawing.Size(416, 20)
        Me.chkViewMsgDoubleVALK.TabIndex = 6
        Me.chkViewMsgDoubleVALK.Text = "Валюта цены контракта"
        '
        'chkViewMsgDoubleDIRECTION
        '
        Me.chkViewMsgDoubleDIRECTION.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkViewMsgDoubleDIRECTION.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkViewMsgDoubleDIRECTION.Location = New System.Drawing.Point(8, 32)
        Me.chkViewMsgDoubleDIRECTION.Name = "chkViewMsgDoubleDIRECTION"
        Me.chkViewMsgDoubleDIRECTION.Size = New System.Drawing.Size(416, 20)
        Me.chkViewMsgDoubleDIRECTION.TabIndex = 2
        Me.chkViewMsgDoubleDIRECTION.Text = "Признак платежа (направление)"
        '
        'chkViewMsgDoubleD_REFER
        '
        Me.chkViewMsgDoubleD_REFER.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkViewMsgDoubleD_REFER.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkViewMsgDoubleD_REFER.Location = New System.Drawing.Point(8, 224)
        Me.chkViewMsgDoubleD_REFER.Name = "chkViewMsgDoubleD_REFER"
        Me.chkViewMsgDoubleD_REFER.Size = New System.Drawing.Size(416, 20)
        Me.chkViewMsgDoubleD_REFER.TabIndex = 8
        Me.chkViewMsgDoubleD_REFER.Text = "Дата платежа"
        '
        'chkViewMsgDoubleVID_USLUG
        '
        Me.chkViewMsgDoubleVID_USLUG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkViewMsgDoubleVID_USLUG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkViewMsgDoubleVID_USLUG.Location = New System.Drawing.Point(8, 256)
        Me.chkViewMsgDoubleVID_USLUG.Name = "chkViewMsgDoubleVID_USLUG"
        Me.chkViewMsgDoubleVID_USLUG.Size = New System.Drawing.Size(584, 32)
        Me.chkViewMsgDoubleVID_USLUG.TabIndex = 9
        Me.chkViewMsgDoubleVID_USLUG.Text = "Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельн" & _
        "ости, операций неторгового характера "
        '
        'chkViewMsgDoubleSUMP
        '
        Me.chkViewMsgDoubleSUMP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkViewMsgDoubleSUMP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkViewMsgDoubleSUMP.Location = New System.Drawing.Point(8, 128)
        Me.chkViewMsgDoubleSUMP.Name = "chkViewMsgDoubleSUMP"
        Me.chkViewMsgDoubleSUMP.Size = New System.Drawing.Size(416, 20)
        Me.chkViewMsgDoubleSUMP.TabIndex = 5
        Me.chkViewMsgDoubleSUMP.Text = "Сумма платежа"
        '
        'chkViewMsgDoublePS
        '
        Me.chkViewMsgDoublePS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkViewMsgDoublePS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkViewMsgDoublePS.Location = New System.Drawing.Point(8, 0)
        Me.chkViewMsgDoublePS.Name = "chkViewMsgDoublePS"
        Me.chkViewMsgDoublePS.Size = New System.Drawing.Size(416, 20)
        Me.chkViewMsgDoublePS.TabIndex = 1
        Me.chkViewMsgDoublePS.Text = "Номер Паспорта сделки"
        '
        'chkViewMsgDoubleVALP
        '
        Me.chkViewMsgDoubleVALP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkViewMsgDoubleVALP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkViewMsgDoubleVALP.Location = New System.Drawing.Point(8, 96)
        Me.chkViewMsgDoubleVALP.Name = "chkViewMsgDoubleVALP"
        Me.chkViewMsgDoubleVALP.Size = New System.Drawing.Size(416, 20)
        Me.chkViewMsgDoubleVALP.TabIndex = 4
        Me.chkViewMsgDoubleVALP.Text = "Валюта платежа"
        '
        'chkViewMsgDoubleKODOP
        '
        Me.chkViewMsgDoubleKODOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkViewMsgDoubleKODOP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkViewMsgDoubleKODOP.Location = New System.Drawing.Point(8, 64)
        Me.chkViewMsgDoubleKODOP.Name = "chkViewMsgDoubleKODOP"
        Me.chkViewMsgDoubleKODOP.Size = New System.Drawing.Size(416, 20)
        Me.chkViewMsgDoubleKODOP.TabIndex = 3
        Me.chkViewMsgDoubleKODOP.Text = "Код вида валютной операции"
        '
        'BtnExit
        '
        Me.BtnExit.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BtnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnExit.Location = New System.Drawing.Point(592, 424)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(93, 23)
        Me.BtnExit.TabIndex = 31
        Me.BtnExit.Text = "Закрыть"
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSave.Location = New System.Drawing.Point(16, 424)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(93, 23)
        Me.btnSave.TabIndex = 29
        Me.btnSave.Text = "Сохранить"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 23)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Использовать настройки в режиме"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbMode
        '
        Me.cmbMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMode.Items.AddRange(New Object() {"Добавления ", "Коррекции"})
        Me.cmbMode.Location = New System.Drawing.Point(200, 8)
        Me.cmbMode.Name = "cmbMode"
        Me.cmbMode.Size = New System.Drawing.Size(232, 21)
        Me.cmbMode.TabIndex = 0
        '
        'FrmTunerOplataD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BtnExit
        Me.ClientSize = New System.Drawing.Size(698, 455)
        Me.Controls.Add(Me.cmbMode)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.TabTuner)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmTunerOplataD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Настройка формы добавления, коррекции Платежа "
        Me.TabTuner.ResumeLayout(False)
        Me.TabAutoFill.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TabMsg.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TabDouble.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
