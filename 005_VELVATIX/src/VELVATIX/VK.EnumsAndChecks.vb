Option Strict Off
Option Explicit On

Namespace VELVATIX

''' <summary>
''' Where a report goes (FrmReportViewer's pTypePrint): the screen viewer, the printer or a file.
''' </summary>
Public Enum PrintType
    ToScreen = 0
    ToPrinter = 1
    ToFile = 2
End Enum

''' <summary>
''' FrmListPS.intFiltr values: 0 is the unfiltered list (SetFiltrPS_All).
''' </summary>
Public Enum FiltrTypePS
    FiltrPS_AllType = 0
End Enum

' Helpers of Module VK the code calls (as VK.X or bare from VELVATIX code) and no piece holds.
Partial Module VK

    ''' <summary>
    ''' VK.FormatDateForCrystal, as FrmOTCHET_SPR calls it: the same text as Common's.
    ''' </summary>
    Public Function FormatDateForCrystal(ByVal strDate As String) As String
        Return Common.FormatDateForCrystal(strDate)
    End Function

    ''' <summary>
    ''' Operation codes for a report filter (all kinds, any date), as FrmOTCHET_OPLATA reads them.
    ''' </summary>
    Public Function Read_VIDOP_DS(ByRef CmbVIDOP As System.Windows.Forms.ComboBox, ByRef DS As DataSet) As Integer
        Return Read_VIDOP_DS_FOR_OTCHET(CmbVIDOP, DS, "0", "")
    End Function

    ''' <summary>
    ''' A date as the CB-format files and the masked fields hold it (dd.MM.yyyy, dd/MM/yyyy,
    ''' yyyy-MM-dd, optionally with a time) -> Date. Text that is no date gives Date.MinValue,
    ''' which CheckSmallDateTime and CheckDateTime reject.
    ''' </summary>
    Public Function ConvertDate(ByVal strDate As String) As Date
        Dim dResult As Date
        Dim aFormats() As String = {"dd.MM.yyyy", "dd/MM/yyyy", "yyyy-MM-dd", "dd.MM.yy", "ddMMyyyy", "yyyyMMdd", _
                                    "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-dd HH:mm:ss", "dd.MM.yyyy HH:mm:ss", "dd.MM.yyyy HH:mm"}
        If strDate Is Nothing Then Return Date.MinValue
        If Date.TryParseExact(strDate.Trim, aFormats, System.Globalization.CultureInfo.InvariantCulture, _
                              System.Globalization.DateTimeStyles.None, dResult) Then
            Return dResult
        End If
        Return Date.MinValue
    End Function

    ''' <summary>
    ''' True when the date fits SQL Server's smalldatetime (01.01.1900 - 06.06.2079).
    ''' </summary>
    Public Function CheckSmallDateTime(ByVal dDate As Date) As Boolean
        Return dDate >= New Date(1900, 1, 1) And dDate <= New Date(2079, 6, 6)
    End Function

    ''' <summary>
    ''' True when the date fits SQL Server's datetime (01.01.1753 - 31.12.9999).
    ''' </summary>
    Public Function CheckDateTime(ByVal dDate As Date) As Boolean
        Return dDate >= New Date(1753, 1, 1)
    End Function

    ''' <summary>
    ''' True when the text is not empty and holds digits only.
    ''' </summary>
    Public Function CheckNumberOnly(ByVal strValue As String) As Boolean
        If strValue Is Nothing OrElse strValue.Length = 0 Then Return False
        For Each ch As Char In strValue
            If Not Char.IsDigit(ch) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' True for a database NULL or no value at all.
    ''' </summary>
    Public Function TypeIsNull(ByVal pValue As Object) As Boolean
        Return pValue Is Nothing OrElse IsDBNull(pValue)
    End Function

End Module

End Namespace
