Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Xml
Imports System.Xml.XPath


Namespace VELVATIX
Partial Public Class FrmUnload
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmUnload))
        Me.btnUnload = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GbXmlContent = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ChkFlagSPR_RUB = New System.Windows.Forms.CheckBox
        Me.ChkFlagSPR_VAL_OPR = New System.Windows.Forms.CheckBox
        Me.ChkFlagSPR_CONFIRM = New System.Windows.Forms.CheckBox
        Me.BtnPreviewDoc = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.tbPathXmlFile = New System.Windows.Forms.TextBox
        Me.BtnFolderXmlFile = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.tbPathProtocol = New System.Windows.Forms.TextBox
        Me.BtnFolderProtokol = New System.Windows.Forms.Button
        Me.LbCount = New System.Windows.Forms.Label
        Me.GridDoc = New System.Windows.Forms.DataGrid
        Me.btnShowSPR_RUB = New System.Windows.Forms.Button
        Me.btnShowSPR_VAL_OPR = New System.Windows.Forms.Button
        Me.btnShowSPR_CONFIRM = New System.Windows.Forms.Button
        Me.btnShowPS = New System.Windows.Forms.Button
        Me.TxtCount_SPR_RUB = New System.Windows.Forms.TextBox
        Me.TxtCount_SPR_VAL_OPR = New System.Windows.Forms.TextBox
        Me.TxtCount_SPR_CONFIRM = New System.Windows.Forms.TextBox
        Me.TxtCount_PS = New System.Windows.Forms.TextBox
        Me.ChkSPR_RUB = New System.Windows.Forms.CheckBox
        Me.ChkSPR_VAL_OPR = New System.Windows.Forms.CheckBox
        Me.ChkSPR_CONFIRM = New System.Windows.Forms.CheckBox
        Me.ChkPS = New System.Windows.Forms.CheckBox
        Me.GbXmlFile = New System.Windows.Forms.GroupBox
        Me.TxtXMLFileName = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.BtnMakeDS = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnFindBank = New System.Windows.Forms.Button
        Me.cmbBanks = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.TxtRegNum = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnFindResident = New System.Windows.Forms.Button
        Me.cmbResidents = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtINN = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.LblFiery = New System.Windows.Forms.Label
        Me.ToolTip_Comm = New System.Windows.Forms.ToolTip(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.btnProt = New System.Windows.Forms.Button
        Me.btnJournal = New System.Windows.Forms.Button
        Me.GbXmlContent.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.GridDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbXmlFile.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnUnload
        '
        Me.btnUnload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUnload.Enabled = False
        Me.btnUnload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnUnload.Location = New System.Drawing.Point(8, 575)
        Me.btnUnload.Name = "btnUnload"
        Me.btnUnload.Size = New System.Drawing.Size(93, 23)
        Me.btnUnload.TabIndex = 23
        Me.btnUnload.Text = "Выполнить"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClose.Location = New System.Drawing.Point(610, 575)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(93, 23)
        Me.btnClose.TabIndex = 26
        Me.btnClose.Text = "Закрыть"
        '
        'GbXmlContent
        '
        Me.GbXmlContent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GbXmlContent.Controls.Add(Me.GroupBox1)
        Me.GbXmlContent.Controls.Add(Me.BtnPreviewDoc)
        Me.GbXmlContent.Controls.Add(Me.GroupBox3)
        Me.GbXmlContent.Controls.Add(Me.LbCount)
        Me.GbXmlContent.Controls.Add(Me.GridDoc)
        Me.GbXmlContent.Controls.Add(Me.btnShowSPR_RUB)
        Me.GbXmlContent.Controls.Add(Me.btnShowSPR_VAL_OPR)
        Me.GbXmlContent.Controls.Add(Me.btnShowSPR_CONFIRM)
        Me.GbXmlContent.Controls.Add(Me.btnShowPS)
        Me.GbXmlContent.Controls.Add(Me.TxtCount_SPR_RUB)
        Me.GbXmlContent.Controls.Add(Me.TxtCount_SPR_VAL_OPR)
        Me.GbXmlContent.Controls.Add(Me.TxtCount_SPR_CONFIRM)
        Me.GbXmlContent.Controls.Add(Me.TxtCount_PS)
        Me.GbXmlContent.Controls.Add(Me.ChkSPR_RUB)
        Me.GbXmlContent.Controls.Add(Me.ChkSPR_VAL_OPR)
        Me.GbXmlContent.Controls.Add(Me.ChkSPR_CONFIRM)
        Me.GbXmlContent.Controls.Add(Me.ChkPS)
        Me.GbXmlContent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GbXmlContent.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GbXmlContent.Location = New System.Drawing.Point(8, 224)
        Me.GbXmlContent.Name = "GbXmlContent"
        Me.GbXmlContent.Size = New System.Drawing.Size(696, 344)
        Me.GbXmlContent.TabIndex = 5
        Me.GbXmlContent.TabStop = False
        Me.GbXmlContent.Text = "Информация для передачи в Банк"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.ChkFlagSPR_RUB)
        Me.GroupBox1.Controls.Add(Me.ChkFlagSPR_VAL_OPR)
        Me.GroupBox1.Controls.Add(Me.ChkFlagSPR_CONFIRM)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(9, 200)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(678, 56)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Автоматически заполнять поле Дата  представления справки в Банк  датой формирова" & _
            "ния XML-файла"
        '
        'ChkFlagSPR_RUB
        '
        Me.ChkFlagSPR_RUB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkFlagSPR_RUB.Location = New System.Drawing.Point(384, 24)
        Me.ChkFlagSPR_RUB.Name = "ChkFlagSPR_RUB"
        Me.ChkFlagSPR_RUB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkFlagSPR_RUB.Size = New System.Drawing.Size(136, 20)
        Me.ChkFlagSPR_RUB.TabIndex = 18
        Me.ChkFlagSPR_RUB.Text = "в  Справках о ПВРФ"
        '
        'ChkFlagSPR_VAL_OPR
        '
        Me.ChkFlagSPR_VAL_OPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkFlagSPR_VAL_OPR.Location = New System.Drawing.Point(200, 24)
        Me.ChkFlagSPR_VAL_OPR.Name = "ChkFlagSPR_VAL_OPR"
        Me.ChkFlagSPR_VAL_OPR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkFlagSPR_VAL_OPR.Size = New System.Drawing.Size(120, 20)
        Me.ChkFlagSPR_VAL_OPR.TabIndex = 17
        Me.ChkFlagSPR_VAL_OPR.Text = "в  Справках о ВО"
        '
        'ChkFlagSPR_CONFIRM
        '
        Me.ChkFlagSPR_CONFIRM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkFlagSPR_CONFIRM.Location = New System.Drawing.Point(16, 24)
        Me.ChkFlagSPR_CONFIRM.Name = "ChkFlagSPR_CONFIRM"
        Me.ChkFlagSPR_CONFIRM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkFlagSPR_CONFIRM.Size = New System.Drawing.Size(120, 20)
        Me.ChkFlagSPR_CONFIRM.TabIndex = 16
        Me.ChkFlagSPR_CONFIRM.Text = "в  Справках о ПД"
        '
        'BtnPreviewDoc
        '
        Me.BtnPreviewDoc.Enabled = False
        Me.BtnPreviewDoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnPreviewDoc.Image = CType(resources.GetObject("BtnPreviewDoc.Image"), System.Drawing.Image)
        Me.BtnPreviewDoc.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnPreviewDoc.Location = New System.Drawing.Point(176, 20)
        Me.BtnPreviewDoc.Name = "BtnPreviewDoc"
        Me.BtnPreviewDoc.Size = New System.Drawing.Size(26, 23)
        Me.BtnPreviewDoc.TabIndex = 14
        Me.ToolTip_Comm.SetToolTip(Me.BtnPreviewDoc, "Посмотреть документ")
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.tbPathXmlFile)
        Me.GroupBox3.Controls.Add(Me.BtnFolderXmlFile)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.tbPathProtocol)
        Me.GroupBox3.Controls.Add(Me.BtnFolderProtokol)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox3.Location = New System.Drawing.Point(8, 264)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(678, 72)
        Me.GroupBox3.TabIndex = 19
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Передача информации"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(264, 20)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Каталог для  XML-файла"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbPathXmlFile
        '
        Me.tbPathXmlFile.Location = New System.Drawing.Point(8, 40)
        Me.tbPathXmlFile.Name = "tbPathXmlFile"
        Me.tbPathXmlFile.ReadOnly = True
        Me.tbPathXmlFile.Size = New System.Drawing.Size(264, 20)
        Me.tbPathXmlFile.TabIndex = 19
        Me.tbPathXmlFile.TabStop = False
        Me.tbPathXmlFile.Text = ""
        '
        'BtnFolderXmlFile
        '
        Me.BtnFolderXmlFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnFolderXmlFile.Location = New System.Drawing.Point(280, 40)
        Me.BtnFolderXmlFile.Name = "BtnFolderXmlFile"
        Me.BtnFolderXmlFile.Size = New System.Drawing.Size(23, 20)
        Me.BtnFolderXmlFile.TabIndex = 20
        Me.BtnFolderXmlFile.Text = "..."
        Me.BtnFolderXmlFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(368, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(270, 20)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Каталог для  протокола  передачи"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbPathProtocol
        '
        Me.tbPathProtocol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPathProtocol.Location = New System.Drawing.Point(368, 40)
        Me.tbPathProtocol.Name = "tbPathProtocol"
        Me.tbPathProtocol.ReadOnly = True
        Me.tbPathProtocol.Size = New System.Drawing.Size(270, 20)
        Me.tbPathProtocol.TabIndex = 21
        Me.tbPathProtocol.TabStop = False
        Me.tbPathProtocol.Text = ""
        '
        'BtnFolderProtokol
        '
        Me.BtnFolderProtokol.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnFolderProtokol.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnFolderProtokol.Location = New System.Drawing.Point(646, 40)
        Me.BtnFolderProtokol.Name = "BtnFolderProtokol"
        Me.BtnFolderProtokol.Size = New System.Drawing.Size(23, 20)
        Me.BtnFolderProtokol.TabIndex = 22
        Me.BtnFolderProtokol.Text = "..."
        Me.BtnFolderProtokol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LbCount
        '
        Me.LbCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LbCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LbCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.LbCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LbCount.Location = New System.Drawing.Point(208, 176)
        Me.LbCount.Name = "LbCount"
        Me.LbCount.Size = New System.Drawing.Size(480, 14)
        Me.LbCount.TabIndex = 36
        '
        'GridDoc
        '
        Me.GridDoc.AlternatingBackColor = System.Drawing.Color.Silver
        Me.GridDoc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridDoc.BackColor = System.Drawing.Color.White
        Me.GridDoc.CaptionBackColor = System.Drawing.Color.Navy
        Me.GridDoc.CaptionForeColor = System.Drawing.Color.White
        Me.GridDoc.DataMember = ""
        Me.GridDoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridDoc.ForeColor = System.Drawing.Color.Black
        Me.GridDoc.GridLineColor = System.Drawing.Color.Silver
        Me.GridDoc.HeaderBackColor = System.Drawing.Color.Silver
        Me.GridDoc.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridDoc.HeaderForeColor = System.Drawing.Color.Black
        Me.GridDoc.LinkColor = System.Drawing.Color.Maroon
        Me.GridDoc.Location = New System.Drawing.Point(208, 16)
        Me.GridDoc.Name = "GridDoc"
        Me.GridDoc.ParentRowsBackColor = System.Drawing.Color.Silver
        Me.GridDoc.ParentRowsForeColor = System.Drawing.Color.Black
        Me.GridDoc.ReadOnly = True
        Me.GridDoc.SelectionBackColor = System.Drawing.Color.Maroon
        Me.GridDoc.SelectionForeColor = System.Drawing.Color.White
        Me.GridDoc.Size = New System.Drawing.Size(480, 160)
        Me.GridDoc.TabIndex = 14
        '
        'btnShowSPR_RUB
        '
        Me.btnShowSPR_RUB.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnShowSPR_RUB.Image = CType(resources.GetObject("btnShowSPR_RUB.Image"), System.Drawing.Image)
        Me.btnShowSPR_RUB.Location = New System.Drawing.Point(176, 120)
        Me.btnShowSPR_RUB.Name = "btnShowSPR_RUB"
        Me.btnShowSPR_RUB.Size = New System.Drawing.Size(26, 21)
        Me.btnShowSPR_RUB.TabIndex = 13
        Me.ToolTip_Comm.SetToolTip(Me.btnShowSPR_RUB, "Показать Справки о ПВРФ для передачи в Банк")
        '
        'btnShowSPR_VAL_OPR
        '
        Me.btnShowSPR_VAL_OPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnShowSPR_VAL_OPR.Image = CType(resources.GetObject("btnShowSPR_VAL_OPR.Image"), System.Drawing.Image)
        Me.btnShowSPR_VAL_OPR.Location = New System.Drawing.Point(176, 96)
        Me.btnShowSPR_VAL_OPR.Name = "btnShowSPR_VAL_OPR"
        Me.btnShowSPR_VAL_OPR.Size = New System.Drawing.Size(26, 21)
        Me.btnShowSPR_VAL_OPR.TabIndex = 11
        Me.ToolTip_Comm.SetToolTip(Me.btnShowSPR_VAL_OPR, "Показать Справки о ВО для передачи в Банк")
        '
        'btnShowSPR_CONFIRM
        '
        Me.btnShowSPR_CONFIRM.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnShowSPR_CONFIRM.Image = CType(resources.GetObject("btnShowSPR_CONFIRM.Image"), System.Drawing.Image)
        Me.btnShowSPR_CONFIRM.Location = New System.Drawing.Point(176, 72)
        Me.btnShowSPR_CONFIRM.Name = "btnShowSPR_CONFIRM"
        Me.btnShowSPR_CONFIRM.Size = New System.Drawing.Size(26, 21)
        Me.btnShowSPR_CONFIRM.TabIndex = 9
        Me.ToolTip_Comm.SetToolTip(Me.btnShowSPR_CONFIRM, "Показать Справки о ПД для передачи в Банк")
        '
        'btnShowPS
        '
        Me.btnShowPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnShowPS.Image = CType(resources.GetObject("btnShowPS.Image"), System.Drawing.Image)
        Me.btnShowPS.Location = New System.Drawing.Point(176, 48)
        Me.btnShowPS.Name = "btnShowPS"
        Me.btnShowPS.Size = New System.Drawing.Size(26, 21)
        Me.btnShowPS.TabIndex = 7
        Me.ToolTip_Comm.SetToolTip(Me.btnShowPS, "Показать Проекты ПС для передачи в Банк")
        '
        'TxtCount_SPR_RUB
        '
        Me.TxtCount_SPR_RUB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtCount_SPR_RUB.Location = New System.Drawing.Point(128, 120)
        Me.TxtCount_SPR_RUB.MaxLength = 300
        Me.TxtCount_SPR_RUB.Name = "TxtCount_SPR_RUB"
        Me.TxtCount_SPR_RUB.ReadOnly = True
        Me.TxtCount_SPR_RUB.Size = New System.Drawing.Size(40, 20)
        Me.TxtCount_SPR_RUB.TabIndex = 12
        Me.TxtCount_SPR_RUB.TabStop = False
        Me.TxtCount_SPR_RUB.Text = ""
        Me.TxtCount_SPR_RUB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtCount_SPR_VAL_OPR
        '
        Me.TxtCount_SPR_VAL_OPR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtCount_SPR_VAL_OPR.Location = New System.Drawing.Point(128, 96)
        Me.TxtCount_SPR_VAL_OPR.MaxLength = 300
        Me.TxtCount_SPR_VAL_OPR.Name = "TxtCount_SPR_VAL_OPR"
        Me.TxtCount_SPR_VAL_OPR.ReadOnly = True
        Me.TxtCount_SPR_VAL_OPR.Size = New System.Drawing.Size(40, 20)
        Me.TxtCount_SPR_VAL_OPR.TabIndex = 10
        Me.TxtCount_SPR_VAL_OPR.TabStop = False
        Me.TxtCount_SPR_VAL_OPR.Text = ""
        Me.TxtCount_SPR_VAL_OPR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtCount_SPR_CONFIRM
        '
        Me.TxtCount_SPR_CONFIRM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtCount_SPR_CONFIRM.Location = New System.Drawing.Point(128, 72)
        Me.TxtCount_SPR_CONFIRM.MaxLength = 300
        Me.TxtCount_SPR_CONFIRM.Name = "TxtCount_SPR_CONFIRM"
        Me.TxtCount_SPR_CONFIRM.ReadOnly = True
        Me.TxtCount_SPR_CONFIRM.Size = New System.Drawing.Size(40, 20)
        Me.TxtCount_SPR_CONFIRM.TabIndex = 8
        Me.TxtCount_SPR_CONFIRM.TabStop = False
        Me.TxtCount_SPR_CONFIRM.Text = ""
        Me.TxtCount_SPR_CONFIRM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtCount_PS
        '
        Me.TxtCount_PS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtCount_PS.Location = New System.Drawing.Point(128, 48)
        Me.TxtCount_PS.MaxLength = 300
        Me.TxtCount_PS.Name = "TxtCount_PS"
        Me.TxtCount_PS.ReadOnly = True
        Me.TxtCount_PS.Size = New System.Drawing.Size(40, 20)
        Me.TxtCount_PS.TabIndex = 6
        Me.TxtCount_PS.TabStop = False
        Me.TxtCount_PS.Text = "12345"
        Me.TxtCount_PS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ChkSPR_RUB
        '
        Me.ChkSPR_RUB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkSPR_RUB.Location = New System.Drawing.Point(8, 120)
        Me.ChkSPR_RUB.Name = "ChkSPR_RUB"
        Me.ChkSPR_RUB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkSPR_RUB.Size = New System.Drawing.Size(120, 20)
        Me.ChkSPR_RUB.TabIndex = 12
        Me.ChkSPR_RUB.Text = "Справки о ПВРФ"
        '
        'ChkSPR_VAL_OPR
        '
        Me.ChkSPR_VAL_OPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkSPR_VAL_OPR.Location = New System.Drawing.Point(8, 96)
        Me.ChkSPR_VAL_OPR.Name = "ChkSPR_VAL_OPR"
        Me.ChkSPR_VAL_OPR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkSPR_VAL_OPR.Size = New System.Drawing.Size(120, 20)
        Me.ChkSPR_VAL_OPR.TabIndex = 10
        Me.ChkSPR_VAL_OPR.Text = "Справки о ВО"
        '
        'ChkSPR_CONFIRM
        '
        Me.ChkSPR_CONFIRM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkSPR_CONFIRM.Location = New System.Drawing.Point(8, 72)
        Me.ChkSPR_CONFIRM.Name = "ChkSPR_CONFIRM"
        Me.ChkSPR_CONFIRM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkSPR_CONFIRM.Size = New System.Drawing.Size(120, 20)
        Me.ChkSPR_CONFIRM.TabIndex = 8
        Me.ChkSPR_CONFIRM.Text = "Справки о ПД"
        '
        'ChkPS
        '
        Me.ChkPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkPS.Location = New System.Drawing.Point(8, 48)
        Me.ChkPS.Name = "ChkPS"
        Me.ChkPS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkPS.Size = New System.Drawing.Size(120, 20)
        Me.ChkPS.TabIndex = 6
        Me.ChkPS.Text = "Проекты ПС"
        '
        'GbXmlFile
        '
        Me.GbXmlFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GbXmlFile.Controls.Add(Me.TxtXMLFileName)
        Me.GbXmlFile.Controls.Add(Me.Label4)
        Me.GbXmlFile.Controls.Add(Me.BtnMakeDS)
        Me.GbXmlFile.Controls.Add(Me.GroupBox6)
        Me.GbXmlFile.Controls.Add(Me.GroupBox4)
        Me.GbXmlFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GbXmlFile.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GbXmlFile.Location = New System.Drawing.Point(8, 0)
        Me.GbXmlFile.Name = "GbXmlFile"
        Me.GbXmlFile.Size = New System.Drawing.Size(696, 200)
        Me.GbXmlFile.TabIndex = 0
        Me.GbXmlFile.TabStop = False
        Me.GbXmlFile.Text = "XML-файл в Банк"
        '
        'TxtXMLFileName
        '
        Me.TxtXMLFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtXMLFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtXMLFileName.Location = New System.Drawing.Point(152, 168)
        Me.TxtXMLFileName.MaxLength = 300
        Me.TxtXMLFileName.Name = "TxtXMLFileName"
        Me.TxtXMLFileName.ReadOnly = True
        Me.TxtXMLFileName.Size = New System.Drawing.Size(430, 20)
        Me.TxtXMLFileName.TabIndex = 4
        Me.TxtXMLFileName.TabStop = False
        Me.TxtXMLFileName.Text = ""
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 168)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 20)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Имя  XML-файла"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnMakeDS
        '
        Me.BtnMakeDS.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnMakeDS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnMakeDS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnMakeDS.Location = New System.Drawing.Point(590, 168)
        Me.BtnMakeDS.Name = "BtnMakeDS"
        Me.BtnMakeDS.Size = New System.Drawing.Size(93, 23)
        Me.BtnMakeDS.TabIndex = 4
        Me.BtnMakeDS.Text = "Применить"
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.btnFindBank)
        Me.GroupBox6.Controls.Add(Me.cmbBanks)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.TxtRegNum)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox6.Location = New System.Drawing.Point(8, 88)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(678, 72)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Кому"
        '
        'btnFindBank
        '
        Me.btnFindBank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindBank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindBank.Image = CType(resources.GetObject("btnFindBank.Image"), System.Drawing.Image)
        Me.btnFindBank.Location = New System.Drawing.Point(644, 16)
        Me.btnFindBank.Name = "btnFindBank"
        Me.btnFindBank.Size = New System.Drawing.Size(26, 22)
        Me.btnFindBank.TabIndex = 3
        '
        'cmbBanks
        '
        Me.cmbBanks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanks.Location = New System.Drawing.Point(144, 16)
        Me.cmbBanks.Name = "cmbBanks"
        Me.cmbBanks.Size = New System.Drawing.Size(494, 21)
        Me.cmbBanks.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Silver
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 20)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Уполномоченный Банк"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Silver
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(136, 20)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Рег. / порядк. номер"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtRegNum
        '
        Me.TxtRegNum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRegNum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRegNum.Location = New System.Drawing.Point(144, 40)
        Me.TxtRegNum.MaxLength = 9
        Me.TxtRegNum.Name = "TxtRegNum"
        Me.TxtRegNum.ReadOnly = True
        Me.TxtRegNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRegNum.Size = New System.Drawing.Size(494, 20)
        Me.TxtRegNum.TabIndex = 3
        Me.TxtRegNum.TabStop = False
        Me.TxtRegNum.Text = ""
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.btnFindResident)
        Me.GroupBox4.Controls.Add(Me.cmbResidents)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.TxtINN)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox4.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(678, 72)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "От кого"
        '
        'btnFindResident
        '
        Me.btnFindResident.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindResident.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindResident.Image = CType(resources.GetObject("btnFindResident.Image"), System.Drawing.Image)
        Me.btnFindResident.Location = New System.Drawing.Point(644, 16)
        Me.btnFindResident.Name = "btnFindResident"
        Me.btnFindResident.Size = New System.Drawing.Size(26, 22)
        Me.btnFindResident.TabIndex = 1
        '
        'cmbResidents
        '
        Me.cmbResidents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbResidents.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResidents.Location = New System.Drawing.Point(144, 16)
        Me.cmbResidents.Name = "cmbResidents"
        Me.cmbResidents.Size = New System.Drawing.Size(494, 21)
        Me.cmbResidents.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 20)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Участник ВЭД"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 20)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "ИНН Участника ВЭД"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtINN
        '
        Me.TxtINN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtINN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtINN.Location = New System.Drawing.Point(144, 40)
        Me.TxtINN.MaxLength = 300
        Me.TxtINN.Name = "TxtINN"
        Me.TxtINN.ReadOnly = True
        Me.TxtINN.Size = New System.Drawing.Size(494, 20)
        Me.TxtINN.TabIndex = 1
        Me.TxtINN.TabStop = False
        Me.TxtINN.Text = ""
        '
        'OpenFileDialog1
        '
        '
        'LblFiery
        '
        Me.LblFiery.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblFiery.BackColor = System.Drawing.Color.Transparent
        Me.LblFiery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblFiery.ForeColor = System.Drawing.Color.Firebrick
        Me.LblFiery.Location = New System.Drawing.Point(8, 208)
        Me.LblFiery.Name = "LblFiery"
        Me.LblFiery.Size = New System.Drawing.Size(690, 16)
        Me.LblFiery.TabIndex = 32
        Me.LblFiery.Text = "error message"
        Me.LblFiery.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolTip_Comm
        '
        Me.ToolTip_Comm.AutoPopDelay = 5000
        Me.ToolTip_Comm.InitialDelay = 500
        Me.ToolTip_Comm.ReshowDelay = 10
        '
        'btnProt
        '
        Me.btnProt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnProt.Enabled = False
        Me.btnProt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnProt.Location = New System.Drawing.Point(128, 575)
        Me.btnProt.Name = "btnProt"
        Me.btnProt.Size = New System.Drawing.Size(93, 23)
        Me.btnProt.TabIndex = 24
        Me.btnProt.Text = "Протокол"
        '
        'btnJournal
        '
        Me.btnJournal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnJournal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnJournal.Location = New System.Drawing.Point(248, 576)
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(93, 23)
        Me.btnJournal.TabIndex = 25
        Me.btnJournal.Text = "Журнал"
        '
        'FrmUnload
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(712, 606)
        Me.Controls.Add(Me.btnJournal)
        Me.Controls.Add(Me.btnProt)
        Me.Controls.Add(Me.LblFiery)
        Me.Controls.Add(Me.GbXmlFile)
        Me.Controls.Add(Me.GbXmlContent)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnUnload)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 633)
        Me.Name = "FrmUnload"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Передача информации в Банк"
        Me.GbXmlContent.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.GridDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbXmlFile.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
