Option Strict Off
Option Explicit On 

Imports System
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Security.Principal
Imports System.Data.OleDb
Imports System.Windows.Forms

Namespace VELVATIX
Partial Public Class FrmMain
	Inherits System.Windows.Forms.Form
	
#Region " Windows Form Designer generated code "
	
	'NOTE: The following procedure is required by the Windows Form Designer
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
        Me.MnuExit_old = New System.Windows.Forms.MenuItem
        Me.MnuDocuments = New System.Windows.Forms.MenuItem
        Me.MnuDOGOVOR = New System.Windows.Forms.MenuItem
        Me.MnuPS = New System.Windows.Forms.MenuItem
        Me.MnuOplata = New System.Windows.Forms.MenuItem
        Me.MnuPD = New System.Windows.Forms.MenuItem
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
        Me.MnuRep_CONFIRM_DOC = New System.Windows.Forms.MenuItem
        Me.MnuRep_SPR_VAL_OPR = New System.Windows.Forms.MenuItem
        Me.MnuRep_CONFIRM_SPR = New System.Windows.Forms.MenuItem
        Me.MnuRep_RUB_SPR = New System.Windows.Forms.MenuItem
        Me.MnuRep_END_RAZRESH = New System.Windows.Forms.MenuItem
        Me.MnuRep_SRP_CONFIRM_DOUBLE = New System.Windows.Forms.MenuItem
        Me.MnuRep_SRP_CONFIRM_DOUBLE_GTD = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.MnuRep_PS_SALDO = New System.Windows.Forms.MenuItem
        Me.MnuRep_PS_SALDO_2 = New System.Windows.Forms.MenuItem
        Me.MnuRep_PS_ZADOL = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MnuRep_PS_REPORT = New System.Windows.Forms.MenuItem
        Me.MenuItem29 = New System.Windows.Forms.MenuItem
        Me.MnuRep_DOGOVOR_SALDO = New System.Windows.Forms.MenuItem
        Me.MnuRep_DOGOVOR_SALDO_2 = New System.Windows.Forms.MenuItem
        Me.MnuRep_DOGOVOR_ZADOL = New System.Windows.Forms.MenuItem
        Me.MenuItem26 = New System.Windows.Forms.MenuItem
        Me.MnuRep_DOGOVOR_OBOROT_CONTRAKT = New System.Windows.Forms.MenuItem
        Me.MnuRep_DOGOVOR_OBOROT_CREDIT = New System.Windows.Forms.MenuItem
        Me.MenuItem22 = New System.Windows.Forms.MenuItem
        Me.MnuRep_DOGOVOR_REPORT = New System.Windows.Forms.MenuItem
        Me.MnuLR = New System.Windows.Forms.MenuItem
        Me.MnuLRPS_D_END_WARNING = New System.Windows.Forms.MenuItem
        Me.MnuLRPS_TO_CLOSE = New System.Windows.Forms.MenuItem
        Me.MnuLRPS_TO_CLOSE_2557U = New System.Windows.Forms.MenuItem
        Me.MnuLRPS_TO_PEREOF = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MnuLRWarn = New System.Windows.Forms.MenuItem
        Me.MnuLRViol = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MnuLRContractSrok_DOG = New System.Windows.Forms.MenuItem
        Me.MnuLRContractSrok = New System.Windows.Forms.MenuItem
        Me.MnuLRContractSrok_OPLATA = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.MnuLRRaspred = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MnuLRD_OZHID = New System.Windows.Forms.MenuItem
        Me.MnuOb = New System.Windows.Forms.MenuItem
        Me.MnuOb_Load = New System.Windows.Forms.MenuItem
        Me.MnuOb_Stat = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.MnuOb_Unload = New System.Windows.Forms.MenuItem
        Me.MnuOb_JournalUnload = New System.Windows.Forms.MenuItem
        Me.MnuOb_ResultUnload = New System.Windows.Forms.MenuItem
        Me.MnuOb_print = New System.Windows.Forms.MenuItem
        Me.MnuServis = New System.Windows.Forms.MenuItem
        Me.MnuSS = New System.Windows.Forms.MenuItem
        Me.MnuSSDOGOVOR = New System.Windows.Forms.MenuItem
        Me.MnuSSPS = New System.Windows.Forms.MenuItem
        Me.MnuSSSpr_Confirm = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MnuStreamPrint_CurPS = New System.Windows.Forms.MenuItem
        Me.MnuStreamPrintDoc = New System.Windows.Forms.MenuItem
        Me.MnuStreamPrintSPR_CONFIRM = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MnuRaspredAll = New System.Windows.Forms.MenuItem
        Me.MnuRaspredAll_Raspred = New System.Windows.Forms.MenuItem
        Me.MnuRaspredAll_CancelRaspred = New System.Windows.Forms.MenuItem
        Me.MenuItem34 = New System.Windows.Forms.MenuItem
        Me.MnuSystemCalendar = New System.Windows.Forms.MenuItem
        Me.MnuCalcDate = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MnuTuning = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignPS = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignPSYes = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignPSNo = New System.Windows.Forms.MenuItem
        Me.MnuPrintGr31PS = New System.Windows.Forms.MenuItem
        Me.MnuPrintGr31PS_N_KONTR = New System.Windows.Forms.MenuItem
        Me.MnuPrintGr31PS_N_DOPSOGL = New System.Windows.Forms.MenuItem
        Me.MnuPrintPS = New System.Windows.Forms.MenuItem
        Me.MnuPrintPS1713 = New System.Windows.Forms.MenuItem
        Me.MnuPrintPS117 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignVBK = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignVBKYes = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignVBKNo = New System.Windows.Forms.MenuItem
        Me.MnuPrintSignVBKConfirm = New System.Windows.Forms.MenuItem
        Me.MnuPrintGr31VBK = New System.Windows.Forms.MenuItem
        Me.MnuPrintGr31VBK_N_KONTR = New System.Windows.Forms.MenuItem
        Me.MnuPrintGr31VBK_N_DOPSOGL = New System.Windows.Forms.MenuItem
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
        Me.MenuItem38 = New System.Windows.Forms.MenuItem
        Me.MnuPrintBankInfoSPR_VO = New System.Windows.Forms.MenuItem
        Me.MnuPrintBankInfoSPR_VO_Yes = New System.Windows.Forms.MenuItem
        Me.MnuPrintBankInfoSPR_VO_No = New System.Windows.Forms.MenuItem
        Me.MnuPrintBankInfoSPR_PD = New System.Windows.Forms.MenuItem
        Me.MnuPrintBankInfoSPR_PD_Yes = New System.Windows.Forms.MenuItem
        Me.MnuPrintBankInfoSPR_PD_No = New System.Windows.Forms.MenuItem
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
        Me.MnuTunerVIDOPForOborot = New System.Windows.Forms.MenuItem
        Me.MnuTunerVIDOPForOborotCredit = New System.Windows.Forms.MenuItem
        Me.MenuItem24 = New System.Windows.Forms.MenuItem
        Me.MnuAutoWarn = New System.Windows.Forms.MenuItem
        Me.MnuAutoWarnOn = New System.Windows.Forms.MenuItem
        Me.MnuAutoWarnOff = New System.Windows.Forms.MenuItem
        Me.MnuAutoWarnDZIO = New System.Windows.Forms.MenuItem
        Me.MnuAutoWarnDZIOOn = New System.Windows.Forms.MenuItem
        Me.MnuAutoWarnDZIOOff = New System.Windows.Forms.MenuItem
        Me.MnuAutoWarnPS_TO_PEREOF = New System.Windows.Forms.MenuItem
        Me.MnuAutoWarnPS_TO_PEREOFOn = New System.Windows.Forms.MenuItem
        Me.MnuAutoWarnPS_TO_PEREOFOff = New System.Windows.Forms.MenuItem
        Me.MenuItem30 = New System.Windows.Forms.MenuItem
        Me.MnuTunerWarn = New System.Windows.Forms.MenuItem
        Me.MnuTunerWarn5 = New System.Windows.Forms.MenuItem
        Me.MnuTunerWarn10 = New System.Windows.Forms.MenuItem
        Me.MnuTunerWarn15 = New System.Windows.Forms.MenuItem
        Me.MnuTunerWarnDZIO = New System.Windows.Forms.MenuItem
        Me.MnuTunerWarnDZIO15 = New System.Windows.Forms.MenuItem
        Me.MnuTunerWarnDZIO30 = New System.Windows.Forms.MenuItem
        Me.MnuTunerWarnDZIO45 = New System.Windows.Forms.MenuItem
        Me.MnuTunerWarnDZIO60 = New System.Windows.Forms.MenuItem
        Me.MenuItem28 = New System.Windows.Forms.MenuItem
        Me.MnuTunerShowDB = New System.Windows.Forms.MenuItem
        Me.MnuTunerShowDB_Yes = New System.Windows.Forms.MenuItem
        Me.MnuTunerShowDB_No = New System.Windows.Forms.MenuItem
        Me.MenuItem25 = New System.Windows.Forms.MenuItem
        Me.MnuZagr = New System.Windows.Forms.MenuItem
        Me.MnuZagrFormatCB = New System.Windows.Forms.MenuItem
        Me.MenuItem27 = New System.Windows.Forms.MenuItem
        Me.MnuZagrFormatVK = New System.Windows.Forms.MenuItem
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
        Me.MnuExit = New System.Windows.Forms.MenuItem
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
        Me.ToolBarPD = New System.Windows.Forms.ToolBarButton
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
        Me.MnFiltrOPL_PS_Contract = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_PS_Contract_0 = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_PS_Contract_1 = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_PS_Contract_2 = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_PS_Contract_3 = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_PS_Contract_4 = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_PS_Contract_9 = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_PS_Credit = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_PS_Credit_0 = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_PS_Credit_5 = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_PS_Credit_6 = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_BezPS = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_RaspredPD = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_RaspredVozv = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_Line = New System.Windows.Forms.MenuItem
        Me.MnFiltrOPL_Enh = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_All = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Open = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Close = New System.Windows.Forms.MenuItem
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
        Me.MnFiltrPS_Project = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Unload = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Line = New System.Windows.Forms.MenuItem
        Me.MnFiltrPS_Enh = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_CONFIRM_All = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_CONFIRM_NotCalc = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_CONFIRM_RaspredOplata = New System.Windows.Forms.MenuItem
        Me.MnFiltrSPR_CONFIRM_FlagReady = New System.Windows.Forms.MenuItem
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
        Me.MnFiltrDOGOVOR_NotReqPS = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_Contract = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_Contract_0 = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_Contract_1 = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_Contract_2 = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_Contract_3 = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_Contract_4 = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_Contract_9 = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_Credit = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_Credit_0 = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_Credit_5 = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_Credit_6 = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_Prochie = New System.Windows.Forms.MenuItem
        Me.MnFiltrDOGOVOR_CurPartner = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_All = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_CurPS = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_CurPSOutSPR = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_PS = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_PS_All = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_PS_1 = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_PS_2 = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_PS_3 = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_PS_4 = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_PS_9 = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_BezPS = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_BezPS_All = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_BezPS_1 = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_BezPS_2 = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_BezPS_3 = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_BezPS_4 = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_BezPS_9 = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_NotCalc = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_RaspredOplata = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_OutSPR = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_InSPR = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_FlagReady = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_NotBank = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_Unload = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_Warn = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_Viol = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_Line = New System.Windows.Forms.MenuItem
        Me.MnFiltrPD_Enh = New System.Windows.Forms.MenuItem
        Me.ToolBarPerenos = New System.Windows.Forms.ToolBarButton
        Me.CnttMnuPerenos = New System.Windows.Forms.ContextMenu
        Me.SPR_VAL_OPR = New System.Windows.Forms.MenuItem
        Me.New_SPR_VAL_OPR = New System.Windows.Forms.MenuItem
        Me.EXIST_SPR_VAL_OPR = New System.Windows.Forms.MenuItem
        Me.SPR_RUB = New System.Windows.Forms.MenuItem
        Me.NEW_SPR_RUB = New System.Windows.Forms.MenuItem
        Me.EXIST_SPR_RUB = New System.Windows.Forms.MenuItem
        Me.NEW_OPLATA = New System.Windows.Forms.MenuItem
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
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.LblShowDB = New System.Windows.Forms.Label
        Me.CmbPS_PRIZ_138 = New System.Windows.Forms.ComboBox
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GrpPS.SuspendLayout()
        Me.GrpResidents.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuRekvizits, Me.MnuDocuments, Me.MnuRep, Me.MnuLR, Me.MnuOb, Me.MnuServis, Me.MnuApp, Me.MnuWindow, Me.MenuSpravka, Me.MnuExit})
        '
        'MnuRekvizits
        '
        Me.MnuRekvizits.Index = 0
        Me.MnuRekvizits.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuBanks, Me.MnuUpolnom, Me.MnuAccounts, Me.MnuIN_PART, Me.MnuIN_PART_BANKS, Me.MenuItem2, Me.MnuExit_old})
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
        Me.MenuItem2.Visible = False
        '
        'MnuExit_old
        '
        Me.MnuExit_old.Index = 6
        Me.MnuExit_old.Text = "Выход"
        Me.MnuExit_old.Visible = False
        '
        'MnuDocuments
        '
        Me.MnuDocuments.Index = 1
        Me.MnuDocuments.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuDOGOVOR, Me.MnuPS, Me.MnuOplata, Me.MnuPD, Me.MnuAllInform, Me.MenuItem23, Me.MnuVBK_Contracts, Me.MnuVBK_Kredits, Me.MenuItem17, Me.MnuGraficFiles})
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
        'MnuPD
        '
        Me.MnuPD.Index = 3
        Me.MnuPD.Text = "Подтверждающие документы"
        '
        'MnuAllInform
        '
        Me.MnuAllInform.Index = 4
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
        Me.MenuItem23.Index = 5
        Me.MenuItem23.Text = "-"
        '
        'MnuVBK_Contracts
        '
        Me.MnuVBK_Contracts.Index = 6
        Me.MnuVBK_Contracts.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuVBK_Contracts_Print, Me.MnuOBESPECH, Me.MenuKREDIT})
        Me.MnuVBK_Contracts.Text = "Ведомость банковского контроля (контракты)"
        '
        'MnuVBK_Contracts_Print
        '
        Me.MnuVBK_Contracts_Print.Index = 0
        Me.MnuVBK_Contracts_Print.Text = "Просмотр и Печать ВБК (контракты)"
        '
        'MnuOBESPECH
        '
        Me.MnuOBESPECH.Index = 1
        Me.MnuOBESPECH.Text = "Обеспечение исполнения обязательств (Раздел IV ВБК по форме 258-П)"
        '
        'MenuKREDIT
        '
        Me.MenuKREDIT.Index = 2
        Me.MenuKREDIT.Text = "Предоставленный кредит в виде предварительной оплаты или отсрочки платежа (Раздел " & _
            "VI ВБК по форме 258-П)"
        '
        'MnuVBK_Kredits
        '
        Me.MnuVBK_Kredits.Index = 7
        Me.MnuVBK_Kredits.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuVBK_Kredits_Print, Me.MnuISPOLNEN})
        Me.MnuVBK_Kredits.Text = "Ведомость банковского контроля (кредитные договоры)"
        '
        'MnuVBK_Kredits_Print
        '
        Me.MnuVBK_Kredits_Print.Index = 0
        Me.MnuVBK_Kredits_Print.Text = "Просмотр и Печать ВБК (кредитные договоры)"
        '
        'MnuISPOLNEN
        '
        Me.MnuISPOLNEN.Index = 1
        Me.MnuISPOLNEN.Text = "Исполнение обязательств иным способом (Раздел III ВБК по форме 117-И)"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 8
        Me.MenuItem17.Text = "-"
        '
        'MnuGraficFiles
        '
        Me.MnuGraficFiles.Index = 9
        Me.MnuGraficFiles.Text = "Графические образы документов "
        '
        'MnuRep
        '
        Me.MnuRep.Index = 2
        Me.MnuRep.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuRep_ListBanks, Me.MnuRep_ListSchet, Me.MnuRep_ListIn_Partner, Me.MnuRep_ListPS, Me.MnuRep_ListOplata, Me.MnuRep_ListOplata2, Me.MnuRep_CONFIRM_DOC, Me.MnuRep_SPR_VAL_OPR, Me.MnuRep_CONFIRM_SPR, Me.MnuRep_RUB_SPR, Me.MnuRep_END_RAZRESH, Me.MnuRep_SRP_CONFIRM_DOUBLE, Me.MnuRep_SRP_CONFIRM_DOUBLE_GTD, Me.MenuItem20, Me.MnuRep_PS_SALDO, Me.MnuRep_PS_SALDO_2, Me.MnuRep_PS_ZADOL, Me.MenuItem3, Me.MnuRep_PS_REPORT, Me.MenuItem29, Me.MnuRep_DOGOVOR_SALDO, Me.MnuRep_DOGOVOR_SALDO_2, Me.MnuRep_DOGOVOR_ZADOL, Me.MenuItem26, Me.MnuRep_DOGOVOR_OBOROT_CONTRAKT, Me.MnuRep_DOGOVOR_OBOROT_CREDIT, Me.MenuItem22, Me.MnuRep_DOGOVOR_REPORT})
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
        Me.MnuRep_ListPS.Text = "Список Паспортов сделок"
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
        'MnuRep_CONFIRM_DOC
        '
        Me.MnuRep_CONFIRM_DOC.Index = 6
        Me.MnuRep_CONFIRM_DOC.Text = "Список Подтверждающих документов"
        '
        'MnuRep_SPR_VAL_OPR
        '
        Me.MnuRep_SPR_VAL_OPR.Index = 7
        Me.MnuRep_SPR_VAL_OPR.Text = "Список Справок о валютных операциях"
        '
        'MnuRep_CONFIRM_SPR
        '
        Me.MnuRep_CONFIRM_SPR.Index = 8
        Me.MnuRep_CONFIRM_SPR.Text = "Список Справок о подтверждающих документах"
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
        Me.MnuRep_SRP_CONFIRM_DOUBLE.Text = "Список Подтверждающих документов по ПС, введённых более одного раза"
        '
        'MnuRep_SRP_CONFIRM_DOUBLE_GTD
        '
        Me.MnuRep_SRP_CONFIRM_DOUBLE_GTD.Index = 12
        Me.MnuRep_SRP_CONFIRM_DOUBLE_GTD.Text = "Список ГТД по ПС, введённых более одного раза"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 13
        Me.MenuItem20.Text = "-"
        '
        'MnuRep_PS_SALDO
        '
        Me.MnuRep_PS_SALDO.Index = 14
        Me.MnuRep_PS_SALDO.Text = "Сальдо расчётов по ПС (контракты)"
        '
        'MnuRep_PS_SALDO_2
        '
        Me.MnuRep_PS_SALDO_2.Index = 15
        Me.MnuRep_PS_SALDO_2.Text = "Сальдо расчётов по ПС (контракты) (дополнительная форма)"
        '
        'MnuRep_PS_ZADOL
        '
        Me.MnuRep_PS_ZADOL.Index = 16
        Me.MnuRep_PS_ZADOL.Text = "Задолженность по основному долгу по ПС (кредитные договоры)"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 17
        Me.MenuItem3.Text = "-"
        '
        'MnuRep_PS_REPORT
        '
        Me.MnuRep_PS_REPORT.Index = 18
        Me.MnuRep_PS_REPORT.Text = "Основная информация по ПС"
        '
        'MenuItem29
        '
        Me.MenuItem29.Index = 19
        Me.MenuItem29.Text = "-"
        '
        'MnuRep_DOGOVOR_SALDO
        '
        Me.MnuRep_DOGOVOR_SALDO.Index = 20
        Me.MnuRep_DOGOVOR_SALDO.Text = "Сальдо расчётов по Договорам (контракты)"
        '
        'MnuRep_DOGOVOR_SALDO_2
        '
        Me.MnuRep_DOGOVOR_SALDO_2.Index = 21
        Me.MnuRep_DOGOVOR_SALDO_2.Text = "Сальдо расчётов по Договорам (контракты) (дополнительная форма)"
        '
        'MnuRep_DOGOVOR_ZADOL
        '
        Me.MnuRep_DOGOVOR_ZADOL.Index = 22
        Me.MnuRep_DOGOVOR_ZADOL.Text = "Задолженность по основному долгу по Договорам (кредитные договоры)"
        '
        'MenuItem26
        '
        Me.MenuItem26.Index = 23
        Me.MenuItem26.Text = "-"
        '
        'MnuRep_DOGOVOR_OBOROT_CONTRAKT
        '
        Me.MnuRep_DOGOVOR_OBOROT_CONTRAKT.Index = 24
        Me.MnuRep_DOGOVOR_OBOROT_CONTRAKT.Text = "Расчёт оборотов по Договорам (контракты)"
        '
        'MnuRep_DOGOVOR_OBOROT_CREDIT
        '
        Me.MnuRep_DOGOVOR_OBOROT_CREDIT.Index = 25
        Me.MnuRep_DOGOVOR_OBOROT_CREDIT.Text = "Расчёт оборотов по Договорам (кредитные договоры)"
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = 26
        Me.MenuItem22.Text = "-"
        '
        'MnuRep_DOGOVOR_REPORT
        '
        Me.MnuRep_DOGOVOR_REPORT.Index = 27
        Me.MnuRep_DOGOVOR_REPORT.Text = "Основная информация по Договору"
        '
        'MnuLR
        '
        Me.MnuLR.Index = 3
        Me.MnuLR.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuLRPS_D_END_WARNING, Me.MnuLRPS_TO_CLOSE, Me.MnuLRPS_TO_CLOSE_2557U, Me.MnuLRPS_TO_PEREOF, Me.MenuItem5, Me.MnuLRWarn, Me.MnuLRViol, Me.MenuItem9, Me.MnuLRContractSrok_DOG, Me.MnuLRContractSrok, Me.MnuLRContractSrok_OPLATA, Me.MenuItem19, Me.MnuLRRaspred, Me.MenuItem4, Me.MnuLRD_OZHID})
        Me.MnuLR.Text = "Список дел"
        '
        'MnuLRPS_D_END_WARNING
        '
        Me.MnuLRPS_D_END_WARNING.Index = 0
        Me.MnuLRPS_D_END_WARNING.Text = "Список ПС с истекающей датой завершения исполнения обязательств"
        '
        'MnuLRPS_TO_CLOSE
        '
        Me.MnuLRPS_TO_CLOSE.Index = 1
        Me.MnuLRPS_TO_CLOSE.Text = "Список действующих ПС с истекшей датой завершения исполнения обязательств"
        '
        'MnuLRPS_TO_CLOSE_2557U
        '
        Me.MnuLRPS_TO_CLOSE_2557U.Index = 2
        Me.MnuLRPS_TO_CLOSE_2557U.Text = "Список ПС, рекомендуемых к закрытию (по 138-И пункт 5.2)"
        '
        'MnuLRPS_TO_PEREOF
        '
        Me.MnuLRPS_TO_PEREOF.Index = 3
        Me.MnuLRPS_TO_PEREOF.Text = "Список ПС, рекомендуемых к переоформлению (предупреждение нарушения 138-И пункт 8" & _
            ".4)"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "-"
        '
        'MnuLRWarn
        '
        Me.MnuLRWarn.Index = 5
        Me.MnuLRWarn.Text = "Предупреждения о возможных нарушениях актов валютного законодательства"
        '
        'MnuLRViol
        '
        Me.MnuLRViol.Index = 6
        Me.MnuLRViol.Text = "Нарушения актов валютного законодательства "
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 7
        Me.MenuItem9.Text = "-"
        '
        'MnuLRContractSrok_DOG
        '
        Me.MnuLRContractSrok_DOG.Index = 8
        Me.MnuLRContractSrok_DOG.Text = "Контроль контрактных сроков по Договорам (контракты)"
        '
        'MnuLRContractSrok
        '
        Me.MnuLRContractSrok.Index = 9
        Me.MnuLRContractSrok.Text = "Контроль контрактных сроков по ПС"
        '
        'MnuLRContractSrok_OPLATA
        '
        Me.MnuLRContractSrok_OPLATA.Index = 10
        Me.MnuLRContractSrok_OPLATA.Text = "Контроль контрактных сроков по авансовым Платежам"
        Me.MnuLRContractSrok_OPLATA.Visible = False
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 11
        Me.MenuItem19.Text = "-"
        '
        'MnuLRRaspred
        '
        Me.MnuLRRaspred.Index = 12
        Me.MnuLRRaspred.Text = "Контроль распределения"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 13
        Me.MenuItem4.Text = "-"
        '
        'MnuLRD_OZHID
        '
        Me.MnuLRD_OZHID.Index = 14
        Me.MnuLRD_OZHID.Text = "Контроль ожидаемых сроков (по распределению)"
        '
        'MnuOb
        '
        Me.MnuOb.Index = 4
        Me.MnuOb.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuOb_Load, Me.MnuOb_Stat, Me.MenuItem18, Me.MnuOb_Unload, Me.MnuOb_JournalUnload, Me.MnuOb_ResultUnload, Me.MnuOb_print})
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
        'MnuOb_JournalUnload
        '
        Me.MnuOb_JournalUnload.Index = 4
        Me.MnuOb_JournalUnload.Text = "Журнал передачи информации в Банк"
        '
        'MnuOb_ResultUnload
        '
        Me.MnuOb_ResultUnload.Index = 5
        Me.MnuOb_ResultUnload.Text = "Регистрация результатов приёма информации в Банке"
        Me.MnuOb_ResultUnload.Visible = False
        '
        'MnuOb_print
        '
        Me.MnuOb_print.Index = 6
        Me.MnuOb_print.Text = "печать"
        Me.MnuOb_print.Visible = False
        '
        'MnuServis
        '
        Me.MnuServis.Index = 5
        Me.MnuServis.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuSS, Me.MenuItem11, Me.MnuStreamPrint_CurPS, Me.MnuStreamPrintDoc, Me.MnuStreamPrintSPR_CONFIRM, Me.MenuItem13, Me.MnuRaspredAll, Me.MenuItem34, Me.MnuSystemCalendar, Me.MnuCalcDate, Me.MenuItem14, Me.MnuTuning, Me.MenuItem25, Me.MnuZagr})
        Me.MnuServis.Text = "Сервис"
        '
        'MnuSS
        '
        Me.MnuSS.Index = 0
        Me.MnuSS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuSSDOGOVOR, Me.MnuSSPS, Me.MnuSSSpr_Confirm})
        Me.MnuSS.Text = "Глобальный поиск"
        '
        'MnuSSDOGOVOR
        '
        Me.MnuSSDOGOVOR.Index = 0
        Me.MnuSSDOGOVOR.Text = "Договора"
        '
        'MnuSSPS
        '
        Me.MnuSSPS.Index = 1
        Me.MnuSSPS.Text = "Паспорта сделки"
        '
        'MnuSSSpr_Confirm
        '
        Me.MnuSSSpr_Confirm.Index = 2
        Me.MnuSSSpr_Confirm.Text = "Подтверждающего документа"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 1
        Me.MenuItem11.Text = "-"
        '
        'MnuStreamPrint_CurPS
        '
        Me.MnuStreamPrint_CurPS.Index = 2
        Me.MnuStreamPrint_CurPS.Text = "Потоковая печать документов по текущему ПС"
        '
        'MnuStreamPrintDoc
        '
        Me.MnuStreamPrintDoc.Index = 3
        Me.MnuStreamPrintDoc.ShowShortcut = False
        Me.MnuStreamPrintDoc.Text = "Потоковая печать ПС и ВБК"
        '
        'MnuStreamPrintSPR_CONFIRM
        '
        Me.MnuStreamPrintSPR_CONFIRM.Index = 4
        Me.MnuStreamPrintSPR_CONFIRM.Text = "Потоковая печать Справок о ПД"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 5
        Me.MenuItem13.Text = "-"
        '
        'MnuRaspredAll
        '
        Me.MnuRaspredAll.Index = 6
        Me.MnuRaspredAll.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuRaspredAll_Raspred, Me.MnuRaspredAll_CancelRaspred})
        Me.MnuRaspredAll.Text = "Массовое распределение"
        '
        'MnuRaspredAll_Raspred
        '
        Me.MnuRaspredAll_Raspred.Index = 0
        Me.MnuRaspredAll_Raspred.Text = "Массовое распределение ПД на Платежи"
        '
        'MnuRaspredAll_CancelRaspred
        '
        Me.MnuRaspredAll_CancelRaspred.Index = 1
        Me.MnuRaspredAll_CancelRaspred.Text = "Массовая отмена распределения ПД на Платежи"
        '
        'MenuItem34
        '
        Me.MenuItem34.Index = 7
        Me.MenuItem34.Text = "-"
        '
        'MnuSystemCalendar
        '
        Me.MnuSystemCalendar.Index = 8
        Me.MnuSystemCalendar.Text = "Календарь системы"
        '
        'MnuCalcDate
        '
        Me.MnuCalcDate.Index = 9
        Me.MnuCalcDate.Text = "Расчёт дат"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 10
        Me.MenuItem14.Text = "-"
        '
        'MnuTuning
        '
        Me.MnuTuning.Index = 11
        Me.MnuTuning.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuPrintSignPS, Me.MnuPrintGr31PS, Me.MnuPrintPS, Me.MenuItem10, Me.MnuPrintSignVBK, Me.MnuPrintGr31VBK, Me.MnuPrintKolontitul, Me.MenuItem12, Me.MnuPrintSignSPR_VO, Me.MnuPrintSignSPR_PD, Me.MnuPrintSignSPR_PVRF, Me.MenuItem38, Me.MnuPrintBankInfoSPR_VO, Me.MnuPrintBankInfoSPR_PD, Me.MenuItem15, Me.MnuColorTuning, Me.MenuItem6, Me.MnuClearTuning, Me.MenuItem21, Me.MnuTunerVIDOP, Me.MenuItem1, Me.MnuTunerVIDOPForKontrakt, Me.MnuTunerVIDOPForKredit, Me.MnuTunerVIDOPForOborot, Me.MnuTunerVIDOPForOborotCredit, Me.MenuItem24, Me.MnuAutoWarn, Me.MnuAutoWarnDZIO, Me.MnuAutoWarnPS_TO_PEREOF, Me.MenuItem30, Me.MnuTunerWarn, Me.MnuTunerWarnDZIO, Me.MenuItem28, Me.MnuTunerShowDB})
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
        'MnuPrintGr31PS
        '
        Me.MnuPrintGr31PS.Index = 1
        Me.MnuPrintGr31PS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuPrintGr31PS_N_KONTR, Me.MnuPrintGr31PS_N_DOPSOGL})
        Me.MnuPrintGr31PS.Text = "Печать графы 1 раздела 3 ПС"
        '
        'MnuPrintGr31PS_N_KONTR
        '
        Me.MnuPrintGr31PS_N_KONTR.Index = 0
        Me.MnuPrintGr31PS_N_KONTR.Text = "Печатать Номер Договора"
        '
        'MnuPrintGr31PS_N_DOPSOGL
        '
        Me.MnuPrintGr31PS_N_DOPSOGL.Index = 1
        Me.MnuPrintGr31PS_N_DOPSOGL.Text = "Печатать Номер доп.соглашения"
        '
        'MnuPrintPS
        '
        Me.MnuPrintPS.Index = 2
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
        Me.MenuItem10.Index = 3
        Me.MenuItem10.Text = "-"
        '
        'MnuPrintSignVBK
        '
        Me.MnuPrintSignVBK.Index = 4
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
        'MnuPrintGr31VBK
        '
        Me.MnuPrintGr31VBK.Index = 5
        Me.MnuPrintGr31VBK.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuPrintGr31VBK_N_KONTR, Me.MnuPrintGr31VBK_N_DOPSOGL})
        Me.MnuPrintGr31VBK.Text = "Печать графы 3.1 Раздела I ВБК во всех изменениях сведений о Договоре"
        '
        'MnuPrintGr31VBK_N_KONTR
        '
        Me.MnuPrintGr31VBK_N_KONTR.Index = 0
        Me.MnuPrintGr31VBK_N_KONTR.Text = "Печатать Номер Договора"
        '
        'MnuPrintGr31VBK_N_DOPSOGL
        '
        Me.MnuPrintGr31VBK_N_DOPSOGL.Index = 1
        Me.MnuPrintGr31VBK_N_DOPSOGL.Text = "Печатать Номер доп.соглашения"
        '
        'MnuPrintKolontitul
        '
        Me.MnuPrintKolontitul.Index = 6
        Me.MnuPrintKolontitul.Text = "Печать колонтитула в ВБК"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 7
        Me.MenuItem12.Text = "-"
        '
        'MnuPrintSignSPR_VO
        '
        Me.MnuPrintSignSPR_VO.Index = 8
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
        Me.MnuPrintSignSPR_PD.Index = 9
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
        Me.MnuPrintSignSPR_PVRF.Index = 10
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
        'MenuItem38
        '
        Me.MenuItem38.Index = 11
        Me.MenuItem38.Text = "-"
        '
        'MnuPrintBankInfoSPR_VO
        '
        Me.MnuPrintBankInfoSPR_VO.Index = 12
        Me.MnuPrintBankInfoSPR_VO.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuPrintBankInfoSPR_VO_Yes, Me.MnuPrintBankInfoSPR_VO_No})
        Me.MnuPrintBankInfoSPR_VO.Text = "Печать раздела ""Информация банка"" в Справках о валютных операциях"
        '
        'MnuPrintBankInfoSPR_VO_Yes
        '
        Me.MnuPrintBankInfoSPR_VO_Yes.Index = 0
        Me.MnuPrintBankInfoSPR_VO_Yes.Text = "Печатать"
        '
        'MnuPrintBankInfoSPR_VO_No
        '
        Me.MnuPrintBankInfoSPR_VO_No.Index = 1
        Me.MnuPrintBankInfoSPR_VO_No.Text = "Не печатать"
        '
        'MnuPrintBankInfoSPR_PD
        '
        Me.MnuPrintBankInfoSPR_PD.Index = 13
        Me.MnuPrintBankInfoSPR_PD.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuPrintBankInfoSPR_PD_Yes, Me.MnuPrintBankInfoSPR_PD_No})
        Me.MnuPrintBankInfoSPR_PD.Text = "Печать раздела ""Информация банка"" в Справках о подтверждающих документах"
        '
        'MnuPrintBankInfoSPR_PD_Yes
        '
        Me.MnuPrintBankInfoSPR_PD_Yes.Index = 0
        Me.MnuPrintBankInfoSPR_PD_Yes.Text = "Печатать"
        '
        'MnuPrintBankInfoSPR_PD_No
        '
        Me.MnuPrintBankInfoSPR_PD_No.Index = 1
        Me.MnuPrintBankInfoSPR_PD_No.Text = "Не печатать"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 14
        Me.MenuItem15.Text = "-"
        '
        'MnuColorTuning
        '
        Me.MnuColorTuning.Index = 15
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
        Me.MenuItem6.Index = 16
        Me.MenuItem6.Text = "-"
        '
        'MnuClearTuning
        '
        Me.MnuClearTuning.Index = 17
        Me.MnuClearTuning.Text = "Очистка полей форм ввода"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 18
        Me.MenuItem21.Text = "-"
        '
        'MnuTunerVIDOP
        '
        Me.MnuTunerVIDOP.Index = 19
        Me.MnuTunerVIDOP.Text = "Отображение кода вида работ, услуг и т.д. из ПС или Договора в Платеже"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 20
        Me.MenuItem1.Text = "-"
        '
        'MnuTunerVIDOPForKontrakt
        '
        Me.MnuTunerVIDOPForKontrakt.Index = 21
        Me.MnuTunerVIDOPForKontrakt.Text = "Коды ВО, используемые в Платежах (контракты)"
        '
        'MnuTunerVIDOPForKredit
        '
        Me.MnuTunerVIDOPForKredit.Index = 22
        Me.MnuTunerVIDOPForKredit.Text = "Коды ВО, используемые в Платежах (кредитные договоры)"
        '
        'MnuTunerVIDOPForOborot
        '
        Me.MnuTunerVIDOPForOborot.Index = 23
        Me.MnuTunerVIDOPForOborot.Text = "Коды ВО, используемые при расчёте оборотов по Договорам (контракты)"
        '
        'MnuTunerVIDOPForOborotCredit
        '
        Me.MnuTunerVIDOPForOborotCredit.Index = 24
        Me.MnuTunerVIDOPForOborotCredit.Text = "Коды ВО, используемые при расчёте оборотов по Договорам (кредитные договоры)"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 25
        Me.MenuItem24.Text = "-"
        '
        'MnuAutoWarn
        '
        Me.MnuAutoWarn.Index = 26
        Me.MnuAutoWarn.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAutoWarnOn, Me.MnuAutoWarnOff})
        Me.MnuAutoWarn.Text = "Автоматический контроль истечения контрольных сроков"
        '
        'MnuAutoWarnOn
        '
        Me.MnuAutoWarnOn.Index = 0
        Me.MnuAutoWarnOn.Text = "Включить"
        '
        'MnuAutoWarnOff
        '
        Me.MnuAutoWarnOff.Index = 1
        Me.MnuAutoWarnOff.Text = "Отключить"
        '
        'MnuAutoWarnDZIO
        '
        Me.MnuAutoWarnDZIO.Index = 27
        Me.MnuAutoWarnDZIO.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAutoWarnDZIOOn, Me.MnuAutoWarnDZIOOff})
        Me.MnuAutoWarnDZIO.Text = "Автоматический контроль истечения даты завершения исполнения обязательств"
        '
        'MnuAutoWarnDZIOOn
        '
        Me.MnuAutoWarnDZIOOn.Index = 0
        Me.MnuAutoWarnDZIOOn.Text = "Включить"
        '
        'MnuAutoWarnDZIOOff
        '
        Me.MnuAutoWarnDZIOOff.Index = 1
        Me.MnuAutoWarnDZIOOff.Text = "Отключить"
        '
        'MnuAutoWarnPS_TO_PEREOF
        '
        Me.MnuAutoWarnPS_TO_PEREOF.Index = 28
        Me.MnuAutoWarnPS_TO_PEREOF.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAutoWarnPS_TO_PEREOFOn, Me.MnuAutoWarnPS_TO_PEREOFOff})
        Me.MnuAutoWarnPS_TO_PEREOF.Text = "Автоматический контроль наличия ПС, рекомендуемых к переоформлению"
        '
        'MnuAutoWarnPS_TO_PEREOFOn
        '
        Me.MnuAutoWarnPS_TO_PEREOFOn.Index = 0
        Me.MnuAutoWarnPS_TO_PEREOFOn.Text = "Включить"
        '
        'MnuAutoWarnPS_TO_PEREOFOff
        '
        Me.MnuAutoWarnPS_TO_PEREOFOff.Index = 1
        Me.MnuAutoWarnPS_TO_PEREOFOff.Text = "Отключить"
        '
        'MenuItem30
        '
        Me.MenuItem30.Index = 29
        Me.MenuItem30.Text = "-"
        '
        'MnuTunerWarn
        '
        Me.MnuTunerWarn.Index = 30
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
        'MnuTunerWarnDZIO
        '
        Me.MnuTunerWarnDZIO.Index = 31
        Me.MnuTunerWarnDZIO.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuTunerWarnDZIO15, Me.MnuTunerWarnDZIO30, Me.MnuTunerWarnDZIO45, Me.MnuTunerWarnDZIO60})
        Me.MnuTunerWarnDZIO.Text = "Предупреждение об истечении даты завершения исполнения обязательств"
        '
        'MnuTunerWarnDZIO15
        '
        Me.MnuTunerWarnDZIO15.Index = 0
        Me.MnuTunerWarnDZIO15.Text = "за  15 дней"
        '
        'MnuTunerWarnDZIO30
        '
        Me.MnuTunerWarnDZIO30.Index = 1
        Me.MnuTunerWarnDZIO30.Text = "за  30 дней"
        '
        'MnuTunerWarnDZIO45
        '
        Me.MnuTunerWarnDZIO45.Index = 2
        Me.MnuTunerWarnDZIO45.Text = "за  45 дней"
        '
        'MnuTunerWarnDZIO60
        '
        Me.MnuTunerWarnDZIO60.Index = 3
        Me.MnuTunerWarnDZIO60.Text = "за  60 дней"
        '
        'MenuItem28
        '
        Me.MenuItem28.Index = 32
        Me.MenuItem28.Text = "-"
        '
        'MnuTunerShowDB
        '
        Me.MnuTunerShowDB.Index = 33
        Me.MnuTunerShowDB.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuTunerShowDB_Yes, Me.MnuTunerShowDB_No})
        Me.MnuTunerShowDB.Text = "Отображение информации о Базе данных и Пользователе"
        '
        'MnuTunerShowDB_Yes
        '
        Me.MnuTunerShowDB_Yes.Index = 0
        Me.MnuTunerShowDB_Yes.Text = "отображать"
        '
        'MnuTunerShowDB_No
        '
        Me.MnuTunerShowDB_No.Index = 1
        Me.MnuTunerShowDB_No.Text = "не отображать"
        '
        'MenuItem25
        '
        Me.MenuItem25.Index = 12
        Me.MenuItem25.Text = "-"
        '
        'MnuZagr
        '
        Me.MnuZagr.Index = 13
        Me.MnuZagr.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuZagrFormatCB, Me.MenuItem27, Me.MnuZagrFormatVK})
        Me.MnuZagr.Text = "Загрузка"
        '
        'MnuZagrFormatCB
        '
        Me.MnuZagrFormatCB.Index = 0
        Me.MnuZagrFormatCB.Text = "Загрузка информации из XML-файлов ВБК формата ЦБ РФ"
        '
        'MenuItem27
        '
        Me.MenuItem27.Index = 1
        Me.MenuItem27.Text = "-"
        '
        'MnuZagrFormatVK
        '
        Me.MnuZagrFormatVK.Index = 2
        Me.MnuZagrFormatVK.Text = "Загрузка информации из XML-файлов формата ВК УВЭД"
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
        Me.mnuAboutNews.Text = "Что нового в ВК УВЭД версии 3.4.0 ?"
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
        'MnuExit
        '
        Me.MnuExit.Index = 9
        Me.MnuExit.Text = "Выход"
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarBanks, Me.ToolBarUpolnomR, Me.ToolBarScheta, Me.ToolBarIn_Partners, Me.ToolBarIn_Part_Banks, Me.ToolBarButtonSpace1, Me.ToolBarDOGOVOR, Me.ToolBarPS, Me.ToolBarCredit, Me.ToolBarOplata, Me.ToolBarPD, Me.ToolBarVAL_OPR, Me.ToolBarCONFIRM, Me.ToolBarRUB, Me.ToolBarOBESPECH, Me.ToolBarREZERV, Me.ToolBarKREDIT, Me.ToolBarISPOLNEN, Me.ToolBarButtonSpace2, Me.ToolBarFiles, Me.ToolBarSeparator, Me.ToolBarButtonSpace3, Me.ToolBarAppQuery, Me.ToolBarAppNSI, Me.ToolBarAppTuning, Me.ToolBarAppADMIN, Me.ToolBarButtonSpace4})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(720, 37)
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
        'ToolBarPD
        '
        Me.ToolBarPD.ImageIndex = 24
        Me.ToolBarPD.ToolTipText = "Подтверждающие документы"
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
        Me.ToolBar2.Size = New System.Drawing.Size(720, 34)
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
        Me.CntMnuFiltr.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnFiltrOPL_All, Me.MnFiltrOPL_CurPS, Me.MnFiltrOPL_PoPS, Me.MnFiltrOPL_PS_Contract, Me.MnFiltrOPL_PS_Credit, Me.MnFiltrOPL_BezPS, Me.MnFiltrOPL_RaspredPD, Me.MnFiltrOPL_RaspredVozv, Me.MnFiltrOPL_Line, Me.MnFiltrOPL_Enh, Me.MnFiltrPS_All, Me.MnFiltrPS_Open, Me.MnFiltrPS_Close, Me.MnFiltrPS_Contract, Me.MnFiltrPS_Credit, Me.MnFiltrPS_Project, Me.MnFiltrPS_Unload, Me.MnFiltrPS_Line, Me.MnFiltrPS_Enh, Me.MnFiltrSPR_CONFIRM_All, Me.MnFiltrSPR_CONFIRM_NotCalc, Me.MnFiltrSPR_CONFIRM_RaspredOplata, Me.MnFiltrSPR_CONFIRM_FlagReady, Me.MnFiltrSPR_CONFIRM_NotBank, Me.MnFiltrSPR_CONFIRM_Unload, Me.MnFiltrSPR_CONFIRM_Warn, Me.MnFiltrSPR_CONFIRM_Viol, Me.MnFiltrSPR_CONFIRM_Line, Me.MnFiltrSPR_CONFIRM_Enh, Me.MnFiltrSPR_VAL_OPR_All, Me.MnFiltrSPR_VAL_OPR_CurPS, Me.MnFiltrSPR_VAL_OPR_BezPS, Me.MnFiltrSPR_VAL_OPR_NotBank, Me.MnFiltrSPR_VAL_OPR_Unload, Me.MnFiltrSPR_VAL_OPR_Warn, Me.MnFiltrSPR_VAL_OPR_Viol, Me.MnFiltrSPR_VAL_OPR_Line, Me.MnFiltrSPR_VAL_OPR_Enh, Me.MnFiltrSPR_RUB_All, Me.MnFiltrSPR_RUB_CurPS, Me.MnFiltrSPR_RUB_NotBank, Me.MnFiltrSPR_RUB_Unload, Me.MnFiltrSPR_RUB_Warn, Me.MnFiltrSPR_RUB_Viol, Me.MnFiltrSPR_RUB_Line, Me.MnFiltrSPR_RUB_Enh, Me.MnFiltrDOGOVOR_All, Me.MnFiltrDOGOVOR_CurPS, Me.MnFiltrDOGOVOR_CurPSplus, Me.MnFiltrDOGOVOR_PoPS, Me.MnFiltrDOGOVOR_BezPS, Me.MnFiltrDOGOVOR_NotReqPS, Me.MnFiltrDOGOVOR_Contract, Me.MnFiltrDOGOVOR_Credit, Me.MnFiltrDOGOVOR_Prochie, Me.MnFiltrDOGOVOR_CurPartner, Me.MnFiltrPD_All, Me.MnFiltrPD_CurPS, Me.MnFiltrPD_CurPSOutSPR, Me.MnFiltrPD_PS, Me.MnFiltrPD_BezPS, Me.MnFiltrPD_NotCalc, Me.MnFiltrPD_RaspredOplata, Me.MnFiltrPD_OutSPR, Me.MnFiltrPD_InSPR, Me.MnFiltrPD_FlagReady, Me.MnFiltrPD_NotBank, Me.MnFiltrPD_Unload, Me.MnFiltrPD_Warn, Me.MnFiltrPD_Viol, Me.MnFiltrPD_Line, Me.MnFiltrPD_Enh})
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
        'MnFiltrOPL_PS_Contract
        '
        Me.MnFiltrOPL_PS_Contract.Index = 3
        Me.MnFiltrOPL_PS_Contract.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnFiltrOPL_PS_Contract_0, Me.MnFiltrOPL_PS_Contract_1, Me.MnFiltrOPL_PS_Contract_2, Me.MnFiltrOPL_PS_Contract_3, Me.MnFiltrOPL_PS_Contract_4, Me.MnFiltrOPL_PS_Contract_9})
        Me.MnFiltrOPL_PS_Contract.Text = "Платежи по контрактным ПС"
        '
        'MnFiltrOPL_PS_Contract_0
        '
        Me.MnFiltrOPL_PS_Contract_0.Index = 0
        Me.MnFiltrOPL_PS_Contract_0.Text = "все"
        '
        'MnFiltrOPL_PS_Contract_1
        '
        Me.MnFiltrOPL_PS_Contract_1.Index = 1
        Me.MnFiltrOPL_PS_Contract_1.Text = "с кодом вида контракта 1"
        '
        'MnFiltrOPL_PS_Contract_2
        '
        Me.MnFiltrOPL_PS_Contract_2.Index = 2
        Me.MnFiltrOPL_PS_Contract_2.Text = "с кодом вида контракта 2"
        '
        'MnFiltrOPL_PS_Contract_3
        '
        Me.MnFiltrOPL_PS_Contract_3.Index = 3
        Me.MnFiltrOPL_PS_Contract_3.Text = "с кодом вида контракта 3"
        '
        'MnFiltrOPL_PS_Contract_4
        '
        Me.MnFiltrOPL_PS_Contract_4.Index = 4
        Me.MnFiltrOPL_PS_Contract_4.Text = "с кодом вида контракта 4"
        '
        'MnFiltrOPL_PS_Contract_9
        '
        Me.MnFiltrOPL_PS_Contract_9.Index = 5
        Me.MnFiltrOPL_PS_Contract_9.Text = "с кодом вида контракта 9"
        '
        'MnFiltrOPL_PS_Credit
        '
        Me.MnFiltrOPL_PS_Credit.Index = 4
        Me.MnFiltrOPL_PS_Credit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnFiltrOPL_PS_Credit_0, Me.MnFiltrOPL_PS_Credit_5, Me.MnFiltrOPL_PS_Credit_6})
        Me.MnFiltrOPL_PS_Credit.Text = "Платежи по кредитным ПС"
        '
        'MnFiltrOPL_PS_Credit_0
        '
        Me.MnFiltrOPL_PS_Credit_0.Index = 0
        Me.MnFiltrOPL_PS_Credit_0.Text = "все"
        '
        'MnFiltrOPL_PS_Credit_5
        '
        Me.MnFiltrOPL_PS_Credit_5.Index = 1
        Me.MnFiltrOPL_PS_Credit_5.Text = "с кодом вида кредитного договора 5"
        '
        'MnFiltrOPL_PS_Credit_6
        '
        Me.MnFiltrOPL_PS_Credit_6.Index = 2
        Me.MnFiltrOPL_PS_Credit_6.Text = "с кодом вида кредитного договора 6"
        '
        'MnFiltrOPL_BezPS
        '
        Me.MnFiltrOPL_BezPS.Index = 5
        Me.MnFiltrOPL_BezPS.Text = "Платежи без ПС"
        '
        'MnFiltrOPL_RaspredPD
        '
        Me.MnFiltrOPL_RaspredPD.Index = 6
        Me.MnFiltrOPL_RaspredPD.Text = "Платежи с распределением на ПД"
        '
        'MnFiltrOPL_RaspredVozv
        '
        Me.MnFiltrOPL_RaspredVozv.Index = 7
        Me.MnFiltrOPL_RaspredVozv.Text = "Возвраты (Платежи) с распределением на Платежи (Возвраты)"
        '
        'MnFiltrOPL_Line
        '
        Me.MnFiltrOPL_Line.Index = 8
        Me.MnFiltrOPL_Line.Text = "-"
        '
        'MnFiltrOPL_Enh
        '
        Me.MnFiltrOPL_Enh.Index = 9
        Me.MnFiltrOPL_Enh.Text = "Расширенный фильтр по Платежам"
        '
        'MnFiltrPS_All
        '
        Me.MnFiltrPS_All.Index = 10
        Me.MnFiltrPS_All.Text = "Все ПС"
        '
        'MnFiltrPS_Open
        '
        Me.MnFiltrPS_Open.Index = 11
        Me.MnFiltrPS_Open.Text = "Открытые ПС (без проектов)"
        '
        'MnFiltrPS_Close
        '
        Me.MnFiltrPS_Close.Index = 12
        Me.MnFiltrPS_Close.Text = "Закрытые ПС (без проектов)"
        '
        'MnFiltrPS_Contract
        '
        Me.MnFiltrPS_Contract.Index = 13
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
        Me.MnFiltrPS_Credit.Index = 14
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
        Me.MnFiltrPS_Project.Index = 15
        Me.MnFiltrPS_Project.Text = "Проекты ПС"
        '
        'MnFiltrPS_Unload
        '
        Me.MnFiltrPS_Unload.Index = 16
        Me.MnFiltrPS_Unload.Text = "Проекты ПС, переданные в Банк"
        '
        'MnFiltrPS_Line
        '
        Me.MnFiltrPS_Line.Index = 17
        Me.MnFiltrPS_Line.Text = "-"
        '
        'MnFiltrPS_Enh
        '
        Me.MnFiltrPS_Enh.Index = 18
        Me.MnFiltrPS_Enh.Text = "Расширенный фильтр по ПС"
        '
        'MnFiltrSPR_CONFIRM_All
        '
        Me.MnFiltrSPR_CONFIRM_All.Index = 19
        Me.MnFiltrSPR_CONFIRM_All.Text = "Все ПД в СПД по текущему ПС"
        '
        'MnFiltrSPR_CONFIRM_NotCalc
        '
        Me.MnFiltrSPR_CONFIRM_NotCalc.Index = 20
        Me.MnFiltrSPR_CONFIRM_NotCalc.Text = "ПД в СПД по текущему ПС, отображаемые в ВБК"
        '
        'MnFiltrSPR_CONFIRM_RaspredOplata
        '
        Me.MnFiltrSPR_CONFIRM_RaspredOplata.Index = 21
        Me.MnFiltrSPR_CONFIRM_RaspredOplata.Text = "ПД в СПД по текущему ПС с распределением на Платежи"
        '
        'MnFiltrSPR_CONFIRM_FlagReady
        '
        Me.MnFiltrSPR_CONFIRM_FlagReady.Index = 22
        Me.MnFiltrSPR_CONFIRM_FlagReady.Text = "ПД в СПД по текущему ПС с флагом Справка готова для передачи в Банк "
        '
        'MnFiltrSPR_CONFIRM_NotBank
        '
        Me.MnFiltrSPR_CONFIRM_NotBank.Index = 23
        Me.MnFiltrSPR_CONFIRM_NotBank.Text = "ПД в СПД по текущему ПС, не представленные в Банк"
        '
        'MnFiltrSPR_CONFIRM_Unload
        '
        Me.MnFiltrSPR_CONFIRM_Unload.Index = 24
        Me.MnFiltrSPR_CONFIRM_Unload.Text = "ПД в СПД по текущему ПС, переданные в Банк (проекты)"
        '
        'MnFiltrSPR_CONFIRM_Warn
        '
        Me.MnFiltrSPR_CONFIRM_Warn.Index = 25
        Me.MnFiltrSPR_CONFIRM_Warn.Text = "ПД в СПД по текущему ПС с истекающим контрольным сроком"
        '
        'MnFiltrSPR_CONFIRM_Viol
        '
        Me.MnFiltrSPR_CONFIRM_Viol.Index = 26
        Me.MnFiltrSPR_CONFIRM_Viol.Text = "ПД в СПД по текущему ПС с нарушением контрольного срока представления в Банк"
        '
        'MnFiltrSPR_CONFIRM_Line
        '
        Me.MnFiltrSPR_CONFIRM_Line.Index = 27
        Me.MnFiltrSPR_CONFIRM_Line.Text = "-"
        '
        'MnFiltrSPR_CONFIRM_Enh
        '
        Me.MnFiltrSPR_CONFIRM_Enh.Index = 28
        Me.MnFiltrSPR_CONFIRM_Enh.Text = "Расширенный фильтр по ПД в СПД по текущему ПС"
        '
        'MnFiltrSPR_VAL_OPR_All
        '
        Me.MnFiltrSPR_VAL_OPR_All.Index = 29
        Me.MnFiltrSPR_VAL_OPR_All.Text = "Все валютные операции"
        '
        'MnFiltrSPR_VAL_OPR_CurPS
        '
        Me.MnFiltrSPR_VAL_OPR_CurPS.Index = 30
        Me.MnFiltrSPR_VAL_OPR_CurPS.Text = "Валютные операции по текущему ПС"
        '
        'MnFiltrSPR_VAL_OPR_BezPS
        '
        Me.MnFiltrSPR_VAL_OPR_BezPS.Index = 31
        Me.MnFiltrSPR_VAL_OPR_BezPS.Text = "Валютные операции без ПС"
        '
        'MnFiltrSPR_VAL_OPR_NotBank
        '
        Me.MnFiltrSPR_VAL_OPR_NotBank.Index = 32
        Me.MnFiltrSPR_VAL_OPR_NotBank.Text = "Валютные операции из Справок, не представленных в Банк"
        '
        'MnFiltrSPR_VAL_OPR_Unload
        '
        Me.MnFiltrSPR_VAL_OPR_Unload.Index = 33
        Me.MnFiltrSPR_VAL_OPR_Unload.Text = "Валютные операции, переданные в Банк (проекты)"
        '
        'MnFiltrSPR_VAL_OPR_Warn
        '
        Me.MnFiltrSPR_VAL_OPR_Warn.Index = 34
        Me.MnFiltrSPR_VAL_OPR_Warn.Text = "Валютные операции с истекающим контрольным сроком"
        '
        'MnFiltrSPR_VAL_OPR_Viol
        '
        Me.MnFiltrSPR_VAL_OPR_Viol.Index = 35
        Me.MnFiltrSPR_VAL_OPR_Viol.Text = "Валютные операции с нарушением контрольного срока представления в Банк"
        '
        'MnFiltrSPR_VAL_OPR_Line
        '
        Me.MnFiltrSPR_VAL_OPR_Line.Index = 36
        Me.MnFiltrSPR_VAL_OPR_Line.Text = "-"
        '
        'MnFiltrSPR_VAL_OPR_Enh
        '
        Me.MnFiltrSPR_VAL_OPR_Enh.Index = 37
        Me.MnFiltrSPR_VAL_OPR_Enh.Text = "Расширенный фильтр по валютным операциям"
        '
        'MnFiltrSPR_RUB_All
        '
        Me.MnFiltrSPR_RUB_All.Index = 38
        Me.MnFiltrSPR_RUB_All.Text = "Все поступления валюты РФ"
        '
        'MnFiltrSPR_RUB_CurPS
        '
        Me.MnFiltrSPR_RUB_CurPS.Index = 39
        Me.MnFiltrSPR_RUB_CurPS.Text = "Поступления валюты РФ по текущему ПС"
        '
        'MnFiltrSPR_RUB_NotBank
        '
        Me.MnFiltrSPR_RUB_NotBank.Index = 40
        Me.MnFiltrSPR_RUB_NotBank.Text = "Поступления валюты РФ из Справок, не представленных в Банк"
        '
        'MnFiltrSPR_RUB_Unload
        '
        Me.MnFiltrSPR_RUB_Unload.Index = 41
        Me.MnFiltrSPR_RUB_Unload.Text = "Поступления валюты РФ, переданные в Банк (проекты)"
        '
        'MnFiltrSPR_RUB_Warn
        '
        Me.MnFiltrSPR_RUB_Warn.Index = 42
        Me.MnFiltrSPR_RUB_Warn.Text = "Поступления валюты РФ с истекающим контрольным сроком"
        '
        'MnFiltrSPR_RUB_Viol
        '
        Me.MnFiltrSPR_RUB_Viol.Index = 43
        Me.MnFiltrSPR_RUB_Viol.Text = "Поступления валюты РФ с нарушением контрольного срока представления в Банк"
        '
        'MnFiltrSPR_RUB_Line
        '
        Me.MnFiltrSPR_RUB_Line.Index = 44
        Me.MnFiltrSPR_RUB_Line.Text = "-"
        '
        'MnFiltrSPR_RUB_Enh
        '
        Me.MnFiltrSPR_RUB_Enh.Index = 45
        Me.MnFiltrSPR_RUB_Enh.Text = "Расширенный фильтр по поступлениям валюты РФ"
        '
        'MnFiltrDOGOVOR_All
        '
        Me.MnFiltrDOGOVOR_All.Index = 46
        Me.MnFiltrDOGOVOR_All.Text = "Все Договоры"
        '
        'MnFiltrDOGOVOR_CurPS
        '
        Me.MnFiltrDOGOVOR_CurPS.Index = 47
        Me.MnFiltrDOGOVOR_CurPS.Text = "Договор по текущему ПС"
        '
        'MnFiltrDOGOVOR_CurPSplus
        '
        Me.MnFiltrDOGOVOR_CurPSplus.Index = 48
        Me.MnFiltrDOGOVOR_CurPSplus.Text = "Договор по текущему ПС + предыдущие условия Договора"
        '
        'MnFiltrDOGOVOR_PoPS
        '
        Me.MnFiltrDOGOVOR_PoPS.Index = 49
        Me.MnFiltrDOGOVOR_PoPS.Text = "Договоры и доп.соглашения, на которые ссылаются ПС"
        '
        'MnFiltrDOGOVOR_BezPS
        '
        Me.MnFiltrDOGOVOR_BezPS.Index = 50
        Me.MnFiltrDOGOVOR_BezPS.Text = "Договоры и доп.соглашения, на которые не ссылаются ПС"
        '
        'MnFiltrDOGOVOR_NotReqPS
        '
        Me.MnFiltrDOGOVOR_NotReqPS.Index = 51
        Me.MnFiltrDOGOVOR_NotReqPS.Text = "Договоры, не требующие оформления ПС"
        '
        'MnFiltrDOGOVOR_Contract
        '
        Me.MnFiltrDOGOVOR_Contract.Index = 52
        Me.MnFiltrDOGOVOR_Contract.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnFiltrDOGOVOR_Contract_0, Me.MnFiltrDOGOVOR_Contract_1, Me.MnFiltrDOGOVOR_Contract_2, Me.MnFiltrDOGOVOR_Contract_3, Me.MnFiltrDOGOVOR_Contract_4, Me.MnFiltrDOGOVOR_Contract_9})
        Me.MnFiltrDOGOVOR_Contract.Text = "Контрактные Договоры"
        '
        'MnFiltrDOGOVOR_Contract_0
        '
        Me.MnFiltrDOGOVOR_Contract_0.Index = 0
        Me.MnFiltrDOGOVOR_Contract_0.Text = "все"
        '
        'MnFiltrDOGOVOR_Contract_1
        '
        Me.MnFiltrDOGOVOR_Contract_1.Index = 1
        Me.MnFiltrDOGOVOR_Contract_1.Text = "с кодом вида контракта 1"
        '
        'MnFiltrDOGOVOR_Contract_2
        '
        Me.MnFiltrDOGOVOR_Contract_2.Index = 2
        Me.MnFiltrDOGOVOR_Contract_2.Text = "с кодом вида контракта 2"
        '
        'MnFiltrDOGOVOR_Contract_3
        '
        Me.MnFiltrDOGOVOR_Contract_3.Index = 3
        Me.MnFiltrDOGOVOR_Contract_3.Text = "с кодом вида контракта 3"
        '
        'MnFiltrDOGOVOR_Contract_4
        '
        Me.MnFiltrDOGOVOR_Contract_4.Index = 4
        Me.MnFiltrDOGOVOR_Contract_4.Text = "с кодом вида контракта 4"
        '
        'MnFiltrDOGOVOR_Contract_9
        '
        Me.MnFiltrDOGOVOR_Contract_9.Index = 5
        Me.MnFiltrDOGOVOR_Contract_9.Text = "с кодом вида контракта 9"
        '
        'MnFiltrDOGOVOR_Credit
        '
        Me.MnFiltrDOGOVOR_Credit.Index = 53
        Me.MnFiltrDOGOVOR_Credit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnFiltrDOGOVOR_Credit_0, Me.MnFiltrDOGOVOR_Credit_5, Me.MnFiltrDOGOVOR_Credit_6})
        Me.MnFiltrDOGOVOR_Credit.Text = "Кредитные Договоры"
        '
        'MnFiltrDOGOVOR_Credit_0
        '
        Me.MnFiltrDOGOVOR_Credit_0.Index = 0
        Me.MnFiltrDOGOVOR_Credit_0.Text = "все"
        '
        'MnFiltrDOGOVOR_Credit_5
        '
        Me.MnFiltrDOGOVOR_Credit_5.Index = 1
        Me.MnFiltrDOGOVOR_Credit_5.Text = "с кодом вида кредитного договора 5"
        '
        'MnFiltrDOGOVOR_Credit_6
        '
        Me.MnFiltrDOGOVOR_Credit_6.Index = 2
        Me.MnFiltrDOGOVOR_Credit_6.Text = "с кодом вида кредитного договора 6"
        '
        'MnFiltrDOGOVOR_Prochie
        '
        Me.MnFiltrDOGOVOR_Prochie.Index = 54
        Me.MnFiltrDOGOVOR_Prochie.Text = "Прочие Договоры"
        '
        'MnFiltrDOGOVOR_CurPartner
        '
        Me.MnFiltrDOGOVOR_CurPartner.Index = 55
        Me.MnFiltrDOGOVOR_CurPartner.Text = "Договоры с выбранным Иностранным контрагентом"
        '
        'MnFiltrPD_All
        '
        Me.MnFiltrPD_All.Index = 56
        Me.MnFiltrPD_All.Text = "Все ПД"
        '
        'MnFiltrPD_CurPS
        '
        Me.MnFiltrPD_CurPS.Index = 57
        Me.MnFiltrPD_CurPS.Text = "ПД по текущему ПС"
        '
        'MnFiltrPD_CurPSOutSPR
        '
        Me.MnFiltrPD_CurPSOutSPR.Index = 58
        Me.MnFiltrPD_CurPSOutSPR.Text = "ПД по текущему ПС, не включённые в СПД"
        '
        'MnFiltrPD_PS
        '
        Me.MnFiltrPD_PS.Index = 59
        Me.MnFiltrPD_PS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnFiltrPD_PS_All, Me.MnFiltrPD_PS_1, Me.MnFiltrPD_PS_2, Me.MnFiltrPD_PS_3, Me.MnFiltrPD_PS_4, Me.MnFiltrPD_PS_9})
        Me.MnFiltrPD_PS.Text = "ПД по ПС"
        '
        'MnFiltrPD_PS_All
        '
        Me.MnFiltrPD_PS_All.Index = 0
        Me.MnFiltrPD_PS_All.Text = "все"
        '
        'MnFiltrPD_PS_1
        '
        Me.MnFiltrPD_PS_1.Index = 1
        Me.MnFiltrPD_PS_1.Text = "с кодом вида контракта 1"
        '
        'MnFiltrPD_PS_2
        '
        Me.MnFiltrPD_PS_2.Index = 2
        Me.MnFiltrPD_PS_2.Text = "с кодом вида контракта 2"
        '
        'MnFiltrPD_PS_3
        '
        Me.MnFiltrPD_PS_3.Index = 3
        Me.MnFiltrPD_PS_3.Text = "с кодом вида контракта 3"
        '
        'MnFiltrPD_PS_4
        '
        Me.MnFiltrPD_PS_4.Index = 4
        Me.MnFiltrPD_PS_4.Text = "с кодом вида контракта 4"
        '
        'MnFiltrPD_PS_9
        '
        Me.MnFiltrPD_PS_9.Index = 5
        Me.MnFiltrPD_PS_9.Text = "с кодом вида контракта 9"
        '
        'MnFiltrPD_BezPS
        '
        Me.MnFiltrPD_BezPS.Index = 60
        Me.MnFiltrPD_BezPS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnFiltrPD_BezPS_All, Me.MnFiltrPD_BezPS_1, Me.MnFiltrPD_BezPS_2, Me.MnFiltrPD_BezPS_3, Me.MnFiltrPD_BezPS_4, Me.MnFiltrPD_BezPS_9})
        Me.MnFiltrPD_BezPS.Text = "ПД без ПС (идентифицированные на контракт)"
        '
        'MnFiltrPD_BezPS_All
        '
        Me.MnFiltrPD_BezPS_All.Index = 0
        Me.MnFiltrPD_BezPS_All.Text = "все"
        '
        'MnFiltrPD_BezPS_1
        '
        Me.MnFiltrPD_BezPS_1.Index = 1
        Me.MnFiltrPD_BezPS_1.Text = "с кодом вида контракта 1"
        '
        'MnFiltrPD_BezPS_2
        '
        Me.MnFiltrPD_BezPS_2.Index = 2
        Me.MnFiltrPD_BezPS_2.Text = "с кодом вида контракта 2"
        '
        'MnFiltrPD_BezPS_3
        '
        Me.MnFiltrPD_BezPS_3.Index = 3
        Me.MnFiltrPD_BezPS_3.Text = "с кодом вида контракта 3"
        '
        'MnFiltrPD_BezPS_4
        '
        Me.MnFiltrPD_BezPS_4.Index = 4
        Me.MnFiltrPD_BezPS_4.Text = "с кодом вида контракта 4"
        '
        'MnFiltrPD_BezPS_9
        '
        Me.MnFiltrPD_BezPS_9.Index = 5
        Me.MnFiltrPD_BezPS_9.Text = "с кодом вида контракта 9"
        '
        'MnFiltrPD_NotCalc
        '
        Me.MnFiltrPD_NotCalc.Index = 61
        Me.MnFiltrPD_NotCalc.Text = "ПД, отображаемые в ВБК"
        '
        'MnFiltrPD_RaspredOplata
        '
        Me.MnFiltrPD_RaspredOplata.Index = 62
        Me.MnFiltrPD_RaspredOplata.Text = "ПД с распределением на Платежи"
        '
        'MnFiltrPD_OutSPR
        '
        Me.MnFiltrPD_OutSPR.Index = 63
        Me.MnFiltrPD_OutSPR.Text = "ПД по ПС, не включённые в СПД"
        '
        'MnFiltrPD_InSPR
        '
        Me.MnFiltrPD_InSPR.Index = 64
        Me.MnFiltrPD_InSPR.Text = "ПД в СПД"
        '
        'MnFiltrPD_FlagReady
        '
        Me.MnFiltrPD_FlagReady.Index = 65
        Me.MnFiltrPD_FlagReady.Text = "ПД в СПД с флагом Справка готова для передачи в Банк"
        '
        'MnFiltrPD_NotBank
        '
        Me.MnFiltrPD_NotBank.Index = 66
        Me.MnFiltrPD_NotBank.Text = "ПД в СПД, не представленные в Банк"
        '
        'MnFiltrPD_Unload
        '
        Me.MnFiltrPD_Unload.Index = 67
        Me.MnFiltrPD_Unload.Text = "ПД в СПД, переданные в Банк (проекты)"
        '
        'MnFiltrPD_Warn
        '
        Me.MnFiltrPD_Warn.Index = 68
        Me.MnFiltrPD_Warn.Text = "ПД с истекающим контрольным сроком"
        '
        'MnFiltrPD_Viol
        '
        Me.MnFiltrPD_Viol.Index = 69
        Me.MnFiltrPD_Viol.Text = "ПД с нарушением контрольного срока представления в Банк"
        '
        'MnFiltrPD_Line
        '
        Me.MnFiltrPD_Line.Index = 70
        Me.MnFiltrPD_Line.Text = "-"
        '
        'MnFiltrPD_Enh
        '
        Me.MnFiltrPD_Enh.Index = 71
        Me.MnFiltrPD_Enh.Text = "Расширенный фильтр по ПД"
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
        Me.CnttMnuPerenos.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.SPR_VAL_OPR, Me.SPR_RUB, Me.NEW_OPLATA, Me.OPLATA})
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
        'NEW_OPLATA
        '
        Me.NEW_OPLATA.Index = 2
        Me.NEW_OPLATA.Text = "Перенос данных в новый Платёж"
        '
        'OPLATA
        '
        Me.OPLATA.Index = 3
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
        Me.StatusBar1.Location = New System.Drawing.Point(0, 237)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.Size = New System.Drawing.Size(720, 20)
        Me.StatusBar1.TabIndex = 6
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Icon = CType(resources.GetObject("StatusBarPanel1.Icon"), System.Drawing.Icon)
        Me.StatusBarPanel1.MinWidth = 0
        Me.StatusBarPanel1.Width = 31
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GrpPS)
        Me.Panel1.Controls.Add(Me.GrpResidents)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 71)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(720, 57)
        Me.Panel1.TabIndex = 8
        '
        'GrpPS
        '
        Me.GrpPS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpPS.Controls.Add(Me.CmbPS)
        Me.GrpPS.Controls.Add(Me.btnFindPS)
        Me.GrpPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GrpPS.Location = New System.Drawing.Point(472, 0)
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
        Me.CmbPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CmbPS.Location = New System.Drawing.Point(12, 16)
        Me.CmbPS.MaxDropDownItems = 18
        Me.CmbPS.Name = "CmbPS"
        Me.CmbPS.Size = New System.Drawing.Size(184, 21)
        Me.CmbPS.TabIndex = 0
        '
        'btnFindPS
        '
        Me.btnFindPS.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnFindPS.Image = CType(resources.GetObject("btnFindPS.Image"), System.Drawing.Image)
        Me.btnFindPS.Location = New System.Drawing.Point(204, 16)
        Me.btnFindPS.Name = "btnFindPS"
        Me.btnFindPS.Size = New System.Drawing.Size(26, 22)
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
        Me.GrpResidents.Size = New System.Drawing.Size(461, 48)
        Me.GrpResidents.TabIndex = 0
        Me.GrpResidents.TabStop = False
        Me.GrpResidents.Text = "Участник ВЭД"
        '
        'CmbResidents
        '
        Me.CmbResidents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbResidents.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbResidents.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CmbResidents.Location = New System.Drawing.Point(8, 17)
        Me.CmbResidents.MaxDropDownItems = 18
        Me.CmbResidents.Name = "CmbResidents"
        Me.CmbResidents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbResidents.Size = New System.Drawing.Size(444, 21)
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
        Me.CmbRESIDENT_ID.Location = New System.Drawing.Point(8, 280)
        Me.CmbRESIDENT_ID.MaxDropDownItems = 18
        Me.CmbRESIDENT_ID.Name = "CmbRESIDENT_ID"
        Me.CmbRESIDENT_ID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbRESIDENT_ID.Size = New System.Drawing.Size(440, 21)
        Me.CmbRESIDENT_ID.TabIndex = 2
        Me.CmbRESIDENT_ID.Visible = False
        '
        'CmbPS_ID
        '
        Me.CmbPS_ID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbPS_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPS_ID.DropDownWidth = 184
        Me.CmbPS_ID.Location = New System.Drawing.Point(512, 280)
        Me.CmbPS_ID.MaxDropDownItems = 18
        Me.CmbPS_ID.Name = "CmbPS_ID"
        Me.CmbPS_ID.Size = New System.Drawing.Size(88, 21)
        Me.CmbPS_ID.TabIndex = 3
        Me.CmbPS_ID.Visible = False
        '
        'lblDemoEnd
        '
        Me.lblDemoEnd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDemoEnd.BackColor = System.Drawing.Color.Yellow
        Me.lblDemoEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblDemoEnd.Location = New System.Drawing.Point(624, 144)
        Me.lblDemoEnd.Name = "lblDemoEnd"
        Me.lblDemoEnd.Size = New System.Drawing.Size(80, 40)
        Me.lblDemoEnd.TabIndex = 10
        Me.lblDemoEnd.Text = "Срок  действия  демонстрационной  версии  истёк"
        Me.lblDemoEnd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDemoEnd.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(16, 144)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.TabIndex = 12
        Me.TextBox1.Text = "TextBox1"
        Me.TextBox1.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(16, 176)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 23)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Button1"
        Me.Button1.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(264, 144)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(264, 104)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'LblShowDB
        '
        Me.LblShowDB.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LblShowDB.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblShowDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblShowDB.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.LblShowDB.Location = New System.Drawing.Point(0, 257)
        Me.LblShowDB.Name = "LblShowDB"
        Me.LblShowDB.Size = New System.Drawing.Size(720, 16)
        Me.LblShowDB.TabIndex = 0
        Me.LblShowDB.Text = "База данных  SELNEZO_210   (USER1)  "
        Me.LblShowDB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbPS_PRIZ_138
        '
        Me.CmbPS_PRIZ_138.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbPS_PRIZ_138.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPS_PRIZ_138.DropDownWidth = 184
        Me.CmbPS_PRIZ_138.Location = New System.Drawing.Point(608, 280)
        Me.CmbPS_PRIZ_138.MaxDropDownItems = 18
        Me.CmbPS_PRIZ_138.Name = "CmbPS_PRIZ_138"
        Me.CmbPS_PRIZ_138.Size = New System.Drawing.Size(88, 21)
        Me.CmbPS_PRIZ_138.TabIndex = 16
        Me.CmbPS_PRIZ_138.Visible = False
        '
        'FrmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(720, 273)
        Me.Controls.Add(Me.CmbPS_PRIZ_138)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.lblDemoEnd)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.ToolBar2)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.CmbRESIDENT_ID)
        Me.Controls.Add(Me.CmbPS_ID)
        Me.Controls.Add(Me.LblShowDB)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(721, 300)
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Валютный контроль Участника ВЭД"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GrpPS.ResumeLayout(False)
        Me.GrpResidents.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
End Namespace
