Namespace VELVATIX
Partial Public Class FrmRaspSPR_CONFIRMOplata
    Inherits System.Windows.Forms.Form

    'Windows Form Designer generated code 
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmRaspSPR_CONFIRMOplata))
        Me.btnHandCancel = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.ToolTipKODD = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabPageAuto = New System.Windows.Forms.TabPage
        Me.GBAutoNotRasp = New System.Windows.Forms.GroupBox
        Me.btnUnSelectNotRasp = New System.Windows.Forms.Button
        Me.btnSelectNotRasp = New System.Windows.Forms.Button
        Me.GridAutoNotRasp = New System.Windows.Forms.DataGrid
        Me.LbCountAutoNotRasp = New System.Windows.Forms.Label
        Me.btnAutoRasp = New System.Windows.Forms.Button
        Me.GBAutoRasp = New System.Windows.Forms.GroupBox
        Me.btnUnSelectRasp = New System.Windows.Forms.Button
        Me.btnSelectRasp = New System.Windows.Forms.Button
        Me.GridAutoRasp = New System.Windows.Forms.DataGrid
        Me.LbCountAutoRasp = New System.Windows.Forms.Label
        Me.btnAutoCancel = New System.Windows.Forms.Button
        Me.TabPageHand = New System.Windows.Forms.TabPage
        Me.GBHandNotRasp = New System.Windows.Forms.GroupBox
        Me.TxtSumRasp = New System.Windows.Forms.TextBox
        Me.GridHandNotRasp = New System.Windows.Forms.DataGrid
        Me.LbCountHandNotRasp = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnHandRasp = New System.Windows.Forms.Button
        Me.GBHandRasp = New System.Windows.Forms.GroupBox
        Me.TxtSumCancelRasp = New System.Windows.Forms.TextBox
        Me.GridHandRasp = New System.Windows.Forms.DataGrid
        Me.LbCountHandRasp = New System.Windows.Forms.Label
        Me.LblTxtSumCancelRasp = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPageNull = New System.Windows.Forms.TabPage
        Me.GBoxRaspred = New System.Windows.Forms.GroupBox
        Me.TxtRasp_VALK = New System.Windows.Forms.TextBox
        Me.TxtRasp_SUMK_Ostatok = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.TxtRasp_SUMK_Raspred_All = New System.Windows.Forms.TextBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.TxtVALK = New System.Windows.Forms.TextBox
        Me.TxtNameVALK = New System.Windows.Forms.TextBox
        Me.TxtSUMK = New System.Windows.Forms.TextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtN_GTD = New System.Windows.Forms.TextBox
        Me.TxtN_PS = New System.Windows.Forms.TextBox
        Me.txtKODD = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtD_DOC = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.TxtVALP = New System.Windows.Forms.TextBox
        Me.TxtNameVALP = New System.Windows.Forms.TextBox
        Me.TxtSUMP = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtDOG_Info = New System.Windows.Forms.TextBox
        Me.TabPageAuto.SuspendLayout()
        Me.GBAutoNotRasp.SuspendLayout()
        CType(Me.GridAutoNotRasp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBAutoRasp.SuspendLayout()
        CType(Me.GridAutoRasp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageHand.SuspendLayout()
        Me.GBHandNotRasp.SuspendLayout()
        CType(Me.GridHandNotRasp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBHandRasp.SuspendLayout()
        CType(Me.GridHandRasp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.GBoxRaspred.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHandCancel
        '
        Me.btnHandCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHandCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnHandCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnHandCancel.Location = New System.Drawing.Point(592, 156)
        Me.btnHandCancel.Name = "btnHandCancel"
        Me.btnHandCancel.Size = New System.Drawing.Size(192, 23)
        Me.btnHandCancel.TabIndex = 16
        Me.btnHandCancel.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnHandCancel.Text = "Отменить распределение"
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnExit.Location = New System.Drawing.Point(712, 584)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(93, 23)
        Me.btnExit.TabIndex = 22
        Me.btnExit.Text = "Выход"
        '
        'TabPageAuto
        '
        Me.TabPageAuto.AutoScroll = True
        Me.TabPageAuto.Controls.Add(Me.GBAutoNotRasp)
        Me.TabPageAuto.Controls.Add(Me.GBAutoRasp)
        Me.TabPageAuto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabPageAuto.Location = New System.Drawing.Point(4, 22)
        Me.TabPageAuto.Name = "TabPageAuto"
        Me.TabPageAuto.Size = New System.Drawing.Size(792, 378)
        Me.TabPageAuto.TabIndex = 0
        Me.TabPageAuto.Text = "Автоматическое распределение"
        '
        'GBAutoNotRasp
        '
        Me.GBAutoNotRasp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBAutoNotRasp.Controls.Add(Me.btnUnSelectNotRasp)
        Me.GBAutoNotRasp.Controls.Add(Me.btnSelectNotRasp)
        Me.GBAutoNotRasp.Controls.Add(Me.GridAutoNotRasp)
        Me.GBAutoNotRasp.Controls.Add(Me.LbCountAutoNotRasp)
        Me.GBAutoNotRasp.Controls.Add(Me.btnAutoRasp)
        Me.GBAutoNotRasp.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GBAutoNotRasp.Location = New System.Drawing.Point(0, 184)
        Me.GBAutoNotRasp.Name = "GBAutoNotRasp"
        Me.GBAutoNotRasp.Size = New System.Drawing.Size(792, 188)
        Me.GBAutoNotRasp.TabIndex = 18
        Me.GBAutoNotRasp.TabStop = False
        Me.GBAutoNotRasp.Text = "Список нераспределённых Платежей"
        '
        'btnUnSelectNotRasp
        '
        Me.btnUnSelectNotRasp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUnSelectNotRasp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnUnSelectNotRasp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUnSelectNotRasp.Location = New System.Drawing.Point(120, 160)
        Me.btnUnSelectNotRasp.Name = "btnUnSelectNotRasp"
        Me.btnUnSelectNotRasp.Size = New System.Drawing.Size(93, 23)
        Me.btnUnSelectNotRasp.TabIndex = 20
        Me.btnUnSelectNotRasp.Text = "Отменить все"
        '
        'btnSelectNotRasp
        '
        Me.btnSelectNotRasp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelectNotRasp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSelectNotRasp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelectNotRasp.Location = New System.Drawing.Point(8, 160)
        Me.btnSelectNotRasp.Name = "btnSelectNotRasp"
        Me.btnSelectNotRasp.Size = New System.Drawing.Size(93, 23)
        Me.btnSelectNotRasp.TabIndex = 19
        Me.btnSelectNotRasp.Text = "Выбрать все"
        '
        'GridAutoNotRasp
        '
        Me.GridAutoNotRasp.AllowSorting = False
        Me.GridAutoNotRasp.AlternatingBackColor = System.Drawing.Color.Silver
        Me.GridAutoNotRasp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridAutoNotRasp.BackColor = System.Drawing.Color.White
        Me.GridAutoNotRasp.CaptionBackColor = System.Drawing.Color.Navy
        Me.GridAutoNotRasp.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridAutoNotRasp.CaptionForeColor = System.Drawing.Color.White
        Me.GridAutoNotRasp.CaptionVisible = False
        Me.GridAutoNotRasp.DataMember = ""
        Me.GridAutoNotRasp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridAutoNotRasp.ForeColor = System.Drawing.Color.Black
        Me.GridAutoNotRasp.GridLineColor = System.Drawing.Color.Silver
        Me.GridAutoNotRasp.HeaderBackColor = System.Drawing.Color.Silver
        Me.GridAutoNotRasp.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!)
        Me.GridAutoNotRasp.HeaderForeColor = System.Drawing.Color.Black
        Me.GridAutoNotRasp.LinkColor = System.Drawing.Color.Maroon
        Me.GridAutoNotRasp.Location = New System.Drawing.Point(8, 16)
        Me.GridAutoNotRasp.Name = "GridAutoNotRasp"
        Me.GridAutoNotRasp.ParentRowsBackColor = System.Drawing.Color.Silver
        Me.GridAutoNotRasp.ParentRowsForeColor = System.Drawing.Color.Black
        Me.GridAutoNotRasp.ReadOnly = True
        Me.GridAutoNotRasp.SelectionBackColor = System.Drawing.Color.Maroon
        Me.GridAutoNotRasp.SelectionForeColor = System.Drawing.Color.White
        Me.GridAutoNotRasp.Size = New System.Drawing.Size(776, 124)
        Me.GridAutoNotRasp.TabIndex = 18
        '
        'LbCountAutoNotRasp
        '
        Me.LbCountAutoNotRasp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LbCountAutoNotRasp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LbCountAutoNotRasp.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.LbCountAutoNotRasp.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.LbCountAutoNotRasp.Location = New System.Drawing.Point(8, 140)
        Me.LbCountAutoNotRasp.Name = "LbCountAutoNotRasp"
        Me.LbCountAutoNotRasp.Size = New System.Drawing.Size(776, 14)
        Me.LbCountAutoNotRasp.TabIndex = 70
        '
        'btnAutoRasp
        '
        Me.btnAutoRasp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAutoRasp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAutoRasp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAutoRasp.Location = New System.Drawing.Point(592, 160)
        Me.btnAutoRasp.Name = "btnAutoRasp"
        Me.btnAutoRasp.Size = New System.Drawing.Size(192, 23)
        Me.btnAutoRasp.TabIndex = 21
        Me.btnAutoRasp.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnAutoRasp.Text = "Распределить"
        '
        'GBAutoRasp
        '
        Me.GBAutoRasp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBAutoRasp.Controls.Add(Me.btnUnSelectRasp)
        Me.GBAutoRasp.Controls.Add(Me.btnSelectRasp)
        Me.GBAutoRasp.Controls.Add(Me.GridAutoRasp)
        Me.GBAutoRasp.Controls.Add(Me.LbCountAutoRasp)
        Me.GBAutoRasp.Controls.Add(Me.btnAutoCancel)
        Me.GBAutoRasp.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GBAutoRasp.Location = New System.Drawing.Point(0, 0)
        Me.GBAutoRasp.Name = "GBAutoRasp"
        Me.GBAutoRasp.Size = New System.Drawing.Size(792, 184)
        Me.GBAutoRasp.TabIndex = 14
        Me.GBAutoRasp.TabStop = False
        Me.GBAutoRasp.Text = "Список Платежей, распределённых на данный ПД"
        '
        'btnUnSelectRasp
        '
        Me.btnUnSelectRasp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUnSelectRasp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnUnSelectRasp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUnSelectRasp.Location = New System.Drawing.Point(120, 156)
        Me.btnUnSelectRasp.Name = "btnUnSelectRasp"
        Me.btnUnSelectRasp.Size = New System.Drawing.Size(93, 23)
        Me.btnUnSelectRasp.TabIndex = 16
        Me.btnUnSelectRasp.Text = "Отменить все"
        '
        'btnSelectRasp
        '
        Me.btnSelectRasp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelectRasp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSelectRasp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelectRasp.Location = New System.Drawing.Point(8, 156)
        Me.btnSelectRasp.Name = "btnSelectRasp"
        Me.btnSelectRasp.Size = New System.Drawing.Size(93, 23)
        Me.btnSelectRasp.TabIndex = 15
        Me.btnSelectRasp.Text = "Выбрать все"
        '
        'GridAutoRasp
        '
        Me.GridAutoRasp.AlternatingBackColor = System.Drawing.Color.Silver
        Me.GridAutoRasp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridAutoRasp.BackColor = System.Drawing.Color.White
        Me.GridAutoRasp.CaptionBackColor = System.Drawing.Color.Navy
        Me.GridAutoRasp.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridAutoRasp.CaptionForeColor = System.Drawing.Color.White
        Me.GridAutoRasp.CaptionVisible = False
        Me.GridAutoRasp.DataMember = ""
        Me.GridAutoRasp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridAutoRasp.ForeColor = System.Drawing.Color.Black
        Me.GridAutoRasp.GridLineColor = System.Drawing.Color.Silver
        Me.GridAutoRasp.HeaderBackColor = System.Drawing.Color.Silver
        Me.GridAutoRasp.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!)
        Me.GridAutoRasp.HeaderForeColor = System.Drawing.Color.Black
        Me.GridAutoRasp.LinkColor = System.Drawing.Color.Maroon
        Me.GridAutoRasp.Location = New System.Drawing.Point(8, 16)
        Me.GridAutoRasp.Name = "GridAutoRasp"
        Me.GridAutoRasp.ParentRowsBackColor = System.Drawing.Color.Silver
        Me.GridAutoRasp.ParentRowsForeColor = System.Drawing.Color.Black
        Me.GridAutoRasp.ReadOnly = True
        Me.GridAutoRasp.SelectionBackColor = System.Drawing.Color.Maroon
        Me.GridAutoRasp.SelectionForeColor = System.Drawing.Color.White
        Me.GridAutoRasp.Size = New System.Drawing.Size(776, 120)
        Me.GridAutoRasp.TabIndex = 14
        '
        'LbCountAutoRasp
        '
        Me.LbCountAutoRasp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LbCountAutoRasp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LbCountAutoRasp.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.LbCountAutoRasp.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.LbCountAutoRasp.Location = New System.Drawing.Point(8, 136)
        Me.LbCountAutoRasp.Name = "LbCountAutoRasp"
        Me.LbCountAutoRasp.Size = New System.Drawing.Size(776, 14)
        Me.LbCountAutoRasp.TabIndex = 67
        '
        'btnAutoCancel
        '
        Me.btnAutoCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAutoCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAutoCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAutoCancel.Location = New System.Drawing.Point(592, 156)
        Me.btnAutoCancel.Name = "btnAutoCancel"
        Me.btnAutoCancel.Size = New System.Drawing.Size(192, 23)
        Me.btnAutoCancel.TabIndex = 17
        Me.btnAutoCancel.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnAutoCancel.Text = "Отменить распределение"
        '
        'TabPageHand
        '
        Me.TabPageHand.AutoScroll = True
        Me.TabPageHand.Controls.Add(Me.GBHandNotRasp)
        Me.TabPageHand.Controls.Add(Me.GBHandRasp)
        Me.TabPageHand.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabPageHand.Location = New System.Drawing.Point(4, 22)
        Me.TabPageHand.Name = "TabPageHand"
        Me.TabPageHand.Size = New System.Drawing.Size(792, 378)
        Me.TabPageHand.TabIndex = 1
        Me.TabPageHand.Text = "Распределение с указанием суммы"
        '
        'GBHandNotRasp
        '
        Me.GBHandNotRasp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBHandNotRasp.Controls.Add(Me.TxtSumRasp)
        Me.GBHandNotRasp.Controls.Add(Me.GridHandNotRasp)
        Me.GBHandNotRasp.Controls.Add(Me.LbCountHandNotRasp)
        Me.GBHandNotRasp.Controls.Add(Me.Label6)
        Me.GBHandNotRasp.Controls.Add(Me.btnHandRasp)
        Me.GBHandNotRasp.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GBHandNotRasp.Location = New System.Drawing.Point(0, 184)
        Me.GBHandNotRasp.Name = "GBHandNotRasp"
        Me.GBHandNotRasp.Size = New System.Drawing.Size(792, 188)
        Me.GBHandNotRasp.TabIndex = 17
        Me.GBHandNotRasp.TabStop = False
        Me.GBHandNotRasp.Text = "Список нераспределённых Платежей"
        '
        'TxtSumRasp
        '
        Me.TxtSumRasp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSumRasp.Location = New System.Drawing.Point(448, 160)
        Me.TxtSumRasp.MaxLength = 500
        Me.TxtSumRasp.Name = "TxtSumRasp"
        Me.TxtSumRasp.Size = New System.Drawing.Size(128, 20)
        Me.TxtSumRasp.TabIndex = 18
        Me.TxtSumRasp.Text = ""
        Me.TxtSumRasp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GridHandNotRasp
        '
        Me.GridHandNotRasp.AlternatingBackColor = System.Drawing.Color.Silver
        Me.GridHandNotRasp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridHandNotRasp.BackColor = System.Drawing.Color.White
        Me.GridHandNotRasp.CaptionBackColor = System.Drawing.Color.Navy
        Me.GridHandNotRasp.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridHandNotRasp.CaptionForeColor = System.Drawing.Color.White
        Me.GridHandNotRasp.CaptionVisible = False
        Me.GridHandNotRasp.DataMember = ""
        Me.GridHandNotRasp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridHandNotRasp.ForeColor = System.Drawing.Color.Black
        Me.GridHandNotRasp.GridLineColor = System.Drawing.Color.Silver
        Me.GridHandNotRasp.HeaderBackColor = System.Drawing.Color.Silver
        Me.GridHandNotRasp.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!)
        Me.GridHandNotRasp.HeaderForeColor = System.Drawing.Color.Black
        Me.GridHandNotRasp.LinkColor = System.Drawing.Color.Maroon
        Me.GridHandNotRasp.Location = New System.Drawing.Point(8, 16)
        Me.GridHandNotRasp.Name = "GridHandNotRasp"
        Me.GridHandNotRasp.ParentRowsBackColor = System.Drawing.Color.Silver
        Me.GridHandNotRasp.ParentRowsForeColor = System.Drawing.Color.Black
        Me.GridHandNotRasp.ReadOnly = True
        Me.GridHandNotRasp.SelectionBackColor = System.Drawing.Color.Maroon
        Me.GridHandNotRasp.SelectionForeColor = System.Drawing.Color.White
        Me.GridHandNotRasp.Size = New System.Drawing.Size(776, 124)
        Me.GridHandNotRasp.TabIndex = 17
        '
        'LbCountHandNotRasp
        '
        Me.LbCountHandNotRasp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LbCountHandNotRasp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LbCountHandNotRasp.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.LbCountHandNotRasp.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.LbCountHandNotRasp.Location = New System.Drawing.Point(8, 140)
        Me.LbCountHandNotRasp.Name = "LbCountHandNotRasp"
        Me.LbCountHandNotRasp.Size = New System.Drawing.Size(776, 14)
        Me.LbCountHandNotRasp.TabIndex = 127
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(256, 160)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(188, 20)
        Me.Label6.TabIndex = 126
        Me.Label6.Text = "Сумма к распределению (в ВЦК)"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnHandRasp
        '
        Me.btnHandRasp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHandRasp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnHandRasp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnHandRasp.Location = New System.Drawing.Point(592, 160)
        Me.btnHandRasp.Name = "btnHandRasp"
        Me.btnHandRasp.Size = New System.Drawing.Size(192, 23)
        Me.btnHandRasp.TabIndex = 19
        Me.btnHandRasp.Tag = "кнопка недоступна для ролей: AUDIT"
        Me.btnHandRasp.Text = "Распределить"
        '
        'GBHandRasp
        '
        Me.GBHandRasp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBHandRasp.BackColor = System.Drawing.SystemColors.Control
        Me.GBHandRasp.Controls.Add(Me.TxtSumCancelRasp)
        Me.GBHandRasp.Controls.Add(Me.GridHandRasp)
        Me.GBHandRasp.Controls.Add(Me.LbCountHandRasp)
        Me.GBHandRasp.Controls.Add(Me.LblTxtSumCancelRasp)
        Me.GBHandRasp.Controls.Add(Me.btnHandCancel)
        Me.GBHandRasp.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GBHandRasp.Location = New System.Drawing.Point(0, 0)
        Me.GBHandRasp.Name = "GBHandRasp"
        Me.GBHandRasp.Size = New System.Drawing.Size(792, 184)
        Me.GBHandRasp.TabIndex = 14
        Me.GBHandRasp.TabStop = False
        Me.GBHandRasp.Text = "Список Платежей, распределённых на данный ПД"
        '
        'TxtSumCancelRasp
        '
        Me.TxtSumCancelRasp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSumCancelRasp.Location = New System.Drawing.Point(448, 156)
        Me.TxtSumCancelRasp.MaxLength = 500
        Me.TxtSumCancelRasp.Name = "TxtSumCancelRasp"
        Me.TxtSumCancelRasp.Size = New System.Drawing.Size(128, 20)
        Me.TxtSumCancelRasp.TabIndex = 15
        Me.TxtSumCancelRasp.Text = ""
        Me.TxtSumCancelRasp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GridHandRasp
        '
        Me.GridHandRasp.AlternatingBackColor = System.Drawing.Color.Silver
        Me.GridHandRasp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridHandRasp.BackColor = System.Drawing.Color.White
        Me.GridHandRasp.CaptionBackColor = System.Drawing.Color.Navy
        Me.GridHandRasp.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridHandRasp.CaptionForeColor = System.Drawing.Color.White
        Me.GridHandRasp.CaptionVisible = False
        Me.GridHandRasp.DataMember = ""
        Me.GridHandRasp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridHandRasp.ForeColor = System.Drawing.Color.Black
        Me.GridHandRasp.GridLineColor = System.Drawing.Color.Silver
        Me.GridHandRasp.HeaderBackColor = System.Drawing.Color.Silver
        Me.GridHandRasp.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!)
        Me.GridHandRasp.HeaderForeColor = System.Drawing.Color.Black
        Me.GridHandRasp.LinkColor = System.Drawing.Color.Maroon
        Me.GridHandRasp.Location = New System.Drawing.Point(8, 16)
        Me.GridHandRasp.Name = "GridHandRasp"
        Me.GridHandRasp.ParentRowsBackColor = System.Drawing.Color.Silver
        Me.GridHandRasp.ParentRowsForeColor = System.Drawing.Color.Black
        Me.GridHandRasp.ReadOnly = True
        Me.GridHandRasp.SelectionBackColor = System.Drawing.Color.Maroon
        Me.GridHandRasp.SelectionForeColor = System.Drawing.Color.White
        Me.GridHandRasp.Size = New System.Drawing.Size(776, 120)
        Me.GridHandRasp.TabIndex = 14
        '
        'LbCountHandRasp
        '
        Me.LbCountHandRasp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LbCountHandRasp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LbCountHandRasp.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.LbCountHandRasp.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.LbCountHandRasp.Location = New System.Drawing.Point(8, 136)
        Me.LbCountHandRasp.Name = "LbCountHandRasp"
        Me.LbCountHandRasp.Size = New System.Drawing.Size(776, 14)
        Me.LbCountHandRasp.TabIndex = 64
        '
        'LblTxtSumCancelRasp
        '
        Me.LblTxtSumCancelRasp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblTxtSumCancelRasp.BackColor = System.Drawing.Color.Silver
        Me.LblTxtSumCancelRasp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblTxtSumCancelRasp.Location = New System.Drawing.Point(216, 156)
        Me.LblTxtSumCancelRasp.Name = "LblTxtSumCancelRasp"
        Me.LblTxtSumCancelRasp.Size = New System.Drawing.Size(228, 20)
        Me.LblTxtSumCancelRasp.TabIndex = 63
        Me.LblTxtSumCancelRasp.Text = "Сумма к отмене распределения (в ВЦК)"
        Me.LblTxtSumCancelRasp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPageNull)
        Me.TabControl1.Controls.Add(Me.TabPageAuto)
        Me.TabControl1.Controls.Add(Me.TabPageHand)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabControl1.HotTrack = True
        Me.TabControl1.ItemSize = New System.Drawing.Size(141, 18)
        Me.TabControl1.Location = New System.Drawing.Point(8, 172)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(800, 404)
        Me.TabControl1.TabIndex = 5
        '
        'TabPageNull
        '
        Me.TabPageNull.Location = New System.Drawing.Point(4, 22)
        Me.TabPageNull.Name = "TabPageNull"
        Me.TabPageNull.Size = New System.Drawing.Size(792, 378)
        Me.TabPageNull.TabIndex = 2
        Me.TabPageNull.Text = "TabPageNull"
        '
        'GBoxRaspred
        '
        Me.GBoxRaspred.Controls.Add(Me.TxtRasp_VALK)
        Me.GBoxRaspred.Controls.Add(Me.TxtRasp_SUMK_Ostatok)
        Me.GBoxRaspred.Controls.Add(Me.Label45)
        Me.GBoxRaspred.Controls.Add(Me.TxtRasp_SUMK_Raspred_All)
        Me.GBoxRaspred.Controls.Add(Me.Label46)
        Me.GBoxRaspred.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GBoxRaspred.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GBoxRaspred.Location = New System.Drawing.Point(8, 48)
        Me.GBoxRaspred.Name = "GBoxRaspred"
        Me.GBoxRaspred.Size = New System.Drawing.Size(288, 116)
        Me.GBoxRaspred.TabIndex = 1
        Me.GBoxRaspred.TabStop = False
        Me.GBoxRaspred.Text = "Информация о распределении"
        '
        'TxtRasp_VALK
        '
        Me.TxtRasp_VALK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRasp_VALK.Location = New System.Drawing.Point(392, 136)
        Me.TxtRasp_VALK.MaxLength = 500
        Me.TxtRasp_VALK.Name = "TxtRasp_VALK"
        Me.TxtRasp_VALK.ReadOnly = True
        Me.TxtRasp_VALK.Size = New System.Drawing.Size(0, 20)
        Me.TxtRasp_VALK.TabIndex = 8
        Me.TxtRasp_VALK.TabStop = False
        Me.TxtRasp_VALK.Text = ""
        '
        'TxtRasp_SUMK_Ostatok
        '
        Me.TxtRasp_SUMK_Ostatok.Location = New System.Drawing.Point(160, 44)
        Me.TxtRasp_SUMK_Ostatok.MaxLength = 500
        Me.TxtRasp_SUMK_Ostatok.Name = "TxtRasp_SUMK_Ostatok"
        Me.TxtRasp_SUMK_Ostatok.ReadOnly = True
        Me.TxtRasp_SUMK_Ostatok.Size = New System.Drawing.Size(124, 20)
        Me.TxtRasp_SUMK_Ostatok.TabIndex = 5
        Me.TxtRasp_SUMK_Ostatok.TabStop = False
        Me.TxtRasp_SUMK_Ostatok.Text = ""
        Me.TxtRasp_SUMK_Ostatok.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Silver
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Location = New System.Drawing.Point(8, 44)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(148, 20)
        Me.Label45.TabIndex = 117
        Me.Label45.Text = "Остаток"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtRasp_SUMK_Raspred_All
        '
        Me.TxtRasp_SUMK_Raspred_All.Location = New System.Drawing.Point(160, 20)
        Me.TxtRasp_SUMK_Raspred_All.MaxLength = 100
        Me.TxtRasp_SUMK_Raspred_All.Name = "TxtRasp_SUMK_Raspred_All"
        Me.TxtRasp_SUMK_Raspred_All.ReadOnly = True
        Me.TxtRasp_SUMK_Raspred_All.Size = New System.Drawing.Size(124, 20)
        Me.TxtRasp_SUMK_Raspred_All.TabIndex = 2
        Me.TxtRasp_SUMK_Raspred_All.TabStop = False
        Me.TxtRasp_SUMK_Raspred_All.Text = ""
        Me.TxtRasp_SUMK_Raspred_All.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Silver
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label46.Location = New System.Drawing.Point(8, 20)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(148, 20)
        Me.Label46.TabIndex = 115
        Me.Label46.Text = "Всего  распределено"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtVALK
        '
        Me.TxtVALK.Location = New System.Drawing.Point(260, 88)
        Me.TxtVALK.MaxLength = 500
        Me.TxtVALK.Name = "TxtVALK"
        Me.TxtVALK.ReadOnly = True
        Me.TxtVALK.Size = New System.Drawing.Size(40, 20)
        Me.TxtVALK.TabIndex = 12
        Me.TxtVALK.TabStop = False
        Me.TxtVALK.Text = ""
        Me.TxtVALK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtNameVALK
        '
        Me.TxtNameVALK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtNameVALK.Location = New System.Drawing.Point(304, 88)
        Me.TxtNameVALK.MaxLength = 500
        Me.TxtNameVALK.Name = "TxtNameVALK"
        Me.TxtNameVALK.ReadOnly = True
        Me.TxtNameVALK.Size = New System.Drawing.Size(196, 20)
        Me.TxtNameVALK.TabIndex = 13
        Me.TxtNameVALK.TabStop = False
        Me.TxtNameVALK.Text = ""
        '
        'TxtSUMK
        '
        Me.TxtSUMK.Location = New System.Drawing.Point(132, 88)
        Me.TxtSUMK.MaxLength = 25
        Me.TxtSUMK.Name = "TxtSUMK"
        Me.TxtSUMK.ReadOnly = True
        Me.TxtSUMK.Size = New System.Drawing.Size(124, 20)
        Me.TxtSUMK.TabIndex = 11
        Me.TxtSUMK.TabStop = False
        Me.TxtSUMK.Text = ""
        Me.TxtSUMK.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.Silver
        Me.Label47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label47.Location = New System.Drawing.Point(8, 88)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(120, 20)
        Me.Label47.TabIndex = 113
        Me.Label47.Text = "Сумма в ВЦК"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtN_GTD)
        Me.GroupBox2.Controls.Add(Me.TxtN_PS)
        Me.GroupBox2.Controls.Add(Me.txtKODD)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtD_DOC)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.TxtVALP)
        Me.GroupBox2.Controls.Add(Me.TxtNameVALP)
        Me.GroupBox2.Controls.Add(Me.TxtSUMP)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label47)
        Me.GroupBox2.Controls.Add(Me.TxtSUMK)
        Me.GroupBox2.Controls.Add(Me.TxtVALK)
        Me.GroupBox2.Controls.Add(Me.TxtNameVALK)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(300, 48)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(508, 116)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Общая информация о ПД"
        '
        'txtN_GTD
        '
        Me.txtN_GTD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtN_GTD.Location = New System.Drawing.Point(304, 40)
        Me.txtN_GTD.MaxLength = 100
        Me.txtN_GTD.Name = "txtN_GTD"
        Me.txtN_GTD.ReadOnly = True
        Me.txtN_GTD.Size = New System.Drawing.Size(196, 20)
        Me.txtN_GTD.TabIndex = 132
        Me.txtN_GTD.TabStop = False
        Me.txtN_GTD.Text = ""
        '
        'TxtN_PS
        '
        Me.TxtN_PS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtN_PS.Location = New System.Drawing.Point(304, 16)
        Me.TxtN_PS.MaxLength = 100
        Me.TxtN_PS.Name = "TxtN_PS"
        Me.TxtN_PS.ReadOnly = True
        Me.TxtN_PS.Size = New System.Drawing.Size(196, 20)
        Me.TxtN_PS.TabIndex = 131
        Me.TxtN_PS.TabStop = False
        Me.TxtN_PS.Text = ""
        '
        'txtKODD
        '
        Me.txtKODD.Location = New System.Drawing.Point(132, 40)
        Me.txtKODD.MaxLength = 25
        Me.txtKODD.Name = "txtKODD"
        Me.txtKODD.ReadOnly = True
        Me.txtKODD.Size = New System.Drawing.Size(84, 20)
        Me.txtKODD.TabIndex = 130
        Me.txtKODD.TabStop = False
        Me.txtKODD.Text = ""
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(224, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 20)
        Me.Label3.TabIndex = 129
        Me.Label3.Text = "Номер ПД        "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 128
        Me.Label1.Text = "Код вида документа"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(224, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 20)
        Me.Label2.TabIndex = 127
        Me.Label2.Text = "Номер ПС        "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtD_DOC
        '
        Me.txtD_DOC.Location = New System.Drawing.Point(132, 16)
        Me.txtD_DOC.MaxLength = 25
        Me.txtD_DOC.Name = "txtD_DOC"
        Me.txtD_DOC.ReadOnly = True
        Me.txtD_DOC.Size = New System.Drawing.Size(84, 20)
        Me.txtD_DOC.TabIndex = 7
        Me.txtD_DOC.TabStop = False
        Me.txtD_DOC.Text = ""
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Silver
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(8, 16)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(120, 20)
        Me.Label21.TabIndex = 125
        Me.Label21.Text = "Дата документа"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtVALP
        '
        Me.TxtVALP.Location = New System.Drawing.Point(260, 64)
        Me.TxtVALP.MaxLength = 500
        Me.TxtVALP.Name = "TxtVALP"
        Me.TxtVALP.ReadOnly = True
        Me.TxtVALP.Size = New System.Drawing.Size(40, 20)
        Me.TxtVALP.TabIndex = 9
        Me.TxtVALP.TabStop = False
        Me.TxtVALP.Text = ""
        Me.TxtVALP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtNameVALP
        '
        Me.TxtNameVALP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtNameVALP.Location = New System.Drawing.Point(304, 64)
        Me.TxtNameVALP.MaxLength = 500
        Me.TxtNameVALP.Name = "TxtNameVALP"
        Me.TxtNameVALP.ReadOnly = True
        Me.TxtNameVALP.Size = New System.Drawing.Size(196, 20)
        Me.TxtNameVALP.TabIndex = 10
        Me.TxtNameVALP.TabStop = False
        Me.TxtNameVALP.Text = ""
        '
        'TxtSUMP
        '
        Me.TxtSUMP.Location = New System.Drawing.Point(132, 64)
        Me.TxtSUMP.MaxLength = 500
        Me.TxtSUMP.Name = "TxtSUMP"
        Me.TxtSUMP.ReadOnly = True
        Me.TxtSUMP.Size = New System.Drawing.Size(124, 20)
        Me.TxtSUMP.TabIndex = 8
        Me.TxtSUMP.TabStop = False
        Me.TxtSUMP.Text = ""
        Me.TxtSUMP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Silver
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(8, 64)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(120, 20)
        Me.Label22.TabIndex = 113
        Me.Label22.Text = "Сумма в валюте ПД"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtDOG_Info)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(800, 44)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Информация о контракте"
        '
        'txtDOG_Info
        '
        Me.txtDOG_Info.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDOG_Info.Location = New System.Drawing.Point(8, 14)
        Me.txtDOG_Info.MaxLength = 500
        Me.txtDOG_Info.Name = "txtDOG_Info"
        Me.txtDOG_Info.ReadOnly = True
        Me.txtDOG_Info.Size = New System.Drawing.Size(784, 20)
        Me.txtDOG_Info.TabIndex = 11
        Me.txtDOG_Info.TabStop = False
        Me.txtDOG_Info.Text = ""
        '
        'FrmRaspSPR_CONFIRMOplata
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(816, 614)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GBoxRaspred)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnExit)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(824, 641)
        Me.Name = "FrmRaspSPR_CONFIRMOplata"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Распределение ПД на Платежи"
        Me.TabPageAuto.ResumeLayout(False)
        Me.GBAutoNotRasp.ResumeLayout(False)
        CType(Me.GridAutoNotRasp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBAutoRasp.ResumeLayout(False)
        CType(Me.GridAutoRasp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageHand.ResumeLayout(False)
        Me.GBHandNotRasp.ResumeLayout(False)
        CType(Me.GridHandNotRasp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBHandRasp.ResumeLayout(False)
        CType(Me.GridHandRasp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.GBoxRaspred.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
