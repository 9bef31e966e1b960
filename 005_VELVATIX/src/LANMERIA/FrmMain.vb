Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data.OleDb
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports LANMERIA.CLS800

Namespace LANMERIA
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Every control here is declared WithEvents, so methods whose Handles clauses name these
    ''' fields are wired up automatically. Assigning a new object to one of these fields detaches
    ''' those handlers from the old object and attaches them to the new one. Setting the field to
    ''' Nothing leaves them attached to nothing. The Windows Form Designer regenerates these
    ''' declarations, so hand edits in this region can be lost.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    ''' <summary>
    ''' MenuItem.Checked never changes by itself when an item is clicked, so a Click handler must
    ''' set it. RadioCheck only draws a round mark instead of a tick and does not clear the other
    ''' items in the same menu. Keeping exactly one item marked in a group such as these MnFiltr
    ''' items is therefore up to the handlers.
    ''' </summary>
    Friend WithEvents MnFiltrSPR_CONFIRM_Viol As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_CONFIRM_Warn As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerWarn15 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerWarn10 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerWarn5 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerWarn As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_RUB_Viol As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_VAL_OPR_Viol As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_VAL_OPR_Warn As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_ListSchet As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_ListBanks As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSystemCalendar As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' While AutoSize is None, a StatusBarPanel keeps its Width property. Text longer than that
    ''' width is cut off at the panel edge. AutoSize Contents fits the width to the text, and Spring
    ''' shares the bar's remaining space among the panels that use it.
    ''' </summary>
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MnFiltrSPR_CONFIRM_RaspredOplata As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A StatusBar only draws its StatusBarPanel objects when ShowPanels is True. Otherwise it
    ''' shows its own Text property, and text written to StatusBarPanel1 is not visible.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents MnFiltrOPL_RaspredVozv As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_RaspredPD As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Clicking a MenuItem only raises Click while Enabled is True. A disabled item is drawn grey,
    ''' ignores its Shortcut and runs no handler, so disabling is enough to block an action from the
    ''' menu.
    ''' </summary>
    Friend WithEvents RasprOplata_Oplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLRContractSrok As System.Windows.Forms.MenuItem
    Friend WithEvents RasprSPR_CONFIRM_Oplata As System.Windows.Forms.MenuItem
    Friend WithEvents RasprOplata_SPR_CONFIRM As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' If this menu is attached as a toolbar button's DropDownMenu, the drop-down arrow only
    ''' appears when that button's Style is DropDownButton. With any other style the menu is never
    ''' shown from the toolbar. CnttMnuPerenos and CntMnuFiltr follow the same rule.
    ''' </summary>
    Friend WithEvents CnttMnuRaspred As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' When a ToolBarButton's Style is DropDownButton, pressing its arrow raises the ToolBar's
    ''' ButtonDropDown event and shows DropDownMenu. Pressing the main face still raises
    ''' ButtonClick, so a handler for this button may see both paths.
    ''' </summary>
    Friend WithEvents ToolBarRaspred As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLRPS_TO_CLOSE As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_PS_REPORT As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_PS_ZADOL As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_PS_SALDO As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_SRP_CONFIRM_DOUBLE_GTD As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A ToolBarButton raises no click event of its own. Clicks on every button arrive through the
    ''' owning ToolBar's ButtonClick event, and handlers must tell buttons apart by the e.Button
    ''' argument. A button added here does nothing until that handler recognises it.
    ''' </summary>
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    ''' <summary>
    ''' A Shortcut key on a MenuItem raises its Click only while the item is Enabled and its menu
    ''' belongs to the form that is active. If that form holds no key-handling code of its own, the
    ''' shortcut does nothing while other forms are active.
    ''' </summary>
    Friend WithEvents MnuLRWarn As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_SRP_CONFIRM_DOUBLE As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_END_RAZRESH As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_RUB_SPR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_CONFIRM_DOC As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_CONFIRM_SPR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_SPR_VAL_OPR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_ListOplata2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_ListOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_ListPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRep_ListIn_Partner As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' When a MenuItem has child items, opening it raises Popup, not Click. Enabling, disabling or
    ''' checking its children just before they are shown belongs in a Popup handler.
    ''' </summary>
    Friend WithEvents MnuRep As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLRViol As System.Windows.Forms.MenuItem
    Friend WithEvents MnuOplata As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Line As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Enh As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_VAL_OPR_BezPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_VAL_OPR_CurPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_RUB_CurPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_RUB_Line As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_RUB_Enh As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_VAL_OPR_Line As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_VAL_OPR_Enh As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Filter items for different lists each have their own field. Marking one item's Checked has
    ''' no effect on items with matching suffixes in other groups.
    ''' </summary>
    Friend WithEvents MnFiltrSPR_RUB_NotBank As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The "рр" in MnuAрр_Query, MnuAрр_NSI, MnuAрр_Tuning and MnuAрр_Admin are Cyrillic letters
    ''' that look like Latin "p". Any Handles clause or reference must use the same characters,
    ''' because a name typed with Latin "pp" is a different identifier and will not compile against
    ''' these fields.
    ''' </summary>
    Friend WithEvents MnuAрр_Query As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_RUB_All As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_VAL_OPR_NotBank As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_VAL_OPR_All As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRekvizits As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_CONFIRM_Enh As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_CONFIRM_Line As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_CONFIRM_NotBank As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_CONFIRM_All As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_Enh As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_Line As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_BezPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_PoPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAрр_NSI As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_CurPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrOPL_All As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPS As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Setting a ToolBarButton's Enabled to False greys it out and stops ButtonClick for it.
    ''' Setting Visible to False removes it from the layout, so the buttons after it move over to
    ''' fill the gap.
    ''' </summary>
    Friend WithEvents ToolBarPS As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarBanks As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' SelectedIndexChanged is raised whenever the selection changes, including when code sets
    ''' SelectedIndex, SelectedValue or DataSource. Handlers on this field therefore also run while
    ''' the box is being filled, not only after a user's choice.
    ''' </summary>
    Friend WithEvents CmbRESIDENT_ID As System.Windows.Forms.ComboBox
    Friend WithEvents MnFiltrPS_Unload As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarIn_Part_Banks As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnuBanks As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAрр_Tuning As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerVIDOP As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAрр_Admin As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Form.MdiChildren returns a new array on every call. Closing forms while looping over one
    ''' such array leaves that array unchanged and does not disturb the loop.
    ''' </summary>
    Friend WithEvents MnuCloseAllWindows As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Project As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSSSpr_Confirm As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Credit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSSPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Contract As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Close As System.Windows.Forms.MenuItem
    Friend WithEvents MnuStreamPrintDoc As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrPS_Open As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A ToolBarButton whose Style is Separator draws only a gap or line, shows no image and cannot
    ''' be clicked. With any other Style it behaves as an ordinary button, whatever its name. The
    ''' same holds for the ToolBarSpace, TollBarSpace and ToolBarButtonSpace fields.
    ''' </summary>
    Friend WithEvents ToolBarSeparator As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnFiltrPS_All As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarAppQuery As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarAppNSI As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Once DataSource is set, the ComboBox takes its items from the data source, and calling
    ''' Items.Add raises an exception. DisplayMember chooses the text shown and ValueMember chooses
    ''' what SelectedValue returns.
    ''' </summary>
    Friend WithEvents CmbPS_ID As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' With DropDownStyle set to DropDown, the user can type text that matches no item.
    ''' SelectedIndex is then -1 while Text holds the typed value, so code reading this box must
    ''' handle -1.
    ''' </summary>
    Friend WithEvents CmbPS As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Click is raised by a mouse click, by Space or Enter while the button has focus, and by
    ''' PerformClick. It is also raised by Enter anywhere on the form if the button is the form's
    ''' AcceptButton.
    ''' </summary>
    Friend WithEvents btnFindPS As System.Windows.Forms.Button
    ''' <summary>
    ''' Setting Sorted to True reorders Items alphabetically, so an index taken before sorting can
    ''' point to a different entry afterwards. Sorted cannot be set on a ComboBox that has a
    ''' DataSource.
    ''' </summary>
    Friend WithEvents CmbResidents As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarAppTuning As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarAppADMIN As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarPerenos As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarSpace4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarFiltr As System.Windows.Forms.ToolBarButton
    Friend WithEvents CntMnuFiltr As System.Windows.Forms.ContextMenu
    Friend WithEvents ToolBarREZERV As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarOBESPECH As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarRUB As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarCONFIRM As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarVAL_OPR As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarOplata As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSpace1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarCredit As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnuVBK_Contracts As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A HelpProvider adds HelpKeyword, HelpNavigator, HelpString and ShowHelp properties to every
    ''' control on the form. Pressing F1 shows help for the control with focus, from HelpNamespace
    ''' when that is set or as a pop-up of HelpString otherwise.
    ''' </summary>
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Arranging windows through Form.LayoutMdi affects only MDI child forms of this form. Forms
    ''' shown any other way keep their positions.
    ''' </summary>
    Friend WithEvents WindowVertical As System.Windows.Forms.MenuItem
    Friend WithEvents WindowHorizontal As System.Windows.Forms.MenuItem
    Friend WithEvents WindowArrange As System.Windows.Forms.MenuItem
    Friend WithEvents WindowCascade As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSPR_CONFIRM As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarIn_Partners As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarScheta As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSpace3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarUpolnomR As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Controls placed in a GroupBox belong to its Controls collection and move, hide and disable
    ''' with it. Their Location is measured from the group's corner, not the form's.
    ''' </summary>
    Friend WithEvents GrpResidents As System.Windows.Forms.GroupBox
    Friend WithEvents GrpPS As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Docked controls inside a container are laid out in reverse order of their place in its
    ''' Controls collection. Changing that order, for example with BringToFront, can change which
    ''' control takes each edge.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' All images in an ImageList share one ImageSize, and an image of another size is scaled to it
    ''' when added. Icons drawn from this list are therefore always that size, whatever the source
    ''' files were.
    ''' </summary>
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarFind As System.Windows.Forms.ToolBarButton
    Friend WithEvents TollBarSpace3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarRefresh As System.Windows.Forms.ToolBarButton
    Friend WithEvents TollBarSpace2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarView As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSpace2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents TollBarSpace1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarDelete As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarEdit As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Code that identifies a button by its position in ToolBar1.Buttons, instead of comparing
    ''' e.Button with this field, changes meaning whenever buttons are inserted or reordered.
    ''' </summary>
    Friend WithEvents ToolBarAdd As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A ToolBar draws each button's image by its ImageIndex position in the ImageList assigned to
    ''' the toolbar. Inserting, removing or reordering images shifts which icon every later button
    ''' shows, even though no button property changed.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Two toolbars docked to the same edge stack in reverse order of their place in the form's
    ''' Controls collection. Each toolbar raises ButtonClick only for its own buttons, so a button
    ''' moved to ToolBar2 needs a handler that listens to ToolBar2.
    ''' </summary>
    Friend WithEvents ToolBar2 As System.Windows.Forms.ToolBar
    ''' <summary>
    ''' If MdiList is True on this item, WinForms adds an entry for each open MDI child form below
    ''' its own children. Choosing an entry activates that form, with no handler code needed.
    ''' </summary>
    Friend WithEvents MnuWindow As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuReceiptCurrency As System.Windows.Forms.MenuItem
    Friend WithEvents MnuInfoPayment As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuOb As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAllInform As System.Windows.Forms.MenuItem
    Friend WithEvents MnuOb_Load As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuOb_Unload As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_RUB_Unload As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_CONFIRM_Unload As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrSPR_VAL_OPR_Unload As System.Windows.Forms.MenuItem
    Friend WithEvents MnuOb_Stat As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDocuments As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAccounts As System.Windows.Forms.MenuItem
    Friend WithEvents MnuUpolnom As System.Windows.Forms.MenuItem
    Friend WithEvents MnuExit As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' ToolTip1 shows text only for controls given one through SetToolTip. Toolbar buttons are not
    ''' controls: their tips come from each button's ToolTipText and appear only while the toolbar's
    ''' ShowToolTips is True.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MnuApp As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A Label cannot take focus. While UseMnemonic is True, an ampersand in its Text marks an
    ''' access key and is not drawn. Pressing that key moves focus to the next control in tab order.
    ''' </summary>
    Friend WithEvents lblDemoEnd As System.Windows.Forms.Label
    Friend WithEvents ToolBarSpace5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarTuning As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarSpace6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuGraficFiles As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarFiles As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSpace4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MnFiltrSPR_RUB_Warn As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAboutNews As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSpravka As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerVIDOPForKontrakt As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunerVIDOPForKredit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDOGOVOR As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarDOGOVOR As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A menu item's Text, Checked and Enabled can be changed at any time from code. A change made
    ''' while its menu is open shows the next time that menu is drawn.
    ''' </summary>
    Friend WithEvents MnFiltrDOGOVOR_All As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_CurPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_PoPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_BezPS As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_CurPartner As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_Contract As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_Credit As System.Windows.Forms.MenuItem
    Friend WithEvents MnFiltrDOGOVOR_CurPSplus As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' If an MDI child form has a menu of its own, WinForms merges it into the parent's menu by
    ''' each item's MergeType and MergeOrder. A new item may therefore appear in a different
    ''' position, or replace an existing one, when a child form is active.
    ''' </summary>
    Friend WithEvents MnuLRRaspred As System.Windows.Forms.MenuItem

#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

End Class
End Namespace
