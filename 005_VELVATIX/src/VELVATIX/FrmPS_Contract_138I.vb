' Declares part of a Windows Forms form as a set of fields: text boxes, combo boxes, labels, group
' boxes, tab pages and one tab control for viewing and editing contract data. Every control field
' is declared WithEvents, so methods of this class can handle its events with Handles clauses, and
' Friend, so any code in the same assembly can reach it. Instance fields hold per-window state.
' The Shared fields hold one value per type, common to every open instance. Option Strict Off
' permits late binding and implicit narrowing conversions in every part of this class.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form
#Region "Объявление ФОРМ"
    ''' <summary>
    ''' Each WithEvents field is Nothing until a control is assigned to it. Assigning it wires any
    ''' Handles-declared handlers to that control, and reassigning it moves those handlers to the
    ''' new control.
    ''' </summary>
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents tbNameValw As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents tbSUMK As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents tbD_END As System.Windows.Forms.TextBox
    Friend WithEvents TabResidentRekvizit As System.Windows.Forms.TabPage
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents tbNameR As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents tbSub As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents tbRegion As System.Windows.Forms.TextBox
    ''' <summary>
    ''' cmbKodContract and tbKodContract are separate controls. Nothing here links their values, so
    ''' any syncing between them is done explicitly elsewhere.
    ''' </summary>
    Friend WithEvents cmbKodContract As System.Windows.Forms.ComboBox
    Friend WithEvents tbCity As System.Windows.Forms.TextBox
    Friend WithEvents tbR3_G7 As System.Windows.Forms.TextBox
    Friend WithEvents tbPunkt As System.Windows.Forms.TextBox
    Friend WithEvents cmbKVALK As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents TabContractRekvizit As System.Windows.Forms.TabPage
    Friend WithEvents tbStreet As System.Windows.Forms.TextBox
    Friend WithEvents tbHouse As System.Windows.Forms.TextBox
    Friend WithEvents tbKorpus As System.Windows.Forms.TextBox
    Friend WithEvents tbOffice As System.Windows.Forms.TextBox
    Friend WithEvents tbOGRN As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tbKPP As System.Windows.Forms.TextBox
    Friend WithEvents tbRegN1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents tbRegN2 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbD_CLOSE As System.Windows.Forms.TextBox
    Friend WithEvents tbRezerv As System.Windows.Forms.TextBox
    Friend WithEvents tbCountry As System.Windows.Forms.TextBox
    Friend WithEvents tbKod As System.Windows.Forms.TextBox
    Friend WithEvents TabPodpisi As System.Windows.Forms.TabPage
    Friend WithEvents tbN_KONTR As System.Windows.Forms.TextBox
    Friend WithEvents tbDatePodpisiR1 As System.Windows.Forms.TextBox
    Friend WithEvents tbDOLUpolnomR2 As System.Windows.Forms.TextBox
    Friend WithEvents tbD_KONTR As System.Windows.Forms.TextBox
    Friend WithEvents tbDatePodpisiR2 As System.Windows.Forms.TextBox
    Friend WithEvents tbINN As System.Windows.Forms.TextBox
    Friend WithEvents tbKodContract As System.Windows.Forms.TextBox
    Friend WithEvents tbN_RAZR As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tbD_RAZR As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tbSUM_RAZR As System.Windows.Forms.TextBox
    Friend WithEvents tbD_PS_MOD As System.Windows.Forms.TextBox
    Friend WithEvents tbN_PS_MOD As System.Windows.Forms.TextBox
    Friend WithEvents tbN_PS_DR As System.Windows.Forms.TextBox
    Friend WithEvents tbN_PS As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TabIn_PartnerRekvizit As System.Windows.Forms.TabPage
    ''' <summary>
    ''' TabPS_Contract is the only TabControl declared here. TabResidentRekvizit,
    ''' TabContractRekvizit, TabPodpisi and TabIn_PartnerRekvizit are TabPage fields, the page type
    ''' a TabControl hosts.
    ''' </summary>
    Friend WithEvents TabPS_Contract As System.Windows.Forms.TabControl
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
#End Region

    ''' <summary>
    ''' A Dim field in a class is Private. This Integer starts at 0 for each new form instance until
    ''' code assigns it.
    ''' </summary>
    Dim CurUpolnomBID As Integer

    ''' <summary>
    ''' Also Private and 0 by default. It is kept per instance, so two open windows do not share it.
    ''' </summary>
    Dim CurUpolnomR1ID As Integer

    ''' <summary>
    ''' Same rules as the two fields above: Private, per instance, and 0 until assigned.
    ''' </summary>
    Dim CurUpolnomR2ID As Integer

    ''' <summary>
    ''' A Shared field, so there is one reference for the whole type. Any code can read it as
    ''' FrmPS_Contract_138I.KodContract, and it stays Nothing until something assigns it. If a
    ''' second instance assigns it, the reference changes for every instance.
    ''' </summary>
    Public Shared KodContract As TextBox
#Region "Блоки-Глобальные переменные или переменные видимые в Подраздилениях "
    ''' <summary>
    ''' Private String, Nothing by default. It is not reset automatically between edits, so any
    ''' reset has to be done by assigning it.
    ''' </summary>
    Dim strTypePS_BeforEdit As String

    ''' <summary>
    ''' Shared DataGrid reference, common to all instances and Nothing until assigned. It outlives
    ''' any single form and can hold a grid from a closed window until it is reassigned.
    ''' </summary>
    Public Shared FGridOPLATA As DataGrid
    ''' <summary>
    ''' A DataGridTableStyle formats a DataGrid's columns only after it is added to that grid's
    ''' TableStyles collection and its MappingName matches the bound table's name.
    ''' </summary>
    Public Shared tsGridOPLATA As DataGridTableStyle
    ''' <summary>
    ''' Second Shared grid, with the same lifetime and sharing rules as FGridOPLATA.
    ''' </summary>
    Public Shared FGridSPR_CONFIRM As DataGrid
    ''' <summary>
    ''' Table style that goes with FGridSPR_CONFIRM. Like tsGridOPLATA, it takes effect only once
    ''' added to a grid's TableStyles with a matching MappingName.
    ''' </summary>
    Public Shared tsGridSPR_CONFIRM As DataGridTableStyle

#End Region

#Region " Windows Form Designer generated code "
    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

End Class
End Namespace
