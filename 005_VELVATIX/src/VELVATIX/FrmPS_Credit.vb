' Declares the fields of a Windows Forms window whose controls are labels, text boxes, combo
' boxes, group boxes, tab pages, buttons and a DataGrid. The controls are held as WithEvents
' fields, so handler methods can bind to their events. Shared fields of control types give other
' code one reference per name that does not depend on which form instance it holds. Private String
' and Boolean fields keep values for checks before fields are updated. Three Integer fields keep
' current IDs.
Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Each WithEvents field starts as Nothing. WithEvents lets a method bind to the control's
    ''' events with a Handles clause, and assigning a new control to the field moves those bindings
    ''' to it. Friend makes the field reachable from any code in the same assembly.
    ''' </summary>
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents tbD_END As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents TabResidentRekvizit As System.Windows.Forms.TabPage
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tbNameR As System.Windows.Forms.TextBox
    Friend WithEvents tbSub As System.Windows.Forms.TextBox
    Friend WithEvents tbRegion As System.Windows.Forms.TextBox
    Friend WithEvents tbCity As System.Windows.Forms.TextBox
    Friend WithEvents tbPunkt As System.Windows.Forms.TextBox
    Friend WithEvents tbStreet As System.Windows.Forms.TextBox
    Friend WithEvents tbHouse As System.Windows.Forms.TextBox
    Friend WithEvents cmbKodContract As System.Windows.Forms.ComboBox
    Friend WithEvents tbKorpus As System.Windows.Forms.TextBox
    Friend WithEvents tbOffice As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents tbOGRN As System.Windows.Forms.TextBox
    Friend WithEvents tbR3_G7 As System.Windows.Forms.TextBox
    Friend WithEvents tbDGR As System.Windows.Forms.TextBox
    Friend WithEvents cmbKVALK As System.Windows.Forms.ComboBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents cmbListInPartner As System.Windows.Forms.ComboBox
    Friend WithEvents tbN_PS As System.Windows.Forms.TextBox
    Friend WithEvents tbKPP As System.Windows.Forms.TextBox
    Friend WithEvents tbRegN1 As System.Windows.Forms.TextBox
    Friend WithEvents tbRegN2 As System.Windows.Forms.TextBox
    Friend WithEvents tbSUMK As System.Windows.Forms.TextBox
    Friend WithEvents tbRezerv As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents tbCountry As System.Windows.Forms.TextBox
    Friend WithEvents tbKod As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TabRazreshenia As System.Windows.Forms.TabPage
    Friend WithEvents TabInfClosePs As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPodpisi As System.Windows.Forms.TabPage
    Friend WithEvents tbD_CLOSE As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tbKodContract As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents tbN_RAZR As System.Windows.Forms.TextBox
    Friend WithEvents tbD_RAZR As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents tbSUM_RAZR As System.Windows.Forms.TextBox
    Friend WithEvents tbDEND As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbD_PS_MOD As System.Windows.Forms.TextBox
    Friend WithEvents tbN_PS_MOD As System.Windows.Forms.TextBox
    Friend WithEvents tbN_PS_DR As System.Windows.Forms.TextBox
    Friend WithEvents TabIn_PartnerRekvizit As System.Windows.Forms.TabPage
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents tbNameValw As System.Windows.Forms.TextBox
    Friend WithEvents cmbFIOUpolnomR2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    ''' <summary>
    ''' This is a DataGrid control, the same type as the shared FGridZadol field declared further
    ''' down.
    ''' </summary>
    Friend WithEvents gridRAZRESH As System.Windows.Forms.DataGrid
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TabContractRekvizit As System.Windows.Forms.TabPage
    Friend WithEvents tbN_KONTR As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents tbD_KONTR As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents TabDopInformation As System.Windows.Forms.TabPage
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbINN As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label

    ''' <summary>
    ''' In VB, when several names come before one As clause, every name gets that type. So all three
    ''' are Integer, and each starts at 0 until it is assigned.
    ''' </summary>
    Private CurUpolnomBID, CurUpolnomR1ID, CurUpolnomR2ID As Integer

    ''' <summary>
    ''' Shared fields exist once for the FrmPS_Credit type, not once per form. Other code can reach
    ''' them as FrmPS_Credit.N_KONTR without an instance. If two forms of this class assign them,
    ''' the later assignment replaces the earlier reference for every reader. They are Nothing until
    ''' some code assigns them.
    ''' </summary>
    Public Shared N_KONTR, D_KONTR As TextBox
    Public Shared KVALK As ComboBox
    ''' <summary>
    ''' All nine names take the single As TextBox clause.
    ''' </summary>
    Public Shared SUMK, D_END, N_PS, RegN1, RegN2, KodContract, Rezerv, R3_G7, F2_R3_G8 As TextBox
    ''' <summary>
    ''' F2_R3_G9 is the one CheckBox among the shared fields, and F2_R3_G10 and KVALK are the
    ''' ComboBox ones. Code that reads one of them has to use the matching control type.
    ''' </summary>
    Public Shared F2_R3_G9 As CheckBox
    Public Shared F2_R3_G10 As ComboBox
    Public Shared D_PS_MOD, N_PS_MOD, D_PS, D_CLOSE As TextBox
    'временные переменные для разных проверок перед обновлением полей
    Private strN_KONTR, strD_KONTR, strKVALK, strSUMK, strD_END, strR3_G7, strF2_R3_G8 As String
    ''' <summary>
    ''' Being Boolean, this field starts as False rather than Nothing, unlike the String holders
    ''' around it.
    ''' </summary>
    Private vrchkF2_R3_G9 As Boolean
    Private strF2_R3_G10 As String
    ''' <summary>
    ''' This is a String that stays Nothing until assigned. It is kept apart from the group of
    ''' holders declared above.
    ''' </summary>
    Private strTypePS_BeforEdit As String

    ''' <summary>
    ''' These are shared references to a grid and to add, edit and delete buttons. They are Shared
    ''' and not WithEvents, so a Handles clause cannot bind to them, and any event handler must be
    ''' attached with AddHandler.
    ''' </summary>
    Public Shared FGridZadol As DataGrid
    Public Shared FBtnAddZadol As Button
    Public Shared FBtnEditZadol As Button
    Public Shared FBtnDelZadol As Button

#Region "Designer"
    ''' <summary>
    ''' In the Windows Forms designer pattern, this container collects non-visual components so they
    ''' are disposed together with the form. It is Nothing until assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
#End Region
End Class
End Namespace
