Imports System.IO
Imports System.Text

''' <summary>
''' Stands in for the kernel32 and shell32 functions the programs declared (GetPrivateProfileStringA,
''' WritePrivateProfileStringA, GetProfileStringA, WriteProfileStringA, GetWindowsDirectoryA,
''' GetSystemDirectoryA, shell32 OpenAs_RunDLL), which cannot be had outside Windows. Same names and
''' argument lists as the Declare lines. The INI work follows the Windows documentation: sections and
''' keys are found without regard to case, values are trimmed and lose one pair of enclosing quotes,
''' a Nothing key lists the keys of a section and a Nothing section lists the sections (each ended by a
''' null, the list by one more), a Nothing value deletes the key and a Nothing key the section. Files
''' are read and written in the ANSI code page the "A" entry points used (cp1251).
''' The Windows folder is the one named by the WINDIR environment variable; the system folder is the
''' same; the win.ini functions work on WIN.INI there. A path with backslashes, with or without a
''' drive letter, is taken as a path on this machine.
''' A ByVal String buffer of a Declare was filled in place by the marshaller and copied back into the
''' caller's variable; here the buffer is passed ByRef, which gives the caller the same result.
''' </summary>
Module Win32

    Private ReadOnly IniEncoding As Encoding = GetIniEncoding()

    Private Function GetIniEncoding() As Encoding
        Try
            Return Encoding.GetEncoding(1251)
        Catch ex As Exception
            Return Encoding.Default
        End Try
    End Function

    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim buffer As String = ""
        Dim n As Integer = ReadProfile(lpApplicationName, lpKeyName, lpDefault, buffer, nSize, lpFileName)
        lpReturnedString.Length = 0
        lpReturnedString.Append(buffer, 0, n)
        Return n
    End Function

    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Return WriteProfile(lpApplicationName, lpKeyName, lpString, lpFileName)
    End Function

    Public Function GetProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Long) As Integer
        Dim buffer As String = ""
        Dim n As Integer = ReadProfile(lpAppName, lpKeyName, lpDefault, buffer, CInt(Math.Min(nSize, Len(lpReturnedString))), WinIniPath())
        lpReturnedString = buffer & Mid(lpReturnedString, buffer.Length + 1)
        Return n
    End Function

    Public Function WriteProfileString(ByVal lpszSection As String, ByVal lpszKeyName As String, ByVal lpszString As String) As Integer
        Return WriteProfile(lpszSection, lpszKeyName, lpszString, WinIniPath())
    End Function

    Public Function GetWindowsDirectory(ByRef lpBuffer As String, ByVal nSize As Long) As Integer
        Return CopyFolderName(WindowsFolder(), lpBuffer, nSize)
    End Function

    Public Function GetSystemDirectory(ByRef lpBuffer As String, ByVal nSize As Long) As Integer
        Return CopyFolderName(WindowsFolder(), lpBuffer, nSize)
    End Function

    ''' <summary>
    ''' shell32 OpenAs_RunDLL showed the "Open with" dialog for the file. No such dialog exists here:
    ''' the file is handed to the desktop's opener (xdg-open) where there is one. The callers ignore the result.
    ''' </summary>
    Public Function OpenWithDialog(ByVal hWndOwner As IntPtr, ByVal dwUnknown1 As Integer, ByVal strFileName As String, ByVal dwUnknown2 As Integer) As Integer
        Dim opener As String = "/usr/bin/xdg-open"
        If Not File.Exists(opener) Then Return 0
        Process.Start(opener, """" & LocalPath(strFileName) & """")
        Return 1
    End Function

    ' ---- the work behind the functions ----

    Private Function WindowsFolder() As String
        Dim folder As String = Environment.GetEnvironmentVariable("WINDIR")
        If folder Is Nothing OrElse folder = "" Then folder = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
        Return folder.TrimEnd("/"c, "\"c)
    End Function

    Private Function WinIniPath() As String
        Return Path.Combine(WindowsFolder(), "WIN.INI")
    End Function

    ' Copies a folder name into the caller's buffer: its length, or the size needed (with the null) if it does not fit.
    Private Function CopyFolderName(ByVal folder As String, ByRef lpBuffer As String, ByVal nSize As Long) As Integer
        If folder.Length + 1 > nSize Then Return folder.Length + 1
        lpBuffer = folder & Mid(lpBuffer, folder.Length + 1)
        Return folder.Length
    End Function

    ' A Windows path (backslashes, maybe a drive, maybe no folder at all) as a path on this machine;
    ' a file that exists under another case of its name is found.
    Private Function LocalPath(ByVal fileName As String) As String
        Dim p As String = fileName.Trim()
        If Path.DirectorySeparatorChar = "/"c Then
            If p.Length >= 2 AndAlso p(1) = ":"c Then p = p.Substring(2)
            p = p.Replace("\"c, "/"c)
            Do While p.Contains("//")
                p = p.Replace("//", "/")
            Loop
        End If
        If Path.GetDirectoryName(p) = "" Then p = Path.Combine(WindowsFolder(), p)
        If Not File.Exists(p) AndAlso Directory.Exists(Path.GetDirectoryName(p)) Then
            For Each f As String In Directory.GetFiles(Path.GetDirectoryName(p))
                If String.Equals(Path.GetFileName(f), Path.GetFileName(p), StringComparison.OrdinalIgnoreCase) Then Return f
            Next
        End If
        Return p
    End Function

    Private Function ReadLines(ByVal fileName As String) As List(Of String)
        Dim p As String = LocalPath(fileName)
        If Not File.Exists(p) Then Return Nothing
        Return New List(Of String)(File.ReadAllText(p, IniEncoding).Replace(vbCrLf, vbLf).Split(ControlChars.Lf))
    End Function

    ' The section named by a line "[name]", or Nothing.
    Private Function SectionOf(ByVal line As String) As String
        Dim t As String = line.Trim()
        If t.StartsWith("[") AndAlso t.Contains("]") Then Return t.Substring(1, t.IndexOf("]") - 1).Trim()
        Return Nothing
    End Function

    ' The key of a line "key=value", or Nothing.
    Private Function KeyOf(ByVal line As String) As String
        Dim t As String = line.Trim()
        If t = "" OrElse t.StartsWith(";") OrElse Not t.Contains("=") Then Return Nothing
        Return t.Substring(0, t.IndexOf("=")).Trim()
    End Function

    Private Function ValueOf(ByVal line As String) As String
        Dim v As String = line.Substring(line.IndexOf("=") + 1).Trim()
        If v.Length >= 2 AndAlso (v(0) = """"c OrElse v(0) = "'"c) AndAlso v(v.Length - 1) = v(0) Then v = v.Substring(1, v.Length - 2)
        Return v
    End Function

    Private Function Same(ByVal a As String, ByVal b As String) As Boolean
        Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
    End Function

    ' GetPrivateProfileString's rules: a value (cut to nSize-1), a list of keys or sections (each ended by a null,
    ' the list by one more; cut to nSize-2), else the default without trailing blanks. Returns the characters copied.
    Private Function ReadProfile(ByVal section As String, ByVal key As String, ByVal sDefault As String, ByRef buffer As String, ByVal nSize As Integer, ByVal fileName As String) As Integer
        If nSize <= 0 Then Return 0
        Dim lines As List(Of String) = ReadLines(fileName)
        Dim names As New List(Of String)
        Dim value As String = Nothing
        Dim current As String = Nothing
        If lines IsNot Nothing Then
            For Each line As String In lines
                Dim s As String = SectionOf(line)
                If s IsNot Nothing Then
                    current = s
                    If section Is Nothing AndAlso Not names.Exists(Function(x) Same(x, s)) Then names.Add(s)
                ElseIf section IsNot Nothing AndAlso current IsNot Nothing AndAlso Same(current, section) Then
                    Dim k As String = KeyOf(line)
                    If k IsNot Nothing Then
                        If key Is Nothing Then
                            If Not names.Exists(Function(x) Same(x, k)) Then names.Add(k)
                        ElseIf value Is Nothing AndAlso Same(k, key) Then
                            value = ValueOf(line)
                        End If
                    End If
                End If
            Next
        End If
        If section Is Nothing OrElse key Is Nothing Then
            Dim list As New StringBuilder
            For Each name As String In names
                list.Append(name).Append(ControlChars.NullChar)
            Next
            If list.Length + 1 > nSize Then
                If nSize < 2 Then buffer = "" : Return 0
                list.Length = nSize - 2
                list.Append(ControlChars.NullChar)
                buffer = list.ToString() & ControlChars.NullChar
                Return nSize - 2
            End If
            buffer = list.ToString() & ControlChars.NullChar
            Return list.Length
        End If
        If value Is Nothing Then value = If(sDefault, "").TrimEnd(" "c)
        If value.Length > nSize - 1 Then value = value.Substring(0, nSize - 1)
        buffer = value & ControlChars.NullChar
        Return value.Length
    End Function

    ' WritePrivateProfileString's rules: set the key (adding the section and the file where missing), delete the
    ' key when the value is Nothing, delete the section when the key is Nothing. Returns 0 when it fails.
    Private Function WriteProfile(ByVal section As String, ByVal key As String, ByVal value As String, ByVal fileName As String) As Integer
        If section Is Nothing OrElse fileName Is Nothing Then Return 0
        Try
            Dim lines As List(Of String) = ReadLines(fileName)
            If lines Is Nothing Then lines = New List(Of String)
            If lines.Count > 0 AndAlso lines(lines.Count - 1) = "" Then lines.RemoveAt(lines.Count - 1)
            Dim start As Integer = -1, finish As Integer = lines.Count
            For i As Integer = 0 To lines.Count - 1
                Dim s As String = SectionOf(lines(i))
                If s IsNot Nothing Then
                    If start >= 0 Then finish = i : Exit For
                    If Same(s, section) Then start = i
                End If
            Next
            If key Is Nothing Then
                If start >= 0 Then lines.RemoveRange(start, finish - start)
            Else
                Dim found As Integer = -1
                If start >= 0 Then
                    For i As Integer = start + 1 To finish - 1
                        If Same(KeyOf(lines(i)), key) Then found = i : Exit For
                    Next
                End If
                If value Is Nothing Then
                    If found >= 0 Then lines.RemoveAt(found)
                ElseIf found >= 0 Then
                    lines(found) = key & "=" & value
                ElseIf start >= 0 Then
                    Dim at As Integer = finish
                    Do While at > start + 1 AndAlso lines(at - 1).Trim() = ""
                        at -= 1
                    Loop
                    lines.Insert(at, key & "=" & value)
                Else
                    lines.Add("[" & section & "]")
                    lines.Add(key & "=" & value)
                End If
            End If
            Dim text As New StringBuilder
            For Each line As String In lines
                text.Append(line).Append(vbCrLf)
            Next
            File.WriteAllText(LocalPath(fileName), text.ToString(), IniEncoding)
            Return 1
        Catch ex As IOException
            Return 0
        Catch ex As UnauthorizedAccessException
            Return 0
        End Try
    End Function

End Module
