' Builds a Windows Forms window whose constructor runs designer setup and whose Dispose releases
' designer components. Shared fields hold saved identifiers, grid counts and flags common to every
' instance, while instance fields keep per-window data sets, grid table styles and text values.
Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()
        ' Runs after InitializeComponent, so the controls reached through Me already exist.
        HoldTabPagesTillLoad(Me)

    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' components is checked for Nothing before disposal.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed whether disposing is True or False.
        MyBase.Dispose(disposing)
    End Sub

#End Region


#Region "Переменные - Основные справочники"

    ''' <summary>
    ''' Copied once when the shared fields initialize; later changes to
    ''' FrmPS_Contract.Priz_Clear_Fields do not reach it, since Boolean is a value type.
    ''' </summary>
    Public Shared Priz_Clear_Fields As Boolean = FrmPS_Contract.Priz_Clear_Fields

    Public Shared Priz_ADD As Boolean = False

    Public Shared ID_Saved As Integer = 0
    Public Shared RESIDENT_ID_Saved As Integer = 0
    Public Shared strType_PS As String = ""

    Public Shared DOG_ID_Saved As Integer = 0
    Public Shared DOG_NPP_Saved As Integer = 0

    ''' <summary>
    ''' Being Shared, these counts and color flags are one set for all instances of this form.
    ''' </summary>
    Public Shared tsGridOPLATAColumnsCount As Integer = 0
    Public Shared intGridOPLATARowCount As Integer = 0
    Public Shared GridOPLATA_Priz_Color As Boolean = True
    Public Shared tsGridSPR_CONFIRMColumnsCount As Integer = 0
    Public Shared intGridSPR_CONFIRMRowCount As Integer = 0
    Public Shared GridSPR_CONFIRM_Priz_Color As Boolean = True
    Public Shared PRIZ_PEREOF_FROM_117_TO_138 As Boolean = False

#End Region

#Region "Переменные - Справочники"

    Dim DS_VID_USLUG As New DataSet
    Dim DS_Banks As New DataSet

    Dim DS_InPartner As New DataSet

    Dim DS_UpolnomBID As New DataSet
    Dim DS_UpolnomRID As New DataSet

    Dim RCFortbF1_R63_D_LIST2 As Boolean = True

#End Region

#Region "Переменные - Договора  в ДС"
    Dim tsgridPS_PEREVOD As New DataGridTableStyle
    Dim tsgridPS_PEREVODColumnsCount As Integer = 0

    Dim tsgridPS_MOD As New DataGridTableStyle
    Dim tsgridPS_MODColumnsCount As Integer = 0

    Dim tsgridDOGOVOR_IN_PART As New DataGridTableStyle
    Dim tsgridDOGOVOR_IN_PARTColumnsCount As Integer = 0
    Dim N_PS_MOD As String = ""
    Dim D_PS_MOD As String = ""
    Dim D_PRED_PEREOF As String = ""
#End Region

End Class
End Namespace
