Option Strict Off
Option Explicit On

' The list states the list forms' intStateFrm takes while shown (StForm_List) or minimized
' (StForm_List_choose); REFRESH's GetCur* readers and the forms' loaders act only in these two.
' (-1 before Load, 3 and 4 while hidden by Closing.)
Namespace VELVATIX
Partial Class FrmBanks
    ''' <summary>
    ''' Public Const members are shared, so other code can test a form's state as
    ''' FrmBanks.StForm_List without an instance; 0 and 1 must stay apart from -1, 3 and 4, or a
    ''' hidden or unloaded form would pass the list-state checks.
    ''' </summary>
    Public Const StForm_List As Integer = 0, StForm_List_choose As Integer = 1
End Class
Partial Class FrmDOGOVOR
    ''' <summary>
    ''' Each form class carries its own copy of the pair with the same values, so a state test means
    ''' the same on every list form.
    ''' </summary>
    Public Const StForm_List As Integer = 0, StForm_List_choose As Integer = 1
End Class
Partial Class FrmFiles
    Public Const StForm_List As Integer = 0, StForm_List_choose As Integer = 1
End Class
Partial Class FrmISPOLNEN
    Public Const StForm_List As Integer = 0, StForm_List_choose As Integer = 1
End Class
Partial Class FrmIn_Part_Banks
    Public Const StForm_List As Integer = 0, StForm_List_choose As Integer = 1
End Class
Partial Class FrmIn_Partner
    Public Const StForm_List As Integer = 0, StForm_List_choose As Integer = 1
End Class
Partial Class FrmKREDIT
    Public Const StForm_List As Integer = 0, StForm_List_choose As Integer = 1
End Class
Partial Class FrmListPS
    Public Const StForm_List As Integer = 0, StForm_List_choose As Integer = 1
End Class
Partial Class FrmOBESPECH
    Public Const StForm_List As Integer = 0, StForm_List_choose As Integer = 1
End Class
Partial Class FrmOplata
    ''' <summary>
    ''' FrmOplata and FrmOplataItogi are separate classes, and each needs its own declaration.
    ''' </summary>
    Public Const StForm_List As Integer = 0, StForm_List_choose As Integer = 1
End Class
Partial Class FrmOplataItogi
    Public Const StForm_List As Integer = 0, StForm_List_choose As Integer = 1
End Class
Partial Class FrmPD
    Public Const StForm_List As Integer = 0, StForm_List_choose As Integer = 1
End Class
Partial Class FrmSPR_CONFIRM
    Public Const StForm_List As Integer = 0, StForm_List_choose As Integer = 1
End Class
Partial Class FrmSPR_RUB
    Public Const StForm_List As Integer = 0, StForm_List_choose As Integer = 1
End Class
Partial Class FrmSPR_VAL_OPR
    ''' <summary>
    ''' Changing a value here affects only this form; keep all copies equal so shared readers such
    ''' as REFRESH's GetCur* treat every form alike.
    ''' </summary>
    Public Const StForm_List As Integer = 0, StForm_List_choose As Integer = 1
End Class
Partial Class FrmScheta
    Public Const StForm_List As Integer = 0, StForm_List_choose As Integer = 1
End Class
Partial Class FrmUpolnomR
    Public Const StForm_List As Integer = 0, StForm_List_choose As Integer = 1
End Class
End Namespace
