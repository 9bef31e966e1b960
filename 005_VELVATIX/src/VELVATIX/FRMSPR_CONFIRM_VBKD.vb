' Declares a Windows Forms dialog's controls and the shared state that records its add or update
' mode and whether a save succeeded. The constructor builds the controls, and Dispose frees the
' component container before passing on to the base form. The Shared flags and saved IDs belong to
' the class rather than to any one dialog, so every instance reads and writes the same values, and
' they keep them after a dialog closes. The DataSet and string field are private to each instance.
Imports System.Data.OleDb

Namespace VELVATIX
Partial Public Class FrmSPR_CONFIRM_VBKD
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent creates the controls declared below. Each WithEvents field is Nothing
    ''' until it has run, so any setup that touches a control has to come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call. Components can be Nothing when no
        ' component needed a container, hence the check.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whatever the branch above did, so the base form still releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these fields. Assigning a new control to a field
    ''' moves those handlers onto it.
    ''' </summary>
    Friend WithEvents GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents RadioBtn_138I As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtn_117I As System.Windows.Forms.RadioButton
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tbN_PS As System.Windows.Forms.TextBox
    Friend WithEvents tbNPP As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmbNameVALP As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVALP As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tbSUMP As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbNameVALK As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVALK As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbSUMK As System.Windows.Forms.TextBox
    Friend WithEvents tbD_OZHID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkKOR As System.Windows.Forms.CheckBox
    Friend WithEvents tbPRIM As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents tbREGNB2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tbREGNB1 As System.Windows.Forms.TextBox
    Friend WithEvents tbREGNB_KOR1 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
#End Region

    ' ==================================================
    ' Flag indicating we want to clear fields 
    ' ==================================================
    Public Shared Priz_Clear_Fields As Boolean = False

    ' ==================================================
    ' Flag indicating ADD (TRUE) or UPDATE (FALSE) mode
    ' ==================================================
    Public Shared Priz_ADD As Boolean = False

    ' ==================================================
    ' Flag indicating SAVE OK 
    ' ==================================================
    Public Shared Priz_Save_Ok As Boolean = False

    ' ==================================================
    ' New ID saved
    ' ==================================================
    Public Shared ID_Saved As Int32 = 0

    ''' <summary>
    ''' Shared like ID_Saved, so these hold one value for all instances and read 0 until code
    ''' assigns them.
    ''' </summary>
    Public Shared RESIDENT_ID_Saved As Int32 = 0
    Public Shared PS_ID_Saved As Int32 = 0

    ' ==================================================
    ' DATASET holding confirm docs
    ' ==================================================
    Dim DS_CONFIRM_DOC As New DataSet
    ' ==================================================
    Dim strD_DOC As String = ""

End Class

End Namespace
