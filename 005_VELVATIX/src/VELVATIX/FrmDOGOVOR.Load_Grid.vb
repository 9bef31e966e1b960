Option Strict Off
Option Explicit On

Namespace VELVATIX
Partial Public Class FrmDOGOVOR

    ''' <summary>
    ''' Load_Grid as the 3.4.0 callers call it. pPriz_Cmb True also rebuilds the contract combo (on the
    ''' contract it shows), for a change to a contract's number, date or partner (the contract cards);
    ''' False reloads only the grid, for a change seen in its columns (a bank's or partner's data).
    ''' The grid then stands on row pID / pID2. Like the others, acts only while the list is shown.
    ''' </summary>
    Public Shared Sub Load_Grid(ByVal pID As Integer, ByVal pID2 As Integer, ByVal pPriz_Cmb As Boolean)
        If Not (intStateFrm = StForm_List Or intStateFrm = StForm_List_choose) Then Exit Sub
        If pPriz_Cmb Then Load_Cmb(VELVATIX.REFRESH.GetCurDOGOVOR_ID_From_Cmb())
        Load_Grid(pID, pID2)
    End Sub

End Class
End Namespace
