' Declares the fields and constructor of a Windows Forms dialog, along with its designer-created
' controls. Shared flags and saved integer identifiers live at class level, so every instance and
' any other code share one copy. The constructor builds the controls before passing the form to
' HoldTabPagesTillLoad. Dispose releases the component container before the base form.
Option Strict Off
Option Explicit On
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports System


Namespace VELVATIX
Partial Public Class FrmSPR_CONFIRMD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All five Shared flags start False and keep their last value until some code resets them,
    ''' even after the form closes.
    ''' </summary>
    Public Shared Priz_Clear_Fields As Boolean = False  '  Признак того что производиться    
    Public Shared Priz_ADD_Spr As Boolean = False
    Public Shared Priz_ADD_Opr As Boolean = False
    Public Shared Priz_DEL_Spr As Boolean = False
    Public Shared Priz_DEL_Opr As Boolean = False


    ''' <summary>
    ''' These Shared integers start at 0 and survive between openings of the form, so code reading
    ''' them sees the last stored value.
    ''' </summary>
    Public Shared SPR_ID_Saved As Integer = 0 '  Передача данных к контрагентам

    Public Shared NPP_Saved As Integer = 0
    Public Shared PD_ID_Saved As Integer = 0 ' the document (PD_ID) FrmSPR_CONFIRM, FrmSPR_CONFIRM_Q and _Q2 position on and delete
    Public Shared RESIDENT_ID_Saved As Integer = 0
    Public Shared PS_ID_Saved As Integer = 0

    ''' <summary>
    ''' Each instance gets its own empty DataSets, which stay empty until code fills them.
    ''' </summary>
    Dim DS_Banks As New DataSet ' DataSet для банков
    Dim DS_PS As New DataSet ' DataSet для платежных систем
    Dim DS_CONFIRM_DOC As New DataSet

    Dim DS_UpolnomBID As New DataSet
    Dim DS_UpolnomRID As New DataSet

    ''' <summary>
    ''' These start as empty strings for each new instance.
    ''' </summary>
    Dim TYPE As String = "" ' Признак типа  докменты  подтверждения 
    Dim DIRECTION As String = ""
    Dim FLAG_READY_TO_BANK As String = ""

#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' This must follow InitializeComponent, because the controls only exist after that call.
        HoldTabPagesTillLoad(Me)
    End Sub
    'Form overrides dispose to clean up the component list.

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is disposed only on an explicit Dispose, not from finalization,
        ' and only if the designer created it.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer

    Dim components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets Handles clauses in the partial class bind to these controls.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbNumberSpravki As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbD_PRED As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tbKKURS As System.Windows.Forms.TextBox
    Friend WithEvents tbSUMK As System.Windows.Forms.TextBox
    Friend WithEvents tbSUMP As System.Windows.Forms.TextBox
    Friend WithEvents cmbNameVALP As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVALP As System.Windows.Forms.ComboBox
    Friend WithEvents tbNPP As System.Windows.Forms.TextBox
    Friend WithEvents па As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbN_GTD As System.Windows.Forms.TextBox
    Friend WithEvents cmbKODD As System.Windows.Forms.ComboBox
    Friend WithEvents tbD_DOC As System.Windows.Forms.TextBox
#End Region

End Class
End Namespace
