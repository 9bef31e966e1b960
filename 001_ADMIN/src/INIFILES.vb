' Wraps the Windows profile-string calls to read and write values in win.ini or in a named ini
' file, and fetches the Windows and system directory paths. Each reader passes a fixed-size buffer
' to the call, then cuts the result to the reported length or trims it.
Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices



Module INIFILES

    Function GetIni(ByVal AppName As String, ByVal KeyWord As String) As String


        Dim Temp As String
        Dim RetLng As Integer
        'buffer padded with 255 spaces
        Temp = Space(255)
        ' The empty default makes a missing key return length 0, which gives an empty string; the
        ' call fills the padded buffer and returns how many characters it copied.
        RetLng = GetProfileString(AppName, KeyWord, "", Temp, Len(Temp))
        GetIni = Left$(Temp, RetLng)
    End Function
    Function GetPrivateIni(ByVal AppName As String, _
                       ByVal KeyWord As String, _
                       ByVal FileName As String) As String
        Dim sb As New Text.StringBuilder(255)

        GetPrivateProfileString(AppName, KeyWord, "", _
                                      sb, sb.Capacity, FileName)
        ' Trim removes surrounding blanks, and an absent key yields the empty default.
        GetPrivateIni = Trim$(sb.ToString())
    End Function


    Sub SetIni(ByVal AppName As String, ByVal KeyWord As String, ByVal KeyVal As String)
        'Set a value to the win.ini file
        WriteProfileString(AppName, KeyWord, KeyVal)
    End Sub
    Sub SetPrivateIni(ByVal AppName As String, ByVal KeyWord As String, _
                               ByVal KeyVal As String, ByVal FileName As String)
        'Set a value to the given ini file
        WritePrivateProfileString(AppName, KeyWord, KeyVal, FileName)
    End Sub
    Function SystemDirectory() As String


        Dim Temp As String
        Dim RetLng As Integer
        'Get the Windows System directory
        'buffer
        Temp = ""
        'padded with 145  spaces
        Temp = Temp.PadRight(145)
        ' Left keeps only the returned number of characters and drops the rest of the padding.
        RetLng = GetSystemDirectory(Temp, Len(Temp))
        SystemDirectory = Left$(Temp, RetLng)

    End Function
    Function WindowsDirectory() As String


        Dim Temp As String
        Dim RetLng As Integer
        'Get the Windows directory
        'buffer
        Temp = ""
        'padded with 145  spaces
        Temp = Temp.PadRight(145)
        RetLng = GetWindowsDirectory(Temp, Len(Temp))
        WindowsDirectory = Left(Temp, RetLng)

    End Function


End Module
