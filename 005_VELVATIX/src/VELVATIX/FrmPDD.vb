Option Strict Off
Option Explicit On

Namespace VELVATIX
''' <summary>
''' Correction of one supporting document (PD) from the PD list FrmPD: the caller sets ID_Saved (the
''' PD_ID, the list's current row). It is FrmSPR_CONFIRMD's editor opened on that document: the
''' document's participant, PS, certificate and line come from the list row. Priz_Clear_Fields is
''' its own setting ([VK] Clear_PD). When the editor closes, the list is reloaded on the document.
''' </summary>
Public Class FrmPDD
    Inherits FrmSPR_CONFIRMD

    Public Shared ID_Saved As Integer = 0
    Public Shared Shadows Priz_Clear_Fields As Boolean = False

    Private blnClear_Saved As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        blnClear_Saved = FrmSPR_CONFIRMD.Priz_Clear_Fields
        FrmSPR_CONFIRMD.Priz_Clear_Fields = Priz_Clear_Fields
        FrmSPR_CONFIRMD.Priz_ADD_Spr = False
        FrmSPR_CONFIRMD.Priz_ADD_Opr = False
        FrmSPR_CONFIRMD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
        FrmSPR_CONFIRMD.PD_ID_Saved = ID_Saved
        FrmSPR_CONFIRMD.PS_ID_Saved = VELVATIX.REFRESH.GetCurPD_PS_ID()
        FrmSPR_CONFIRMD.SPR_ID_Saved = VELVATIX.REFRESH.GetCurPD_SPR_ID()
        FrmSPR_CONFIRMD.NPP_Saved = 0
        If FrmPD.FGrid IsNot Nothing AndAlso FrmPD.FGrid.CurrentRowIndex >= 0 Then
            Dim v As Object = FrmPD.FGrid.Item(FrmPD.FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(FrmPD.FTS, FrmPD.FTSColumnsCount, "NPP"))
            If Not IsDBNull(v) Then FrmSPR_CONFIRMD.NPP_Saved = CInt(v)
        End If
        ' A document outside any certificate (number 0) has no certificate dates to give.
        tbD_PRED.Enabled = FrmSPR_CONFIRMD.SPR_ID_Saved > 0
        tbD_PRED_BANK.Enabled = tbD_PRED.Enabled
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        FrmSPR_CONFIRMD.Priz_Clear_Fields = blnClear_Saved
        MyBase.OnClosed(e)
        FrmPD.Load_Grid(ID_Saved)
    End Sub

End Class
End Namespace
