Namespace VELVATIX
Partial Public Class FrmDOGOVOR_Contract
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbVID_KONTR As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbN_KONTR As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbD_KONTR As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbN_DOPSOGL As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbD_DOPSOGL As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbPARTNER As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbKVALK As System.Windows.Forms.ComboBox
    Friend WithEvents tbNameValw As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tbSUMK As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tbD_BEGIN As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tbD_END As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tbR3_G7 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkF1_R3_G8 As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkF1_R3_G9 As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents chkF1_R3_G10 As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbVID_USLUG As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tbKONTR_SROK As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents tbPRIM As System.Windows.Forms.TextBox
    Friend WithEvents TabPS As System.Windows.Forms.TabPage
    Friend WithEvents GridPS As System.Windows.Forms.DataGrid
    Friend WithEvents LbCountPS As System.Windows.Forms.Label
    Friend WithEvents TabOPLATA As System.Windows.Forms.TabPage
    Friend WithEvents GridOPLATA As System.Windows.Forms.DataGrid
    Friend WithEvents LbCountOPLATA As System.Windows.Forms.Label
    Friend WithEvents TabSPR_CONFIRM As System.Windows.Forms.TabPage
    Friend WithEvents GridSPR_CONFIRM As System.Windows.Forms.DataGrid
    Friend WithEvents LbCountSPR_CONFIRM As System.Windows.Forms.Label
    Friend WithEvents TabDOGOVOR As System.Windows.Forms.TabControl
    Friend WithEvents TabDOG As System.Windows.Forms.TabPage
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbVID_KONTR = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbN_KONTR = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.tbD_KONTR = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.tbN_DOPSOGL = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.tbD_DOPSOGL = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbPARTNER = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbKVALK = New System.Windows.Forms.ComboBox
        Me.tbNameValw = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.tbSUMK = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.tbD_BEGIN = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.tbD_END = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.tbR3_G7 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.chkF1_R3_G8 = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.chkF1_R3_G9 = New System.Windows.Forms.CheckBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.chkF1_R3_G10 = New System.Windows.Forms.CheckBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbVID_USLUG = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.tbKONTR_SROK = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.tbPRIM = New System.Windows.Forms.TextBox
        Me.TabPS = New System.Windows.Forms.TabPage
        Me.GridPS = New System.Windows.Forms.DataGrid
        Me.LbCountPS = New System.Windows.Forms.Label
        Me.TabOPLATA = New System.Windows.Forms.TabPage
        Me.GridOPLATA = New System.Windows.Forms.DataGrid
        Me.LbCountOPLATA = New System.Windows.Forms.Label
        Me.TabSPR_CONFIRM = New System.Windows.Forms.TabPage
        Me.GridSPR_CONFIRM = New System.Windows.Forms.DataGrid
        Me.LbCountSPR_CONFIRM = New System.Windows.Forms.Label
        Me.TabDOGOVOR = New System.Windows.Forms.TabControl
        Me.TabDOG = New System.Windows.Forms.TabPage
        Me.btnSave = New System.Windows.Forms.Button
        Me.BtnExit = New System.Windows.Forms.Button
        Me.TabDOGOVOR.SuspendLayout()
        Me.TabDOG.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabDOGOVOR
        '
        Me.TabDOGOVOR.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabDOGOVOR.Controls.Add(Me.TabDOG)
        Me.TabDOGOVOR.Controls.Add(Me.TabPS)
        Me.TabDOGOVOR.Controls.Add(Me.TabOPLATA)
        Me.TabDOGOVOR.Controls.Add(Me.TabSPR_CONFIRM)
        Me.TabDOGOVOR.Location = New System.Drawing.Point(8, 8)
        Me.TabDOGOVOR.Name = "TabDOGOVOR"
        Me.TabDOGOVOR.SelectedIndex = 0
        Me.TabDOGOVOR.Size = New System.Drawing.Size(712, 486)
        Me.TabDOGOVOR.TabIndex = 0
        '
        'TabDOG
        '
        Me.TabDOG.Controls.Add(Me.Label1)
        Me.TabDOG.Controls.Add(Me.tbVID_KONTR)
        Me.TabDOG.Controls.Add(Me.Label2)
        Me.TabDOG.Controls.Add(Me.tbN_KONTR)
        Me.TabDOG.Controls.Add(Me.Label3)
        Me.TabDOG.Controls.Add(Me.tbD_KONTR)
        Me.TabDOG.Controls.Add(Me.Label4)
        Me.TabDOG.Controls.Add(Me.tbN_DOPSOGL)
        Me.TabDOG.Controls.Add(Me.Label5)
        Me.TabDOG.Controls.Add(Me.tbD_DOPSOGL)
        Me.TabDOG.Controls.Add(Me.Label6)
        Me.TabDOG.Controls.Add(Me.cmbPARTNER)
        Me.TabDOG.Controls.Add(Me.Label7)
        Me.TabDOG.Controls.Add(Me.cmbKVALK)
        Me.TabDOG.Controls.Add(Me.tbNameValw)
        Me.TabDOG.Controls.Add(Me.Label8)
        Me.TabDOG.Controls.Add(Me.tbSUMK)
        Me.TabDOG.Controls.Add(Me.Label9)
        Me.TabDOG.Controls.Add(Me.tbD_BEGIN)
        Me.TabDOG.Controls.Add(Me.Label10)
        Me.TabDOG.Controls.Add(Me.tbD_END)
        Me.TabDOG.Controls.Add(Me.Label11)
        Me.TabDOG.Controls.Add(Me.tbR3_G7)
        Me.TabDOG.Controls.Add(Me.Label12)
        Me.TabDOG.Controls.Add(Me.chkF1_R3_G8)
        Me.TabDOG.Controls.Add(Me.Label13)
        Me.TabDOG.Controls.Add(Me.chkF1_R3_G9)
        Me.TabDOG.Controls.Add(Me.Label14)
        Me.TabDOG.Controls.Add(Me.chkF1_R3_G10)
        Me.TabDOG.Controls.Add(Me.Label15)
        Me.TabDOG.Controls.Add(Me.cmbVID_USLUG)
        Me.TabDOG.Controls.Add(Me.Label16)
        Me.TabDOG.Controls.Add(Me.tbKONTR_SROK)
        Me.TabDOG.Controls.Add(Me.Label17)
        Me.TabDOG.Controls.Add(Me.tbPRIM)
        Me.TabDOG.Location = New System.Drawing.Point(4, 22)
        Me.TabDOG.Name = "TabDOG"
        Me.TabDOG.Size = New System.Drawing.Size(704, 460)
        Me.TabDOG.TabIndex = 0
        Me.TabDOG.Text = "Контракт"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(244, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Вид контракта"
        '
        'tbVID_KONTR
        '
        Me.tbVID_KONTR.Location = New System.Drawing.Point(256, 10)
        Me.tbVID_KONTR.Name = "tbVID_KONTR"
        Me.tbVID_KONTR.Size = New System.Drawing.Size(440, 20)
        Me.tbVID_KONTR.TabIndex = 1
        Me.tbVID_KONTR.ReadOnly = True
        Me.tbVID_KONTR.TabStop = False
        Me.tbVID_KONTR.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(244, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Номер контракта"
        '
        'tbN_KONTR
        '
        Me.tbN_KONTR.Location = New System.Drawing.Point(256, 36)
        Me.tbN_KONTR.Name = "tbN_KONTR"
        Me.tbN_KONTR.Size = New System.Drawing.Size(200, 20)
        Me.tbN_KONTR.TabIndex = 3
        Me.tbN_KONTR.MaxLength = 50
        Me.tbN_KONTR.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(244, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Дата контракта"
        '
        'tbD_KONTR
        '
        Me.tbD_KONTR.Location = New System.Drawing.Point(256, 62)
        Me.tbD_KONTR.Name = "tbD_KONTR"
        Me.tbD_KONTR.Size = New System.Drawing.Size(88, 20)
        Me.tbD_KONTR.TabIndex = 5
        Me.tbD_KONTR.MaxLength = 10
        Me.tbD_KONTR.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 91)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(244, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Номер дополнительного соглашения"
        '
        'tbN_DOPSOGL
        '
        Me.tbN_DOPSOGL.Location = New System.Drawing.Point(256, 88)
        Me.tbN_DOPSOGL.Name = "tbN_DOPSOGL"
        Me.tbN_DOPSOGL.Size = New System.Drawing.Size(200, 20)
        Me.tbN_DOPSOGL.TabIndex = 7
        Me.tbN_DOPSOGL.MaxLength = 50
        Me.tbN_DOPSOGL.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 117)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(244, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Дата дополнительного соглашения"
        '
        'tbD_DOPSOGL
        '
        Me.tbD_DOPSOGL.Location = New System.Drawing.Point(256, 114)
        Me.tbD_DOPSOGL.Name = "tbD_DOPSOGL"
        Me.tbD_DOPSOGL.Size = New System.Drawing.Size(88, 20)
        Me.tbD_DOPSOGL.TabIndex = 9
        Me.tbD_DOPSOGL.MaxLength = 10
        Me.tbD_DOPSOGL.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 143)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(244, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Иностранный контрагент"
        '
        'cmbPARTNER
        '
        Me.cmbPARTNER.Location = New System.Drawing.Point(256, 140)
        Me.cmbPARTNER.Name = "cmbPARTNER"
        Me.cmbPARTNER.Size = New System.Drawing.Size(440, 21)
        Me.cmbPARTNER.TabIndex = 11
        Me.cmbPARTNER.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 169)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(244, 16)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Код валюты цены контракта"
        '
        'cmbKVALK
        '
        Me.cmbKVALK.Location = New System.Drawing.Point(256, 166)
        Me.cmbKVALK.Name = "cmbKVALK"
        Me.cmbKVALK.Size = New System.Drawing.Size(60, 21)
        Me.cmbKVALK.TabIndex = 13
        '
        'tbNameValw
        '
        Me.tbNameValw.Location = New System.Drawing.Point(324, 166)
        Me.tbNameValw.Name = "tbNameValw"
        Me.tbNameValw.ReadOnly = True
        Me.tbNameValw.Size = New System.Drawing.Size(372, 20)
        Me.tbNameValw.TabIndex = 14
        Me.tbNameValw.TabStop = False
        Me.tbNameValw.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 195)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(244, 16)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Сумма"
        '
        'tbSUMK
        '
        Me.tbSUMK.Location = New System.Drawing.Point(256, 192)
        Me.tbSUMK.Name = "tbSUMK"
        Me.tbSUMK.Size = New System.Drawing.Size(150, 20)
        Me.tbSUMK.TabIndex = 16
        Me.tbSUMK.MaxLength = 20
        Me.tbSUMK.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tbSUMK.Text = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 221)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(244, 16)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Дата начала исполнения обязательств"
        '
        'tbD_BEGIN
        '
        Me.tbD_BEGIN.Location = New System.Drawing.Point(256, 218)
        Me.tbD_BEGIN.Name = "tbD_BEGIN"
        Me.tbD_BEGIN.Size = New System.Drawing.Size(88, 20)
        Me.tbD_BEGIN.TabIndex = 18
        Me.tbD_BEGIN.MaxLength = 10
        Me.tbD_BEGIN.Text = ""
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 247)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(244, 16)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Дата завершения исполнения обязательств"
        '
        'tbD_END
        '
        Me.tbD_END.Location = New System.Drawing.Point(256, 244)
        Me.tbD_END.Name = "tbD_END"
        Me.tbD_END.Size = New System.Drawing.Size(88, 20)
        Me.tbD_END.TabIndex = 20
        Me.tbD_END.MaxLength = 10
        Me.tbD_END.Text = ""
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 273)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(244, 16)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Сумма (в рублях)"
        '
        'tbR3_G7
        '
        Me.tbR3_G7.Location = New System.Drawing.Point(256, 270)
        Me.tbR3_G7.Name = "tbR3_G7"
        Me.tbR3_G7.Size = New System.Drawing.Size(150, 20)
        Me.tbR3_G7.TabIndex = 22
        Me.tbR3_G7.MaxLength = 20
        Me.tbR3_G7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tbR3_G7.Text = ""
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 299)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(244, 16)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Зачисление на счета за рубежом"
        '
        'chkF1_R3_G8
        '
        Me.chkF1_R3_G8.Location = New System.Drawing.Point(256, 296)
        Me.chkF1_R3_G8.Name = "chkF1_R3_G8"
        Me.chkF1_R3_G8.Size = New System.Drawing.Size(20, 20)
        Me.chkF1_R3_G8.TabIndex = 24
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 325)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(244, 16)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Ввоз (вывоз) товаров (16, 17, 19 разделы ТН ВЭД)"
        '
        'chkF1_R3_G9
        '
        Me.chkF1_R3_G9.Location = New System.Drawing.Point(256, 322)
        Me.chkF1_R3_G9.Name = "chkF1_R3_G9"
        Me.chkF1_R3_G9.Size = New System.Drawing.Size(20, 20)
        Me.chkF1_R3_G9.TabIndex = 26
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 351)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(244, 16)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Строительные и подрядные работы за пределами РФ"
        '
        'chkF1_R3_G10
        '
        Me.chkF1_R3_G10.Location = New System.Drawing.Point(256, 348)
        Me.chkF1_R3_G10.Name = "chkF1_R3_G10"
        Me.chkF1_R3_G10.Size = New System.Drawing.Size(20, 20)
        Me.chkF1_R3_G10.TabIndex = 28
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 377)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(244, 16)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "Код вида услуг"
        '
        'cmbVID_USLUG
        '
        Me.cmbVID_USLUG.Location = New System.Drawing.Point(256, 374)
        Me.cmbVID_USLUG.Name = "cmbVID_USLUG"
        Me.cmbVID_USLUG.Size = New System.Drawing.Size(88, 21)
        Me.cmbVID_USLUG.TabIndex = 30
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 403)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(244, 16)
        Me.Label16.TabIndex = 31
        Me.Label16.Text = "Контрольный срок (дней)"
        '
        'tbKONTR_SROK
        '
        Me.tbKONTR_SROK.Location = New System.Drawing.Point(256, 400)
        Me.tbKONTR_SROK.Name = "tbKONTR_SROK"
        Me.tbKONTR_SROK.Size = New System.Drawing.Size(60, 20)
        Me.tbKONTR_SROK.TabIndex = 32
        Me.tbKONTR_SROK.MaxLength = 4
        Me.tbKONTR_SROK.Text = ""
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 429)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(244, 16)
        Me.Label17.TabIndex = 33
        Me.Label17.Text = "Примечание"
        '
        'tbPRIM
        '
        Me.tbPRIM.Location = New System.Drawing.Point(256, 426)
        Me.tbPRIM.Name = "tbPRIM"
        Me.tbPRIM.Size = New System.Drawing.Size(440, 20)
        Me.tbPRIM.TabIndex = 34
        Me.tbPRIM.MaxLength = 250
        Me.tbPRIM.Text = ""
        '
        'TabPS
        '
        Me.TabPS.Controls.Add(Me.GridPS)
        Me.TabPS.Controls.Add(Me.LbCountPS)
        Me.TabPS.Location = New System.Drawing.Point(4, 22)
        Me.TabPS.Name = "TabPS"
        Me.TabPS.Size = New System.Drawing.Size(704, 460)
        Me.TabPS.TabIndex = 0
        Me.TabPS.Text = "Паспорта сделок"
        '
        'GridPS
        '
        Me.GridPS.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridPS.CaptionVisible = False
        Me.GridPS.DataMember = ""
        Me.GridPS.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridPS.Location = New System.Drawing.Point(4, 4)
        Me.GridPS.Name = "GridPS"
        Me.GridPS.ReadOnly = True
        Me.GridPS.Size = New System.Drawing.Size(696, 432)
        Me.GridPS.TabIndex = 0
        '
        'LbCountPS
        '
        Me.LbCountPS.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LbCountPS.Location = New System.Drawing.Point(4, 440)
        Me.LbCountPS.Name = "LbCountPS"
        Me.LbCountPS.Size = New System.Drawing.Size(200, 16)
        Me.LbCountPS.TabIndex = 1
        Me.LbCountPS.Text = "0 / 0"
        '
        'TabOPLATA
        '
        Me.TabOPLATA.Controls.Add(Me.GridOPLATA)
        Me.TabOPLATA.Controls.Add(Me.LbCountOPLATA)
        Me.TabOPLATA.Location = New System.Drawing.Point(4, 22)
        Me.TabOPLATA.Name = "TabOPLATA"
        Me.TabOPLATA.Size = New System.Drawing.Size(704, 460)
        Me.TabOPLATA.TabIndex = 0
        Me.TabOPLATA.Text = "Платежи"
        '
        'GridOPLATA
        '
        Me.GridOPLATA.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridOPLATA.CaptionVisible = False
        Me.GridOPLATA.DataMember = ""
        Me.GridOPLATA.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridOPLATA.Location = New System.Drawing.Point(4, 4)
        Me.GridOPLATA.Name = "GridOPLATA"
        Me.GridOPLATA.ReadOnly = True
        Me.GridOPLATA.Size = New System.Drawing.Size(696, 432)
        Me.GridOPLATA.TabIndex = 0
        '
        'LbCountOPLATA
        '
        Me.LbCountOPLATA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LbCountOPLATA.Location = New System.Drawing.Point(4, 440)
        Me.LbCountOPLATA.Name = "LbCountOPLATA"
        Me.LbCountOPLATA.Size = New System.Drawing.Size(200, 16)
        Me.LbCountOPLATA.TabIndex = 1
        Me.LbCountOPLATA.Text = "0 / 0"
        '
        'TabSPR_CONFIRM
        '
        Me.TabSPR_CONFIRM.Controls.Add(Me.GridSPR_CONFIRM)
        Me.TabSPR_CONFIRM.Controls.Add(Me.LbCountSPR_CONFIRM)
        Me.TabSPR_CONFIRM.Location = New System.Drawing.Point(4, 22)
        Me.TabSPR_CONFIRM.Name = "TabSPR_CONFIRM"
        Me.TabSPR_CONFIRM.Size = New System.Drawing.Size(704, 460)
        Me.TabSPR_CONFIRM.TabIndex = 0
        Me.TabSPR_CONFIRM.Text = "Подтверждающие документы"
        '
        'GridSPR_CONFIRM
        '
        Me.GridSPR_CONFIRM.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridSPR_CONFIRM.CaptionVisible = False
        Me.GridSPR_CONFIRM.DataMember = ""
        Me.GridSPR_CONFIRM.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridSPR_CONFIRM.Location = New System.Drawing.Point(4, 4)
        Me.GridSPR_CONFIRM.Name = "GridSPR_CONFIRM"
        Me.GridSPR_CONFIRM.ReadOnly = True
        Me.GridSPR_CONFIRM.Size = New System.Drawing.Size(696, 432)
        Me.GridSPR_CONFIRM.TabIndex = 0
        '
        'LbCountSPR_CONFIRM
        '
        Me.LbCountSPR_CONFIRM.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LbCountSPR_CONFIRM.Location = New System.Drawing.Point(4, 440)
        Me.LbCountSPR_CONFIRM.Name = "LbCountSPR_CONFIRM"
        Me.LbCountSPR_CONFIRM.Size = New System.Drawing.Size(200, 16)
        Me.LbCountSPR_CONFIRM.TabIndex = 1
        Me.LbCountSPR_CONFIRM.Text = "0 / 0"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSave.Location = New System.Drawing.Point(8, 502)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(93, 23)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Записать"
        '
        'BtnExit
        '
        Me.BtnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnExit.Location = New System.Drawing.Point(627, 502)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(93, 23)
        Me.BtnExit.TabIndex = 2
        Me.BtnExit.Text = "Выход"
        '
        'FrmDOGOVOR_Contract
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BtnExit
        Me.ClientSize = New System.Drawing.Size(728, 534)
        Me.Controls.Add(Me.TabDOGOVOR)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.BtnExit)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "FrmDOGOVOR_Contract"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "FrmDOGOVOR_Contract"
        Me.Text = "Контракт"
        Me.TabDOG.ResumeLayout(False)
        Me.TabDOGOVOR.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
