''' <summary>
''' Wraps the Windows profile APIs for reading and writing keys in win.ini and in a named private
''' INI file, and for getting the system and Windows directory paths. Each reader fills a pre-sized
''' buffer and cuts it to the returned length or trims it. A missing key comes back as an empty
''' string because the default passed is "".
''' </summary>
Module INIFILES

    Public Function GetIni(ByVal AppName As String, _
                           ByVal KeyWord As String) As String

        Dim KeyVal As String
        Dim KeyValDef As String
        Dim Ret As Integer

        KeyValDef = ""
        ' The 255-space buffer caps the value length, and Ret is the count of characters copied,
        ' so Left drops the unused padding.
        KeyVal = Space(255)

        Ret = GetProfileString(AppName, KeyWord, KeyValDef, KeyVal, Len(KeyVal))
        GetIni = Left(KeyVal, Ret)

    End Function


    Public Function GetPrivateIni(ByVal AppName As String, _
                                  ByVal KeyWord As String, _
                                  ByVal FileName As String) As String

        Const cnS As Integer = 255

        ' The capacity is passed as the buffer size, and the result is trimmed rather than cut by
        ' a return count.
        Dim sb As New System.Text.StringBuilder(cnS)
        Dim KeyValDef As String

        KeyValDef = ""

        GetPrivateProfileString( _
            AppName, KeyWord, KeyValDef, _
            sb, sb.Capacity, FileName)

        GetPrivateIni = Trim(sb.ToString())

    End Function

    Public Sub SetIni(ByVal AppName As String, _
                      ByVal KeyWord As String, _
                      ByVal KeyVal As String)

        WriteProfileString(AppName, KeyWord, KeyVal)

    End Sub

    Public Sub SetPrivateIni(ByVal AppName As String, _
                             ByVal KeyWord As String, _
                             ByVal KeyVal As String, _
                             ByVal FileName As String)

        ' The API result is not checked, so a failed write goes unreported to callers.
        WritePrivateProfileString(AppName, KeyWord, KeyVal, FileName)

    End Sub

    Public Function SystemDirectory() As String

        Dim Ret As Integer
        Dim SysDir As String

        SysDir = ""

        ' The 145-character padded string acts as the output buffer, and Ret is used to cut it to
        ' the path length.
        SysDir = SysDir.PadRight(145)

        Ret = GetSystemDirectory(SysDir, Len(SysDir))
        SystemDirectory = Left(SysDir, Ret)

    End Function

    Public Function WindowsDirectory() As String

        Dim Ret As Integer
        Dim WinDir As String

        WinDir = ""

        WinDir = WinDir.PadRight(145)

        Ret = GetWindowsDirectory(WinDir, Len(WinDir))
        WindowsDirectory = Left(WinDir, Ret)

    End Function


End Module
