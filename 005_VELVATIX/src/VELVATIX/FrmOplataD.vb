' Declares a Windows Forms form's control fields, class-wide flags and integer IDs, per-instance
' DataSets and empty string fields, and its construction and disposal. The Shared members belong
' to the class rather than to any one window, so values stored in them stay readable through
' FrmOplataD after an instance closes. The DataSets and string fields are recreated with each new
' form. The constructor runs InitializeComponent, and the Dispose override releases the components
' container before the base Form cleans up.
Imports System.Data.SqlClient

Imports CrystalDecisions.CrystalReports.Engine 'подкл-я библиотек ДЛЯ ОТЧЁТОВ
Imports CrystalDecisions.Shared


Namespace VELVATIX
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods of this class handle these controls' events through Handles clauses,
    ''' and those handlers follow whatever object each field is assigned. A field stays Nothing
    ''' until it is assigned.
    ''' </summary>
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
    Friend WithEvents ToolTipKODOP As System.Windows.Forms.ToolTip
    Friend WithEvents tbD_END As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents TabPageNull As System.Windows.Forms.TabPage
    Friend WithEvents tbN_DOPSOGL As System.Windows.Forms.TextBox
    Friend WithEvents tbN_KONTR As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents tbD_DOPSOGL As System.Windows.Forms.TextBox
    Friend WithEvents tbNameValw As System.Windows.Forms.TextBox
    Friend WithEvents tbD_KONTR As System.Windows.Forms.TextBox
    Friend WithEvents tbD_BEGIN As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cmbKONTR_SROK As System.Windows.Forms.ComboBox
    Friend WithEvents tbSUM_VAL As System.Windows.Forms.TextBox
    Friend WithEvents btnFindInPartner As System.Windows.Forms.Button
    Friend WithEvents btnFindInPartBank As System.Windows.Forms.Button
    Friend WithEvents TxtRasp_NameVALK As System.Windows.Forms.TextBox
    Friend WithEvents TxtRasp_VALK As System.Windows.Forms.TextBox
    Friend WithEvents TxtRasp_SUMK_Ostatok As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents TxtRasp_SUMK As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents GBoxRaspred As System.Windows.Forms.GroupBox
    Friend WithEvents TxtRasp_SUMK_Raspred_PD As System.Windows.Forms.TextBox
    Friend WithEvents TxtRasp_SUMK_Raspred_Vozvrat As System.Windows.Forms.TextBox
    Friend WithEvents TxtRasp_SUMK_Raspred_All As System.Windows.Forms.TextBox
    Friend WithEvents LblBankInfo As System.Windows.Forms.Label
    Friend WithEvents btnAddSchet As System.Windows.Forms.Button
    Friend WithEvents btnTuner As System.Windows.Forms.Button
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents btnFillFromTabOPLATA As System.Windows.Forms.Button
    Friend WithEvents TabDOGOVOR As System.Windows.Forms.TabPage
    Friend WithEvents LblLinkPSorDOGInfo As System.Windows.Forms.Label
    Friend WithEvents BtnClrDogovor As System.Windows.Forms.Button
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents tbNameP As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents tbSUM As System.Windows.Forms.TextBox
    Friend WithEvents tbN_KONTR_OLD As System.Windows.Forms.TextBox
    Friend WithEvents tbVID_USLUG As System.Windows.Forms.TextBox
    Friend WithEvents tbKONTR_SROK_PS As System.Windows.Forms.TextBox
    Friend WithEvents tbKONTR_SROK_DOGOVOR As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
    Friend WithEvents btnFindDOGOVOR As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents btnTuningKODOP As System.Windows.Forms.Button

    ''' <summary>
    ''' Dispose checks this container for Nothing, so it is only disposed once it has been assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This flag is Shared, so every instance and any outside code see the same value. It starts
    ''' False once per application run, not once per form opening.
    ''' </summary>
    Public Shared Priz_Clear_Fields As Boolean = False

    Public Shared Priz_ADD As Boolean = False      'ПРИЗНАК ДОБАВЛЕНИЯ В ТАБЛИЦУ ДАТАГРИД (_OPLATA_DETAL) 
    ''' <summary>
    ''' These Shared Integers keep their last value across form instances until something reassigns
    ''' them, and 0 is only their starting value. The instance fields DOG_ID and DOG_NPP below hold
    ''' similar names as Strings.
    ''' </summary>
    Public Shared ID_Saved As Integer = 0        'ДЛЯ ПЕРЕДАЧИ ID В ФОРМУ "РЕДАКТИРОВАНИЕ ОПЛТ"
    Public Shared RESIDENT_ID_Saved As Integer = 0  'ДЛЯ ПЕРЕДАЧИ RESIDENT_ID В ФОРМУ
    Public Shared DOG_ID_Saved As Integer = 0  'ДЛЯ ПЕРЕДАЧИ DOG_ID В ФОРМУ
    Public Shared DOG_NPP_Saved As Integer = 0  'ДЛЯ ПЕРЕДАЧИ DOG_NPP В ФОРМУ

    ''' <summary>
    ''' Dim at class level makes this a private instance field. It starts as an empty string rather
    ''' than Nothing.
    ''' </summary>
    Dim Parent_Form As String = ""

    ''' <summary>
    ''' Each DataSet is created along with the form instance, so a new form starts with empty sets,
    ''' unlike the Shared values above.
    ''' </summary>
    Dim DS_Banks As New DataSet      ' ДЛЯ БАНК-ОВ, СЧЕТОВ, ДИРЕКТОРОВ КОНТРАГЕНТОВ.

    Dim DS_SCHET As New DataSet       ' ДЛЯ СЩЕТОВ (таблица _SCHET)
    Dim DS_PS As New DataSet       ' ДЛЯ ПАСПОРТ (таблица _PASPORT)

    Dim DS_KODOP As New DataSet
    Dim DS_VID_USLUG As New DataSet
    Dim DS_VID_DIRECTION As New DataSet

    Dim DS_IN_PARTNER As New DataSet
    Dim DS_IN_PART_BANKS As New DataSet

#Region " ПЕРЕМЕННЫЕ ДЛЯ ЗАПОЛНЕНИЯ "
    ''' <summary>
    ''' These instance fields start as empty strings rather than Nothing, so comparisons and
    ''' concatenations on them work before they are filled.
    ''' </summary>
    Dim PRIZ_138 As String = ""

    Dim BANK_ID As String = ""
    Dim SCHET_ID As String = ""
    Dim DIRECTION As String = ""
    Dim PARTNER_ID As String = ""
    Dim IN_PART_BANK_ID As String = ""
    Dim TYPE As String = ""
    Dim TYPE_99010 As String = ""
    Dim PS_ID As String = ""
    Dim DOG_ID As String = ""
    Dim DOG_NPP As String = ""
    Dim strD_REFER As String = ""
#End Region

    ''' <summary>
    ''' InitializeComponent runs inside the constructor, so anything it sets up is in place once New
    ''' returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The components container is released only when disposing is True, meaning the call came from
    ''' Dispose() and not a finalizer. MyBase.Dispose runs in both cases, so the base Form still
    ''' frees its own resources.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
