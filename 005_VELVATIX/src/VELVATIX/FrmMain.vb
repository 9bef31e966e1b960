Namespace VELVATIX
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Fields declared WithEvents let methods of this class attach through Handles clauses.
    ''' Assigning another object to such a field moves those handlers to the new object, and setting
    ''' it to Nothing detaches them. Friend access lets any type in the assembly read or replace
    ''' these controls, not only this form.
    ''' </summary>
    Friend WithEvents CmbResidents As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A ComboBox raises SelectedIndexChanged when code changes the selection as well as when the
    ''' user picks an entry, and filling or rebinding the list can raise it too. A handler on this
    ''' box therefore also runs while the lists are being filled. SelectedIndex is -1 whenever
    ''' nothing is chosen, so a handler must check for -1 before it indexes into the items.
    ''' </summary>
    Friend WithEvents CmbRESIDENT_ID As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Until an object is assigned, this field is Nothing. No Handles clause is attached to it, and
    ''' reading any of its properties throws NullReferenceException. This holds for every control
    ''' field in this list.
    ''' </summary>
    Friend WithEvents MnFiltrSPR_CONFIRM_NotCalc As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_NotCalc As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_CONFIRM_FlagReady As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_FlagReady As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A MenuItem that owns child items opens its submenu instead of raising Click. Its Popup
    ''' event, raised just before the submenu appears, is where the Checked or Enabled state of the
    ''' children can be brought up to date.
    ''' </summary>
    Friend WithEvents MnuPrintBankInfoSPR_PD_No As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintBankInfoSPR_PD_Yes As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintBankInfoSPR_PD As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintBankInfoSPR_VO_No As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintBankInfoSPR_VO_Yes As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintBankInfoSPR_VO As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLRD_OZHID As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' With DropDownStyle set to DropDown, the user can type text that matches no entry.
    ''' SelectedIndex then stays at -1 while Text is not empty. Only DropDownList limits input to
    ''' the listed items, so code that reads Text cannot assume it came from the list.
    ''' </summary>
    Friend WithEvents CmbPS_PRIZ_138 As System.Windows.Forms.ComboBox
    Friend WithEvents MnuStreamPrint_CurPS As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A button's on-screen position and its index come from its place in its ToolBar's Buttons
    ''' collection, not from the order of these field declarations.
    ''' </summary>
    Friend WithEvents ToolBarIn_Part_Banks As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnuBanks As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarBanks As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnuTunerVIDOP As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Closing a form raises its Closing and FormClosing events, and a handler there can cancel the
    ''' close. If this form is the one passed to Application.Run, closing it ends that message loop.
    ''' </summary>
    Friend WithEvents MnuExit As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Any child form's Closing handler can set Cancel to True, so a command that closes every
    ''' window may still leave some open. Code that follows it cannot assume no child windows
    ''' remain.
    ''' </summary>
    Friend WithEvents MnuCloseAllWindows As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSSSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSSPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSS As System.Windows.Forms.MenuItem

    Friend WithEvents MnuExit_old As System.Windows.Forms.MenuItem

    Friend WithEvents MnuStreamPrintDoc As System.Windows.Forms.MenuItem

    Friend WithEvents MnuOb_ResultUnload As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintPS117 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintPS1713 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuIN_PART_BANKS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuIN_PART As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignSPR_PVRF_No As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarPS As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnuPrintSignSPR_PVRF_Yes As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignSPR_PD_No As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignSPR_PD_Yes As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignSPR_VO_No As System.Windows.Forms.MenuItem
    Friend WithEvents MnuOb_JournalUnload As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignSPR_VO_Yes As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Nothing in its name defines this item's role. Its Text, its parent and its position set what
    ''' the user sees, so renaming the field changes nothing on screen.
    ''' </summary>
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignSPR_PVRF As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A Label never takes focus. While UseMnemonic is True, an ampersand in its Text marks an
    ''' access key, and that key moves focus to the next control in tab order. A literal ampersand
    ''' must then be written twice.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MnuOb_print As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem34 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRaspredAll_CancelRaspred As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRaspredAll_Raspred As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRaspredAll As System.Windows.Forms.MenuItem
    Friend WithEvents NEW_OPLATA As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' MenuItem does not keep On/Off or Yes/No pairs exclusive. RadioCheck only changes the check
    ''' glyph, so whatever sets Checked on one item of a pair must also clear the other.
    ''' </summary>
    Friend WithEvents MnuAutoWarnPS_TO_PEREOFOff As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAutoWarnPS_TO_PEREOFOn As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAutoWarnPS_TO_PEREOF As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLRPS_TO_PEREOF As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAutoWarnDZIOOff As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignSPR_PD As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAutoWarnDZIOOn As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignSPR_VO As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAutoWarnOff As System.Windows.Forms.MenuItem
    Friend WithEvents MnuClearTuning As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAutoWarnOn As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintKolontitul As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAutoWarnDZIO As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignVBKConfirm As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Checked is an ordinary in-memory property. A choice shown by these items lasts past a
    ''' restart only if code saves it and sets it again when the form opens.
    ''' </summary>
    Friend WithEvents MnuPrintSignVBKNo As System.Windows.Forms.MenuItem

    Friend WithEvents MnuAutoWarn As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' With four sibling choices, code that checks one item must clear the other three. Looping
    ''' over the parent's MenuItems collection does this without naming each field, and it keeps
    ''' working if another sibling is added.
    ''' </summary>
    Friend WithEvents MnuTunerWarnDZIO60 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerWarnDZIO45 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerWarnDZIO30 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerWarnDZIO15 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerWarnDZIO As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_BezPS_9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_BezPS_4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_BezPS_3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_BezPS_2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_BezPS_1 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' MenuItem.Index is the item's position among its parent's items. Code that maps an item to a
    ''' value by its Index gives a different result once an item is inserted above it. Comparing the
    ''' sender with the field does not have this problem.
    ''' </summary>
    Friend WithEvents MnFiltrPD_BezPS_All As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_BezPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_PS_All As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLRPS_TO_CLOSE_2557U As System.Windows.Forms.MenuItem
    Friend WithEvents MnuStreamPrintSPR_CONFIRM As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerShowDB_No As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerShowDB_Yes As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerShowDB As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A label shows new text only when code assigns it. Changing the related menu choice does not
    ''' refresh this label unless the handler for that choice sets its Text.
    ''' </summary>
    Friend WithEvents LblShowDB As System.Windows.Forms.Label
    Friend WithEvents MnFiltrPD_PS_9 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignVBKYes As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_PS_4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_PS_3 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A StatusBar draws its panels only while ShowPanels is True. When ShowPanels is False, the
    ''' bar shows its own Text and this panel's text is not displayed.
    ''' </summary>
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MnFiltrPD_PS_2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' StatusBar docks to the bottom by default. Docked controls are laid out in reverse z-order,
    ''' so this bar's place in the form's Controls collection, relative to the docked toolbars and
    ''' panel, decides which control claims the edge first.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents MnFiltrPD_PS_1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_PS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_PS_Credit_6 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_PS_Credit_5 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_PS_Credit_0 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_PS_Credit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_PS_Contract_9 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_PS_Contract_4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_PS_Contract_3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_PS_Contract_2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_PS_Contract_1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_PS_Contract_0 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignVBK As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_PS_Contract As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuZagrFormatVK As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorTunningOn As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorTunningOff As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignPSNo As System.Windows.Forms.MenuItem
    Friend WithEvents MnuZagrFormatCB As System.Windows.Forms.MenuItem
    Friend WithEvents MnuZagr As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_CurPSOutSPR As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_NotReqPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_Enh As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_Line As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_Viol As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_Warn As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_Unload As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintSignPSYes As System.Windows.Forms.MenuItem
    Friend WithEvents MnuColorTuning As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTuning As System.Windows.Forms.MenuItem
    Friend WithEvents MnuCalcDate As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_All As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_NotBank As System.Windows.Forms.MenuItem
    Friend WithEvents MnuServis As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Toolbar buttons and menu items are not linked. Disabling a ToolBarButton greys it and stops
    ''' ButtonClick for it, but any menu item that leads to the same action stays enabled until code
    ''' disables it as well.
    ''' </summary>
    Friend WithEvents ToolBarISPOLNEN As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnuISPOLNEN As System.Windows.Forms.MenuItem
    Friend WithEvents MnuVBK_Kredits_Print As System.Windows.Forms.MenuItem
    Friend WithEvents MenuKREDIT As System.Windows.Forms.MenuItem
    Friend WithEvents MnuOBESPECH As System.Windows.Forms.MenuItem
    Friend WithEvents MnuVBK_Contracts_Print As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_CurPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuVBK_Kredits As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarKREDIT As System.Windows.Forms.ToolBarButton
    Friend WithEvents OPLATA As System.Windows.Forms.MenuItem
    Friend WithEvents SPR_RUB As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_OutSPR As System.Windows.Forms.MenuItem
    Friend WithEvents SPR_VAL_OPR As System.Windows.Forms.MenuItem
    Friend WithEvents EXIST_SPR_RUB As System.Windows.Forms.MenuItem
    Friend WithEvents EXIST_SPR_VAL_OPR As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents NEW_SPR_RUB As System.Windows.Forms.MenuItem
    Friend WithEvents New_SPR_VAL_OPR As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' As a toolbar drop-down, a ContextMenu appears only if the button's Style is DropDownButton
    ''' and its DropDownMenu refers to it. Otherwise it appears only when assigned to a control's
    ''' ContextMenu property or opened with Show.
    ''' </summary>
    Friend WithEvents CnttMnuPerenos As System.Windows.Forms.ContextMenu
    ''' <summary>
    ''' For a DropDownButton, pressing the arrow raises ButtonDropDown and shows DropDownMenu.
    ''' Pressing the face of the button raises ButtonClick. A ButtonClick branch for this button
    ''' cannot assume the menu was opened.
    ''' </summary>
    Friend WithEvents ToolBarPerenos As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnFiltrOPL_PoPS As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarSpace4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarFiltr As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A MenuItem belongs to one parent menu at a time, so one item object cannot appear both here
    ''' and in MainMenu1. A second copy has to come from CloneMenu or be a separate item, and its
    ''' handlers must be attached separately.
    ''' </summary>
    Friend WithEvents CntMnuFiltr As System.Windows.Forms.ContextMenu
    Friend WithEvents MnFiltrPD_InSPR As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarREZERV As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarOBESPECH As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarRUB As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarCONFIRM As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarVAL_OPR As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarOplata As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarCredit As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnuVBK_Contracts As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' HelpProvider is an extender. Help strings and keywords are stored on the provider per
    ''' control, so they are lost if a control is moved to another provider or the provider is
    ''' replaced.
    ''' </summary>
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents MnFiltrOPL_BezPS As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPD_RaspredOplata As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents WindowVertical As System.Windows.Forms.MenuItem
    Friend WithEvents WindowHorizontal As System.Windows.Forms.MenuItem
    Friend WithEvents WindowArrange As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' MdiLayout offers Cascade, TileHorizontal, TileVertical and ArrangeIcons. ArrangeIcons moves
    ''' only minimized MDI child windows and leaves open ones where they are. Any of these layouts
    ''' changes child windows only while the form is an MDI container.
    ''' </summary>
    Friend WithEvents WindowCascade As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSPR_CONFIRM As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarIn_Partners As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarScheta As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' The form shows this menu only while it is assigned to the form's Menu property. Its items
    ''' raise Click and Popup, not ToolStrip events.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    ''' <summary>
    ''' A ToolBarButton raises no click of its own. Every press on this toolbar arrives through the
    ''' ToolBar's ButtonClick event, and the handler tells buttons apart by comparing e.Button with
    ''' the ToolBarButton fields above. Declaring those buttons WithEvents gives them no click
    ''' handlers.
    ''' </summary>
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents MnuUpolnom As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarUpolnomR As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnFiltrPD_CurPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_Line As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Setting Enabled to False on a GroupBox disables every control inside it until the group is
    ''' enabled again. While that lasts, each child's Enabled property also reads False, even where
    ''' the child itself was set to True. Hiding the group hides its children in the same way.
    ''' </summary>
    Friend WithEvents GrpResidents As System.Windows.Forms.GroupBox
    Friend WithEvents GrpPS As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Controls placed in a Panel take their Location relative to the panel's client area, not the
    ''' form's. Moving or docking the panel moves them with it, and anchors inside it follow the
    ''' panel's size.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Toolbar buttons pick their images by index into the attached ImageList. Inserting or
    ''' removing an image shifts the icon of every button at a later index.
    ''' </summary>
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarFind As System.Windows.Forms.ToolBarButton
    Friend WithEvents TollBarSpace3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnFiltrOPL_Enh As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarRefresh As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnFiltrSPR_CONFIRM_All As System.Windows.Forms.MenuItem
    Friend WithEvents TollBarSpace2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnFiltrPD_All As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarView As System.Windows.Forms.ToolBarButton
    Friend WithEvents TollBarSpace1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnFiltrSPR_CONFIRM_NotBank As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' PerformClick raises Click only when the button can be selected, meaning it is visible and
    ''' enabled. Calling it on a hidden or disabled button does nothing.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents MnFiltrSPR_CONFIRM_Line As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_CONFIRM_Enh As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRekvizits As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_VAL_OPR_All As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_VAL_OPR_NotBank As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_RUB_All As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarDelete As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnuAccounts As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarPD As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnuDocuments As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAllInform As System.Windows.Forms.MenuItem
    Friend WithEvents MnuInfoPayment As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_RUB_NotBank As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_VAL_OPR_Enh As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_VAL_OPR_Line As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_RUB_Enh As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_RUB_Line As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_RUB_CurPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_VAL_OPR_CurPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_VAL_OPR_BezPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Enh As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPD As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Line As System.Windows.Forms.MenuItem
    Friend WithEvents MnuOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarEdit As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarAdd As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnuRep_ListIn_Partner As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_ListPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_ListOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_All As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_DOGOVOR_OBOROT_CREDIT As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Open As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Close As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_0 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_DOGOVOR_OBOROT_CONTRAKT As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract_4 As System.Windows.Forms.MenuItem
    Friend WithEvents btnFindPS As System.Windows.Forms.Button
    Friend WithEvents MnFiltrPS_Contract_9 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' When Sorted is True, the box reorders Items alphabetically as they are added. The index of
    ''' an entry then no longer matches the order in which code inserted it.
    ''' </summary>
    Friend WithEvents CmbPS As System.Windows.Forms.ComboBox
    Friend WithEvents MnFiltrPS_Credit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_DOGOVOR_SALDO As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Credit_0 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Each ComboBox has its own independent Items list. If code keeps this box in step with
    ''' another one by SelectedIndex, both must hold the same number of entries in the same order.
    ''' Otherwise a choice in one selects the wrong row in the other, or throws
    ''' ArgumentOutOfRangeException when the index is past the end.
    ''' </summary>
    Friend WithEvents CmbPS_ID As System.Windows.Forms.ComboBox
    Friend WithEvents MnFiltrPS_Credit_5 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Credit_6 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Project As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Unload As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_DOGOVOR_ZADOL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuReceiptCurrency As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' If a menu item's MdiList is True, Windows Forms adds an entry under it for each open MDI
    ''' child window and checks the active one. Code should not insert its own items into that
    ''' generated part.
    ''' </summary>
    Friend WithEvents MnuWindow As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Presses on this second toolbar arrive only through its own ButtonClick event. A button moved
    ''' from one toolbar to the other must be handled in the other toolbar's handler.
    ''' </summary>
    Friend WithEvents ToolBar2 As System.Windows.Forms.ToolBar
    Friend WithEvents MnuRep_DOGOVOR_SALDO_2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_DOGOVOR_REPORT As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintGr31VBK_N_DOPSOGL As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintGr31VBK_N_KONTR As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem38 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintGr31VBK As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintGr31PS_N_DOPSOGL As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintGr31PS_N_KONTR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintGr31PS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSSDOGOVOR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerVIDOPForOborotCredit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLRContractSrok_OPLATA As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLRContractSrok_DOG As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem29 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerVIDOPForOborot As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLRPS_D_END_WARNING As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_Credit_6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_Credit_5 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_Credit_0 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_Contract_9 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_Contract_4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_Contract_3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_Contract_2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_Contract_1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_Contract_0 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_Prochie As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_PS_SALDO_2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLRRaspred As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_CurPSplus As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_Credit As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_Contract As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_CurPartner As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_BezPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_PoPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_CurPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_All As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarDOGOVOR As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnuDOGOVOR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerVIDOPForKredit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerVIDOPForKontrakt As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSpravka As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Every image is stored and drawn at the list's ImageSize, so source pictures of other sizes
    ''' are scaled to it. ColorDepth sets the bit depth used for storage, which can change how icons
    ''' with transparency look.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents mnuAboutNews As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButtonSpace4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarFiles As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnuGraficFiles As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarSpace6 As System.Windows.Forms.ToolBarButton

    ''' <summary>
    ''' TextChanged fires when code assigns Text as well as when the user types. A handler here
    ''' therefore also runs during updates made in code, and assigning Text from inside that handler
    ''' raises the event again.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

    Friend WithEvents ToolBarTuning As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarSpace5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblDemoEnd As System.Windows.Forms.Label
    Friend WithEvents MnuApp As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Tooltip text is stored on this component per control, not on the controls themselves. It is
    ''' shown only while Active is True.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuOb_Stat As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_VAL_OPR_Unload As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_CONFIRM_Unload As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_RUB_Unload As System.Windows.Forms.MenuItem
    Friend WithEvents MnuOb_Unload As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuOb_Load As System.Windows.Forms.MenuItem
    Friend WithEvents MnuOb As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButtonSpace2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSpace3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSpace1 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Which ToolBar owns a button depends on the Buttons collection it was added to, not on its
    ''' field name. Check that before adding a branch for it to one of the two ButtonClick handlers.
    ''' </summary>
    Friend WithEvents ToolBarAppADMIN As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarAppTuning As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarAppNSI As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Setting Enabled to False on an item that owns a submenu greys it and keeps that submenu from
    ''' opening. None of its children can be chosen then, whatever their own Enabled values are.
    ''' </summary>
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
#End Region


#Region "--- Global ---"

    ' Priz_Refresh and the child forms FFrmBanks ... FFrmISPOLNEN: declared with their instances in FrmMain.ConstructorAndFields.vb.
    ''' <summary>
    ''' Being Shared, this is a single value for the whole application, not one per window. It can
    ''' be read before any FrmMain exists, and because it is Public, code outside this form can
    ''' change it.
    ''' </summary>
    Public Shared AType As AccessType ' Тип доступа

#End Region

    ''' <summary>
    ''' Stays Nothing unless assigned, so any code that disposes it must check for Nothing first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

End Class
End Namespace
