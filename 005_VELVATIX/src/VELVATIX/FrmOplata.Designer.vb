Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOplata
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
    Friend WithEvents GridOplata As System.Windows.Forms.DataGrid
    Friend WithEvents MnFiltrPS_Contract As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_0 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltr As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_2 As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MnFiltrPS_Contract_3 As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents MnFiltrPS_Contract_4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColor As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_9 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Mod As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Default As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_User As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindL As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Credit As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Credit_0 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Credit_5 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Credit_6 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuP_NEW_OPLATA As System.Windows.Forms.MenuItem
    Friend WithEvents MnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents MnuShowLeg As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorOff As System.Windows.Forms.MenuItem
    Friend WithEvents CntMnuOplata As System.Windows.Forms.ContextMenu
    Friend WithEvents MnuItogi As System.Windows.Forms.MenuItem
    Friend WithEvents MnuP As System.Windows.Forms.MenuItem
    Friend WithEvents MnuP_SPR_VAL_OPR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuP_New_SPR_VAL_OPR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuP_EXIST_SPR_VAL_OPR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuP_SPR_RUB As System.Windows.Forms.MenuItem
    Friend WithEvents MnuP_NEW_SPR_RUB As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuP_EXIST_SPR_RUB As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuROplata_SPR_CONFIRM As System.Windows.Forms.MenuItem
    Friend WithEvents MnuROplata_Oplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltr_All As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltr_CurPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltr_PoPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltr_BezPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltr_RaspredPD As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltr_RaspredVozv As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltr_Enh As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmOplata))
        Me.GridOplata = New System.Windows.Forms.DataGrid
        Me.CntMnuOplata = New System.Windows.Forms.ContextMenu
        Me.MnuAdd = New System.Windows.Forms.MenuItem
        Me.MnuEdit = New System.Windows.Forms.MenuItem
        Me.MnuDel = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MnuP = New System.Windows.Forms.MenuItem
        Me.MnuP_SPR_VAL_OPR = New System.Windows.Forms.MenuItem
        Me.MnuP_New_SPR_VAL_OPR = New System.Windows.Forms.MenuItem
        Me.MnuP_EXIST_SPR_VAL_OPR = New System.Windows.Forms.MenuItem
        Me.MnuP_SPR_RUB = New System.Windows.Forms.MenuItem
        Me.MnuP_NEW_SPR_RUB = New System.Windows.Forms.MenuItem
        Me.MnuP_EXIST_SPR_RUB = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MnuR = New System.Windows.Forms.MenuItem
        Me.MnuROplata_SPR_CONFIRM = New System.Windows.Forms.MenuItem
        Me.MnuROplata_Oplata = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MnuFiltr = New System.Windows.Forms.MenuItem
        Me.MnuFiltr_All = New System.Windows.Forms.MenuItem
        Me.MnuFiltr_CurPS = New System.Windows.Forms.MenuItem
        Me.MnuFiltr_PoPS = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Contract = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Contract_0 = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Contract_1 = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Contract_2 = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Contract_3 = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Contract_4 = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Contract_9 = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Credit = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Credit_0 = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Credit_5 = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Credit_6 = New System.Windows.Forms.MenuItem
        Me.MnuFiltr_BezPS = New System.Windows.Forms.MenuItem
        Me.MnuFiltr_RaspredPD = New System.Windows.Forms.MenuItem
        Me.MnuFiltr_RaspredVozv = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MnuFiltr_Enh = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MnuFindL = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MnuColor = New System.Windows.Forms.MenuItem
        Me.MnuShowLeg = New System.Windows.Forms.MenuItem
        Me.MnuColorOff = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_User = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_Default = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MnuTunGrid_Mod = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MnuItogi = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.MnuP_NEW_OPLATA = New System.Windows.Forms.MenuItem
        CType(Me.GridOplata, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridOplata
        '
        Me.GridOplata.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridOplata.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.GridOplata.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridOplata.CaptionForeColor = System.Drawing.Color.Firebrick
        Me.GridOplata.CaptionText = "Фильтр включён"
        Me.GridOplata.CaptionVisible = False
        Me.GridOplata.DataMember = ""
        Me.GridOplata.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridOplata.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridOplata.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridOplata.Location = New System.Drawing.Point(0, 0)
        Me.GridOplata.Name = "GridOplata"
        Me.GridOplata.PreferredRowHeight = 19
        Me.GridOplata.ReadOnly = True
        Me.GridOplata.Size = New System.Drawing.Size(527, 248)
        Me.GridOplata.TabIndex = 0
        '
        'CntMnuOplata
        '
        Me.CntMnuOplata.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAdd, Me.MnuEdit, Me.MnuDel, Me.MenuItem8, Me.MnuP, Me.MenuItem2, Me.MnuR, Me.MenuItem3, Me.MnuFiltr, Me.MenuItem1, Me.MnuFindL, Me.MenuItem4, Me.MnuColor, Me.MnuTunGrid, Me.MenuItem6, Me.MnuItogi})
        '
        'MnuAdd
        '
        Me.MnuAdd.Index = 0
        Me.MnuAdd.Text = "Добавить"
        '
        'MnuEdit
        '
        Me.MnuEdit.Index = 1
        Me.MnuEdit.Text = "Изменить"
        '
        'MnuDel
        '
        Me.MnuDel.Index = 2
        Me.MnuDel.Text = "Удалить"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 3
        Me.MenuItem8.Text = "-"
        '
        'MnuP
        '
        Me.MnuP.Index = 4
        Me.MnuP.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuP_SPR_VAL_OPR, Me.MnuP_SPR_RUB, Me.MnuP_NEW_OPLATA})
        Me.MnuP.Text = "Перенос данных"
        '
        'MnuP_SPR_VAL_OPR
        '
        Me.MnuP_SPR_VAL_OPR.Index = 0
        Me.MnuP_SPR_VAL_OPR.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuP_New_SPR_VAL_OPR, Me.MnuP_EXIST_SPR_VAL_OPR})
        Me.MnuP_SPR_VAL_OPR.Text = "в Справку о валютных операциях"
        '
        'MnuP_New_SPR_VAL_OPR
        '
        Me.MnuP_New_SPR_VAL_OPR.Index = 0
        Me.MnuP_New_SPR_VAL_OPR.Text = "в новую справку "
        '
        'MnuP_EXIST_SPR_VAL_OPR
        '
        Me.MnuP_EXIST_SPR_VAL_OPR.Index = 1
        Me.MnuP_EXIST_SPR_VAL_OPR.Text = "в существующую справку "
        '
        'MnuP_SPR_RUB
        '
        Me.MnuP_SPR_RUB.Index = 1
        Me.MnuP_SPR_RUB.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuP_NEW_SPR_RUB, Me.MnuP_EXIST_SPR_RUB})
        Me.MnuP_SPR_RUB.Text = "в Справку о поступлении валюты РФ"
        '
        'MnuP_NEW_SPR_RUB
        '
        Me.MnuP_NEW_SPR_RUB.Index = 0
        Me.MnuP_NEW_SPR_RUB.Text = "в новую справку "
        '
        'MnuP_EXIST_SPR_RUB
        '
        Me.MnuP_EXIST_SPR_RUB.Index = 1
        Me.MnuP_EXIST_SPR_RUB.Text = "в существующую справку "
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 5
        Me.MenuItem2.Text = "-"
        '
        'MnuR
        '
        Me.MnuR.Index = 6
        Me.MnuR.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuROplata_SPR_CONFIRM, Me.MnuROplata_Oplata})
        Me.MnuR.Text = "Распределение"
        '
        'MnuROplata_SPR_CONFIRM
        '
        Me.MnuROplata_SPR_CONFIRM.Index = 0
        Me.MnuROplata_SPR_CONFIRM.Text = "Платежа на ПД"
        '
        'MnuROplata_Oplata
        '
        Me.MnuROplata_Oplata.Index = 1
        Me.MnuROplata_Oplata.Text = "Возврата на Платежи"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 7
        Me.MenuItem3.Text = "-"
        '
        'MnuFiltr
        '
        Me.MnuFiltr.Index = 8
        Me.MnuFiltr.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuFiltr_All, Me.MnuFiltr_CurPS, Me.MnuFiltr_PoPS, Me.MnFiltrPS_Contract, Me.MnFiltrPS_Credit, Me.MnuFiltr_BezPS, Me.MnuFiltr_RaspredPD, Me.MnuFiltr_RaspredVozv, Me.MenuItem5, Me.MnuFiltr_Enh})
        Me.MnuFiltr.Text = "Фильтр"
        '
        'MnuFiltr_All
        '
        Me.MnuFiltr_All.Index = 0
        Me.MnuFiltr_All.Text = "Все Платежи"
        '
        'MnuFiltr_CurPS
        '
        Me.MnuFiltr_CurPS.Index = 1
        Me.MnuFiltr_CurPS.Text = "Платежи по текущему ПС"
        '
        'MnuFiltr_PoPS
        '
        Me.MnuFiltr_PoPS.Index = 2
        Me.MnuFiltr_PoPS.Text = "Платежи по ПС"
        '
        'MnFiltrPS_Contract
        '
        Me.MnFiltrPS_Contract.Index = 3
        Me.MnFiltrPS_Contract.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnFiltrPS_Contract_0, Me.MnFiltrPS_Contract_1, Me.MnFiltrPS_Contract_2, Me.MnFiltrPS_Contract_3, Me.MnFiltrPS_Contract_4, Me.MnFiltrPS_Contract_9})
        Me.MnFiltrPS_Contract.Text = "Платежи по контрактным ПС"
        '
        'MnFiltrPS_Contract_0
        '
        Me.MnFiltrPS_Contract_0.Index = 0
        Me.MnFiltrPS_Contract_0.Text = "все"
        '
        'MnFiltrPS_Contract_1
        '
        Me.MnFiltrPS_Contract_1.Index = 1
        Me.MnFiltrPS_Contract_1.Text = "с кодом вида контракта 1"
        '
        'MnFiltrPS_Contract_2
        '
        Me.MnFiltrPS_Contract_2.Index = 2
        Me.MnFiltrPS_Contract_2.Text = "с кодом вида контракта 2"
        '
        'MnFiltrPS_Contract_3
        '
        Me.MnFiltrPS_Contract_3.Index = 3
        Me.MnFiltrPS_Contract_3.Text = "с кодом вида контракта 3"
        '
        'MnFiltrPS_Contract_4
        '
        Me.MnFiltrPS_Contract_4.Index = 4
        Me.MnFiltrPS_Contract_4.Text = "с кодом вида контракта 4"
        '
        'MnFiltrPS_Contract_9
        '
        Me.MnFiltrPS_Contract_9.Index = 5
        Me.MnFiltrPS_Contract_9.Text = "с кодом вида контракта 9"
        '
        'MnFiltrPS_Credit
        '
        Me.MnFiltrPS_Credit.Index = 4
        Me.MnFiltrPS_Credit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnFiltrPS_Credit_0, Me.MnFiltrPS_Credit_5, Me.MnFiltrPS_Credit_6})
        Me.MnFiltrPS_Credit.Text = "Платежи по кредитным ПС"
        '
        'MnFiltrPS_Credit_0
        '
        Me.MnFiltrPS_Credit_0.Index = 0
        Me.MnFiltrPS_Credit_0.Text = "все"
        '
        'MnFiltrPS_Credit_5
        '
        Me.MnFiltrPS_Credit_5.Index = 1
        Me.MnFiltrPS_Credit_5.Text = "с кодом вида кредитного договора 5"
        '
        'MnFiltrPS_Credit_6
        '
        Me.MnFiltrPS_Credit_6.Index = 2
        Me.MnFiltrPS_Credit_6.Text = "с кодом вида кредитного договора 6"
        '
        'MnuFiltr_BezPS
        '
        Me.MnuFiltr_BezPS.Index = 5
        Me.MnuFiltr_BezPS.Text = "Платежи без ПС"
        '
        'MnuFiltr_RaspredPD
        '
        Me.MnuFiltr_RaspredPD.Index = 6
        Me.MnuFiltr_RaspredPD.Text = "Платежи с распределением на ПД"
        '
        'MnuFiltr_RaspredVozv
        '
        Me.MnuFiltr_RaspredVozv.Index = 7
        Me.MnuFiltr_RaspredVozv.Text = "Возвраты (Платежи) с распределением на Платежи (Возвраты)"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 8
        Me.MenuItem5.Text = "-"
        '
        'MnuFiltr_Enh
        '
        Me.MnuFiltr_Enh.Index = 9
        Me.MnuFiltr_Enh.Text = "Расширенный фильтр по Платежам"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 9
        Me.MenuItem1.Text = "-"
        '
        'MnuFindL
        '
        Me.MnuFindL.Index = 10
        Me.MnuFindL.Text = "Поиск локальный"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 11
        Me.MenuItem4.Text = "-"
        '
        'MnuColor
        '
        Me.MnuColor.Index = 12
        Me.MnuColor.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuShowLeg, Me.MnuColorOff})
        Me.MnuColor.Text = "Цветовая поддержка"
        '
        'MnuShowLeg
        '
        Me.MnuShowLeg.Index = 0
        Me.MnuShowLeg.Text = "Условные обозначения"
        '
        'MnuColorOff
        '
        Me.MnuColorOff.Index = 1
        Me.MnuColorOff.Text = "Отключить"
        '
        'MnuTunGrid
        '
        Me.MnuTunGrid.Index = 13
        Me.MnuTunGrid.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuTunGrid_User, Me.MnuTunGrid_Default, Me.MenuItem7, Me.MnuTunGrid_Mod})
        Me.MnuTunGrid.Text = "Настройка формы"
        '
        'MnuTunGrid_User
        '
        Me.MnuTunGrid_User.Checked = True
        Me.MnuTunGrid_User.Index = 0
        Me.MnuTunGrid_User.Text = "Пользовательская"
        '
        'MnuTunGrid_Default
        '
        Me.MnuTunGrid_Default.Index = 1
        Me.MnuTunGrid_Default.Text = "По умолчанию"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 2
        Me.MenuItem7.Text = "-"
        '
        'MnuTunGrid_Mod
        '
        Me.MnuTunGrid_Mod.Index = 3
        Me.MnuTunGrid_Mod.Text = "Изменить пользовательскую настройку"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 14
        Me.MenuItem6.Text = "-"
        '
        'MnuItogi
        '
        Me.MnuItogi.Index = 15
        Me.MnuItogi.Text = "Итоги по Платежам"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 250)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(527, 22)
        Me.StatusBar1.TabIndex = 4
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.MinWidth = 0
        Me.StatusBarPanel1.Width = 0
        '
        'MnuP_NEW_OPLATA
        '
        Me.MnuP_NEW_OPLATA.Index = 2
        Me.MnuP_NEW_OPLATA.Text = "в новый Платёж"
        '
        'FrmOplata
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(527, 272)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.GridOplata)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmOplata"
        Me.Tag = "FrmOplata"
        Me.Text = "Платежи"
        CType(Me.GridOplata, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
