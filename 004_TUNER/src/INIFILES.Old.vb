''' <summary>
''' Wraps the ANSI kernel32 profile functions to read and write INI-style settings, either in the
''' system-wide win.ini (GetIni, SetIni) or in a named file (GetPrivateIni, SetPrivateIni). It also
''' provides helpers that return the system and Windows directories. The readers pass an empty
''' default, so a missing section or key comes back as an empty string. Each reader supplies a
''' fixed-size buffer, then cuts the answer to the length the API reports or trims the padding.
''' </summary>
Module INIFILES
    Public Declare Function GetProfileString _
        Lib "kernel32" _
        Alias "GetProfileStringA" _
        (ByVal lpAppName As String, _
         ByVal lpKeyName As String, _
         ByVal lpDefault As String, _
         ByVal lpReturnedString As String, _
         ByVal nSize As Integer) As Integer
    Public Declare Function GetPrivateProfileString _
        Lib "kernel32" _
        Alias "GetPrivateProfileStringA" _
        (ByVal lpApplicationName As String, _
         ByVal lpKeyName As String, _
         ByVal lpDefault As String, _
         ByVal lpReturnedString As System.Text.StringBuilder, _
         ByVal nSize As Integer, _
         ByVal lpFileName As String) As Integer
    Public Declare Function GetSystemDirectory _
        Lib "kernel32" _
        Alias "GetSystemDirectoryA" _
        (ByVal lpBuffer As String, _
         ByVal nSize As Integer) As Integer
    Public Declare Function GetWindowsDirectory _
        Lib "kernel32" _
        Alias "GetWindowsDirectoryA" _
        (ByVal lpBuffer As String, _
         ByVal nSize As Integer) As Integer
    Public Declare Function WriteProfileString _
        Lib "kernel32" _
        Alias "WriteProfileStringA" _
        (ByVal lpszSection As String, _
         ByVal lpszKeyName As String, _
         ByVal lpszString As String) As Integer
    Public Declare Function WritePrivateProfileString _
        Lib "kernel32" _
        Alias "WritePrivateProfileStringA" _
        (ByVal lpApplicationName As String, _
         ByVal lpKeyName As String, _
         ByVal lpString As String, _
         ByVal lpFileName As String) As Integer
    '***************************************************************
    Public Function GetIni(ByVal AppName As String, _
                           ByVal KeyWord As String) As String
        Dim IniValue As String
        Dim Key As String
        Dim RV As Integer
        Key = ""
        IniValue = Space(255)
        ' The API copies at most 254 characters plus a terminator into the 255-space buffer and
        ' returns the count copied, so Left keeps exactly the value. For a missing key, RV is 0
        ' and the result is an empty string.
        RV = GetProfileString(AppName, KeyWord, Key, IniValue, Len(IniValue))
        GetIni = Left(IniValue, RV)
    End Function
    '***************************************************************
    Public Function GetPrivateIni(ByVal AppName As String, _
                                  ByVal KeyWord As String, _
                                  ByVal FileName As String) As String
        ' The builder's capacity of 255 is passed as the buffer size, so longer values are cut to
        ' fit. The return count is ignored; Trim strips the leftover padding instead, which also
        ' removes leading and trailing spaces of the stored value itself.
        Dim value As New System.Text.StringBuilder(255)
        Dim size As Integer = value.Capacity
        Dim key As String = ""
        '
        GetPrivateProfileString(AppName, KeyWord, key, value, size, FileName)
        GetPrivateIni = Trim(value.ToString())
    End Function
    '***************************************************************
    Public Sub SetIni(ByVal AppName As String, _
                      ByVal KeyWord As String, _
                      ByVal KeyVal As String)
        ' The API's return value is discarded, so callers get no indication of whether the write
        ' succeeded.
        WriteProfileString(AppName, KeyWord, KeyVal)
    End Sub
    '***************************************************************
    Public Sub SetPrivateIni(ByVal AppName As String, _
                             ByVal KeyWord As String, _
                             ByVal KeyVal As String, _
                             ByVal FileName As String)
        WritePrivateProfileString(AppName, KeyWord, KeyVal, FileName)
    End Sub
    '***************************************************************
    Public Function SystemDirectory() As String
        Dim sPath As String
        Dim sRes As String
        Dim lRes As Integer
        '
        sPath = ""
        ' A 145-character buffer is handed to the API, which returns the path length; Left keeps
        ' only that many characters.
        sPath = sPath.PadRight(145)
        lRes = GetSystemDirectory(sPath, Len(sPath))
        sRes = Left(sPath, lRes)
        SystemDirectory = sRes
    End Function
    '***************************************************************
    Public Function WindowsDirectory() As String
        Dim sPath As String
        Dim sRes As String
        Dim lRes As Integer
        '
        sPath = ""
        ' Same buffer handling as SystemDirectory: the result is cut to the length the API
        ' returns.
        sPath = sPath.PadRight(145)
        lRes = GetWindowsDirectory(sPath, Len(sPath))
        sRes = Left(sPath, lRes)
        WindowsDirectory = sRes
    End Function
End Module
