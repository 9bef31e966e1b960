Option Strict Off
Option Explicit On

Namespace VELVATIX
''' <summary>
''' The supporting-document (PD) editor for certificates drawn up under 138-И, as FrmSPR_CONFIRM_Q
''' opens it beside the 258-П one. It is FrmSPR_CONFIRMD's editor (same fields, checks and
''' procedures) with its own Shared call parameters, which it hands to the editor before Load; the
''' editor hands its results back in FrmSPR_CONFIRMD's fields (PD_ID_Saved, SPR_ID_Saved), which the
''' lists read. The 138-И marks of the certificate come from its PS.
''' </summary>
Public Class FrmSPR_CONFIRMD_138I
    Inherits FrmSPR_CONFIRMD

    Public Shared Shadows Priz_Clear_Fields As Boolean = False
    Public Shared Shadows Priz_ADD_Spr As Boolean = False
    Public Shared Shadows Priz_ADD_Opr As Boolean = False
    Public Shared Shadows RESIDENT_ID_Saved As Integer = 0
    Public Shared Shadows PD_ID_Saved As Integer = 0
    Public Shared Shadows PS_ID_Saved As Integer = 0
    Public Shared Shadows SPR_ID_Saved As Integer = 0

    Private blnClear_Saved As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        blnClear_Saved = FrmSPR_CONFIRMD.Priz_Clear_Fields
        FrmSPR_CONFIRMD.Priz_Clear_Fields = Priz_Clear_Fields
        FrmSPR_CONFIRMD.Priz_ADD_Spr = Priz_ADD_Spr
        FrmSPR_CONFIRMD.Priz_ADD_Opr = Priz_ADD_Opr
        FrmSPR_CONFIRMD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmSPR_CONFIRMD.PD_ID_Saved = PD_ID_Saved
        FrmSPR_CONFIRMD.PS_ID_Saved = PS_ID_Saved
        FrmSPR_CONFIRMD.SPR_ID_Saved = SPR_ID_Saved
        MyBase.OnLoad(e)
        Me.Text = Me.Text & " (138-И)"
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' What the editor saved is handed back here as well.
        PD_ID_Saved = FrmSPR_CONFIRMD.PD_ID_Saved
        SPR_ID_Saved = FrmSPR_CONFIRMD.SPR_ID_Saved
        FrmSPR_CONFIRMD.Priz_Clear_Fields = blnClear_Saved
        MyBase.OnClosed(e)
    End Sub

End Class
End Namespace
