Namespace LANMERIA
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmMain))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MnuRekvizits = New System.Windows.Forms.MenuItem
        Me.MnuBanks = New System.Windows.Forms.MenuItem
        Me.MnuUpolnom = New System.Windows.Forms.MenuItem
        Me.MnuAccounts = New System.Windows.Forms.MenuItem
        Me.MnuIN_PART = New System.Windows.Forms.MenuItem
        Me.MnuIN_PART_BANKS = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MnuExit = New System.Windows.Forms.MenuItem
        Me.MnuDocuments = New System.Windows.Forms.MenuItem
        Me.MnuDOGOVOR = New System.Windows.Forms.MenuItem
        Me.MnuPS = New System.Windows.Forms.MenuItem
        Me.MnuOplata = New System.Windows.Forms.MenuItem
        Me.MnuAllInform = New System.Windows.Forms.MenuItem
        Me.MnuInfoPayment = New System.Windows.Forms.MenuItem
        Me.MnuSPR_CONFIRM = New System.Windows.Forms.MenuItem
        Me.MnuReceiptCurrency = New System.Windows.Forms.MenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.MnuVBK_Contracts = New System.Windows.Forms.MenuItem
        Me.MnuVBK_Contracts_Print = New System.Windows.Forms.MenuItem
        Me.MnuOBESPECH = New System.Windows.Forms.MenuItem
        Me.MenuKREDIT = New System.Windows.Forms.MenuItem
        Me.MnuVBK_Kredits = New System.Windows.Forms.MenuItem
        Me.MnuVBK_Kredits_Print = New System.Windows.Forms.MenuItem
        Me.MnuISPOLNEN = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MnuGraficFiles = New System.Windows.Forms.MenuItem
        Me.MnuRep = New System.Windows.Forms.MenuItem
        Me.MnuRep_ListBanks = New System.Windows.Forms.MenuItem
        Me.MnuRep_ListSchet = New System.Windows.Forms.MenuItem
        Me.MnuRep_ListIn_Partner = New System.Windows.Forms.MenuItem
        Me.MnuRep_ListPS = New System.Windows.Forms.MenuItem
        Me.MnuRep_ListOplata = New System.Windows.Forms.MenuItem
        Me.MnuRep_ListOplata2 = New System.Windows.Forms.MenuItem
        Me.MnuRep_SPR_VAL_OPR = New System.Windows.Forms.MenuItem
        Me.MnuRep_CONFIRM_SPR = New System.Windows.Forms.MenuItem
        Me.MnuRep_CONFIRM_DOC = New System.Windows.Forms.MenuItem
        Me.MnuRep_RUB_SPR = New System.Windows.Forms.MenuItem
        Me.MnuRep_END_RAZRESH = New System.Windows.Forms.MenuItem
        Me.MnuRep_SRP_CONFIRM_DOUBLE = New System.Windows.Forms.MenuItem
        Me.MnuRep_SRP_CONFIRM_DOUBLE_GTD = New System.Windows.Forms.MenuItem
        Me.MnuRep_PS_SALDO = New System.Windows.Forms.MenuItem
        Me.MnuRep_PS_ZADOL = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MnuRep_PS_REPORT = New System.Windows.Forms.MenuItem
        Me.MnuLR = New System.Windows.Forms.MenuItem
        Me.MnuLRPS_TO_CLOSE = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MnuLRWarn = New System.Windows.Forms.MenuItem
        Me.MnuLRViol = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MnuLRContractSrok = New System.Windows.Forms.MenuItem
        Me.MnuLRRaspred = New System.Windows.Forms.MenuItem
        Me.MnuOb = New System.Windows.Forms.MenuItem
        Me.MnuOb_Load = New System.Windows.Forms.MenuItem
        Me.MnuOb_Stat = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.MnuOb_Unload = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MnuServis = New System.Windows.Forms.MenuItem
        Me.MnuSS = New System.Windows.Forms.MenuItem
        Me.MnuSSPS = New System.Windows.Forms.MenuItem
        Me.MnuSSSpr_Confirm = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MnuStreamPrint = New System.Windows.Forms.MenuItem
        Me.MnuStreamPrintDoc = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MnuSystemCalendar = New System.Windows.Forms.MenuItem
        Me.MnuCalcDate = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MnuTuning = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignPS = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignPSYes = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignPSNo = New System.Windows.Forms.MenuItem
        Me.MnuPrintPS = New System.Windows.Forms.MenuItem
        Me.MnuPrintPS1713 = New System.Windows.Forms.MenuItem
        Me.MnuPrintPS117 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignVBK = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignVBKYes = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignVBKNo = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignVBKConfirm = New System.Windows.Forms.MenuItem
        Me.MnuPrintKolontitul = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignSPR_VO = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignSPR_VO_Yes = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignSPR_VO_No = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignSPR_PD = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignSPR_PD_Yes = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignSPR_PD_No = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignSPR_PVRF = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignSPR_PVRF_Yes = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignSPR_PVRF_No = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MnuColorTuning = New System.Windows.Forms.MenuItem
        Me.MnuColorTunningOn = New System.Windows.Forms.MenuItem
        Me.MnuColorTunningOff = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MnuClearTuning = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.MnuTunerVIDOP = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MnuTunerVIDOPForKontrakt = New System.Windows.Forms.MenuItem
        Me.MnuTunerVIDOPForKredit = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.MnuTunerWarn = New System.Windows.Forms.MenuItem
        Me.MnuTunerWarn5 = New System.Windows.Forms.MenuItem
        Me.MnuTunerWarn10 = New System.Windows.Forms.MenuItem
        Me.MnuTunerWarn15 = New System.Windows.Forms.MenuItem
        Me.MnuApp = New System.Windows.Forms.MenuItem
        Me.MnuAрр_Query = New System.Windows.Forms.MenuItem
        Me.MnuAрр_NSI = New System.Windows.Forms.MenuItem
        Me.MnuAрр_Tuning = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MnuAрр_Admin = New System.Windows.Forms.MenuItem
        Me.MnuWindow = New System.Windows.Forms.MenuItem
        Me.WindowCascade = New System.Windows.Forms.MenuItem
        Me.WindowArrange = New System.Windows.Forms.MenuItem
        Me.WindowHorizontal = New System.Windows.Forms.MenuItem
        Me.WindowVertical = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MnuCloseAllWindows = New System.Windows.Forms.MenuItem
        Me.MenuSpravka = New System.Windows.Forms.MenuItem
        Me.mnuAboutNews = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarBanks = New System.Windows.Forms.ToolBarButton
        Me.ToolBarUpolnomR = New System.Windows.Forms.ToolBarButton
        Me.ToolBarScheta = New System.Windows.Forms.ToolBarButton
        Me.ToolBarIn_Partners = New System.Windows.Forms.ToolBarButton
        Me.ToolBarIn_Part_Banks = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSpace1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarDOGOVOR = New System.Windows.Forms.ToolBarButton
        Me.ToolBarPS = New System.Windows.Forms.ToolBarButton
        Me.ToolBarCredit = New System.Windows.Forms.ToolBarButton
        Me.ToolBarOplata = New System.Windows.Forms.ToolBarButton
        Me.ToolBarVAL_OPR = New System.Windows.Forms.ToolBarButton
        Me.ToolBarCONFIRM = New System.Windows.Forms.ToolBarButton
        Me.ToolBarRUB = New System.Windows.Forms.ToolBarButton
        Me.ToolBarOBESPECH = New System.Windows.Forms.ToolBarButton
        Me.ToolBarREZERV = New System.Windows.Forms.ToolBarButton
        Me.ToolBarKREDIT = New System.Windows.Forms.ToolBarButton
        Me.ToolBarISPOLNEN = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSpace2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarFiles = New System.Windows.Forms.ToolBarButton
        Me.ToolBarSeparator = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSpace3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarAppQuery = New System.Windows.Forms.ToolBarButton
        Me.ToolBarAppNSI = New System.Windows.Forms.ToolBarButton
        Me.ToolBarAppTuning = New System.Windows.Forms.ToolBarButton
        Me.ToolBarAppADMIN = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSpace4 = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar2 = New System.Windows.Forms.ToolBar
        Me.ToolBarAdd = New System.Windows.Forms.ToolBarButton
        Me.ToolBarEdit = New System.Windows.Forms.ToolBarButton
        Me.ToolBarDelete = New System.Windows.Forms.ToolBarButton
        Me.ToolBarRefresh = New System.Windows.Forms.ToolBarButton
        Me.TollBarSpace1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarView = New System.Windows.Forms.ToolBarButton
        Me.ToolBarPrint = New System.Windows.Forms.ToolBarButton
        Me.TollBarSpace2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarFind = New System.Windows.Forms.ToolBarButton
        Me.TollBarSpace3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarFiltr = New System.Windows.Forms.ToolBarButton
        Me.CntMnuFiltr = New System.Windows.Forms.ContextMenu
        Me.MnFiltrOPL_All = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_CurPS = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_PoPS = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_BezPS = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_RaspredPD = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_RaspredVozv = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_Line = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_Enh = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_All = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Open = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Close = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Contract = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Credit = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Project = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Unload = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Line = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Enh = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_CONFIRM_All = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_CONFIRM_RaspredOplata = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_CONFIRM_NotBank = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_CONFIRM_Unload = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_CONFIRM_Warn = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_CONFIRM_Viol = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_CONFIRM_Line = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_CONFIRM_Enh = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_VAL_OPR_All = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_VAL_OPR_CurPS = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_VAL_OPR_BezPS = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_VAL_OPR_NotBank = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_VAL_OPR_Unload = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_VAL_OPR_Warn = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_VAL_OPR_Viol = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_VAL_OPR_Line = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_VAL_OPR_Enh = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_RUB_All = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_RUB_CurPS = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_RUB_NotBank = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_RUB_Unload = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_RUB_Warn = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_RUB_Viol = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_RUB_Line = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_RUB_Enh = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_All = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_CurPS = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_CurPSplus = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_PoPS = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_BezPS = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_Contract = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_Credit = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_CurPartner = New System.Windows.Forms.MenuItem
        Me.ToolBarPerenos = New System.Windows.Forms.ToolBarButton
        Me.CnttMnuPerenos = New System.Windows.Forms.ContextMenu
        Me.SPR_VAL_OPR = New System.Windows.Forms.MenuItem
        Me.New_SPR_VAL_OPR = New System.Windows.Forms.MenuItem
        Me.EXIST_SPR_VAL_OPR = New System.Windows.Forms.MenuItem
        Me.SPR_RUB = New System.Windows.Forms.MenuItem
        Me.NEW_SPR_RUB = New System.Windows.Forms.MenuItem
        Me.EXIST_SPR_RUB = New System.Windows.Forms.MenuItem
        Me.OPLATA = New System.Windows.Forms.MenuItem
        Me.ToolBarRaspred = New System.Windows.Forms.ToolBarButton
        Me.CnttMnuRaspred = New System.Windows.Forms.ContextMenu
        Me.RasprOplata_SPR_CONFIRM = New System.Windows.Forms.MenuItem
        Me.RasprOplata_Oplata = New System.Windows.Forms.MenuItem
        Me.RasprSPR_CONFIRM_Oplata = New System.Windows.Forms.MenuItem
        Me.ToolBarSpace4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarTuning = New System.Windows.Forms.ToolBarButton
        Me.ToolBarSpace5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarSpace6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarExit = New System.Windows.Forms.ToolBarButton
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GrpPS = New System.Windows.Forms.GroupBox
        Me.CmbPS = New System.Windows.Forms.ComboBox
        Me.btnFindPS = New System.Windows.Forms.Button
        Me.GrpResidents = New System.Windows.Forms.GroupBox
        Me.CmbResidents = New System.Windows.Forms.ComboBox
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.CmbRESIDENT_ID = New System.Windows.Forms.ComboBox
        Me.CmbPS_ID = New System.Windows.Forms.ComboBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblDemoEnd = New System.Windows.Forms.Label
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GrpPS.SuspendLayout()
        Me.GrpResidents.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuRekvizits, Me.MnuDocuments, Me.MnuRep, Me.MnuLR, Me.MnuOb, Me.MnuServis, Me.MnuApp, Me.MnuWindow, Me.MenuSpravka})
        '
        'MnuRekvizits
        '
        Me.MnuRekvizits.Index = 0
        Me.MnuRekvizits.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuBanks, Me.MnuUpolnom, Me.MnuAccounts, Me.MnuIN_PART, Me.MnuIN_PART_BANKS, Me.MenuItem2, Me.MnuExit})
        Me.MnuRekvizits.Text = "Реквизиты"
        '
        'MnuBanks
        '
        Me.MnuBanks.Index = 0
        Me.MnuBanks.Text = "Уполномоченные Банки"
        '
        'MnuUpolnom
        '
        Me.MnuUpolnom.Index = 1
        Me.MnuUpolnom.Text = "Уполномоченные лица Участника ВЭД"
        '
        'MnuAccounts
        '
        Me.MnuAccounts.Index = 2
        Me.MnuAccounts.Text = "Счета Участника ВЭД"
        '
        'MnuIN_PART
        '
        Me.MnuIN_PART.Index = 3
        Me.MnuIN_PART.Text = "Иностранные контрагенты"
        '
        'MnuIN_PART_BANKS
        '
        Me.MnuIN_PART_BANKS.Index = 4
        Me.MnuIN_PART_BANKS.Text = "Банки Иностранных контрагентов"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 5
        Me.MenuItem2.Text = "-"
        '
        'MnuExit
        '
        Me.MnuExit.Index = 6
        Me.MnuExit.Text = "Выход"
        '
        'MnuDocuments
        '
        Me.MnuDocuments.Index = 1
        Me.MnuDocuments.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuDOGOVOR, Me.MnuPS, Me.MnuOplata, Me.MnuAllInform, Me.MenuItem23, Me.MnuVBK_Contracts, Me.MnuVBK_Kredits, Me.MenuItem17, Me.MnuGraficFiles})
        Me.MnuDocuments.Text = "Документы"
        '
        'MnuDOGOVOR
        '
        Me.MnuDOGOVOR.Index = 0
        Me.MnuDOGOVOR.Text = "Договоры"
        '
        'MnuPS
        '
        Me.MnuPS.Index = 1
        Me.MnuPS.Text = "Паспорта сделок"
        '
        'MnuOplata
        '
        Me.MnuOplata.Index = 2
        Me.MnuOplata.Text = "Платежи"
        '
        'MnuAllInform
        '
        Me.MnuAllInform.Index = 3
        Me.MnuAllInform.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuInfoPayment, Me.MnuSPR_CONFIRM, Me.MnuReceiptCurrency})
        Me.MnuAllInform.Text = "Справки"
        '
        'MnuInfoPayment
        '
        Me.MnuInfoPayment.Index = 0
        Me.MnuInfoPayment.Text = "Справки о валютных операциях"
        '
        'MnuSPR_CONFIRM
        '
        Me.MnuSPR_CONFIRM.Index = 1
        Me.MnuSPR_CONFIRM.Text = "Справки о подтверждающих документах"
        '
        'MnuReceiptCurrency
        '
        Me.MnuReceiptCurrency.Index = 2
        Me.MnuReceiptCurrency.Text = "Справки о поступлении валюты РФ"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 4
        Me.MenuItem23.Text = "-"
        '
        'MnuVBK_Contracts
        '
        Me.MnuVBK_Contracts.Index = 5
        Me.MnuVBK_Contracts.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuVBK_Contracts_Print, Me.MnuOBESPECH, Me.MenuKREDIT})
        Me.MnuVBK_Contracts.Text = "Ведомость банковского контроля (контракты)"
        '
        'MnuVBK_Contracts_Print
        '
        Me.MnuVBK_Contracts_Print.Index = 0
        Me.MnuVBK_Contracts_Print.Text = "Просмотр и Печать ВБК по форме Положения ЦБ России № 258-П"
        '
        'MnuOBESPECH
        '
        Me.MnuOBESPECH.Index = 1
        Me.MnuOBESPECH.Text = "Обеспечение исполнения обязательств (Раздел IV ВБК)"
        '
        'MenuKREDIT
        '
        Me.MenuKREDIT.Index = 2
        Me.MenuKREDIT.Text = "Предоставленный кредит в виде предварительной оплаты или отсрочки платежа (Раздел" & _
            " VI ВБК)"
        '
        'MnuVBK_Kredits
        '
        Me.MnuVBK_Kredits.Index = 6
        Me.MnuVBK_Kredits.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuVBK_Kredits_Print, Me.MnuISPOLNEN})
        Me.MnuVBK_Kredits.Text = "Ведомость банковского контроля (кредитные договоры)"
        '
        'MnuVBK_Kredits_Print
        '
        Me.MnuVBK_Kredits_Print.Index = 0
        Me.MnuVBK_Kredits_Print.Text = "Просмотр и Печать ВБК по форме Инструкции ЦБ России  № 117-И"
        '
        'MnuISPOLNEN
        '
        Me.MnuISPOLNEN.Index = 1
        Me.MnuISPOLNEN.Text = "Исполнение обязательств иным способом (Раздел III ВБК)"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 7
        Me.MenuItem17.Text = "-"
        '
        'MnuGraficFiles
        '
        Me.MnuGraficFiles.Index = 8
        Me.MnuGraficFiles.Text = "Графические образы документов "
        '
        'MnuRep
        '
        Me.MnuRep.Index = 2
        Me.MnuRep.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuRep_ListBanks, Me.MnuRep_ListSchet, Me.MnuRep_ListIn_Partner, Me.MnuRep_ListPS, Me.MnuRep_ListOplata, Me.MnuRep_ListOplata2, Me.MnuRep_SPR_VAL_OPR, Me.MnuRep_CONFIRM_SPR, Me.MnuRep_CONFIRM_DOC, Me.MnuRep_RUB_SPR, Me.MnuRep_END_RAZRESH, Me.MnuRep_SRP_CONFIRM_DOUBLE, Me.MnuRep_SRP_CONFIRM_DOUBLE_GTD, Me.MnuRep_PS_SALDO, Me.MnuRep_PS_ZADOL, Me.MenuItem3, Me.MnuRep_PS_REPORT})
        Me.MnuRep.Text = "Отчёты"
        '
        'MnuRep_ListBanks
        '
        Me.MnuRep_ListBanks.Index = 0
        Me.MnuRep_ListBanks.Text = "Список Уполномоченных Банков"
        '
        'MnuRep_ListSchet
        '
        Me.MnuRep_ListSchet.Index = 1
        Me.MnuRep_ListSchet.Text = "Список Счетов Участников ВЭД"
        '
        'MnuRep_ListIn_Partner
        '
        Me.MnuRep_ListIn_Partner.Index = 2
        Me.MnuRep_ListIn_Partner.Text = "Список Иностранных контрагентов"
        '
        'MnuRep_ListPS
        '
        Me.MnuRep_ListPS.Index = 3
        Me.MnuRep_ListPS.Text = "Список ПС"
        '
        'MnuRep_ListOplata
        '
        Me.MnuRep_ListOplata.Index = 4
        Me.MnuRep_ListOplata.Text = "Список Платежей"
        '
        'MnuRep_ListOplata2
        '
        Me.MnuRep_ListOplata2.Index = 5
        Me.MnuRep_ListOplata2.Text = "Список Платежей (дополнительная форма)"
        '
        'MnuRep_SPR_VAL_OPR
        '
        Me.MnuRep_SPR_VAL_OPR.Index = 6
        Me.MnuRep_SPR_VAL_OPR.Text = "Список Справок о валютных операциях"
        '
        'MnuRep_CONFIRM_SPR
        '
        Me.MnuRep_CONFIRM_SPR.Index = 7
        Me.MnuRep_CONFIRM_SPR.Text = "Список Справок о подтверждающих документах"
        '
        'MnuRep_CONFIRM_DOC
        '
        Me.MnuRep_CONFIRM_DOC.Index = 8
        Me.MnuRep_CONFIRM_DOC.Text = "Список подтверждающих документов"
        '
        'MnuRep_RUB_SPR
        '
        Me.MnuRep_RUB_SPR.Index = 9
        Me.MnuRep_RUB_SPR.Text = "Список Справок о поступлении валюты РФ"
        '
        'MnuRep_END_RAZRESH
        '
        Me.MnuRep_END_RAZRESH.Index = 10
        Me.MnuRep_END_RAZRESH.Text = "Список ПС, у которых закончился срок действия разрешения"
        '
        'MnuRep_SRP_CONFIRM_DOUBLE
        '
        Me.MnuRep_SRP_CONFIRM_DOUBLE.Index = 11
        Me.MnuRep_SRP_CONFIRM_DOUBLE.Text = "Список подтверждающих документов, введённых более одного раза"
        '
        'MnuRep_SRP_CONFIRM_DOUBLE_GTD
        '
        Me.MnuRep_SRP_CONFIRM_DOUBLE_GTD.Index = 12
        Me.MnuRep_SRP_CONFIRM_DOUBLE_GTD.Text = "Список ГТД, введённых более одного раза"
        '
        'MnuRep_PS_SALDO
        '
        Me.MnuRep_PS_SALDO.Index = 13
        Me.MnuRep_PS_SALDO.Text = "Сальдо расчётов по ПС (контракты)"
        '
        'MnuRep_PS_ZADOL
        '
        Me.MnuRep_PS_ZADOL.Index = 14
        Me.MnuRep_PS_ZADOL.Text = "Задолженность по основному долгу по ПС (кредитные договоры)"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 15
        Me.MenuItem3.Text = "-"
        '
        'MnuRep_PS_REPORT
        '
        Me.MnuRep_PS_REPORT.Index = 16
        Me.MnuRep_PS_REPORT.Text = "Основная информация по ПС"
        '
        'MnuLR
        '
        Me.MnuLR.Index = 3
        Me.MnuLR.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuLRPS_TO_CLOSE, Me.MenuItem5, Me.MnuLRWarn, Me.MnuLRViol, Me.MenuItem9, Me.MnuLRContractSrok, Me.MnuLRRaspred})
        Me.MnuLR.Text = "Список дел"
        '
        'MnuLRPS_TO_CLOSE
        '
        Me.MnuLRPS_TO_CLOSE.Index = 0
        Me.MnuLRPS_TO_CLOSE.Text = "Список ПС, рекомендуемых к закрытию"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "-"
        '
        'MnuLRWarn
        '
        Me.MnuLRWarn.Index = 2
        Me.MnuLRWarn.Text = "Предупреждения о возможных нарушениях актов валютного законодательства"
        '
        'MnuLRViol
        '
        Me.MnuLRViol.Index = 3
        Me.MnuLRViol.Text = "Нарушения актов валютного законодательства "
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 4
        Me.MenuItem9.Text = "-"
        '
        'MnuLRContractSrok
        '
        Me.MnuLRContractSrok.Index = 5
        Me.MnuLRContractSrok.Text = "Контроль контрактных сроков"
        '
        'MnuLRRaspred
        '
        Me.MnuLRRaspred.Index = 6
        Me.MnuLRRaspred.Text = "Контроль распределения"
        '
        'MnuOb
        '
        Me.MnuOb.Index = 4
        Me.MnuOb.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuOb_Load, Me.MnuOb_Stat, Me.MenuItem18, Me.MnuOb_Unload, Me.MenuItem4})
        Me.MnuOb.Text = "Обмен с АСВКБ"
        '
        'MnuOb_Load
        '
        Me.MnuOb_Load.Index = 0
        Me.MnuOb_Load.Text = "Приём информации из Банка "
        '
        'MnuOb_Stat
        '
        Me.MnuOb_Stat.Index = 1
        Me.MnuOb_Stat.Text = "Сводная статистика: АСВКБ - ВК УВЭД"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 2
        Me.MenuItem18.Text = "-"
        '
        'MnuOb_Unload
        '
        Me.MnuOb_Unload.Index = 3
        Me.MnuOb_Unload.Text = "Передача информации в Банк"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 4
        Me.MenuItem4.Text = "печать"
        Me.MenuItem4.Visible = False
        '
        'MnuServis
        '
        Me.MnuServis.Index = 5
        Me.MnuServis.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuSS, Me.MenuItem11, Me.MnuStreamPrint, Me.MnuStreamPrintDoc, Me.MenuItem13, Me.MnuSystemCalendar, Me.MnuCalcDate, Me.MenuItem14, Me.MnuTuning})
        Me.MnuServis.Text = "Сервис"
        '
        'MnuSS
        '
        Me.MnuSS.Index = 0
        Me.MnuSS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuSSPS, Me.MnuSSSpr_Confirm})
        Me.MnuSS.Text = "Глобальный поиск "
        '
        'MnuSSPS
        '
        Me.MnuSSPS.Index = 0
        Me.MnuSSPS.Text = "Паспорта сделки"
        '
        'MnuSSSpr_Confirm
        '
        Me.MnuSSSpr_Confirm.Index = 1
        Me.MnuSSSpr_Confirm.Text = "Подтверждающего документа"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 1
        Me.MenuItem11.Text = "-"
        '
        'MnuStreamPrint
        '
        Me.MnuStreamPrint.Index = 2
        Me.MnuStreamPrint.Text = "Потоковая печать документов по текущему ПС"
        '
        'MnuStreamPrintDoc
        '
        Me.MnuStreamPrintDoc.Index = 3
        Me.MnuStreamPrintDoc.ShowShortcut = False
        Me.MnuStreamPrintDoc.Text = "Потоковая печать ПС и ВБК"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 4
        Me.MenuItem13.Text = "-"
        '
        'MnuSystemCalendar
        '
        Me.MnuSystemCalendar.Index = 5
        Me.MnuSystemCalendar.Text = "Календарь системы"
        '
        'MnuCalcDate
        '
        Me.MnuCalcDate.Index = 6
        Me.MnuCalcDate.Text = "Расчёт дат"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 7
        Me.MenuItem14.Text = "-"
        '
        'MnuTuning
        '
        Me.MnuTuning.Index = 8
        Me.MnuTuning.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuPrintSignPS, Me.MnuPrintPS, Me.MenuItem10, Me.MnuPrintSignVBK, Me.MnuPrintKolontitul, Me.MenuItem12, Me.MnuPrintSignSPR_VO, Me.MnuPrintSignSPR_PD, Me.MnuPrintSignSPR_PVRF, Me.MenuItem15, Me.MnuColorTuning, Me.MenuItem6, Me.MnuClearTuning, Me.MenuItem21, Me.MnuTunerVIDOP, Me.MenuItem1, Me.MnuTunerVIDOPForKontrakt, Me.MnuTunerVIDOPForKredit, Me.MenuItem19, Me.MnuTunerWarn})
        Me.MnuTuning.Text = "Настройка"
        '
        'MnuPrintSignPS
        '
        Me.MnuPrintSignPS.Index = 0
        Me.MnuPrintSignPS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuPrintSignPSYes, Me.MnuPrintSignPSNo})
        Me.MnuPrintSignPS.Text = "Печать подписей в ПС"
        '
        'MnuPrintSignPSYes
        '
        Me.MnuPrintSignPSYes.Checked = True
        Me.MnuPrintSignPSYes.Index = 0
        Me.MnuPrintSignPSYes.Text = "Печатать "
        '
        'MnuPrintSignPSNo
        '
        Me.MnuPrintSignPSNo.Index = 1
        Me.MnuPrintSignPSNo.Text = "Не печатать"
        '
        'MnuPrintPS
        '
        Me.MnuPrintPS.Index = 1
        Me.MnuPrintPS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuPrintPS1713, Me.MnuPrintPS117})
        Me.MnuPrintPS.Text = "Выбор формы печати ПС, оформленных до 01.11.2006 г."
        '
        'MnuPrintPS1713
        '
        Me.MnuPrintPS1713.Index = 0
        Me.MnuPrintPS1713.Text = "По форме Инструкции 117-И с учетом Указания 1713-У"
        '
        'MnuPrintPS117
        '
        Me.MnuPrintPS117.Index = 1
        Me.MnuPrintPS117.Text = "По форме Инструкции 117-И"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 2
        Me.MenuItem10.Text = "-"
        '
        'MnuPrintSignVBK
        '
        Me.MnuPrintSignVBK.Index = 3
        Me.MnuPrintSignVBK.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuPrintSignVBKYes, Me.MnuPrintSignVBKNo, Me.MnuPrintSignVBKConfirm})
        Me.MnuPrintSignVBK.Text = "Печать подписей в ВБК"
        '
        'MnuPrintSignVBKYes
        '
        Me.MnuPrintSignVBKYes.Index = 0
        Me.MnuPrintSignVBKYes.Text = "Печатать "
        '
        'MnuPrintSignVBKNo
        '
        Me.MnuPrintSignVBKNo.Index = 1
        Me.MnuPrintSignVBKNo.Text = "Не печатать"
        '
        'MnuPrintSignVBKConfirm
        '
        Me.MnuPrintSignVBKConfirm.Index = 2
        Me.MnuPrintSignVBKConfirm.Text = "Подтверждать"
        Me.MnuPrintSignVBKConfirm.Visible = False
        '
        'MnuPrintKolontitul
        '
        Me.MnuPrintKolontitul.Index = 4
        Me.MnuPrintKolontitul.Text = "Печать колонтитула в ВБК"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 5
        Me.MenuItem12.Text = "-"
        '
        'MnuPrintSignSPR_VO
        '
        Me.MnuPrintSignSPR_VO.Index = 6
        Me.MnuPrintSignSPR_VO.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuPrintSignSPR_VO_Yes, Me.MnuPrintSignSPR_VO_No})
        Me.MnuPrintSignSPR_VO.Text = "Печать подписей в Справках о валютных операциях"
        '
        'MnuPrintSignSPR_VO_Yes
        '
        Me.MnuPrintSignSPR_VO_Yes.Index = 0
        Me.MnuPrintSignSPR_VO_Yes.Text = "Печатать"
        '
        'MnuPrintSignSPR_VO_No
        '
        Me.MnuPrintSignSPR_VO_No.Index = 1
        Me.MnuPrintSignSPR_VO_No.Text = "Не печатать"
        '
        'MnuPrintSignSPR_PD
        '
        Me.MnuPrintSignSPR_PD.Index = 7
        Me.MnuPrintSignSPR_PD.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuPrintSignSPR_PD_Yes, Me.MnuPrintSignSPR_PD_No})
        Me.MnuPrintSignSPR_PD.Text = "Печать подписей в Справках о подтверждающих документах"
        '
        'MnuPrintSignSPR_PD_Yes
        '
        Me.MnuPrintSignSPR_PD_Yes.Index = 0
        Me.MnuPrintSignSPR_PD_Yes.Text = "Печатать"
        '
        'MnuPrintSignSPR_PD_No
        '
        Me.MnuPrintSignSPR_PD_No.Index = 1
        Me.MnuPrintSignSPR_PD_No.Text = "Не печатать"
        '
        'MnuPrintSignSPR_PVRF
        '
        Me.MnuPrintSignSPR_PVRF.Index = 8
        Me.MnuPrintSignSPR_PVRF.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuPrintSignSPR_PVRF_Yes, Me.MnuPrintSignSPR_PVRF_No})
        Me.MnuPrintSignSPR_PVRF.Text = "Печать подписей в Справках о поступлении валюты РФ "
        '
        'MnuPrintSignSPR_PVRF_Yes
        '
        Me.MnuPrintSignSPR_PVRF_Yes.Index = 0
        Me.MnuPrintSignSPR_PVRF_Yes.Text = "Печатать"
        '
        'MnuPrintSignSPR_PVRF_No
        '
        Me.MnuPrintSignSPR_PVRF_No.Index = 1
        Me.MnuPrintSignSPR_PVRF_No.Text = "Не печатать"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 9
        Me.MenuItem15.Text = "-"
        '
        'MnuColorTuning
        '
        Me.MnuColorTuning.Index = 10
        Me.MnuColorTuning.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuColorTunningOn, Me.MnuColorTunningOff})
        Me.MnuColorTuning.Text = "Цветовая поддержка "
        '
        'MnuColorTunningOn
        '
        Me.MnuColorTunningOn.Index = 0
        Me.MnuColorTunningOn.Text = "Включить"
        '
        'MnuColorTunningOff
        '
        Me.MnuColorTunningOff.Index = 1
        Me.MnuColorTunningOff.Text = "Отключить"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 11
        Me.MenuItem6.Text = "-"
        '
        'MnuClearTuning
        '
        Me.MnuClearTuning.Index = 12
        Me.MnuClearTuning.Text = "Очистка полей форм ввода"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 13
        Me.MenuItem21.Text = "-"
        '
        'MnuTunerVIDOP
        '
        Me.MnuTunerVIDOP.Index = 14
        Me.MnuTunerVIDOP.Text = "Отображение кода вида работ, услуг и т.д. из ПС в Платеже"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 15
        Me.MenuItem1.Text = "-"
        '
        'MnuTunerVIDOPForKontrakt
        '
        Me.MnuTunerVIDOPForKontrakt.Index = 16
        Me.MnuTunerVIDOPForKontrakt.Text = "Коды ВО, используемые в Платежах по ПС (контракты)"
        '
        'MnuTunerVIDOPForKredit
        '
        Me.MnuTunerVIDOPForKredit.Index = 17
        Me.MnuTunerVIDOPForKredit.Text = "Коды ВО, используемые в Платежах по ПС (кредитные договоры)"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 18
        Me.MenuItem19.Text = "-"
        '
        'MnuTunerWarn
        '
        Me.MnuTunerWarn.Index = 19
        Me.MnuTunerWarn.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuTunerWarn5, Me.MnuTunerWarn10, Me.MnuTunerWarn15})
        Me.MnuTunerWarn.Text = "Предупреждение об истечении контрольных сроков"
        '
        'MnuTunerWarn5
        '
        Me.MnuTunerWarn5.Index = 0
        Me.MnuTunerWarn5.Text = "за  5 дней"
        '
        'MnuTunerWarn10
        '
        Me.MnuTunerWarn10.Index = 1
        Me.MnuTunerWarn10.Text = "за 10 дней"
        '
        'MnuTunerWarn15
        '
        Me.MnuTunerWarn15.Index = 2
        Me.MnuTunerWarn15.Text = "за 15 дней"
        '
        'MnuApp
        '
        Me.MnuApp.Index = 6
        Me.MnuApp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAрр_Query, Me.MnuAрр_NSI, Me.MnuAрр_Tuning, Me.MenuItem16, Me.MnuAрр_Admin})
        Me.MnuApp.Text = "Приложения"
        '
        'MnuAрр_Query
        '
        Me.MnuAрр_Query.Index = 0
        Me.MnuAрр_Query.Text = "Генератор запросов"
        '
        'MnuAрр_NSI
        '
        Me.MnuAрр_NSI.Index = 1
        Me.MnuAрр_NSI.Text = "Нормативно-справочная информация"
        '
        'MnuAрр_Tuning
        '
        Me.MnuAрр_Tuning.Index = 2
        Me.MnuAрр_Tuning.Text = "Настройка программных средств"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 3
        Me.MenuItem16.Text = "-"
        '
        'MnuAрр_Admin
        '
        Me.MnuAрр_Admin.Index = 4
        Me.MnuAрр_Admin.Text = "Администратор Пользователей программных средств"
        '
        'MnuWindow
        '
        Me.MnuWindow.Index = 7
        Me.MnuWindow.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.WindowCascade, Me.WindowArrange, Me.WindowHorizontal, Me.WindowVertical, Me.MenuItem7, Me.MnuCloseAllWindows})
        Me.MnuWindow.Text = "Окно"
        '
        'WindowCascade
        '
        Me.WindowCascade.Index = 0
        Me.WindowCascade.Text = "Каскадом"
        '
        'WindowArrange
        '
        Me.WindowArrange.Index = 1
        Me.WindowArrange.Text = "Упорядочить значки"
        Me.WindowArrange.Visible = False
        '
        'WindowHorizontal
        '
        Me.WindowHorizontal.Index = 2
        Me.WindowHorizontal.Text = "Горизонтально"
        '
        'WindowVertical
        '
        Me.WindowVertical.Index = 3
        Me.WindowVertical.Text = "Вертикально"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 4
        Me.MenuItem7.Text = "-"
        '
        'MnuCloseAllWindows
        '
        Me.MnuCloseAllWindows.Index = 5
        Me.MnuCloseAllWindows.Text = "Закрыть все окна"
        '
        'MenuSpravka
        '
        Me.MenuSpravka.Index = 8
        Me.MenuSpravka.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAboutNews, Me.mnuHelp, Me.MenuItem8, Me.mnuAbout})
        Me.MenuSpravka.Text = "Справка"
        '
        'mnuAboutNews
        '
        Me.mnuAboutNews.Index = 0
        Me.mnuAboutNews.Text = "Что нового в ВК УВЭД версии 1.2.0 ?"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 1
        Me.mnuHelp.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.mnuHelp.Text = "Руководство пользователя"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 2
        Me.MenuItem8.Text = "-"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 3
        Me.mnuAbout.Text = "О программе"
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarBanks, Me.ToolBarUpolnomR, Me.ToolBarScheta, Me.ToolBarIn_Partners, Me.ToolBarIn_Part_Banks, Me.ToolBarButtonSpace1, Me.ToolBarDOGOVOR, Me.ToolBarPS, Me.ToolBarCredit, Me.ToolBarOplata, Me.ToolBarVAL_OPR, Me.ToolBarCONFIRM, Me.ToolBarRUB, Me.ToolBarOBESPECH, Me.ToolBarREZERV, Me.ToolBarKREDIT, Me.ToolBarISPOLNEN, Me.ToolBarButtonSpace2, Me.ToolBarFiles, Me.ToolBarSeparator, Me.ToolBarButtonSpace3, Me.ToolBarAppQuery, Me.ToolBarAppNSI, Me.ToolBarAppTuning, Me.ToolBarAppADMIN, Me.ToolBarButtonSpace4})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(672, 37)
        Me.ToolBar1.TabIndex = 1
        '
        'ToolBarBanks
        '
        Me.ToolBarBanks.ImageIndex = 14
        Me.ToolBarBanks.ToolTipText = "Уполномоченные Банки"
        '
        'ToolBarUpolnomR
        '
        Me.ToolBarUpolnomR.ImageIndex = 1
        Me.ToolBarUpolnomR.ToolTipText = "Уполномоченные лица Участника ВЭД"
        '
        'ToolBarScheta
        '
        Me.ToolBarScheta.ImageIndex = 2
        Me.ToolBarScheta.ToolTipText = "Счета Участника ВЭД"
        '
        'ToolBarIn_Partners
        '
        Me.ToolBarIn_Partners.ImageIndex = 3
        Me.ToolBarIn_Partners.ToolTipText = "Иностранные контрагенты"
        '
        'ToolBarIn_Part_Banks
        '
        Me.ToolBarIn_Part_Banks.ImageIndex = 15
        Me.ToolBarIn_Part_Banks.ToolTipText = "Банки Иностранных контрагентов"
        '
        'ToolBarButtonSpace1
        '
        Me.ToolBarButtonSpace1.Enabled = False
        '
        'ToolBarDOGOVOR
        '
        Me.ToolBarDOGOVOR.ImageIndex = 21
        Me.ToolBarDOGOVOR.ToolTipText = "Договоры"
        '
        'ToolBarPS
        '
        Me.ToolBarPS.ImageIndex = 4
        Me.ToolBarPS.ToolTipText = "Паспорта сделок "
        '
        'ToolBarCredit
        '
        Me.ToolBarCredit.ImageIndex = 5
        Me.ToolBarCredit.ToolTipText = "Паспорта сделок (кредитные договоры)"
        Me.ToolBarCredit.Visible = False
        '
        'ToolBarOplata
        '
        Me.ToolBarOplata.ImageIndex = 6
        Me.ToolBarOplata.ToolTipText = "Платежи"
        '
        'ToolBarVAL_OPR
        '
        Me.ToolBarVAL_OPR.ImageIndex = 7
        Me.ToolBarVAL_OPR.ToolTipText = "Справки о валютных операциях"
        '
        'ToolBarCONFIRM
        '
        Me.ToolBarCONFIRM.ImageIndex = 8
        Me.ToolBarCONFIRM.ToolTipText = "Справки о подтверждающих документах"
        '
        'ToolBarRUB
        '
        Me.ToolBarRUB.ImageIndex = 9
        Me.ToolBarRUB.ToolTipText = "Справки о поступлении валюты РФ"
        '
        'ToolBarOBESPECH
        '
        Me.ToolBarOBESPECH.ImageIndex = 10
        Me.ToolBarOBESPECH.ToolTipText = "Обеспечение исполнения обязательств"
        '
        'ToolBarREZERV
        '
        Me.ToolBarREZERV.ImageIndex = 11
        Me.ToolBarREZERV.ToolTipText = "Реестр внесения и возврата сумм резервирования"
        Me.ToolBarREZERV.Visible = False
        '
        'ToolBarKREDIT
        '
        Me.ToolBarKREDIT.ImageIndex = 12
        Me.ToolBarKREDIT.ToolTipText = "Предоставленный кредит"
        '
        'ToolBarISPOLNEN
        '
        Me.ToolBarISPOLNEN.ImageIndex = 13
        Me.ToolBarISPOLNEN.ToolTipText = "Исполнение обязательств иным способом"
        '
        'ToolBarButtonSpace2
        '
        Me.ToolBarButtonSpace2.Enabled = False
        Me.ToolBarButtonSpace2.Visible = False
        '
        'ToolBarFiles
        '
        Me.ToolBarFiles.ImageIndex = 20
        Me.ToolBarFiles.ToolTipText = "Графические образы документов "
        '
        'ToolBarSeparator
        '
        Me.ToolBarSeparator.Pushed = True
        Me.ToolBarSeparator.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonSpace3
        '
        Me.ToolBarButtonSpace3.Enabled = False
        Me.ToolBarButtonSpace3.Visible = False
        '
        'ToolBarAppQuery
        '
        Me.ToolBarAppQuery.ImageIndex = 16
        Me.ToolBarAppQuery.ToolTipText = "Генератор запросов"
        '
        'ToolBarAppNSI
        '
        Me.ToolBarAppNSI.ImageIndex = 17
        Me.ToolBarAppNSI.ToolTipText = "Нормативно-справочная информация"
        '
        'ToolBarAppTuning
        '
        Me.ToolBarAppTuning.ImageIndex = 18
        Me.ToolBarAppTuning.ToolTipText = "Настройка программных средств"
        '
        'ToolBarAppADMIN
        '
        Me.ToolBarAppADMIN.ImageIndex = 19
        Me.ToolBarAppADMIN.ToolTipText = "Администратор Пользователей программных средств"
        '
        'ToolBarButtonSpace4
        '
        Me.ToolBarButtonSpace4.Enabled = False
        Me.ToolBarButtonSpace4.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(25, 25)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolBar2
        '
        Me.ToolBar2.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar2.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarAdd, Me.ToolBarEdit, Me.ToolBarDelete, Me.ToolBarRefresh, Me.TollBarSpace1, Me.ToolBarView, Me.ToolBarPrint, Me.TollBarSpace2, Me.ToolBarFind, Me.TollBarSpace3, Me.ToolBarFiltr, Me.ToolBarPerenos, Me.ToolBarRaspred, Me.ToolBarSpace4, Me.ToolBarTuning, Me.ToolBarSpace5, Me.ToolBarSpace6, Me.ToolBarExit})
        Me.ToolBar2.DropDownArrows = True
        Me.ToolBar2.ImageList = Me.ImageList2
        Me.ToolBar2.Location = New System.Drawing.Point(0, 37)
        Me.ToolBar2.Name = "ToolBar2"
        Me.ToolBar2.ShowToolTips = True
        Me.ToolBar2.Size = New System.Drawing.Size(672, 34)
        Me.ToolBar2.TabIndex = 4
        '
        'ToolBarAdd
        '
        Me.ToolBarAdd.Enabled = False
        Me.ToolBarAdd.ImageIndex = 0
        Me.ToolBarAdd.ToolTipText = "Добавить"
        '
        'ToolBarEdit
        '
        Me.ToolBarEdit.Enabled = False
        Me.ToolBarEdit.ImageIndex = 1
        Me.ToolBarEdit.ToolTipText = "Изменить"
        '
        'ToolBarDelete
        '
        Me.ToolBarDelete.Enabled = False
        Me.ToolBarDelete.ImageIndex = 2
        Me.ToolBarDelete.ToolTipText = "Удалить"
        '
        'ToolBarRefresh
        '
        Me.ToolBarRefresh.Enabled = False
        Me.ToolBarRefresh.ImageIndex = 3
        Me.ToolBarRefresh.ToolTipText = "Обновить информацию"
        '
        'TollBarSpace1
        '
        Me.TollBarSpace1.Enabled = False
        '
        'ToolBarView
        '
        Me.ToolBarView.Enabled = False
        Me.ToolBarView.ImageIndex = 4
        Me.ToolBarView.ToolTipText = "Просмотр"
        '
        'ToolBarPrint
        '
        Me.ToolBarPrint.Enabled = False
        Me.ToolBarPrint.ImageIndex = 5
        Me.ToolBarPrint.ToolTipText = "Печать"
        '
        'TollBarSpace2
        '
        Me.TollBarSpace2.Enabled = False
        '
        'ToolBarFind
        '
        Me.ToolBarFind.Enabled = False
        Me.ToolBarFind.ImageIndex = 6
        Me.ToolBarFind.ToolTipText = "Поиск локальный"
        '
        'TollBarSpace3
        '
        Me.TollBarSpace3.Enabled = False
        '
        'ToolBarFiltr
        '
        Me.ToolBarFiltr.DropDownMenu = Me.CntMnuFiltr
        Me.ToolBarFiltr.Enabled = False
        Me.ToolBarFiltr.ImageIndex = 8
        Me.ToolBarFiltr.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarFiltr.ToolTipText = "Фильтр"
        '
        'CntMnuFiltr
        '
        Me.CntMnuFiltr.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnFiltrOPL_All, Me.MnFiltrOPL_CurPS, Me.MnFiltrOPL_PoPS, Me.MnFiltrOPL_BezPS, Me.MnFiltrOPL_RaspredPD, Me.MnFiltrOPL_RaspredVozv, Me.MnFiltrOPL_Line, Me.MnFiltrOPL_Enh, Me.MnFiltrPS_All, Me.MnFiltrPS_Open, Me.MnFiltrPS_Close, Me.MnFiltrPS_Contract, Me.MnFiltrPS_Credit, Me.MnFiltrPS_Project, Me.MnFiltrPS_Unload, Me.MnFiltrPS_Line, Me.MnFiltrPS_Enh, Me.MnFiltrSPR_CONFIRM_All, Me.MnFiltrSPR_CONFIRM_RaspredOplata, Me.MnFiltrSPR_CONFIRM_NotBank, Me.MnFiltrSPR_CONFIRM_Unload, Me.MnFiltrSPR_CONFIRM_Warn, Me.MnFiltrSPR_CONFIRM_Viol, Me.MnFiltrSPR_CONFIRM_Line, Me.MnFiltrSPR_CONFIRM_Enh, Me.MnFiltrSPR_VAL_OPR_All, Me.MnFiltrSPR_VAL_OPR_CurPS, Me.MnFiltrSPR_VAL_OPR_BezPS, Me.MnFiltrSPR_VAL_OPR_NotBank, Me.MnFiltrSPR_VAL_OPR_Unload, Me.MnFiltrSPR_VAL_OPR_Warn, Me.MnFiltrSPR_VAL_OPR_Viol, Me.MnFiltrSPR_VAL_OPR_Line, Me.MnFiltrSPR_VAL_OPR_Enh, Me.MnFiltrSPR_RUB_All, Me.MnFiltrSPR_RUB_CurPS, Me.MnFiltrSPR_RUB_NotBank, Me.MnFiltrSPR_RUB_Unload, Me.MnFiltrSPR_RUB_Warn, Me.MnFiltrSPR_RUB_Viol, Me.MnFiltrSPR_RUB_Line, Me.MnFiltrSPR_RUB_Enh, Me.MnFiltrDOGOVOR_All, Me.MnFiltrDOGOVOR_CurPS, Me.MnFiltrDOGOVOR_CurPSplus, Me.MnFiltrDOGOVOR_PoPS, Me.MnFiltrDOGOVOR_BezPS, Me.MnFiltrDOGOVOR_Contract, Me.MnFiltrDOGOVOR_Credit, Me.MnFiltrDOGOVOR_CurPartner})
        '
        'MnFiltrOPL_All
        '
        Me.MnFiltrOPL_All.Index = 0
        Me.MnFiltrOPL_All.Text = "Все Платежи"
        '
        'MnFiltrOPL_CurPS
        '
        Me.MnFiltrOPL_CurPS.Index = 1
        Me.MnFiltrOPL_CurPS.Text = "Платежи по текущему ПС"
        '
        'MnFiltrOPL_PoPS
        '
        Me.MnFiltrOPL_PoPS.Index = 2
        Me.MnFiltrOPL_PoPS.Text = "Платежи по ПС"
        '
        'MnFiltrOPL_BezPS
        '
        Me.MnFiltrOPL_BezPS.Index = 3
        Me.MnFiltrOPL_BezPS.Text = "Платежи без ПС"
        '
        'MnFiltrOPL_RaspredPD
        '
        Me.MnFiltrOPL_RaspredPD.Index = 4
        Me.MnFiltrOPL_RaspredPD.Text = "Платежи с распределением на ПД"
        '
        'MnFiltrOPL_RaspredVozv
        '
        Me.MnFiltrOPL_RaspredVozv.Index = 5
        Me.MnFiltrOPL_RaspredVozv.Text = "Возвраты (Платежи) с распределением на Платежи (Возвраты)"
        '
        'MnFiltrOPL_Line
        '
        Me.MnFiltrOPL_Line.Index = 6
        Me.MnFiltrOPL_Line.Text = "-"
        '
        'MnFiltrOPL_Enh
        '
        Me.MnFiltrOPL_Enh.Index = 7
        Me.MnFiltrOPL_Enh.Text = "Расширенный фильтр по Платежам"
        '
        'MnFiltrPS_All
        '
        Me.MnFiltrPS_All.Index = 8
        Me.MnFiltrPS_All.Text = "Все ПС"
        '
        'MnFiltrPS_Open
        '
        Me.MnFiltrPS_Open.Index = 9
        Me.MnFiltrPS_Open.Text = "Открытые ПС (без проектов)"
        '
        'MnFiltrPS_Close
        '
        Me.MnFiltrPS_Close.Index = 10
        Me.MnFiltrPS_Close.Text = "Закрытые ПС (без проектов)"
        '
        'MnFiltrPS_Contract
        '
        Me.MnFiltrPS_Contract.Index = 11
        Me.MnFiltrPS_Contract.Text = "Контрактные ПС"
        '
        'MnFiltrPS_Credit
        '
        Me.MnFiltrPS_Credit.Index = 12
        Me.MnFiltrPS_Credit.Text = "Кредитные ПС"
        '
        'MnFiltrPS_Project
        '
        Me.MnFiltrPS_Project.Index = 13
        Me.MnFiltrPS_Project.Text = "Проекты ПС"
        '
        'MnFiltrPS_Unload
        '
        Me.MnFiltrPS_Unload.Index = 14
        Me.MnFiltrPS_Unload.Text = "Проекты ПС, переданные в Банк"
        '
        'MnFiltrPS_Line
        '
        Me.MnFiltrPS_Line.Index = 15
        Me.MnFiltrPS_Line.Text = "-"
        '
        'MnFiltrPS_Enh
        '
        Me.MnFiltrPS_Enh.Index = 16
        Me.MnFiltrPS_Enh.Text = "Расширенный фильтр по ПС"
        '
        'MnFiltrSPR_CONFIRM_All
        '
        Me.MnFiltrSPR_CONFIRM_All.Index = 17
        Me.MnFiltrSPR_CONFIRM_All.Text = "Все ПД по текущему ПС"
        '
        'MnFiltrSPR_CONFIRM_RaspredOplata
        '
        Me.MnFiltrSPR_CONFIRM_RaspredOplata.Index = 18
        Me.MnFiltrSPR_CONFIRM_RaspredOplata.Text = "ПД по текущему ПС с распределением на Платежи"
        '
        'MnFiltrSPR_CONFIRM_NotBank
        '
        Me.MnFiltrSPR_CONFIRM_NotBank.Index = 19
        Me.MnFiltrSPR_CONFIRM_NotBank.Text = "ПД по текущему ПС из Справок, не представленных в Банк"
        '
        'MnFiltrSPR_CONFIRM_Unload
        '
        Me.MnFiltrSPR_CONFIRM_Unload.Index = 20
        Me.MnFiltrSPR_CONFIRM_Unload.Text = "ПД по текущему ПС, переданные в Банк (проекты)"
        '
        'MnFiltrSPR_CONFIRM_Warn
        '
        Me.MnFiltrSPR_CONFIRM_Warn.Index = 21
        Me.MnFiltrSPR_CONFIRM_Warn.Text = "ПД по текущему ПС с истекающим контрольным сроком"
        '
        'MnFiltrSPR_CONFIRM_Viol
        '
        Me.MnFiltrSPR_CONFIRM_Viol.Index = 22
        Me.MnFiltrSPR_CONFIRM_Viol.Text = "ПД по текущему ПС с нарушением Положения ЦБ России № 258-П пункт 2.4 "
        '
        'MnFiltrSPR_CONFIRM_Line
        '
        Me.MnFiltrSPR_CONFIRM_Line.Index = 23
        Me.MnFiltrSPR_CONFIRM_Line.Text = "-"
        '
        'MnFiltrSPR_CONFIRM_Enh
        '
        Me.MnFiltrSPR_CONFIRM_Enh.Index = 24
        Me.MnFiltrSPR_CONFIRM_Enh.Text = "Расширенный фильтр по ПД по текущему ПС"
        '
        'MnFiltrSPR_VAL_OPR_All
        '
        Me.MnFiltrSPR_VAL_OPR_All.Index = 25
        Me.MnFiltrSPR_VAL_OPR_All.Text = "Все валютные операции"
        '
        'MnFiltrSPR_VAL_OPR_CurPS
        '
        Me.MnFiltrSPR_VAL_OPR_CurPS.Index = 26
        Me.MnFiltrSPR_VAL_OPR_CurPS.Text = "Валютные операции по текущему ПС"
        '
        'MnFiltrSPR_VAL_OPR_BezPS
        '
        Me.MnFiltrSPR_VAL_OPR_BezPS.Index = 27
        Me.MnFiltrSPR_VAL_OPR_BezPS.Text = "Валютные операции без ПС"
        '
        'MnFiltrSPR_VAL_OPR_NotBank
        '
        Me.MnFiltrSPR_VAL_OPR_NotBank.Index = 28
        Me.MnFiltrSPR_VAL_OPR_NotBank.Text = "Валютные операции из Справок, не представленных в Банк"
        '
        'MnFiltrSPR_VAL_OPR_Unload
        '
        Me.MnFiltrSPR_VAL_OPR_Unload.Index = 29
        Me.MnFiltrSPR_VAL_OPR_Unload.Text = "Валютные операции, переданные в Банк (проекты)"
        '
        'MnFiltrSPR_VAL_OPR_Warn
        '
        Me.MnFiltrSPR_VAL_OPR_Warn.Index = 30
        Me.MnFiltrSPR_VAL_OPR_Warn.Text = "Валютные операции с истекающим контрольным сроком"
        '
        'MnFiltrSPR_VAL_OPR_Viol
        '
        Me.MnFiltrSPR_VAL_OPR_Viol.Index = 31
        Me.MnFiltrSPR_VAL_OPR_Viol.Text = "Валютные операции с нарушением Инструкции ЦБ России № 117-И пункт 1.3"
        '
        'MnFiltrSPR_VAL_OPR_Line
        '
        Me.MnFiltrSPR_VAL_OPR_Line.Index = 32
        Me.MnFiltrSPR_VAL_OPR_Line.Text = "-"
        '
        'MnFiltrSPR_VAL_OPR_Enh
        '
        Me.MnFiltrSPR_VAL_OPR_Enh.Index = 33
        Me.MnFiltrSPR_VAL_OPR_Enh.Text = "Расширенный фильтр по валютным операциям"
        '
        'MnFiltrSPR_RUB_All
        '
        Me.MnFiltrSPR_RUB_All.Index = 34
        Me.MnFiltrSPR_RUB_All.Text = "Все поступления валюты РФ"
        '
        'MnFiltrSPR_RUB_CurPS
        '
        Me.MnFiltrSPR_RUB_CurPS.Index = 35
        Me.MnFiltrSPR_RUB_CurPS.Text = "Поступления валюты РФ по текущему ПС"
        '
        'MnFiltrSPR_RUB_NotBank
        '
        Me.MnFiltrSPR_RUB_NotBank.Index = 36
        Me.MnFiltrSPR_RUB_NotBank.Text = "Поступления валюты РФ из Справок, не представленных в Банк"
        '
        'MnFiltrSPR_RUB_Unload
        '
        Me.MnFiltrSPR_RUB_Unload.Index = 37
        Me.MnFiltrSPR_RUB_Unload.Text = "Поступления валюты РФ, переданные в Банк (проекты)"
        '
        'MnFiltrSPR_RUB_Warn
        '
        Me.MnFiltrSPR_RUB_Warn.Index = 38
        Me.MnFiltrSPR_RUB_Warn.Text = "Поступления валюты РФ с истекающим контрольным сроком"
        '
        'MnFiltrSPR_RUB_Viol
        '
        Me.MnFiltrSPR_RUB_Viol.Index = 39
        Me.MnFiltrSPR_RUB_Viol.Text = "Поступления валюты РФ с нарушением Положения ЦБ России № 258-П пункт 2.7, Инстру" & _
            "кции ЦБ России № 117-И пункт 2.4  "
        '
        'MnFiltrSPR_RUB_Line
        '
        Me.MnFiltrSPR_RUB_Line.Index = 40
        Me.MnFiltrSPR_RUB_Line.Text = "-"
        '
        'MnFiltrSPR_RUB_Enh
        '
        Me.MnFiltrSPR_RUB_Enh.Index = 41
        Me.MnFiltrSPR_RUB_Enh.Text = "Расширенный фильтр по поступлениям валюты РФ"
        '
        'MnFiltrDOGOVOR_All
        '
        Me.MnFiltrDOGOVOR_All.Index = 42
        Me.MnFiltrDOGOVOR_All.Text = "Все Договоры"
        '
        'MnFiltrDOGOVOR_CurPS
        '
        Me.MnFiltrDOGOVOR_CurPS.Index = 43
        Me.MnFiltrDOGOVOR_CurPS.Text = "Договор по текущему ПС"
        '
        'MnFiltrDOGOVOR_CurPSplus
        '
        Me.MnFiltrDOGOVOR_CurPSplus.Index = 44
        Me.MnFiltrDOGOVOR_CurPSplus.Text = "Договор по текущему ПС + предыдущие условия Договора"
        '
        'MnFiltrDOGOVOR_PoPS
        '
        Me.MnFiltrDOGOVOR_PoPS.Index = 45
        Me.MnFiltrDOGOVOR_PoPS.Text = "Договоры с ПС"
        '
        'MnFiltrDOGOVOR_BezPS
        '
        Me.MnFiltrDOGOVOR_BezPS.Index = 46
        Me.MnFiltrDOGOVOR_BezPS.Text = "Договоры без ПС"
        '
        'MnFiltrDOGOVOR_Contract
        '
        Me.MnFiltrDOGOVOR_Contract.Index = 47
        Me.MnFiltrDOGOVOR_Contract.Text = "Контрактные Договоры"
        '
        'MnFiltrDOGOVOR_Credit
        '
        Me.MnFiltrDOGOVOR_Credit.Index = 48
        Me.MnFiltrDOGOVOR_Credit.Text = "Кредитные Договоры"
        '
        'MnFiltrDOGOVOR_CurPartner
        '
        Me.MnFiltrDOGOVOR_CurPartner.Index = 49
        Me.MnFiltrDOGOVOR_CurPartner.Text = "Договоры с выбранным Иностранным контрагентом"
        '
        'ToolBarPerenos
        '
        Me.ToolBarPerenos.DropDownMenu = Me.CnttMnuPerenos
        Me.ToolBarPerenos.Enabled = False
        Me.ToolBarPerenos.ImageIndex = 9
        Me.ToolBarPerenos.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarPerenos.ToolTipText = "Перенос данных"
        '
        'CnttMnuPerenos
        '
        Me.CnttMnuPerenos.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.SPR_VAL_OPR, Me.SPR_RUB, Me.OPLATA})
        '
        'SPR_VAL_OPR
        '
        Me.SPR_VAL_OPR.Index = 0
        Me.SPR_VAL_OPR.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.New_SPR_VAL_OPR, Me.EXIST_SPR_VAL_OPR})
        Me.SPR_VAL_OPR.Text = "Перенос данных в Справку о валютных операциях"
        '
        'New_SPR_VAL_OPR
        '
        Me.New_SPR_VAL_OPR.Index = 0
        Me.New_SPR_VAL_OPR.Text = "в новую справку "
        '
        'EXIST_SPR_VAL_OPR
        '
        Me.EXIST_SPR_VAL_OPR.Index = 1
        Me.EXIST_SPR_VAL_OPR.Text = "в существующую справку "
        '
        'SPR_RUB
        '
        Me.SPR_RUB.Index = 1
        Me.SPR_RUB.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.NEW_SPR_RUB, Me.EXIST_SPR_RUB})
        Me.SPR_RUB.Text = "Перенос данных в Справку о поступлении валюты РФ"
        '
        'NEW_SPR_RUB
        '
        Me.NEW_SPR_RUB.Index = 0
        Me.NEW_SPR_RUB.Text = "в новую справку "
        '
        'EXIST_SPR_RUB
        '
        Me.EXIST_SPR_RUB.Index = 1
        Me.EXIST_SPR_RUB.Text = "в существующую справку "
        '
        'OPLATA
        '
        Me.OPLATA.Index = 2
        Me.OPLATA.Text = "Перенос данных в Платёж"
        '
        'ToolBarRaspred
        '
        Me.ToolBarRaspred.DropDownMenu = Me.CnttMnuRaspred
        Me.ToolBarRaspred.Enabled = False
        Me.ToolBarRaspred.ImageIndex = 10
        Me.ToolBarRaspred.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarRaspred.ToolTipText = "Распределение"
        '
        'CnttMnuRaspred
        '
        Me.CnttMnuRaspred.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.RasprOplata_SPR_CONFIRM, Me.RasprOplata_Oplata, Me.RasprSPR_CONFIRM_Oplata})
        '
        'RasprOplata_SPR_CONFIRM
        '
        Me.RasprOplata_SPR_CONFIRM.Index = 0
        Me.RasprOplata_SPR_CONFIRM.Text = "Распределение Платежа на ПД"
        '
        'RasprOplata_Oplata
        '
        Me.RasprOplata_Oplata.Index = 1
        Me.RasprOplata_Oplata.Text = "Распределение Возврата на Платежи"
        '
        'RasprSPR_CONFIRM_Oplata
        '
        Me.RasprSPR_CONFIRM_Oplata.Index = 2
        Me.RasprSPR_CONFIRM_Oplata.Text = "Распределение ПД на Платежи"
        '
        'ToolBarSpace4
        '
        Me.ToolBarSpace4.Enabled = False
        '
        'ToolBarTuning
        '
        Me.ToolBarTuning.Enabled = False
        Me.ToolBarTuning.ImageIndex = 12
        Me.ToolBarTuning.ToolTipText = "Настройка формы добавления, коррекции"
        '
        'ToolBarSpace5
        '
        Me.ToolBarSpace5.Enabled = False
        '
        'ToolBarSpace6
        '
        Me.ToolBarSpace6.Enabled = False
        '
        'ToolBarExit
        '
        Me.ToolBarExit.ImageIndex = 7
        Me.ToolBarExit.ToolTipText = "Выход"
        '
        'ImageList2
        '
        Me.ImageList2.ImageSize = New System.Drawing.Size(22, 22)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 379)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.Size = New System.Drawing.Size(672, 20)
        Me.StatusBar1.TabIndex = 6
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Icon = CType(resources.GetObject("StatusBarPanel1.Icon"), System.Drawing.Icon)
        Me.StatusBarPanel1.MinWidth = 0
        Me.StatusBarPanel1.Width = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GrpPS)
        Me.Panel1.Controls.Add(Me.GrpResidents)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 71)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(672, 57)
        Me.Panel1.TabIndex = 8
        '
        'GrpPS
        '
        Me.GrpPS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpPS.Controls.Add(Me.CmbPS)
        Me.GrpPS.Controls.Add(Me.btnFindPS)
        Me.GrpPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GrpPS.Location = New System.Drawing.Point(424, 0)
        Me.GrpPS.Name = "GrpPS"
        Me.GrpPS.Size = New System.Drawing.Size(240, 48)
        Me.GrpPS.TabIndex = 1
        Me.GrpPS.TabStop = False
        Me.GrpPS.Text = "Паспорт сделки"
        '
        'CmbPS
        '
        Me.CmbPS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbPS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPS.DropDownWidth = 184
        Me.CmbPS.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CmbPS.Location = New System.Drawing.Point(12, 16)
        Me.CmbPS.MaxDropDownItems = 18
        Me.CmbPS.Name = "CmbPS"
        Me.CmbPS.Size = New System.Drawing.Size(184, 23)
        Me.CmbPS.TabIndex = 0
        '
        'btnFindPS
        '
        Me.btnFindPS.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnFindPS.Image = CType(resources.GetObject("btnFindPS.Image"), System.Drawing.Image)
        Me.btnFindPS.Location = New System.Drawing.Point(203, 16)
        Me.btnFindPS.Name = "btnFindPS"
        Me.btnFindPS.Size = New System.Drawing.Size(27, 23)
        Me.btnFindPS.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnFindPS, "Глобальный поиск Паспорта сделки")
        '
        'GrpResidents
        '
        Me.GrpResidents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpResidents.Controls.Add(Me.CmbResidents)
        Me.GrpResidents.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GrpResidents.Location = New System.Drawing.Point(3, 0)
        Me.GrpResidents.Name = "GrpResidents"
        Me.GrpResidents.Size = New System.Drawing.Size(413, 48)
        Me.GrpResidents.TabIndex = 0
        Me.GrpResidents.TabStop = False
        Me.GrpResidents.Text = "Участник ВЭД"
        '
        'CmbResidents
        '
        Me.CmbResidents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbResidents.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbResidents.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CmbResidents.Location = New System.Drawing.Point(8, 17)
        Me.CmbResidents.MaxDropDownItems = 18
        Me.CmbResidents.Name = "CmbResidents"
        Me.CmbResidents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbResidents.Size = New System.Drawing.Size(396, 23)
        Me.CmbResidents.TabIndex = 0
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "VK.CHM"
        '
        'CmbRESIDENT_ID
        '
        Me.CmbRESIDENT_ID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbRESIDENT_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbRESIDENT_ID.Location = New System.Drawing.Point(8, 240)
        Me.CmbRESIDENT_ID.MaxDropDownItems = 18
        Me.CmbRESIDENT_ID.Name = "CmbRESIDENT_ID"
        Me.CmbRESIDENT_ID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbRESIDENT_ID.Size = New System.Drawing.Size(392, 21)
        Me.CmbRESIDENT_ID.TabIndex = 2
        Me.CmbRESIDENT_ID.Visible = False
        '
        'CmbPS_ID
        '
        Me.CmbPS_ID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbPS_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPS_ID.DropDownWidth = 184
        Me.CmbPS_ID.Location = New System.Drawing.Point(424, 240)
        Me.CmbPS_ID.MaxDropDownItems = 18
        Me.CmbPS_ID.Name = "CmbPS_ID"
        Me.CmbPS_ID.Size = New System.Drawing.Size(184, 21)
        Me.CmbPS_ID.TabIndex = 3
        Me.CmbPS_ID.Visible = False
        '
        'lblDemoEnd
        '
        Me.lblDemoEnd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDemoEnd.BackColor = System.Drawing.Color.Yellow
        Me.lblDemoEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblDemoEnd.Location = New System.Drawing.Point(16, 144)
        Me.lblDemoEnd.Name = "lblDemoEnd"
        Me.lblDemoEnd.Size = New System.Drawing.Size(640, 40)
        Me.lblDemoEnd.TabIndex = 10
        Me.lblDemoEnd.Text = "Срок  действия  демонстрационной  версии  истёк"
        Me.lblDemoEnd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDemoEnd.Visible = False
        '
        'FrmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(672, 399)
        Me.Controls.Add(Me.lblDemoEnd)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.ToolBar2)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.CmbRESIDENT_ID)
        Me.Controls.Add(Me.CmbPS_ID)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Menu = Me.MainMenu1
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Валютный контроль Участника ВЭД"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GrpPS.ResumeLayout(False)
        Me.GrpResidents.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
