Namespace VELVATIX
Partial Class FrmStreamPrintSPR_CONFIRM
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmStreamPrintSPR_CONFIRM))
        Me.GB1 = New System.Windows.Forms.GroupBox
        Me.RadioBtn_258P = New System.Windows.Forms.RadioButton
        Me.RadioBtn_138I = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnFindBanks = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.ChkProjects = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2_2 = New System.Windows.Forms.Label
        Me.btnFindPS = New System.Windows.Forms.Button
        Me.cmbPS = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbBanks = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.tbD_DOC_PO = New System.Windows.Forms.TextBox
        Me.tbD_DOC_C = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.tbD_PRED_PO = New System.Windows.Forms.TextBox
        Me.tbD_PRED_C = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbResidents = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnFindResident = New System.Windows.Forms.Button
        Me.BtnExit = New System.Windows.Forms.Button
        Me.TTForcmbKodContract = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnPrint = New System.Windows.Forms.Button
        Me.GB2 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.PicP = New System.Windows.Forms.PictureBox
        Me.RadiobtnA = New System.Windows.Forms.RadioButton
        Me.RadiobtnP = New System.Windows.Forms.RadioButton
        Me.PicA = New System.Windows.Forms.PictureBox
        Me.ChkPrintToWindow = New System.Windows.Forms.CheckBox
        Me.cmbFileType = New System.Windows.Forms.ComboBox
        Me.LblFileType = New System.Windows.Forms.Label
        Me.LblPathToFile = New System.Windows.Forms.Label
        Me.tbPathToFile = New System.Windows.Forms.TextBox
        Me.BtnFolderBrowser = New System.Windows.Forms.Button
        Me.ChkPrintToFile = New System.Windows.Forms.CheckBox
        Me.ChkPrintToPrinter = New System.Windows.Forms.CheckBox
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.GB1.SuspendLayout()
        Me.GB2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GB1
        '
        Me.GB1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GB1.Controls.Add(Me.RadioBtn_258P)
        Me.GB1.Controls.Add(Me.RadioBtn_138I)
        Me.GB1.Controls.Add(Me.Label2)
        Me.GB1.Controls.Add(Me.btnFindBanks)
        Me.GB1.Controls.Add(Me.Label5)
        Me.GB1.Controls.Add(Me.ChkProjects)
        Me.GB1.Controls.Add(Me.Label4)
        Me.GB1.Controls.Add(Me.Label2_2)
        Me.GB1.Controls.Add(Me.btnFindPS)
        Me.GB1.Controls.Add(Me.cmbPS)
        Me.GB1.Controls.Add(Me.Label3)
        Me.GB1.Controls.Add(Me.cmbBanks)
        Me.GB1.Controls.Add(Me.Label38)
        Me.GB1.Controls.Add(Me.Label8)
        Me.GB1.Controls.Add(Me.tbD_DOC_PO)
        Me.GB1.Controls.Add(Me.tbD_DOC_C)
        Me.GB1.Controls.Add(Me.Label16)
        Me.GB1.Controls.Add(Me.tbD_PRED_PO)
        Me.GB1.Controls.Add(Me.tbD_PRED_C)
        Me.GB1.Controls.Add(Me.Label11)
        Me.GB1.Controls.Add(Me.Label1)
        Me.GB1.Controls.Add(Me.cmbResidents)
        Me.GB1.Controls.Add(Me.Label6)
        Me.GB1.Controls.Add(Me.btnFindResident)
        Me.GB1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GB1.Location = New System.Drawing.Point(8, 8)
        Me.GB1.Name = "GB1"
        Me.GB1.Size = New System.Drawing.Size(648, 216)
        Me.GB1.TabIndex = 0
        Me.GB1.TabStop = False
        Me.GB1.Text = "Условия отбора информации "
        '
        'RadioBtn_258P
        '
        Me.RadioBtn_258P.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtn_258P.Location = New System.Drawing.Point(288, 152)
        Me.RadioBtn_258P.Name = "RadioBtn_258P"
        Me.RadioBtn_258P.Size = New System.Drawing.Size(80, 17)
        Me.RadioBtn_258P.TabIndex = 12
        Me.RadioBtn_258P.Text = "по 258-П"
        '
        'RadioBtn_138I
        '
        Me.RadioBtn_138I.Checked = True
        Me.RadioBtn_138I.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtn_138I.Location = New System.Drawing.Point(192, 152)
        Me.RadioBtn_138I.Name = "RadioBtn_138I"
        Me.RadioBtn_138I.Size = New System.Drawing.Size(80, 17)
        Me.RadioBtn_138I.TabIndex = 11
        Me.RadioBtn_138I.TabStop = True
        Me.RadioBtn_138I.Text = "по 138-И"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 152)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 20)
        Me.Label2.TabIndex = 130
        Me.Label2.Text = "Форма Справки о ПД"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFindBanks
        '
        Me.btnFindBanks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindBanks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindBanks.Image = CType(resources.GetObject("btnFindBanks.Image"), System.Drawing.Image)
        Me.btnFindBanks.Location = New System.Drawing.Point(614, 40)
        Me.btnFindBanks.Name = "btnFindBanks"
        Me.btnFindBanks.Size = New System.Drawing.Size(26, 22)
        Me.btnFindBanks.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(576, 20)
        Me.Label5.TabIndex = 129
        Me.Label5.Text = "Только Справки не представленные в Банк (не заполнена Дата представления справки" & _
            " в Банк)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkProjects
        '
        Me.ChkProjects.Checked = True
        Me.ChkProjects.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkProjects.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkProjects.Location = New System.Drawing.Point(592, 184)
        Me.ChkProjects.Name = "ChkProjects"
        Me.ChkProjects.Size = New System.Drawing.Size(16, 24)
        Me.ChkProjects.TabIndex = 13
        Me.ChkProjects.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(176, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 20)
        Me.Label4.TabIndex = 127
        Me.Label4.Text = "с"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2_2
        '
        Me.Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_2.Location = New System.Drawing.Point(176, 120)
        Me.Label2_2.Name = "Label2_2"
        Me.Label2_2.Size = New System.Drawing.Size(16, 20)
        Me.Label2_2.TabIndex = 126
        Me.Label2_2.Text = "с"
        Me.Label2_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFindPS
        '
        Me.btnFindPS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindPS.Image = CType(resources.GetObject("btnFindPS.Image"), System.Drawing.Image)
        Me.btnFindPS.Location = New System.Drawing.Point(614, 64)
        Me.btnFindPS.Name = "btnFindPS"
        Me.btnFindPS.Size = New System.Drawing.Size(26, 22)
        Me.btnFindPS.TabIndex = 6
        '
        'cmbPS
        '
        Me.cmbPS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPS.Location = New System.Drawing.Point(192, 64)
        Me.cmbPS.Name = "cmbPS"
        Me.cmbPS.Size = New System.Drawing.Size(416, 21)
        Me.cmbPS.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 20)
        Me.Label3.TabIndex = 123
        Me.Label3.Text = "Паспорт сделки"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbBanks
        '
        Me.cmbBanks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanks.Location = New System.Drawing.Point(192, 40)
        Me.cmbBanks.Name = "cmbBanks"
        Me.cmbBanks.Size = New System.Drawing.Size(416, 21)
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
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(408, 120)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 20)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "по"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_DOC_PO
        '
        Me.tbD_DOC_PO.Location = New System.Drawing.Point(432, 120)
        Me.tbD_DOC_PO.MaxLength = 10
        Me.tbD_DOC_PO.Name = "tbD_DOC_PO"
        Me.tbD_DOC_PO.Size = New System.Drawing.Size(176, 20)
        Me.tbD_DOC_PO.TabIndex = 10
        Me.tbD_DOC_PO.Text = ""
        '
        'tbD_DOC_C
        '
        Me.tbD_DOC_C.Location = New System.Drawing.Point(192, 120)
        Me.tbD_DOC_C.MaxLength = 10
        Me.tbD_DOC_C.Name = "tbD_DOC_C"
        Me.tbD_DOC_C.Size = New System.Drawing.Size(176, 20)
        Me.tbD_DOC_C.TabIndex = 9
        Me.tbD_DOC_C.Text = ""
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Silver
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(8, 120)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(168, 20)
        Me.Label16.TabIndex = 29
        Me.Label16.Text = "Дата ПД"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_PRED_PO
        '
        Me.tbD_PRED_PO.Location = New System.Drawing.Point(432, 96)
        Me.tbD_PRED_PO.MaxLength = 10
        Me.tbD_PRED_PO.Name = "tbD_PRED_PO"
        Me.tbD_PRED_PO.Size = New System.Drawing.Size(176, 20)
        Me.tbD_PRED_PO.TabIndex = 8
        Me.tbD_PRED_PO.Text = ""
        '
        'tbD_PRED_C
        '
        Me.tbD_PRED_C.Location = New System.Drawing.Point(192, 96)
        Me.tbD_PRED_C.MaxLength = 10
        Me.tbD_PRED_C.Name = "tbD_PRED_C"
        Me.tbD_PRED_C.Size = New System.Drawing.Size(176, 20)
        Me.tbD_PRED_C.TabIndex = 7
        Me.tbD_PRED_C.Text = ""
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(408, 96)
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
        Me.Label1.Location = New System.Drawing.Point(8, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 20)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Дата Справки о ПД"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbResidents
        '
        Me.cmbResidents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbResidents.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResidents.Location = New System.Drawing.Point(192, 16)
        Me.cmbResidents.Name = "cmbResidents"
        Me.cmbResidents.Size = New System.Drawing.Size(416, 21)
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
        'btnFindResident
        '
        Me.btnFindResident.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindResident.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindResident.Image = CType(resources.GetObject("btnFindResident.Image"), System.Drawing.Image)
        Me.btnFindResident.Location = New System.Drawing.Point(614, 16)
        Me.btnFindResident.Name = "btnFindResident"
        Me.btnFindResident.Size = New System.Drawing.Size(26, 22)
        Me.btnFindResident.TabIndex = 2
        '
        'BtnExit
        '
        Me.BtnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnExit.Location = New System.Drawing.Point(562, 391)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(93, 23)
        Me.BtnExit.TabIndex = 25
        Me.BtnExit.Text = "Закрыть"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(8, 391)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 23)
        Me.btnPrint.TabIndex = 24
        Me.btnPrint.Text = "Выполнить"
        '
        'GB2
        '
        Me.GB2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GB2.Controls.Add(Me.GroupBox2)
        Me.GB2.Controls.Add(Me.ChkPrintToWindow)
        Me.GB2.Controls.Add(Me.cmbFileType)
        Me.GB2.Controls.Add(Me.LblFileType)
        Me.GB2.Controls.Add(Me.LblPathToFile)
        Me.GB2.Controls.Add(Me.tbPathToFile)
        Me.GB2.Controls.Add(Me.BtnFolderBrowser)
        Me.GB2.Controls.Add(Me.ChkPrintToFile)
        Me.GB2.Controls.Add(Me.ChkPrintToPrinter)
        Me.GB2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GB2.Location = New System.Drawing.Point(8, 232)
        Me.GB2.Name = "GB2"
        Me.GB2.Size = New System.Drawing.Size(648, 152)
        Me.GB2.TabIndex = 14
        Me.GB2.TabStop = False
        Me.GB2.Text = "Способы печати"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.PicP)
        Me.GroupBox2.Controls.Add(Me.RadiobtnA)
        Me.GroupBox2.Controls.Add(Me.RadiobtnP)
        Me.GroupBox2.Controls.Add(Me.PicA)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(448, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(160, 72)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Ориентация "
        '
        'PicP
        '
        Me.PicP.Image = CType(resources.GetObject("PicP.Image"), System.Drawing.Image)
        Me.PicP.Location = New System.Drawing.Point(112, 24)
        Me.PicP.Name = "PicP"
        Me.PicP.Size = New System.Drawing.Size(32, 32)
        Me.PicP.TabIndex = 25
        Me.PicP.TabStop = False
        '
        'RadiobtnA
        '
        Me.RadiobtnA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadiobtnA.Location = New System.Drawing.Point(8, 40)
        Me.RadiobtnA.Name = "RadiobtnA"
        Me.RadiobtnA.Size = New System.Drawing.Size(88, 20)
        Me.RadiobtnA.TabIndex = 20
        Me.RadiobtnA.Text = "альбомная"
        '
        'RadiobtnP
        '
        Me.RadiobtnP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadiobtnP.Location = New System.Drawing.Point(8, 16)
        Me.RadiobtnP.Name = "RadiobtnP"
        Me.RadiobtnP.Size = New System.Drawing.Size(88, 20)
        Me.RadiobtnP.TabIndex = 18
        Me.RadiobtnP.Text = "книжная"
        '
        'PicA
        '
        Me.PicA.Image = CType(resources.GetObject("PicA.Image"), System.Drawing.Image)
        Me.PicA.Location = New System.Drawing.Point(112, 28)
        Me.PicA.Name = "PicA"
        Me.PicA.Size = New System.Drawing.Size(32, 24)
        Me.PicA.TabIndex = 24
        Me.PicA.TabStop = False
        '
        'ChkPrintToWindow
        '
        Me.ChkPrintToWindow.Checked = True
        Me.ChkPrintToWindow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkPrintToWindow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkPrintToWindow.Location = New System.Drawing.Point(8, 16)
        Me.ChkPrintToWindow.Name = "ChkPrintToWindow"
        Me.ChkPrintToWindow.Size = New System.Drawing.Size(120, 24)
        Me.ChkPrintToWindow.TabIndex = 15
        Me.ChkPrintToWindow.Text = "Печать в окно"
        '
        'cmbFileType
        '
        Me.cmbFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFileType.Location = New System.Drawing.Point(192, 96)
        Me.cmbFileType.Name = "cmbFileType"
        Me.cmbFileType.Size = New System.Drawing.Size(160, 21)
        Me.cmbFileType.TabIndex = 21
        '
        'LblFileType
        '
        Me.LblFileType.BackColor = System.Drawing.Color.Silver
        Me.LblFileType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblFileType.Location = New System.Drawing.Point(8, 96)
        Me.LblFileType.Name = "LblFileType"
        Me.LblFileType.Size = New System.Drawing.Size(176, 20)
        Me.LblFileType.TabIndex = 22
        Me.LblFileType.Text = "Тип файла"
        Me.LblFileType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblPathToFile
        '
        Me.LblPathToFile.BackColor = System.Drawing.Color.Silver
        Me.LblPathToFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblPathToFile.Location = New System.Drawing.Point(8, 120)
        Me.LblPathToFile.Name = "LblPathToFile"
        Me.LblPathToFile.Size = New System.Drawing.Size(176, 20)
        Me.LblPathToFile.TabIndex = 21
        Me.LblPathToFile.Text = "Каталог для файлов печати"
        Me.LblPathToFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbPathToFile
        '
        Me.tbPathToFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPathToFile.Enabled = False
        Me.tbPathToFile.Location = New System.Drawing.Point(192, 120)
        Me.tbPathToFile.Name = "tbPathToFile"
        Me.tbPathToFile.Size = New System.Drawing.Size(416, 20)
        Me.tbPathToFile.TabIndex = 22
        Me.tbPathToFile.Text = ""
        '
        'BtnFolderBrowser
        '
        Me.BtnFolderBrowser.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnFolderBrowser.Enabled = False
        Me.BtnFolderBrowser.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnFolderBrowser.Location = New System.Drawing.Point(616, 120)
        Me.BtnFolderBrowser.Name = "BtnFolderBrowser"
        Me.BtnFolderBrowser.Size = New System.Drawing.Size(23, 20)
        Me.BtnFolderBrowser.TabIndex = 23
        Me.BtnFolderBrowser.Text = "..."
        Me.BtnFolderBrowser.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkPrintToFile
        '
        Me.ChkPrintToFile.Checked = True
        Me.ChkPrintToFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkPrintToFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkPrintToFile.Location = New System.Drawing.Point(8, 64)
        Me.ChkPrintToFile.Name = "ChkPrintToFile"
        Me.ChkPrintToFile.Size = New System.Drawing.Size(136, 24)
        Me.ChkPrintToFile.TabIndex = 17
        Me.ChkPrintToFile.Text = "Печать в файл"
        '
        'ChkPrintToPrinter
        '
        Me.ChkPrintToPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkPrintToPrinter.Location = New System.Drawing.Point(8, 40)
        Me.ChkPrintToPrinter.Name = "ChkPrintToPrinter"
        Me.ChkPrintToPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkPrintToPrinter.Size = New System.Drawing.Size(136, 24)
        Me.ChkPrintToPrinter.TabIndex = 16
        Me.ChkPrintToPrinter.Text = "Печать на принтер"
        '
        'FrmStreamPrintSPR_CONFIRM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.CancelButton = Me.BtnExit
        Me.ClientSize = New System.Drawing.Size(664, 421)
        Me.Controls.Add(Me.GB2)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.GB1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(672, 425)
        Me.Name = "FrmStreamPrintSPR_CONFIRM"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Потоковая печать Справок о ПД"
        Me.GB1.ResumeLayout(False)
        Me.GB2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbResidents As System.Windows.Forms.ComboBox
    Friend WithEvents btnFindResident As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TTForcmbKodContract As System.Windows.Forms.ToolTip
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents BtnFolderBrowser As System.Windows.Forms.Button
    Friend WithEvents tbPathToFile As System.Windows.Forms.TextBox
    Friend WithEvents ChkPrintToFile As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPrintToPrinter As System.Windows.Forms.CheckBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbPS As System.Windows.Forms.ComboBox
    Friend WithEvents btnFindPS As System.Windows.Forms.Button
    Friend WithEvents Label2_2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbD_PRED_PO As System.Windows.Forms.TextBox
    Friend WithEvents tbD_PRED_C As System.Windows.Forms.TextBox
    Friend WithEvents tbD_DOC_PO As System.Windows.Forms.TextBox
    Friend WithEvents tbD_DOC_C As System.Windows.Forms.TextBox
    Friend WithEvents cmbFileType As System.Windows.Forms.ComboBox
    Friend WithEvents LblFileType As System.Windows.Forms.Label
    Friend WithEvents LblPathToFile As System.Windows.Forms.Label
    Friend WithEvents ChkProjects As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ChkPrintToWindow As System.Windows.Forms.CheckBox
    Friend WithEvents GB1 As System.Windows.Forms.GroupBox
    Friend WithEvents GB2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents PicA As System.Windows.Forms.PictureBox
    Friend WithEvents PicP As System.Windows.Forms.PictureBox
    Friend WithEvents RadiobtnP As System.Windows.Forms.RadioButton
    Friend WithEvents RadiobtnA As System.Windows.Forms.RadioButton
    Friend WithEvents btnFindBanks As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RadioBtn_138I As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtn_258P As System.Windows.Forms.RadioButton
End Class
End Namespace
