Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmStreamPrintPSandVBK
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmStreamPrintPSandVBK))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnFindBank = New System.Windows.Forms.Button
        Me.cmbBanks = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.RadiobtnClosePS = New System.Windows.Forms.RadioButton
        Me.RadiobtnOpenPS = New System.Windows.Forms.RadioButton
        Me.RadiobtnAllPS = New System.Windows.Forms.RadioButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.tbD_CLOSE_PO = New System.Windows.Forms.TextBox
        Me.tbD_CLOSE_C = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.tbD_KONTR_PO = New System.Windows.Forms.TextBox
        Me.tbD_KONTR_C = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbResidents = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.gbNomerPS = New System.Windows.Forms.GroupBox
        Me.lbN_PS_PO = New System.Windows.Forms.Label
        Me.tbN_PS_END = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbN_PS_C = New System.Windows.Forms.Label
        Me.tbN_PS_BEG = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbKodContract = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnFindResident = New System.Windows.Forms.Button
        Me.GridPrintDoc = New System.Windows.Forms.DataGrid
        Me.BtnFilter = New System.Windows.Forms.Button
        Me.BtnClear = New System.Windows.Forms.Button
        Me.BtnExit = New System.Windows.Forms.Button
        Me.TTForcmbKodContract = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnPrint = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ChkPrintVBK = New System.Windows.Forms.CheckBox
        Me.ChkPrintPS = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbPathToFile = New System.Windows.Forms.TextBox
        Me.BtnFolderBrowser = New System.Windows.Forms.Button
        Me.ChkPrintToFile = New System.Windows.Forms.CheckBox
        Me.ChkPrintToPrinter = New System.Windows.Forms.CheckBox
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.LbCount = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnUnSelectAll = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.gbNomerPS.SuspendLayout()
        CType(Me.GridPrintDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnFindBank)
        Me.GroupBox1.Controls.Add(Me.cmbBanks)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.RadiobtnClosePS)
        Me.GroupBox1.Controls.Add(Me.RadiobtnOpenPS)
        Me.GroupBox1.Controls.Add(Me.RadiobtnAllPS)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.tbD_CLOSE_PO)
        Me.GroupBox1.Controls.Add(Me.tbD_CLOSE_C)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.tbD_KONTR_PO)
        Me.GroupBox1.Controls.Add(Me.tbD_KONTR_C)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbResidents)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.gbNomerPS)
        Me.GroupBox1.Controls.Add(Me.btnFindResident)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(624, 240)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Условия отбора информации "
        '
        'btnFindBank
        '
        Me.btnFindBank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindBank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindBank.Image = CType(resources.GetObject("btnFindBank.Image"), System.Drawing.Image)
        Me.btnFindBank.Location = New System.Drawing.Point(590, 40)
        Me.btnFindBank.Name = "btnFindBank"
        Me.btnFindBank.Size = New System.Drawing.Size(26, 22)
        Me.btnFindBank.TabIndex = 4
        '
        'cmbBanks
        '
        Me.cmbBanks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanks.Location = New System.Drawing.Point(192, 40)
        Me.cmbBanks.Name = "cmbBanks"
        Me.cmbBanks.Size = New System.Drawing.Size(392, 21)
        Me.cmbBanks.TabIndex = 3
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Silver
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(8, 40)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(176, 20)
        Me.Label38.TabIndex = 122
        Me.Label38.Text = "Уполномоченный Банк"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RadiobtnClosePS
        '
        Me.RadiobtnClosePS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadiobtnClosePS.Location = New System.Drawing.Point(520, 216)
        Me.RadiobtnClosePS.Name = "RadiobtnClosePS"
        Me.RadiobtnClosePS.Size = New System.Drawing.Size(88, 20)
        Me.RadiobtnClosePS.TabIndex = 15
        Me.RadiobtnClosePS.Text = "Закрытые"
        '
        'RadiobtnOpenPS
        '
        Me.RadiobtnOpenPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadiobtnOpenPS.Location = New System.Drawing.Point(392, 216)
        Me.RadiobtnOpenPS.Name = "RadiobtnOpenPS"
        Me.RadiobtnOpenPS.Size = New System.Drawing.Size(80, 20)
        Me.RadiobtnOpenPS.TabIndex = 14
        Me.RadiobtnOpenPS.Text = "Открытые"
        '
        'RadiobtnAllPS
        '
        Me.RadiobtnAllPS.Checked = True
        Me.RadiobtnAllPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadiobtnAllPS.Location = New System.Drawing.Point(192, 216)
        Me.RadiobtnAllPS.Name = "RadiobtnAllPS"
        Me.RadiobtnAllPS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadiobtnAllPS.Size = New System.Drawing.Size(147, 20)
        Me.RadiobtnAllPS.TabIndex = 13
        Me.RadiobtnAllPS.TabStop = True
        Me.RadiobtnAllPS.Text = "Открытые и закрытые"
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(400, 192)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 20)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "по"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_CLOSE_PO
        '
        Me.tbD_CLOSE_PO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_CLOSE_PO.Location = New System.Drawing.Point(424, 192)
        Me.tbD_CLOSE_PO.MaxLength = 10
        Me.tbD_CLOSE_PO.Name = "tbD_CLOSE_PO"
        Me.tbD_CLOSE_PO.Size = New System.Drawing.Size(192, 20)
        Me.tbD_CLOSE_PO.TabIndex = 12
        Me.tbD_CLOSE_PO.Text = ""
        '
        'tbD_CLOSE_C
        '
        Me.tbD_CLOSE_C.Location = New System.Drawing.Point(192, 192)
        Me.tbD_CLOSE_C.MaxLength = 10
        Me.tbD_CLOSE_C.Name = "tbD_CLOSE_C"
        Me.tbD_CLOSE_C.Size = New System.Drawing.Size(192, 20)
        Me.tbD_CLOSE_C.TabIndex = 11
        Me.tbD_CLOSE_C.Text = ""
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Silver
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(8, 192)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(176, 20)
        Me.Label16.TabIndex = 29
        Me.Label16.Text = "Дата закрытия ПС                   c"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_KONTR_PO
        '
        Me.tbD_KONTR_PO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbD_KONTR_PO.Location = New System.Drawing.Point(424, 168)
        Me.tbD_KONTR_PO.MaxLength = 10
        Me.tbD_KONTR_PO.Name = "tbD_KONTR_PO"
        Me.tbD_KONTR_PO.Size = New System.Drawing.Size(192, 20)
        Me.tbD_KONTR_PO.TabIndex = 10
        Me.tbD_KONTR_PO.Text = ""
        '
        'tbD_KONTR_C
        '
        Me.tbD_KONTR_C.Location = New System.Drawing.Point(192, 168)
        Me.tbD_KONTR_C.MaxLength = 10
        Me.tbD_KONTR_C.Name = "tbD_KONTR_C"
        Me.tbD_KONTR_C.Size = New System.Drawing.Size(192, 20)
        Me.tbD_KONTR_C.TabIndex = 9
        Me.tbD_KONTR_C.Text = ""
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(400, 168)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(24, 20)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "по"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 168)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 20)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Дата подписания контракта   c"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbResidents
        '
        Me.cmbResidents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbResidents.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResidents.Location = New System.Drawing.Point(192, 16)
        Me.cmbResidents.Name = "cmbResidents"
        Me.cmbResidents.Size = New System.Drawing.Size(392, 21)
        Me.cmbResidents.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(176, 20)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Участник ВЭД"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbNomerPS
        '
        Me.gbNomerPS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbNomerPS.Controls.Add(Me.lbN_PS_PO)
        Me.gbNomerPS.Controls.Add(Me.tbN_PS_END)
        Me.gbNomerPS.Controls.Add(Me.Label3)
        Me.gbNomerPS.Controls.Add(Me.lbN_PS_C)
        Me.gbNomerPS.Controls.Add(Me.tbN_PS_BEG)
        Me.gbNomerPS.Controls.Add(Me.Label4)
        Me.gbNomerPS.Controls.Add(Me.cmbKodContract)
        Me.gbNomerPS.Controls.Add(Me.Label7)
        Me.gbNomerPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gbNomerPS.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.gbNomerPS.Location = New System.Drawing.Point(8, 64)
        Me.gbNomerPS.Name = "gbNomerPS"
        Me.gbNomerPS.Size = New System.Drawing.Size(608, 96)
        Me.gbNomerPS.TabIndex = 5
        Me.gbNomerPS.TabStop = False
        '
        'lbN_PS_PO
        '
        Me.lbN_PS_PO.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbN_PS_PO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbN_PS_PO.Location = New System.Drawing.Point(392, 68)
        Me.lbN_PS_PO.Name = "lbN_PS_PO"
        Me.lbN_PS_PO.Size = New System.Drawing.Size(112, 20)
        Me.lbN_PS_PO.TabIndex = 17
        Me.lbN_PS_PO.Text = "/ xxxx / xxxx / 9 / 0"
        '
        'tbN_PS_END
        '
        Me.tbN_PS_END.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbN_PS_END.Location = New System.Drawing.Point(184, 64)
        Me.tbN_PS_END.MaxLength = 8
        Me.tbN_PS_END.Name = "tbN_PS_END"
        Me.tbN_PS_END.Size = New System.Drawing.Size(192, 20)
        Me.tbN_PS_END.TabIndex = 8
        Me.tbN_PS_END.Text = ""
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(168, 20)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Номер ПС (1-8 разряд)       по"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbN_PS_C
        '
        Me.lbN_PS_C.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbN_PS_C.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbN_PS_C.Location = New System.Drawing.Point(392, 45)
        Me.lbN_PS_C.Name = "lbN_PS_C"
        Me.lbN_PS_C.Size = New System.Drawing.Size(116, 20)
        Me.lbN_PS_C.TabIndex = 14
        Me.lbN_PS_C.Text = "/ xxxx / xxxx / 1 / 0"
        '
        'tbN_PS_BEG
        '
        Me.tbN_PS_BEG.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbN_PS_BEG.Location = New System.Drawing.Point(184, 40)
        Me.tbN_PS_BEG.MaxLength = 8
        Me.tbN_PS_BEG.Name = "tbN_PS_BEG"
        Me.tbN_PS_BEG.Size = New System.Drawing.Size(192, 20)
        Me.tbN_PS_BEG.TabIndex = 7
        Me.tbN_PS_BEG.Text = ""
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(168, 20)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Номер ПС (1-8 разряд)       с"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbKodContract
        '
        Me.cmbKodContract.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbKodContract.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKodContract.Location = New System.Drawing.Point(184, 16)
        Me.cmbKodContract.Name = "cmbKodContract"
        Me.cmbKodContract.Size = New System.Drawing.Size(416, 21)
        Me.cmbKodContract.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Silver
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(168, 20)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Тип контракта"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFindResident
        '
        Me.btnFindResident.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindResident.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindResident.Image = CType(resources.GetObject("btnFindResident.Image"), System.Drawing.Image)
        Me.btnFindResident.Location = New System.Drawing.Point(590, 16)
        Me.btnFindResident.Name = "btnFindResident"
        Me.btnFindResident.Size = New System.Drawing.Size(26, 22)
        Me.btnFindResident.TabIndex = 2
        '
        'GridPrintDoc
        '
        Me.GridPrintDoc.AlternatingBackColor = System.Drawing.Color.Silver
        Me.GridPrintDoc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridPrintDoc.BackColor = System.Drawing.Color.White
        Me.GridPrintDoc.CaptionBackColor = System.Drawing.Color.Navy
        Me.GridPrintDoc.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridPrintDoc.CaptionForeColor = System.Drawing.Color.White
        Me.GridPrintDoc.CaptionVisible = False
        Me.GridPrintDoc.DataMember = ""
        Me.GridPrintDoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridPrintDoc.ForeColor = System.Drawing.Color.Black
        Me.GridPrintDoc.GridLineColor = System.Drawing.Color.Silver
        Me.GridPrintDoc.HeaderBackColor = System.Drawing.Color.Silver
        Me.GridPrintDoc.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridPrintDoc.HeaderForeColor = System.Drawing.Color.Black
        Me.GridPrintDoc.LinkColor = System.Drawing.Color.Maroon
        Me.GridPrintDoc.Location = New System.Drawing.Point(8, 288)
        Me.GridPrintDoc.Name = "GridPrintDoc"
        Me.GridPrintDoc.ParentRowsBackColor = System.Drawing.Color.Silver
        Me.GridPrintDoc.ParentRowsForeColor = System.Drawing.Color.Black
        Me.GridPrintDoc.ReadOnly = True
        Me.GridPrintDoc.SelectionBackColor = System.Drawing.Color.Maroon
        Me.GridPrintDoc.SelectionForeColor = System.Drawing.Color.White
        Me.GridPrintDoc.Size = New System.Drawing.Size(504, 152)
        Me.GridPrintDoc.TabIndex = 18
        Me.GridPrintDoc.TabStop = False
        '
        'BtnFilter
        '
        Me.BtnFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnFilter.Location = New System.Drawing.Point(336, 256)
        Me.BtnFilter.Name = "BtnFilter"
        Me.BtnFilter.Size = New System.Drawing.Size(296, 24)
        Me.BtnFilter.TabIndex = 17
        Me.BtnFilter.Text = "Применить условия отбора"
        '
        'BtnClear
        '
        Me.BtnClear.Location = New System.Drawing.Point(8, 256)
        Me.BtnClear.Name = "BtnClear"
        Me.BtnClear.Size = New System.Drawing.Size(296, 23)
        Me.BtnClear.TabIndex = 16
        Me.BtnClear.Text = "Очистить условия отбора"
        '
        'BtnExit
        '
        Me.BtnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnExit.Location = New System.Drawing.Point(538, 552)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(93, 23)
        Me.BtnExit.TabIndex = 31
        Me.BtnExit.Text = "Закрыть"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(8, 552)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 23)
        Me.btnPrint.TabIndex = 30
        Me.btnPrint.Text = "Выполнить"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.ChkPrintVBK)
        Me.GroupBox2.Controls.Add(Me.ChkPrintPS)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(8, 464)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(152, 82)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Печать документов"
        '
        'ChkPrintVBK
        '
        Me.ChkPrintVBK.Checked = True
        Me.ChkPrintVBK.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkPrintVBK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkPrintVBK.Location = New System.Drawing.Point(8, 48)
        Me.ChkPrintVBK.Name = "ChkPrintVBK"
        Me.ChkPrintVBK.Size = New System.Drawing.Size(104, 20)
        Me.ChkPrintVBK.TabIndex = 24
        Me.ChkPrintVBK.Text = "Печатать ВБК"
        '
        'ChkPrintPS
        '
        Me.ChkPrintPS.Checked = True
        Me.ChkPrintPS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkPrintPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkPrintPS.Location = New System.Drawing.Point(8, 24)
        Me.ChkPrintPS.Name = "ChkPrintPS"
        Me.ChkPrintPS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkPrintPS.Size = New System.Drawing.Size(112, 20)
        Me.ChkPrintPS.TabIndex = 23
        Me.ChkPrintPS.Text = "Печатать ПС"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.tbPathToFile)
        Me.GroupBox3.Controls.Add(Me.BtnFolderBrowser)
        Me.GroupBox3.Controls.Add(Me.ChkPrintToFile)
        Me.GroupBox3.Controls.Add(Me.ChkPrintToPrinter)
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox3.Location = New System.Drawing.Point(168, 464)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(464, 82)
        Me.GroupBox3.TabIndex = 25
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Способы печати"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(248, 20)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Каталог для файлов с печатными формами"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbPathToFile
        '
        Me.tbPathToFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPathToFile.Enabled = False
        Me.tbPathToFile.Location = New System.Drawing.Point(264, 48)
        Me.tbPathToFile.Name = "tbPathToFile"
        Me.tbPathToFile.Size = New System.Drawing.Size(160, 20)
        Me.tbPathToFile.TabIndex = 28
        Me.tbPathToFile.Text = ""
        '
        'BtnFolderBrowser
        '
        Me.BtnFolderBrowser.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnFolderBrowser.Enabled = False
        Me.BtnFolderBrowser.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnFolderBrowser.Location = New System.Drawing.Point(432, 48)
        Me.BtnFolderBrowser.Name = "BtnFolderBrowser"
        Me.BtnFolderBrowser.Size = New System.Drawing.Size(23, 20)
        Me.BtnFolderBrowser.TabIndex = 29
        Me.BtnFolderBrowser.Text = "..."
        Me.BtnFolderBrowser.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkPrintToFile
        '
        Me.ChkPrintToFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkPrintToFile.Location = New System.Drawing.Point(144, 24)
        Me.ChkPrintToFile.Name = "ChkPrintToFile"
        Me.ChkPrintToFile.Size = New System.Drawing.Size(112, 24)
        Me.ChkPrintToFile.TabIndex = 27
        Me.ChkPrintToFile.Text = "Печать в файл"
        '
        'ChkPrintToPrinter
        '
        Me.ChkPrintToPrinter.Checked = True
        Me.ChkPrintToPrinter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkPrintToPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkPrintToPrinter.Location = New System.Drawing.Point(8, 24)
        Me.ChkPrintToPrinter.Name = "ChkPrintToPrinter"
        Me.ChkPrintToPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkPrintToPrinter.Size = New System.Drawing.Size(136, 24)
        Me.ChkPrintToPrinter.TabIndex = 26
        Me.ChkPrintToPrinter.Text = "Печать на принтер"
        '
        'LbCount
        '
        Me.LbCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LbCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LbCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.LbCount.Location = New System.Drawing.Point(8, 440)
        Me.LbCount.Name = "LbCount"
        Me.LbCount.Size = New System.Drawing.Size(504, 14)
        Me.LbCount.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(168, 552)
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 35
        Me.Button1.Text = "Button1"
        Me.Button1.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.btnUnSelectAll)
        Me.GroupBox4.Controls.Add(Me.btnSelectAll)
        Me.GroupBox4.Location = New System.Drawing.Point(520, 288)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(112, 152)
        Me.GroupBox4.TabIndex = 19
        Me.GroupBox4.TabStop = False
        '
        'btnUnSelectAll
        '
        Me.btnUnSelectAll.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnUnSelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUnSelectAll.Location = New System.Drawing.Point(8, 92)
        Me.btnUnSelectAll.Name = "btnUnSelectAll"
        Me.btnUnSelectAll.Size = New System.Drawing.Size(93, 23)
        Me.btnUnSelectAll.TabIndex = 21
        Me.btnUnSelectAll.Text = "Отменить все"
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelectAll.Location = New System.Drawing.Point(8, 52)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(93, 23)
        Me.btnSelectAll.TabIndex = 20
        Me.btnSelectAll.Text = "Выбрать все"
        '
        'FrmStreamPrintPSandVBK
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.CancelButton = Me.BtnExit
        Me.ClientSize = New System.Drawing.Size(640, 581)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.BtnClear)
        Me.Controls.Add(Me.BtnFilter)
        Me.Controls.Add(Me.GridPrintDoc)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.LbCount)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(648, 608)
        Me.Name = "FrmStreamPrintPSandVBK"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Потоковая печать ПС и ВБК"
        Me.GroupBox1.ResumeLayout(False)
        Me.gbNomerPS.ResumeLayout(False)
        CType(Me.GridPrintDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents gbNomerPS As System.Windows.Forms.GroupBox
    Friend WithEvents lbN_PS_PO As System.Windows.Forms.Label
    Friend WithEvents tbN_PS_END As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbN_PS_C As System.Windows.Forms.Label
    Friend WithEvents tbN_PS_BEG As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbKodContract As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents BtnFilter As System.Windows.Forms.Button
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbResidents As System.Windows.Forms.ComboBox
    Friend WithEvents btnFindResident As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GridPrintDoc As System.Windows.Forms.DataGrid
    Friend WithEvents tbD_CLOSE_C As System.Windows.Forms.TextBox
    Friend WithEvents tbD_KONTR_PO As System.Windows.Forms.TextBox
    Friend WithEvents tbD_KONTR_C As System.Windows.Forms.TextBox
    Friend WithEvents tbD_CLOSE_PO As System.Windows.Forms.TextBox
    Friend WithEvents BtnClear As System.Windows.Forms.Button
    Friend WithEvents TTForcmbKodContract As System.Windows.Forms.ToolTip
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkPrintPS As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPrintVBK As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnFolderBrowser As System.Windows.Forms.Button
    Friend WithEvents tbPathToFile As System.Windows.Forms.TextBox
    Friend WithEvents ChkPrintToFile As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPrintToPrinter As System.Windows.Forms.CheckBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents RadiobtnAllPS As System.Windows.Forms.RadioButton
    Friend WithEvents RadiobtnOpenPS As System.Windows.Forms.RadioButton
    Friend WithEvents RadiobtnClosePS As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LbCount As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnUnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnFindBank As System.Windows.Forms.Button
End Class
End Namespace
