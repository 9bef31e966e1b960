Imports System.Text

Module INIFILES
    '
    ' INI-file routines.

    ' Types

    ' Задача ---- Типы функций работы с INI-файлами


    Function GetIni(ByVal AppName As String, ByVal KeyWord As String) As String

        Dim KeyVal As String
        Dim X As Integer

        KeyVal = Space(255)
        ' X is the number of characters copied, so Left drops the space padding. With a
        ' 255-character buffer, longer values are cut to 254 characters. A missing key gives "".
        X = GetProfileString(AppName, KeyWord, "", KeyVal, Len(KeyVal))
        GetIni = Left(KeyVal, X)

    End Function

    Function GetPrivateIni(ByVal AppName As String, ByVal KeyWord As String, _
              ByVal FileName As String) As String

        '
        ' The Windows 95's INI-files access routine.
        ' 'Neccessary for setup-installs, which affect WIN.INI,
        ' because direct access to WIN.INI is not allowed
        ' to Win95RTM.

        Dim KeyVal As StringBuilder
        Dim X As Integer

        ' With a capacity of 255, values longer than 254 characters come back truncated.
        KeyVal = New StringBuilder(255)
        X = GetPrivateProfileString(AppName, KeyWord, "", KeyVal, KeyVal.Capacity, FileName)
        ' Trim removes leading and trailing spaces, so such spaces in a stored value are lost. A
        ' missing key or file gives "".
        GetPrivateIni = Trim(KeyVal.ToString())

    End Function

    Sub SetIni(ByVal AppName As String, ByVal KeyWord As String, ByVal KeyVal As String)

        Dim X As Integer

        ' The API result is discarded, so callers get no sign of success. Passing Nothing as
        ' KeyVal deletes the key.
        X = WriteProfileString(AppName, KeyWord, KeyVal)

    End Sub

    Sub SetPrivateIni(ByVal AppName As String, ByVal KeyWord As String, ByVal KeyVal As String, ByVal FileName As String)

        Dim X As Integer

        ' The result is discarded here too. A Nothing KeyVal deletes the key, and a Nothing
        ' KeyWord deletes the whole section.
        X = WritePrivateProfileString(AppName, KeyWord, KeyVal, FileName)

    End Sub

    Function SystemDirectory() As String

        Dim lpBuffer As String
        Dim nSize, X As Integer

        ' Get the Windows system directory (C:\WINDOWS\SYSTEM).

        ' Use this function if your INI-file must be stored here.

        lpBuffer = ""
        lpBuffer = lpBuffer.PadRight(145)
        nSize = Len(lpBuffer)
        X = GetSystemDirectory(lpBuffer, nSize)
        ' X is the length of the path copied into the 145-character buffer, so Left returns the
        ' path without padding.
        SystemDirectory = Left(lpBuffer, X)

    End Function

    Function WindowsDirectory() As String

        Dim lpBuffer As String, nSize As Integer, X As Integer

        ' Get the Windows directory (C:\WINDOWS).

        ' Use this function if your INI-file must be stored here.

        lpBuffer = ""
        lpBuffer = lpBuffer.PadRight(145)
        nSize = Len(lpBuffer)
        X = GetWindowsDirectory(lpBuffer, nSize)
        WindowsDirectory = Left(lpBuffer, X)

    End Function

End Module
