Namespace VELVATIX
Partial Class FrmPD
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MnuTunGrid_Default As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Mod As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_User As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrViol As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MnFiltrPS_Contract As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindG As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_9 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrBezPS_Contract As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrWarn As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltr_CurPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrUnload As System.Windows.Forms.MenuItem
    Friend WithEvents MnuView As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindL As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrBezPS_Contract_All As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrBezPS_Contract_1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrBezPS_Contract_2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrNotBank As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrBezPS_Contract_3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltr_CurPSOutSPR As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrBezPS_Contract_4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSPRAdd As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSPRAddCurRemove As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorOnOff As System.Windows.Forms.MenuItem
    Friend WithEvents MnuGoSPR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorShowLeg As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrOutSPR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrInSPR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrRaspredOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColor As System.Windows.Forms.MenuItem
    Friend WithEvents GridPD As System.Windows.Forms.DataGrid
    Friend WithEvents MnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrEnh As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrAll As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRPD_Oplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrNotCalc As System.Windows.Forms.MenuItem
    Friend WithEvents CntMnuPD As System.Windows.Forms.ContextMenu
    Friend WithEvents MnuFiltr As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFiltrFlagReady As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_All As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrBezPS_Contract_9 As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmPD))
        Me.GridPD = New System.Windows.Forms.DataGrid()
        Me.CntMnuPD = New System.Windows.Forms.ContextMenu()
        Me.MnuAdd = New System.Windows.Forms.MenuItem()
        Me.MnuEdit = New System.Windows.Forms.MenuItem()
        Me.MnuDel = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MnuRPD_Oplata = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.MnuFiltr = New System.Windows.Forms.MenuItem()
        Me.MnuFiltrAll = New System.Windows.Forms.MenuItem()
        Me.MnuFiltr_CurPS = New System.Windows.Forms.MenuItem()
        Me.MnuFiltr_CurPSOutSPR = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Contract = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Contract_All = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Contract_1 = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Contract_2 = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Contract_3 = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Contract_4 = New System.Windows.Forms.MenuItem()
        Me.MnFiltrPS_Contract_9 = New System.Windows.Forms.MenuItem()
        Me.MnFiltrBezPS_Contract = New System.Windows.Forms.MenuItem()
        Me.MnFiltrBezPS_Contract_All = New System.Windows.Forms.MenuItem()
        Me.MnFiltrBezPS_Contract_1 = New System.Windows.Forms.MenuItem()
        Me.MnFiltrBezPS_Contract_2 = New System.Windows.Forms.MenuItem()
        Me.MnFiltrBezPS_Contract_3 = New System.Windows.Forms.MenuItem()
        Me.MnFiltrBezPS_Contract_4 = New System.Windows.Forms.MenuItem()
        Me.MnFiltrBezPS_Contract_9 = New System.Windows.Forms.MenuItem()
        Me.MnuFiltrRaspredOplata = New System.Windows.Forms.MenuItem()
        Me.MnuFiltrInSPR = New System.Windows.Forms.MenuItem()
        Me.MnuFiltrOutSPR = New System.Windows.Forms.MenuItem()
        Me.MnuFiltrNotBank = New System.Windows.Forms.MenuItem()
        Me.MnuFiltrUnload = New System.Windows.Forms.MenuItem()
        Me.MnuFiltrWarn = New System.Windows.Forms.MenuItem()
        Me.MnuFiltrViol = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.MnuFiltrEnh = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MnuFindL = New System.Windows.Forms.MenuItem()
        Me.MnuFindG = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.MnuSPRAdd = New System.Windows.Forms.MenuItem()
        Me.MnuSPRAddCurRemove = New System.Windows.Forms.MenuItem()
        Me.MnuGoSPR = New System.Windows.Forms.MenuItem()
        Me.MnuView = New System.Windows.Forms.MenuItem()
        Me.MnuPrint = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.MnuColor = New System.Windows.Forms.MenuItem()
        Me.MnuColorShowLeg = New System.Windows.Forms.MenuItem()
        Me.MnuColorOnOff = New System.Windows.Forms.MenuItem()
        Me.MnuTunGrid = New System.Windows.Forms.MenuItem()
        Me.MnuTunGrid_User = New System.Windows.Forms.MenuItem()
        Me.MnuTunGrid_Default = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MnuTunGrid_Mod = New System.Windows.Forms.MenuItem()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.MnuFiltrFlagReady = New System.Windows.Forms.MenuItem()
        Me.MnuFiltrNotCalc = New System.Windows.Forms.MenuItem()
        CType(Me.GridPD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridPD
        '
        Me.GridPD.AlternatingBackColor = System.Drawing.Color.Silver
        Me.GridPD.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridPD.BackColor = System.Drawing.Color.White
        Me.GridPD.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.GridPD.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridPD.CaptionForeColor = System.Drawing.Color.Firebrick
        Me.GridPD.CaptionText = "Подтверждающие документы по текущей справке"
        Me.GridPD.CaptionVisible = False
        Me.GridPD.ContextMenu = Me.CntMnuPD
        Me.GridPD.DataMember = ""
        Me.GridPD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridPD.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridPD.HeaderForeColor = System.Drawing.Color.Black
        Me.GridPD.Location = New System.Drawing.Point(0, 0)
        Me.GridPD.Name = "GridPD"
        Me.GridPD.ParentRowsBackColor = System.Drawing.Color.Silver
        Me.GridPD.ParentRowsForeColor = System.Drawing.Color.Black
        Me.GridPD.ReadOnly = True
        Me.GridPD.SelectionBackColor = System.Drawing.Color.Maroon
        Me.GridPD.SelectionForeColor = System.Drawing.Color.White
        Me.GridPD.Size = New System.Drawing.Size(524, 248)
        Me.GridPD.TabIndex = 2
        '
        'CntMnuPD
        '
        Me.CntMnuPD.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAdd, Me.MnuEdit, Me.MnuDel, Me.MenuItem1, Me.MnuRPD_Oplata, Me.MenuItem8, Me.MnuFiltr, Me.MenuItem2, Me.MnuFindL, Me.MnuFindG, Me.MenuItem5, Me.MnuSPRAdd, Me.MnuSPRAddCurRemove, Me.MnuGoSPR, Me.MnuView, Me.MnuPrint, Me.MenuItem7, Me.MnuColor, Me.MnuTunGrid})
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
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'MnuRPD_Oplata
        '
        Me.MnuRPD_Oplata.Index = 4
        Me.MnuRPD_Oplata.Text = "Распределение ПД на Платежи"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 5
        Me.MenuItem8.Text = "-"
        '
        'MnuFiltr
        '
        Me.MnuFiltr.Index = 6
        Me.MnuFiltr.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuFiltrAll, Me.MnuFiltr_CurPS, Me.MnuFiltr_CurPSOutSPR, Me.MnFiltrPS_Contract, Me.MnFiltrBezPS_Contract, Me.MnuFiltrNotCalc, Me.MnuFiltrRaspredOplata, Me.MnuFiltrOutSPR, Me.MnuFiltrInSPR, Me.MnuFiltrFlagReady, Me.MnuFiltrNotBank, Me.MnuFiltrUnload, Me.MnuFiltrWarn, Me.MnuFiltrViol, Me.MenuItem6, Me.MnuFiltrEnh})
        Me.MnuFiltr.Text = "Фильтр"
        '
        'MnuFiltrAll
        '
        Me.MnuFiltrAll.Index = 0
        Me.MnuFiltrAll.Text = "Все ПД"
        '
        'MnuFiltr_CurPS
        '
        Me.MnuFiltr_CurPS.Index = 1
        Me.MnuFiltr_CurPS.Text = "ПД по текущему ПС"
        '
        'MnuFiltr_CurPSOutSPR
        '
        Me.MnuFiltr_CurPSOutSPR.Index = 2
        Me.MnuFiltr_CurPSOutSPR.Text = "ПД по текущему ПС, не включённые в Справки о ПД"
        '
        'MnFiltrPS_Contract
        '
        Me.MnFiltrPS_Contract.Index = 3
        Me.MnFiltrPS_Contract.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnFiltrPS_Contract_All, Me.MnFiltrPS_Contract_1, Me.MnFiltrPS_Contract_2, Me.MnFiltrPS_Contract_3, Me.MnFiltrPS_Contract_4, Me.MnFiltrPS_Contract_9})
        Me.MnFiltrPS_Contract.Text = "ПД по ПС"
        '
        'MnFiltrPS_Contract_All
        '
        Me.MnFiltrPS_Contract_All.Index = 0
        Me.MnFiltrPS_Contract_All.Text = "все"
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
        'MnFiltrBezPS_Contract
        '
        Me.MnFiltrBezPS_Contract.Index = 4
        Me.MnFiltrBezPS_Contract.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnFiltrBezPS_Contract_All, Me.MnFiltrBezPS_Contract_1, Me.MnFiltrBezPS_Contract_2, Me.MnFiltrBezPS_Contract_3, Me.MnFiltrBezPS_Contract_4, Me.MnFiltrBezPS_Contract_9})
        Me.MnFiltrBezPS_Contract.Text = "ПД без ПС (идентифицированные на контракт)"
        '
        'MnFiltrBezPS_Contract_All
        '
        Me.MnFiltrBezPS_Contract_All.Index = 0
        Me.MnFiltrBezPS_Contract_All.Text = "все"
        '
        'MnFiltrBezPS_Contract_1
        '
        Me.MnFiltrBezPS_Contract_1.Index = 1
        Me.MnFiltrBezPS_Contract_1.Text = "с кодом вида контракта 1"
        '
        'MnFiltrBezPS_Contract_2
        '
        Me.MnFiltrBezPS_Contract_2.Index = 2
        Me.MnFiltrBezPS_Contract_2.Text = "с кодом вида контракта 2"
        '
        'MnFiltrBezPS_Contract_3
        '
        Me.MnFiltrBezPS_Contract_3.Index = 3
        Me.MnFiltrBezPS_Contract_3.Text = "с кодом вида контракта 3"
        '
        'MnFiltrBezPS_Contract_4
        '
        Me.MnFiltrBezPS_Contract_4.Index = 4
        Me.MnFiltrBezPS_Contract_4.Text = "с кодом вида контракта 4"
        '
        'MnFiltrBezPS_Contract_9
        '
        Me.MnFiltrBezPS_Contract_9.Index = 5
        Me.MnFiltrBezPS_Contract_9.Text = "с кодом вида контракта 9"
        '
        'MnuFiltrRaspredOplata
        '
        Me.MnuFiltrRaspredOplata.Index = 6
        Me.MnuFiltrRaspredOplata.Text = "ПД с распределением на Платежи"
        '
        'MnuFiltrInSPR
        '
        Me.MnuFiltrInSPR.Index = 8
        Me.MnuFiltrInSPR.Text = "ПД в СПД"
        '
        'MnuFiltrOutSPR
        '
        Me.MnuFiltrOutSPR.Index = 7
        Me.MnuFiltrOutSPR.Text = "ПД по ПС, не включённые в СПД"
        '
        'MnuFiltrNotBank
        '
        Me.MnuFiltrNotBank.Index = 10
        Me.MnuFiltrNotBank.Text = "ПД в СПД, не представленные в Банк"
        '
        'MnuFiltrUnload
        '
        Me.MnuFiltrUnload.Index = 11
        Me.MnuFiltrUnload.Text = "ПД в СПД, переданные в Банк (проекты)"
        '
        'MnuFiltrWarn
        '
        Me.MnuFiltrWarn.Index = 12
        Me.MnuFiltrWarn.Text = "ПД с истекающим контрольным сроком"
        '
        'MnuFiltrViol
        '
        Me.MnuFiltrViol.Index = 13
        Me.MnuFiltrViol.Text = "ПД с нарушением контрольного срока представления в Банк"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 14
        Me.MenuItem6.Text = "-"
        '
        'MnuFiltrEnh
        '
        Me.MnuFiltrEnh.Index = 15
        Me.MnuFiltrEnh.Text = "Расширенный фильтр по ПД"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 7
        Me.MenuItem2.Text = "-"
        '
        'MnuFindL
        '
        Me.MnuFindL.Index = 8
        Me.MnuFindL.Text = "Поиск локальный"
        '
        'MnuFindG
        '
        Me.MnuFindG.Index = 9
        Me.MnuFindG.Text = "Поиск глобальный"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 10
        Me.MenuItem5.Text = "-"
        '
        'MnuSPRAdd
        '
        Me.MnuSPRAdd.Index = 11
        Me.MnuSPRAdd.Text = "Включить ПД в Справку о ПД"
        '
        'MnuSPRAddCurRemove
        '
        Me.MnuSPRAddCurRemove.Index = 12
        Me.MnuSPRAddCurRemove.Text = "Исключить ПД из Справки о ПД"
        '
        'MnuGoSPR
        '
        Me.MnuGoSPR.Index = 13
        Me.MnuGoSPR.Text = "Перейти к Справке о ПД"
        '
        'MnuView
        '
        Me.MnuView.Index = 14
        Me.MnuView.Text = "Просмотр Справки о ПД"
        '
        'MnuPrint
        '
        Me.MnuPrint.Index = 15
        Me.MnuPrint.Text = "Печать Справки о ПД"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 16
        Me.MenuItem7.Text = "-"
        '
        'MnuColor
        '
        Me.MnuColor.Index = 17
        Me.MnuColor.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuColorShowLeg, Me.MnuColorOnOff})
        Me.MnuColor.Text = "Цветовая поддержка"
        '
        'MnuColorShowLeg
        '
        Me.MnuColorShowLeg.Index = 0
        Me.MnuColorShowLeg.Text = "Условные обозначения"
        '
        'MnuColorOnOff
        '
        Me.MnuColorOnOff.Index = 1
        Me.MnuColorOnOff.Text = "Отключить"
        '
        'MnuTunGrid
        '
        Me.MnuTunGrid.Index = 18
        Me.MnuTunGrid.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuTunGrid_User, Me.MnuTunGrid_Default, Me.MenuItem3, Me.MnuTunGrid_Mod})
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
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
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
        Me.StatusBar1.Size = New System.Drawing.Size(523, 22)
        Me.StatusBar1.TabIndex = 3
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.MinWidth = 0
        Me.StatusBarPanel1.Width = 0
        '
        'MnuFiltrFlagReady
        '
        Me.MnuFiltrFlagReady.Index = 9
        Me.MnuFiltrFlagReady.Text = "ПД в СПД с флагом Справка готова для передачи в Банк"
        '
        'MnuFiltrNotCalc
        '
        Me.MnuFiltrNotCalc.Index = 5
        Me.MnuFiltrNotCalc.Text = "ПД, отображаемые в ВБК"
        '
        'FrmPD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(523, 272)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.GridPD)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmPD"
        Me.Tag = "FrmPD"
        Me.Text = "Подтверждающие документы"
        CType(Me.GridPD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region


End Class
End Namespace
