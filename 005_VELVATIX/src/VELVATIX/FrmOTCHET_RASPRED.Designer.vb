Namespace VELVATIX
Partial Class FrmOTCHET_RASPRED
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmOTCHET_RASPRED))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioBtnPrintPrinter = New System.Windows.Forms.RadioButton()
        Me.RadioBtnPrintWindow = New System.Windows.Forms.RadioButton()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnFindResident = New System.Windows.Forms.Button()
        Me.cmbResidents = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.RadioBtnExportUsl_VidOplata_PD = New System.Windows.Forms.RadioButton()
        Me.RadioBtnExportUsl_VidPD_Oplata = New System.Windows.Forms.RadioButton()
        Me.ChkExportUsl = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.RadioBtnExportTov_VidOplata_PD = New System.Windows.Forms.RadioButton()
        Me.RadioBtnExportTov_VidPD_Oplata = New System.Windows.Forms.RadioButton()
        Me.ChkExport = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.RadioBtnImportUsl_VidPD_Oplata = New System.Windows.Forms.RadioButton()
        Me.RadioBtnImportUsl_VidOplata_PD = New System.Windows.Forms.RadioButton()
        Me.ChkImportUsl = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.ChkImport = New System.Windows.Forms.CheckBox()
        Me.RadioBtnImportTov_VidPD_Oplata = New System.Windows.Forms.RadioButton()
        Me.RadioBtnImportTov_VidOplata_PD = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.RadioBtnRaspred_Bez_Ost = New System.Windows.Forms.RadioButton()
        Me.RadioBtnRaspred_All = New System.Windows.Forms.RadioButton()
        Me.RadioBtnRaspred_S_Ost = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label2_2 = New System.Windows.Forms.Label()
        Me.txtDEND_PO = New System.Windows.Forms.TextBox()
        Me.Label2_3 = New System.Windows.Forms.Label()
        Me.txtDEND_C = New System.Windows.Forms.TextBox()
        Me.Label2_1 = New System.Windows.Forms.Label()
        Me.btnFindDOGOVOR = New System.Windows.Forms.Button()
        Me.cmbDOGOVOR = New System.Windows.Forms.ComboBox()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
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
        Me.GroupBox3.TabIndex = 28
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Способы печати"
        '
        'RadioBtnPrintPrinter
        '
        Me.RadioBtnPrintPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnPrintPrinter.Location = New System.Drawing.Point(144, 18)
        Me.RadioBtnPrintPrinter.Name = "RadioBtnPrintPrinter"
        Me.RadioBtnPrintPrinter.Size = New System.Drawing.Size(140, 17)
        Me.RadioBtnPrintPrinter.TabIndex = 30
        Me.RadioBtnPrintPrinter.Text = "Печать на принтер"
        '
        'RadioBtnPrintWindow
        '
        Me.RadioBtnPrintWindow.Checked = True
        Me.RadioBtnPrintWindow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnPrintWindow.Location = New System.Drawing.Point(16, 18)
        Me.RadioBtnPrintWindow.Name = "RadioBtnPrintWindow"
        Me.RadioBtnPrintWindow.Size = New System.Drawing.Size(120, 17)
        Me.RadioBtnPrintWindow.TabIndex = 29
        Me.RadioBtnPrintWindow.TabStop = True
        Me.RadioBtnPrintWindow.Text = "Печать в окно"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(8, 359)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 23)
        Me.btnPrint.TabIndex = 31
        Me.btnPrint.Text = "Выполнить"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClose.Location = New System.Drawing.Point(544, 359)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(93, 23)
        Me.btnClose.TabIndex = 32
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
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.GroupBox9)
        Me.GroupBox1.Controls.Add(Me.GroupBox8)
        Me.GroupBox1.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 128)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(632, 128)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Контроль"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.RadioBtnExportUsl_VidOplata_PD)
        Me.GroupBox9.Controls.Add(Me.RadioBtnExportUsl_VidPD_Oplata)
        Me.GroupBox9.Controls.Add(Me.ChkExportUsl)
        Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox9.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox9.Location = New System.Drawing.Point(360, 64)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(160, 56)
        Me.GroupBox9.TabIndex = 21
        Me.GroupBox9.TabStop = False
        '
        'RadioBtnExportUsl_VidOplata_PD
        '
        Me.RadioBtnExportUsl_VidOplata_PD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnExportUsl_VidOplata_PD.Location = New System.Drawing.Point(128, 32)
        Me.RadioBtnExportUsl_VidOplata_PD.Name = "RadioBtnExportUsl_VidOplata_PD"
        Me.RadioBtnExportUsl_VidOplata_PD.Size = New System.Drawing.Size(16, 17)
        Me.RadioBtnExportUsl_VidOplata_PD.TabIndex = 24
        '
        'RadioBtnExportUsl_VidPD_Oplata
        '
        Me.RadioBtnExportUsl_VidPD_Oplata.Checked = True
        Me.RadioBtnExportUsl_VidPD_Oplata.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnExportUsl_VidPD_Oplata.Location = New System.Drawing.Point(16, 32)
        Me.RadioBtnExportUsl_VidPD_Oplata.Name = "RadioBtnExportUsl_VidPD_Oplata"
        Me.RadioBtnExportUsl_VidPD_Oplata.Size = New System.Drawing.Size(112, 17)
        Me.RadioBtnExportUsl_VidPD_Oplata.TabIndex = 23
        Me.RadioBtnExportUsl_VidPD_Oplata.TabStop = True
        Me.RadioBtnExportUsl_VidPD_Oplata.Text = "ПД - > Платежи "
        '
        'ChkExportUsl
        '
        Me.ChkExportUsl.Checked = True
        Me.ChkExportUsl.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkExportUsl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkExportUsl.Location = New System.Drawing.Point(8, 8)
        Me.ChkExportUsl.Name = "ChkExportUsl"
        Me.ChkExportUsl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkExportUsl.Size = New System.Drawing.Size(112, 20)
        Me.ChkExportUsl.TabIndex = 22
        Me.ChkExportUsl.Text = "Экспорт услуг"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.RadioBtnExportTov_VidOplata_PD)
        Me.GroupBox8.Controls.Add(Me.RadioBtnExportTov_VidPD_Oplata)
        Me.GroupBox8.Controls.Add(Me.ChkExport)
        Me.GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox8.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox8.Location = New System.Drawing.Point(360, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(160, 56)
        Me.GroupBox8.TabIndex = 17
        Me.GroupBox8.TabStop = False
        '
        'RadioBtnExportTov_VidOplata_PD
        '
        Me.RadioBtnExportTov_VidOplata_PD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnExportTov_VidOplata_PD.Location = New System.Drawing.Point(128, 32)
        Me.RadioBtnExportTov_VidOplata_PD.Name = "RadioBtnExportTov_VidOplata_PD"
        Me.RadioBtnExportTov_VidOplata_PD.Size = New System.Drawing.Size(16, 17)
        Me.RadioBtnExportTov_VidOplata_PD.TabIndex = 20
        '
        'RadioBtnExportTov_VidPD_Oplata
        '
        Me.RadioBtnExportTov_VidPD_Oplata.Checked = True
        Me.RadioBtnExportTov_VidPD_Oplata.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnExportTov_VidPD_Oplata.Location = New System.Drawing.Point(16, 32)
        Me.RadioBtnExportTov_VidPD_Oplata.Name = "RadioBtnExportTov_VidPD_Oplata"
        Me.RadioBtnExportTov_VidPD_Oplata.Size = New System.Drawing.Size(112, 17)
        Me.RadioBtnExportTov_VidPD_Oplata.TabIndex = 19
        Me.RadioBtnExportTov_VidPD_Oplata.TabStop = True
        Me.RadioBtnExportTov_VidPD_Oplata.Text = "ПД - > Платежи "
        '
        'ChkExport
        '
        Me.ChkExport.Checked = True
        Me.ChkExport.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkExport.Location = New System.Drawing.Point(8, 8)
        Me.ChkExport.Name = "ChkExport"
        Me.ChkExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkExport.Size = New System.Drawing.Size(120, 20)
        Me.ChkExport.TabIndex = 18
        Me.ChkExport.Text = "Экспорт товаров"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.RadioBtnImportUsl_VidPD_Oplata)
        Me.GroupBox7.Controls.Add(Me.RadioBtnImportUsl_VidOplata_PD)
        Me.GroupBox7.Controls.Add(Me.ChkImportUsl)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox7.Location = New System.Drawing.Point(112, 64)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(160, 56)
        Me.GroupBox7.TabIndex = 13
        Me.GroupBox7.TabStop = False
        '
        'RadioBtnImportUsl_VidPD_Oplata
        '
        Me.RadioBtnImportUsl_VidPD_Oplata.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnImportUsl_VidPD_Oplata.Location = New System.Drawing.Point(120, 32)
        Me.RadioBtnImportUsl_VidPD_Oplata.Name = "RadioBtnImportUsl_VidPD_Oplata"
        Me.RadioBtnImportUsl_VidPD_Oplata.Size = New System.Drawing.Size(16, 17)
        Me.RadioBtnImportUsl_VidPD_Oplata.TabIndex = 16
        '
        'RadioBtnImportUsl_VidOplata_PD
        '
        Me.RadioBtnImportUsl_VidOplata_PD.Checked = True
        Me.RadioBtnImportUsl_VidOplata_PD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnImportUsl_VidOplata_PD.Location = New System.Drawing.Point(16, 32)
        Me.RadioBtnImportUsl_VidOplata_PD.Name = "RadioBtnImportUsl_VidOplata_PD"
        Me.RadioBtnImportUsl_VidOplata_PD.Size = New System.Drawing.Size(112, 17)
        Me.RadioBtnImportUsl_VidOplata_PD.TabIndex = 15
        Me.RadioBtnImportUsl_VidOplata_PD.TabStop = True
        Me.RadioBtnImportUsl_VidOplata_PD.Text = "Платежи -> ПД"
        '
        'ChkImportUsl
        '
        Me.ChkImportUsl.Checked = True
        Me.ChkImportUsl.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkImportUsl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkImportUsl.Location = New System.Drawing.Point(8, 8)
        Me.ChkImportUsl.Name = "ChkImportUsl"
        Me.ChkImportUsl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkImportUsl.Size = New System.Drawing.Size(144, 20)
        Me.ChkImportUsl.TabIndex = 14
        Me.ChkImportUsl.Text = "Импорт услуг"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.ChkImport)
        Me.GroupBox6.Controls.Add(Me.RadioBtnImportTov_VidPD_Oplata)
        Me.GroupBox6.Controls.Add(Me.RadioBtnImportTov_VidOplata_PD)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox6.Location = New System.Drawing.Point(112, 8)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(160, 56)
        Me.GroupBox6.TabIndex = 9
        Me.GroupBox6.TabStop = False
        '
        'ChkImport
        '
        Me.ChkImport.Checked = True
        Me.ChkImport.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkImport.Location = New System.Drawing.Point(8, 8)
        Me.ChkImport.Name = "ChkImport"
        Me.ChkImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkImport.Size = New System.Drawing.Size(136, 20)
        Me.ChkImport.TabIndex = 10
        Me.ChkImport.Text = "Импорт товаров"
        '
        'RadioBtnImportTov_VidPD_Oplata
        '
        Me.RadioBtnImportTov_VidPD_Oplata.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnImportTov_VidPD_Oplata.Location = New System.Drawing.Point(120, 32)
        Me.RadioBtnImportTov_VidPD_Oplata.Name = "RadioBtnImportTov_VidPD_Oplata"
        Me.RadioBtnImportTov_VidPD_Oplata.Size = New System.Drawing.Size(16, 17)
        Me.RadioBtnImportTov_VidPD_Oplata.TabIndex = 12
        '
        'RadioBtnImportTov_VidOplata_PD
        '
        Me.RadioBtnImportTov_VidOplata_PD.Checked = True
        Me.RadioBtnImportTov_VidOplata_PD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnImportTov_VidOplata_PD.Location = New System.Drawing.Point(16, 32)
        Me.RadioBtnImportTov_VidOplata_PD.Name = "RadioBtnImportTov_VidOplata_PD"
        Me.RadioBtnImportTov_VidOplata_PD.Size = New System.Drawing.Size(112, 17)
        Me.RadioBtnImportTov_VidOplata_PD.TabIndex = 11
        Me.RadioBtnImportTov_VidOplata_PD.TabStop = True
        Me.RadioBtnImportTov_VidOplata_PD.Text = "Платежи -> ПД"
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.RadioBtnRaspred_Bez_Ost)
        Me.GroupBox5.Controls.Add(Me.RadioBtnRaspred_All)
        Me.GroupBox5.Controls.Add(Me.RadioBtnRaspred_S_Ost)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox5.Location = New System.Drawing.Point(8, 256)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox5.TabIndex = 25
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Распределение"
        '
        'RadioBtnRaspred_Bez_Ost
        '
        Me.RadioBtnRaspred_Bez_Ost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnRaspred_Bez_Ost.Location = New System.Drawing.Point(488, 16)
        Me.RadioBtnRaspred_Bez_Ost.Name = "RadioBtnRaspred_Bez_Ost"
        Me.RadioBtnRaspred_Bez_Ost.Size = New System.Drawing.Size(104, 17)
        Me.RadioBtnRaspred_Bez_Ost.TabIndex = 28
        Me.RadioBtnRaspred_Bez_Ost.Text = "Без  остатка"
        '
        'RadioBtnRaspred_All
        '
        Me.RadioBtnRaspred_All.Checked = True
        Me.RadioBtnRaspred_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnRaspred_All.Location = New System.Drawing.Point(16, 18)
        Me.RadioBtnRaspred_All.Name = "RadioBtnRaspred_All"
        Me.RadioBtnRaspred_All.Size = New System.Drawing.Size(184, 17)
        Me.RadioBtnRaspred_All.TabIndex = 26
        Me.RadioBtnRaspred_All.TabStop = True
        Me.RadioBtnRaspred_All.Text = "С  остатком  и  без  остатка"
        '
        'RadioBtnRaspred_S_Ost
        '
        Me.RadioBtnRaspred_S_Ost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnRaspred_S_Ost.Location = New System.Drawing.Point(296, 18)
        Me.RadioBtnRaspred_S_Ost.Name = "RadioBtnRaspred_S_Ost"
        Me.RadioBtnRaspred_S_Ost.Size = New System.Drawing.Size(104, 17)
        Me.RadioBtnRaspred_S_Ost.TabIndex = 27
        Me.RadioBtnRaspred_S_Ost.Text = "С  остатком"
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
        'FrmOTCHET_RASPRED
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(646, 387)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmOTCHET_RASPRED"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Контроль распределения"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtnPrintPrinter As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnPrintWindow As System.Windows.Forms.RadioButton
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFindResident As System.Windows.Forms.Button
    Friend WithEvents cmbResidents As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkExport As System.Windows.Forms.CheckBox
    Friend WithEvents ChkImport As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtnRaspred_All As System.Windows.Forms.RadioButton
    Friend WithEvents ChkExportUsl As System.Windows.Forms.CheckBox
    Friend WithEvents ChkImportUsl As System.Windows.Forms.CheckBox
    Friend WithEvents RadioBtnImportTov_VidOplata_PD As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnImportTov_VidPD_Oplata As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtnImportUsl_VidPD_Oplata As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnImportUsl_VidOplata_PD As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtnExportTov_VidOplata_PD As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnExportTov_VidPD_Oplata As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtnExportUsl_VidOplata_PD As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnExportUsl_VidPD_Oplata As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2_2 As System.Windows.Forms.Label
    Friend WithEvents txtDEND_PO As System.Windows.Forms.TextBox
    Friend WithEvents Label2_3 As System.Windows.Forms.Label
    Friend WithEvents txtDEND_C As System.Windows.Forms.TextBox
    Friend WithEvents Label2_1 As System.Windows.Forms.Label
    Friend WithEvents btnFindDOGOVOR As System.Windows.Forms.Button
    Friend WithEvents cmbDOGOVOR As System.Windows.Forms.ComboBox
    Friend WithEvents RadioBtnRaspred_S_Ost As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnRaspred_Bez_Ost As System.Windows.Forms.RadioButton

#End Region

End Class
End Namespace
