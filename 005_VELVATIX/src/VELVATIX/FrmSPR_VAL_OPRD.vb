' Declares part of a Windows Forms form: its control fields, shared flags and saved IDs that
' outlast any one window, per-instance DataSets and strings, and its construction and disposal.
' The constructor builds the designer controls before passing the form to HoldTabPagesTillLoad.
Imports System.Data.Odbc
Imports Microsoft
Imports VELVATIX.PF_Direct
Imports VELVATIX.PF_CTRL
Imports CrystalDecisions
Imports CrystalDecisions.Shared

Namespace VELVATIX
Partial Public Class FrmSPR_VAL_OPRD
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbD_PRED As System.Windows.Forms.TextBox
    Friend WithEvents TabPagePodpisi As System.Windows.Forms.TabPage
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNameVALK As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVALK As System.Windows.Forms.ComboBox
    Friend WithEvents tbNumberSpravki As System.Windows.Forms.TextBox
    Friend WithEvents ToolTipKODOP As System.Windows.Forms.ToolTip
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TabPageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tbD_PRED_BANK As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbExit As System.Windows.Forms.Button
    Friend WithEvents cmbNumberSpravki As System.Windows.Forms.ComboBox
    Friend WithEvents tbKKURS As System.Windows.Forms.TextBox
    Friend WithEvents tbPrim As System.Windows.Forms.TextBox

#Region " Переменные "
    ' Переменные 
    Public Shared Priz_Clear_Fields As Boolean = False
    ''' <summary>
    ''' Shared fields belong to the class rather than to one window, so a value set by one form is
    ''' seen by every other instance until changed. Each starts False.
    ''' </summary>
    Public Shared Priz_ADD_Spr As Boolean = False
    Public Shared Priz_ADD_Opr As Boolean = False
    Public Shared Priz_DEL_Spr As Boolean = False
    Public Shared Priz_DEL_Opr As Boolean = False

    ''' <summary>
    ''' Like the flags above, these are shared. Each starts at 0 and keeps its value after a form
    ''' closes.
    ''' </summary>
    Public Shared RESIDENT_ID_Saved As Integer = 0
    Public Shared VO_ID_Saved As Integer = 0
    Public Shared SPR_ID_Saved As Integer = 0

    Private Parent_Form As String = ""

    ''' <summary>
    ''' Each DataSet is created empty along with the form, so code can fill it without first
    ''' checking for Nothing.
    ''' </summary>
    Private DS_Banks As DataSet = New DataSet
    Private DS_SCHET As DataSet = New DataSet
    Private DS_PS As DataSet = New DataSet
    Private DS_SPR As DataSet = New DataSet
    Private DS_KODOP As DataSet = New DataSet
    Private DS_UpolnomBID As DataSet = New DataSet
    Private DS_UpolnomRID As DataSet = New DataSet

    Private DIRECTION As String = ""
    Private PS_ID As String = ""
    Private NumberSpravki As String = ""
    Private FLAG_READY_TO_BANK As String = ""
#End Region

#Region " Uncode functional "
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' InitializeComponent must run first, so the form's controls, including its tab pages, already
    ''' exist when HoldTabPagesTillLoad receives it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        HoldTabPagesTillLoad(Me)
    End Sub

    ''' <summary>
    ''' The components container is released only when disposing is True and it exists. The base
    ''' call runs in every case.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

End Class
End Namespace
