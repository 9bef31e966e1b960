''' <summary>
''' Wraps the Windows profile functions that read and write INI values, either in the default
''' profile or in a named file, and the calls that return the system and Windows directories. Each
''' call fills a preallocated buffer that is cut to the returned length or trimmed.
''' </summary>
Friend Module INIFILES

    Public Function GetIni(ByVal AppName As String, ByVal KeyWord As String) As String
        Dim Res As String, L As Int32
        ' A 150-space buffer is passed in; the API returns the number of characters copied, and
        ' Left cuts the padding. A missing key gives the empty default.
        Res = Space(150)
        L = GetProfileString(AppName, KeyWord, "", Res, Len(Res))
        GetIni = Left(Res, L)
    End Function

    Public Function GetPrivateIni(ByVal AppName As String, ByVal KeyWord As String, ByVal FileName As String) As String

        ' A capacity of 255 sets the largest value that can be read; the result is trimmed.
        Dim sbuilder As New System.Text.StringBuilder(255)
        Dim D As String

        D = ""
        GetPrivateProfileString(AppName, KeyWord, D, sbuilder, sbuilder.Capacity, FileName)
        GetPrivateIni = Trim(sbuilder.ToString)
    End Function
    Public Sub SetIni(ByVal AppName As String, ByVal KeyWord As String, ByVal KeyVal As String)
        WriteProfileString(AppName, KeyWord, KeyVal)
    End Sub
    Public Sub SetPrivateIni(ByVal AppName As String, ByVal KeyWord As String, ByVal KeyVal As String, ByVal FileName As String)
        WritePrivateProfileString(AppName, KeyWord, KeyVal, FileName)
    End Sub

    Public Function SystemDirectory() As String
        Dim slenth As Integer, T As String
        T = ""
        T = T.PadRight(145)
        ' The buffer is 145 characters, and the length returned by the call is used to cut the
        ' padding off.
        slenth = GetSystemDirectory(T, Len(T))
        SystemDirectory = Left(T, slenth)
    End Function

    Public Function WindowsDirectory() As String
        Dim slenth As Integer, T As String

        T = ""
        T = T.PadRight(145)
        slenth = GetWindowsDirectory(T, Len(T))
        WindowsDirectory = Left(T, slenth)
    End Function

End Module
