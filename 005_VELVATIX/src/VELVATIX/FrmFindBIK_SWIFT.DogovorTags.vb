Option Strict Off
Option Explicit On

Namespace VELVATIX
' The contract pickers the 3.4.0 cards open besides DOGOVOR_CONTRACT / DOGOVOR_CREDIT: the 138-И PS cards
' (Tag DOGOVOR_CONTRACT_138I, DOGOVOR_CREDIT_138I) and the payment card FrmOplataD (Tag DOGOVOR_OPLATA,
' contracts and credit agreements alike). Each reads and writes the opener's Shared fields as the
' older tags do FrmPS_Contract's / FrmPS_Credit's.
Partial Public Class FrmFindBIK_SWIFT

    ''' <summary>
    ''' The kind of contracts ("1" contracts, "5" credit agreements, "" both), the participant, the PS
    ''' being edited and its contract for the new tags; False for any other tag.
    ''' </summary>
    Private Function DogovorTagParams(ByRef pVID_KONTR As String, ByRef pRESIDENT_ID As Integer, ByRef pPS_ID As Integer, _
                                      ByRef pDOG_ID As Integer, ByRef pDOG_NPP As Integer) As Boolean
        Select Case Me.Tag.ToString.Trim.ToUpper
            Case "DOGOVOR_CONTRACT_138I"
                pVID_KONTR = "1" : pRESIDENT_ID = FrmPS_Contract_138I.RESIDENT_ID_Saved : pPS_ID = FrmPS_Contract_138I.ID_Saved
                pDOG_ID = FrmPS_Contract_138I.DOG_ID_Saved : pDOG_NPP = FrmPS_Contract_138I.DOG_NPP_Saved
            Case "DOGOVOR_CREDIT_138I"
                pVID_KONTR = "5" : pRESIDENT_ID = FrmPS_Credit_138I.RESIDENT_ID_Saved : pPS_ID = FrmPS_Credit_138I.ID_Saved
                pDOG_ID = FrmPS_Credit_138I.DOG_ID_Saved : pDOG_NPP = FrmPS_Credit_138I.DOG_NPP_Saved
            Case "DOGOVOR_OPLATA"
                pVID_KONTR = "" : pRESIDENT_ID = FrmOplataD.RESIDENT_ID_Saved : pPS_ID = 0
                pDOG_ID = FrmOplataD.DOG_ID_Saved : pDOG_NPP = FrmOplataD.DOG_NPP_Saved
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Load (and ChkNotAllDOG) for the new tags: fills the contract grid. False for any other tag.
    ''' </summary>
    Private Function LoadDogovorTag() As Boolean
        Dim strVID As String = "", intRES As Integer, intPS As Integer, intDOG As Integer, intNPP As Integer
        If Not DogovorTagParams(strVID, intRES, intPS, intDOG, intNPP) Then Return False
        Me.Text = IIf(strVID = "1", "Контракты", IIf(strVID = "5", "Кредитные договоры", "Договоры"))
        FillGridDOGOVOR(strVID, intRES, intPS, intDOG, intNPP)
        If FGridCount = 0 Then
            GroupBox1.Enabled = False
            MsgBox("Не найдено ни одного Договора.", MsgBoxStyle.Information, Me.Text)
        Else
            ' A payment may belong to any contract; the PS cards may take only one without an open PS.
            ChkNotAllDOG.Visible = (intPS <> 0)
        End If
        Return True
    End Function

    ''' <summary>
    ''' The row check of CurrentCellChanged for the 138-И PS cards: a contract whose PS is another,
    ''' still open one can't be chosen.
    ''' </summary>
    Private Sub CheckDogovorRow()
        Dim strVID As String = "", intRES As Integer, intPS As Integer, intDOG As Integer, intNPP As Integer
        If Not DogovorTagParams(strVID, intRES, intPS, intDOG, intNPP) OrElse intPS = 0 OrElse FGrid.CurrentRowIndex < 0 Then Exit Sub
        If Not IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "PS_ID"))) AndAlso _
            FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "PS_ID")) <> intPS AndAlso _
            IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "D_CLOSE"))) Then
            btnSelect.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' btnSelect for the new tags: hands the chosen contract row to the opener. False for any other tag.
    ''' </summary>
    Private Function SelectDogovorTag() As Boolean
        Dim intDOG As Integer = FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "DOG_ID"))
        Dim intNPP As Integer = FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "DOG_NPP"))
        Select Case Me.Tag.ToString.Trim.ToUpper
            Case "DOGOVOR_CONTRACT_138I"
                FrmPS_Contract_138I.DOG_ID_Saved = intDOG : FrmPS_Contract_138I.DOG_NPP_Saved = intNPP
            Case "DOGOVOR_CREDIT_138I"
                FrmPS_Credit_138I.DOG_ID_Saved = intDOG : FrmPS_Credit_138I.DOG_NPP_Saved = intNPP
            Case "DOGOVOR_OPLATA"
                FrmOplataD.DOG_ID_Saved = intDOG : FrmOplataD.DOG_NPP_Saved = intNPP
            Case Else
                Return False
        End Select
        Return True
    End Function

End Class
End Namespace
