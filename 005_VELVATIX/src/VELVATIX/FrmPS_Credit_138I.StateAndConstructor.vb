Option Strict Off
Option Explicit On

Imports System
Imports System.Drawing.Color
Imports System.Drawing
Imports System.Data
Imports System.Data.SqlClient
Imports VELVATIX.Globals
Imports VELVATIX.ClsReference
Imports VELVATIX.ClsDeclarations

Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

    '***** Задание по 1 центру финансовой ответственности
    '***** Кредиты согласно договоров между банком и сторонними организациями за счет средств от привлечения вкладов населения

    '*****Общее для вкладки Залогодатель
#Region "  Общее для вкладки Залогодатель"

    '*****Общее для сетки ДОГОВОРЫ_ЗАЛОГА
#Region "  Общее для сетки ДОГОВОРЫ_ЗАЛОГА "


    ''' <summary>
    ''' Shared field initialized once, when this class is first touched; later changes to
    ''' FrmPS_Credit.Priz_Clear_Fields are not seen here, since a Boolean is copied by value.
    ''' </summary>
    Public Shared Priz_Clear_Fields As Boolean = FrmPS_Credit.Priz_Clear_Fields
    ''' <summary>
    ''' These Shared flags and saved IDs are one copy for every open instance of this form, so two
    ''' windows open at once read and overwrite the same values.
    ''' </summary>
    Public Shared Priz_ADD As Boolean = False
    Public Shared ID_Saved As Integer = 0
    Public Shared RESIDENT_ID_Saved As Integer = 0
    Public Shared strType_PS As String = ""

    Public Shared DOG_ID_Saved As Integer = 0
    Public Shared DOG_NPP_Saved As Integer = 0

#End Region

    '*****Общее для сетки ЗАДОЛЖЕННОСТЬ
#Region "  Общее для сетки ЗАДОЛЖЕННОСТЬ "

    ''' <summary>
    ''' Shared, so every instance of this form gets this one table style object rather than a fresh
    ''' one each.
    ''' </summary>
    Public Shared tsgridZADOL As New DataGridTableStyle
    Public Shared tsgridZADOLColumnsCount As Integer = 0

#End Region

    '*****Общее для сетки ПОГАШЕНИЕ
#Region "  Общее для сетки ПОГАШЕНИЕ "

    Public Shared tsGridOPLATAColumnsCount As Integer = 0
    Public Shared intGridOPLATARowCount As Integer = 0
    Public Shared GridOPLATA_Priz_Color As Boolean = True

    Public Shared tsGridSPR_CONFIRMColumnsCount As Integer = 0
    Public Shared intGridSPR_CONFIRMRowCount As Integer = 0
    Public Shared GridSPR_CONFIRM_Priz_Color As Boolean = True

    '****** Признак переоформления объекта бизнеса из 117 в 138 вид    ************************
    Public Shared PRIZ_PEREOF_FROM_117_TO_138 As Boolean = False
#End Region

#End Region

    '*****Общее для вкладки Погашения
#Region "  Общее для вкладки Погашения"

    ''' <summary>
    ''' Created by this field initializer, which runs after MyBase.New and before
    ''' InitializeComponent, so the combo already exists while the designer code runs.
    ''' </summary>
    Friend WithEvents cmbInPartner_ID As New System.Windows.Forms.ComboBox

    Public DS_VID_USLUG As New DataSet
    Public DS_Banks As New DataSet
    Public DS_InPartner As New DataSet

    Public DS_UpolnomBID As New DataSet
    Public DS_UpolnomRID As New DataSet

    Public strTypePS_BeforEdit As String = ""
    Public strKVALK As String = ""

#End Region

    '*****Общее для сетки  Перевод на просроч.ссуд.задолж
#Region "  Общее для сетки  Перевод на просроч.ссуд.задолж"

    ''' <summary>
    ''' Instance field, unlike tsgridZADOL, so each form gets its own style for this grid.
    ''' </summary>
    Public tsgridPS_PEREVOD As New DataGridTableStyle
    Public tsgridPS_PEREVODColumnsCount As Integer = 0

#End Region

    '*****Общее для сетки  Модификация
#Region "  Общее для сетки  Модификация"

    Public tsgridPS_MOD As New DataGridTableStyle
    Public tsgridPS_MODColumnsCount As Integer = 0

#End Region

    '*****Общее для сетки  ГрафикВозвратаКредита
#Region "  Общее для сетки  ГрафикВозвратаКредита"

    Public tsgridGRAF_VOZVR As New DataGridTableStyle
    Public tsgridGRAF_VOZVRColumnsCount As Integer = 0

#End Region

    'Общее для сетки ДОГОВОРЫ_ЗАЙМА
#Region "  Общее для сетки ДОГОВОРЫ_ЗАЙМА"

    Public tsgridZAIM As New DataGridTableStyle
    Public tsgridZAIMColumnsCount As Integer = 0

#End Region

    'Общее для сетки ДОГОВОРЫ_ЗАЙМА
#Region "  Общее для сетки ДОГОВОРЫ_ЗАЙМА"

    Public tsgridDOGOVOR_IN_PART As New DataGridTableStyle
    Public tsgridDOGOVOR_IN_PARTColumnsCount As Integer = 0

#End Region

    ' ******Выбранные данные в Grid Перевод на просроч.ссуд.задолж
    Public N_PS_MOD As String = ""
    ''' <summary>
    ''' Held as a string, so no date check or parsing happens when it is assigned.
    ''' </summary>
    Public D_PS_MOD As String = ""

    Public D_PRED_PEREOF As String = ""

    Public Sub New()
        ' Base form construction must come first; field initializers run right after it, and only
        ' then are the designer controls built.
        MyBase.New()
        InitializeComponent()
        HoldTabPagesTillLoad(Me)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when the designer created no components, so it is checked before
        ' use.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Called even when disposing is False so the base form still releases its window handle.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
