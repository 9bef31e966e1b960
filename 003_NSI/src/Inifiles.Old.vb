' Wraps the ANSI kernel32 profile and directory functions so the rest of the program can read and
' write keys in the Windows INI and in named INI files, and get the Windows and system directory
' paths. Each reader gives the API a fixed-size buffer and cuts the answer down, either with the
' returned length or by trimming. The writers discard the API result, so callers get no sign of a
' failed write. The functions share no state and can be called in any order.
Option Strict On
Option Explicit On 
Imports System.Text
Module INIFILES

    ''' <summary>
    ''' These declarations use plain String buffers, which VB marshals as writable ANSI buffers, so
    ''' the callee fills a pre-padded string in place.
    ''' </summary>
    Declare Function GetProfileString Lib "kernel32" Alias "GetProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer) As Integer
    Declare Function WriteProfileString Lib "kernel32" Alias "WriteProfileStringA" (ByVal lpszSection As String, ByVal lpszKeyName As String, ByVal lpszString As String) As Integer

    Declare Function GetWindowsDirectory Lib "kernel32" Alias "GetWindowsDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
    Declare Function GetSystemDirectory Lib "kernel32" Alias "GetSystemDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer

    ''' <summary>
    ''' Unlike the other readers, this one takes a StringBuilder, and its capacity is the buffer
    ''' size passed as nSize.
    ''' </summary>
    Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

        ' Читает из WinIni
    Public Function GetIni(ByVal AppName As String, ByVal KeyWord As String) As String
        Dim RetStr As String, nSize As Integer
        Dim sDefault As String = ""

        RetStr = ""
        ' This gives the API a 255-character buffer, and the API keeps one place for the
        ' terminating null, so a value longer than 254 characters comes back cut off.
        RetStr = RetStr.PadRight(255)
        ' Защита от промазанной функции или ключа записи
        nSize = GetProfileString(AppName, KeyWord, sDefault, RetStr, Len(RetStr))
        ' The API returns the count of characters copied without the null, so Left drops the
        ' padding. A missing key yields the empty default and so an empty string.
        GetIni = Left(RetStr, nSize)
    End Function

    ' Читает из INI файла
    Public Function GetPrivateIni(ByVal AppName As String, ByVal KeyWord As String, ByVal FileName As String) As String
        Dim sbRetVal As New StringBuilder(255)
        Dim sDefault As String = ""

        GetPrivateProfileString(AppName, KeyWord, sDefault, _
            sbRetVal, sbRetVal.Capacity, FileName)

        ' The StringBuilder already ends at the terminating null, so Trim only strips spaces
        ' around the stored value.
        GetPrivateIni = Trim(sbRetVal.ToString())
    End Function

    ' Записывает в WinIni param(0) = App, param(1) = Key, param(2) = string value
    Public Sub SetIni(ByVal AppName As String, ByVal KeyWord As String, ByVal KeyVal As String)
        Dim vRetVal As Integer

        vRetVal = WriteProfileString(AppName, KeyWord, KeyVal)
    End Sub

    ' Записывает string value в ключ в секции в файле FileIni
    Public Sub SetPrivateIni(ByVal AppName As String, ByVal KeyWord As String, ByVal KeyVal As String, ByVal FileName As String)
        Dim iRetVal As Integer

        iRetVal = WritePrivateProfileString(AppName, KeyWord, KeyVal, FileName)
    End Sub

    ' Возвращает путь к системной директории
    Public Function SystemDirectory() As String
        Dim RetStr As String, nSize As Integer
        RetStr = ""
        RetStr = RetStr.PadRight(145)
        ' The API returns the length of the path it copied, or zero on failure, and Left then
        ' gives an empty string.
        nSize = GetSystemDirectory(RetStr, Len(RetStr))
        SystemDirectory = Left(RetStr, nSize)
    End Function

    ' Возвращает путь к windows'овской директории
    Public Function WindowsDirectory() As String
        Dim RetStr As String, nSize As Integer
        RetStr = ""
        RetStr = RetStr.PadRight(145)
        nSize = GetWindowsDirectory(RetStr, Len(RetStr))
        WindowsDirectory = Left(RetStr, nSize)
    End Function

End Module
