Namespace VELVATIX
Partial Class FrmListPS
    Inherits System.Windows.Forms.Form

    'Форма переопределяется для очистки списка компонентов.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows.Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MnuFiltrPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents MnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuView As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintVBK As System.Windows.Forms.MenuItem
    Friend WithEvents MnuViewVBK As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColor As System.Windows.Forms.MenuItem
    Friend WithEvents MnuShowLeg As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorOff As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuInfByPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuOPIS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_User As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Default As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Mod As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents GridPS As System.Windows.Forms.DataGrid
    Friend WithEvents CntMnuPS As System.Windows.Forms.ContextMenu
    Friend WithEvents MnFiltrPS_All As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Open As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Close As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Credit As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Project As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindG As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Unload As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_0 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_9 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Credit_0 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Credit_5 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Credit_6 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSaldoZadol As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPEREOF_138I As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmListPS))
        Me.GridPS = New System.Windows.Forms.DataGrid()
        Me.CntMnuPS = New System.Windows.Forms.ContextMenu()
        Me.MnuAdd = New System.Windows.Forms.MenuItem()
        Me.MnuEdit = New System.Windows.Forms.MenuItem()
        Me.MnuDel = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.MnuPEREOF_138I = New System.Windows.Forms.MenuItem()
        Me.MenuItem14 = New System.Windows.Forms.MenuItem()
        Me.MnuClose = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MnuFiltrPS = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_All = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Open = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Close = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Contract = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Contract_0 = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Contract_1 = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Contract_2 = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Contract_3 = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Contract_4 = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Contract_9 = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Credit = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Credit_0 = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Credit_5 = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Credit_6 = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Project = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Unload = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MnuFindL = New System.Windows.Forms.MenuItem()
        Me.MnuFindG = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.MnuView = New System.Windows.Forms.MenuItem()
        Me.MnuPrint = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MnuInfByPS = New System.Windows.Forms.MenuItem()
        Me.MenuItem12 = New System.Windows.Forms.MenuItem()
        Me.MnuSaldoZadol = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.MnuViewVBK = New System.Windows.Forms.MenuItem()
        Me.MnuPrintVBK = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.MnuOPIS = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MnuColor = New System.Windows.Forms.MenuItem()
        Me.MnuShowLeg = New System.Windows.Forms.MenuItem()
        Me.MnuColorOff = New System.Windows.Forms.MenuItem()
        Me.MnuTunGrid = New System.Windows.Forms.MenuItem()
        Me.MnuTunGrid_User = New System.Windows.Forms.MenuItem()
        Me.MnuTunGrid_Default = New System.Windows.Forms.MenuItem()
        Me.MenuItem10 = New System.Windows.Forms.MenuItem()
        Me.MnuTunGrid_Mod = New System.Windows.Forms.MenuItem()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        CType(Me.GridPS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridPS
        '
        Me.GridPS.AllowSorting = False
        Me.GridPS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridPS.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.GridPS.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridPS.CaptionForeColor = System.Drawing.Color.Firebrick
        Me.GridPS.CaptionText = "Фильтр включён"
        Me.GridPS.CaptionVisible = False
        Me.GridPS.DataMember = ""
        Me.GridPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridPS.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridPS.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridPS.Location = New System.Drawing.Point(0, 0)
        Me.GridPS.Name = "GridPS"
        Me.GridPS.PreferredRowHeight = 19
        Me.GridPS.ReadOnly = True
        Me.GridPS.Size = New System.Drawing.Size(527, 248)
        Me.GridPS.TabIndex = 0
        '
        'CntMnuPS
        '
        Me.CntMnuPS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAdd, Me.MnuEdit, Me.MnuDel, Me.MenuItem5, Me.MnuPEREOF_138I, Me.MenuItem14, Me.MnuClose, Me.MenuItem1, Me.MnuFiltrPS, Me.MenuItem4, Me.MnuFindL, Me.MnuFindG, Me.MenuItem7, Me.MnuView, Me.MnuPrint, Me.MenuItem2, Me.MnuInfByPS, Me.MenuItem12, Me.MnuSaldoZadol, Me.MenuItem6, Me.MnuViewVBK, Me.MnuPrintVBK, Me.MenuItem8, Me.MnuOPIS, Me.MenuItem3, Me.MnuColor, Me.MnuTunGrid})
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
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "-"
        '
        'MnuPEREOF_138I
        '
        Me.MnuPEREOF_138I.Index = 4
        Me.MnuPEREOF_138I.Text = "Привести ПС к форме по 138-И"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 5
        Me.MenuItem14.Text = "-"
        '
        'MnuClose
        '
        Me.MnuClose.Index = 6
        Me.MnuClose.Text = "Закрыть"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 7
        Me.MenuItem1.Text = "-"
        '
        'MnuFiltrPS
        '
        Me.MnuFiltrPS.Index = 8
        Me.MnuFiltrPS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnFiltrPS_All, Me.MnFiltrPS_Open, Me.MnFiltrPS_Close, Me.MnFiltrPS_Contract, Me.MnFiltrPS_Credit, Me.MnFiltrPS_Project, Me.MnFiltrPS_Unload, Me.MenuItem9, Me.MenuItem11})
        Me.MnuFiltrPS.Text = "Фильтр"
        '
        'MnFiltrPS_All
        '
        Me.MnFiltrPS_All.Index = 0
        Me.MnFiltrPS_All.Text = "Все ПС"
        '
        'MnFiltrPS_Open
        '
        Me.MnFiltrPS_Open.Index = 1
        Me.MnFiltrPS_Open.Text = "Открытые ПС (без проектов)"
        '
        'MnFiltrPS_Close
        '
        Me.MnFiltrPS_Close.Index = 2
        Me.MnFiltrPS_Close.Text = "Закрытые ПС (без проектов)"
        '
        'MnFiltrPS_Contract
        '
        Me.MnFiltrPS_Contract.Index = 3
        Me.MnFiltrPS_Contract.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnFiltrPS_Contract_0, Me.MnFiltrPS_Contract_1, Me.MnFiltrPS_Contract_2, Me.MnFiltrPS_Contract_3, Me.MnFiltrPS_Contract_4, Me.MnFiltrPS_Contract_9})
        Me.MnFiltrPS_Contract.Text = "Контрактные ПС"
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
        Me.MnFiltrPS_Credit.Text = "Кредитные ПС"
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
        'MnFiltrPS_Project
        '
        Me.MnFiltrPS_Project.Index = 5
        Me.MnFiltrPS_Project.Text = "Проекты ПС"
        '
        'MnFiltrPS_Unload
        '
        Me.MnFiltrPS_Unload.Index = 6
        Me.MnFiltrPS_Unload.Text = "Проекты ПС, переданные в Банк"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 7
        Me.MenuItem9.Text = "-"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 8
        Me.MenuItem11.Text = "Расширенный фильтр по ПС"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 9
        Me.MenuItem4.Text = "-"
        '
        'MnuFindL
        '
        Me.MnuFindL.Index = 10
        Me.MnuFindL.Text = "Поиск локальный"
        '
        'MnuFindG
        '
        Me.MnuFindG.Index = 11
        Me.MnuFindG.Text = "Поиск глобальный"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 12
        Me.MenuItem7.Text = "-"
        '
        'MnuView
        '
        Me.MnuView.Index = 13
        Me.MnuView.Text = "Просмотр ПС"
        '
        'MnuPrint
        '
        Me.MnuPrint.Index = 14
        Me.MnuPrint.Text = "Печать ПС"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 15
        Me.MenuItem2.Text = "-"
        '
        'MnuInfByPS
        '
        Me.MnuInfByPS.Index = 16
        Me.MnuInfByPS.Text = "Основная информация по ПС"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 17
        Me.MenuItem12.Text = "-"
        '
        'MnuSaldoZadol
        '
        Me.MnuSaldoZadol.Index = 18
        Me.MnuSaldoZadol.Text = "Сальдо расчётов по ПС"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 19
        Me.MenuItem6.Text = "-"
        '
        'MnuViewVBK
        '
        Me.MnuViewVBK.Index = 20
        Me.MnuViewVBK.Text = "Просмотр ВБК"
        '
        'MnuPrintVBK
        '
        Me.MnuPrintVBK.Index = 21
        Me.MnuPrintVBK.Text = "Печать ВБК"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 22
        Me.MenuItem8.Text = "-"
        '
        'MnuOPIS
        '
        Me.MnuOPIS.Index = 23
        Me.MnuOPIS.Text = "Опись документов валютного контроля"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 24
        Me.MenuItem3.Text = "-"
        '
        'MnuColor
        '
        Me.MnuColor.Index = 25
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
        Me.MnuTunGrid.Index = 26
        Me.MnuTunGrid.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuTunGrid_User, Me.MnuTunGrid_Default, Me.MenuItem10, Me.MnuTunGrid_Mod})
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
        'MenuItem10
        '
        Me.MenuItem10.Index = 2
        Me.MenuItem10.Text = "-"
        '
        'MnuTunGrid_Mod
        '
        Me.MnuTunGrid_Mod.Index = 3
        Me.MnuTunGrid_Mod.Text = "Изменить пользовательскую настройку"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 250)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(527, 22)
        Me.StatusBar1.TabIndex = 1
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.MinWidth = 0
        Me.StatusBarPanel1.Width = 0
        '
        'FrmListPS
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(527, 272)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.GridPS)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmListPS"
        Me.Tag = "FrmListPS"
        Me.Text = "Паспорта сделок"
        CType(Me.GridPS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
