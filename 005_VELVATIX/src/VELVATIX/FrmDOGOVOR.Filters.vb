Option Strict Off
Option Explicit On

Namespace VELVATIX
' The 3.4.0 filters of the contract list that the main window's Фильтр menu offers beside SetFiltr_Contract and
' SetFiltr_Credit: one kind of contract (VID_KONTR; "Z" the other contracts) and the contracts that need no PS.
Partial Public Class FrmDOGOVOR

    ''' <summary>
    ''' The row filter Load_Grid applies under intFiltr 9.
    ''' </summary>
    Public Shared strRowFiltr As String = ""

    Public Shared Sub SetFiltr_VID_KONTR(ByVal pVID_KONTR As String)
        If pVID_KONTR = "Z" Then
            SetFiltr_Row("VID_KONTR = 'Z'", " фильтр -> Прочие Договоры")
        ElseIf pVID_KONTR = "5" Or pVID_KONTR = "6" Then
            SetFiltr_Row("VID_KONTR = '" & pVID_KONTR & "'", " фильтр -> Кредитные Договоры с кодом вида кредитного договора " & pVID_KONTR)
        Else
            SetFiltr_Row("VID_KONTR = '" & pVID_KONTR & "'", " фильтр -> Контрактные Договоры с кодом вида контракта " & pVID_KONTR)
        End If
    End Sub

    Public Shared Sub SetFiltr_NotReqPS()
        SetFiltr_Row("PR_NOT_REQ_PS = '1'", " фильтр -> Договоры, не требующие оформления ПС")
    End Sub

    Private Shared Sub SetFiltr_Row(ByVal pRowFiltr As String, ByVal pName As String)
        intFiltr = 9
        strRowFiltr = pRowFiltr
        FGrid.CaptionVisible = True
        strNameFiltr = pName
        FGrid.CaptionText = strNameFiltr + strNameFiltrTail
        Load_Grid(VELVATIX.REFRESH.GetCurDOGOVOR_ID, VELVATIX.REFRESH.GetCurDOGOVOR_NPP)
    End Sub

End Class
End Namespace
