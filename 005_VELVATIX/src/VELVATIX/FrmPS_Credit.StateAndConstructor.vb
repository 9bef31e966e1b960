Imports System.Data.OleDb
Imports VELVATIX.Classes

Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These fields are Shared, so every open instance of this form reads and writes the same
    ''' values, and the values persist after the form closes. Two passport forms open at once would
    ''' overwrite each other's saved IDs and flags.
    ''' </summary>
    Public Shared Priz_Clear_Fields As Boolean = False
    Public Shared Priz_ADD As Boolean = False
    Public Shared ID_Saved As Integer = 0
    Public Shared RESIDENT_ID_Saved As Integer = 0
    Public Shared strType_PS As String = ""
    Public Shared DOG_ID_Saved As Integer = 0
    Public Shared DOG_NPP_Saved As Integer = 0

    'declares for creation detail table "Payment Schedule"
    Friend WithEvents cmbInPartner_ID As New System.Windows.Forms.ComboBox
    Dim DS_VID_USLUG As New DataSet 'DataSet c видами услуг  , загружаемыми из справочника. Одна услуга = одна строка.
    Dim DS_Banks As New DataSet 'DataSet c данными по банкам из базы Banks, загружаемыми из справочника. Одна услуга = одна строка.
    Dim DS_InPartner As New DataSet 'DataSet c данными по внешним партнерам Инкасс, загружаемых по услуге и по ГО. Одна услуга = одна строка. 
    Dim DS_UpolnomBID As New DataSet 'DataSet с уполномоченными Банков
    Dim DS_UpolnomRID As New DataSet 'DataSet с уполномоченными Резидентов
    Dim tsgridGRAF_PLAT As New DataGridTableStyle 'таблица Стиля для Журнала/списка Договоров
    ''' <summary>
    ''' This table style is Shared, unlike the other grid styles, so all instances of the form use
    ''' one style object. Its column count below is Shared too and must change together with it.
    ''' </summary>
    Public Shared tsgridZADOL As New DataGridTableStyle
    Dim tsgridGRAF_PLATColumnsCount As Integer = 0 'Текущее количество графоф в стиле
    Dim tsgridGRAF_VOZVR As New DataGridTableStyle 'таблица Стиля для Журнала/списка Договоров
    Dim tsgridGRAF_VOZVRColumnsCount As Integer = 0 'Текущее количество графоф в стиле
    Public Shared tsgridZADOLColumnsCount As Integer = 0 'Текущее количество колонок грида
    Dim tsgridRAZRESH As New DataGridTableStyle 'таблица Стиля для Журнала/списка Договоров
    Dim tsgridRAZRESHColumnsCount As Integer = 0 'Текущее количество графоф в стиле
    Dim tsgridZAIM As New DataGridTableStyle 'таблица Стиля для Журнала/списка Договоров
    Dim tsgridZAIMColumnsCount As Integer = 0 'Текущее количество графоф в стиле

    ''' <summary>
    ''' Field initializers, including the combo box and the DataSets above, have already run before
    ''' InitializeComponent. Controls created in the designer are available only after that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        HoldTabPagesTillLoad(Me)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False the call comes from the finalizer, where other managed objects
        ' may already be finalized, so the components container is disposed only on an explicit
        ' Dispose.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases so the form's own window handle and child controls are
        ' still released.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
