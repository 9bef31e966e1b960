' Declares the shared state, per-form data holders and WithEvents control fields of a Windows
' Forms form, plus its construction and disposal. The Public Shared fields belong to the class
' rather than to an instance, so every instance of this form and any other code see and change the
' same values.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmOPLATA_VBKD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared flags and saved IDs outlive any single form instance, so they keep their last values
    ''' until code resets them; the IDs start at 0.
    ''' </summary>
    Public Shared Priz_Clear_Fields As Boolean = False
    Public Shared Priz_ADD As Boolean = False
    Public Shared Priz_Save_Ok As Boolean = False
    Public Shared ID_Saved As Integer = 0
    Public Shared RESIDENT_ID_Saved As Integer = 0
    Public Shared PS_ID_Saved As Integer = 0

    ''' <summary>
    ''' Each form instance gets its own empty DataSet, which holds no tables until something fills
    ''' it.
    ''' </summary>
    Dim DS_KODOP As New DataSet()
    Dim strD_REFER As String = ""

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers attach to these controls through Handles clauses.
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
    Friend WithEvents tbD_REFER As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbDIRECTION As System.Windows.Forms.ComboBox
    Friend WithEvents tbKODOP As System.Windows.Forms.TextBox
    Friend WithEvents btnSelectKODOP As System.Windows.Forms.Button
    Friend WithEvents btnTuningKODOP As System.Windows.Forms.Button
    Friend WithEvents cmbKODOP As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbTYPE_99010 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbTYPE As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmbNameVALP As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVALP As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tbSUMP As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbNameVALK As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, because until then those
    ''' fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the form holds no designer components, so the check avoids
        ' a NullReferenceException; managed parts are released only when disposing is True.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call still runs in every case so the form's own window resources are released.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
