''' <summary>
''' Declares public variables shared across the program: strings, a count, a string array and two
''' Boolean flags.
''' </summary>
Module [GLOBAL]

    Public sStartWight As String
    Public sStartHeight As String
    Public s_Top As String
    Public s_Left As String
    Public s_WinStatus As String
    Public QueriesCount As Long
    Public aNameColumnsExcel(0) As String
    Public QueryAdd As Boolean
    Public blnFlagNewQuery As Boolean
End Module
