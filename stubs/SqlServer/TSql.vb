' Part of the SQL Server stand-in: turns the T-SQL the programs send into MariaDB SQL. Only what they send:
' EXEC[UTE] proc with named, positional or no arguments (and a bare procedure name) -> CALL proc(...) in the
' procedure's declared order, absent arguments NULL; [names], TOP n, (NOLOCK), GETDATE(), ISNULL(, N'...'.
Imports System.Text.RegularExpressions

Module TSql
    Private Const Mark As Char = ChrW(1)

    ''' <summary>Is the text a procedure call? Gives the procedure's name and its arguments ({name or "", value}).</summary>
    Function ParseExec(sql As String, ByRef proc As String, ByRef args As List(Of String())) As Boolean
        Dim s As String = sql.Trim().TrimEnd(";"c).Trim()
        Dim name As String = "(?:\[[^\]]+\]|[\w#]+)(?:\.(?:\[[^\]]+\]|[\w#]+))*"
        Dim m As Match = Regex.Match(s, "^EXEC(?:UTE)?\s+(?:@\w+\s*=\s*)?(?<p>" & name & ")(?:\s+(?<a>.*))?$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If Not m.Success Then
            m = Regex.Match(s, "^(?<p>" & name & ")$")
            If Not m.Success OrElse Regex.IsMatch(s, "^(SELECT|COMMIT|ROLLBACK|BEGIN)$", RegexOptions.IgnoreCase) Then Return False
        End If
        Dim parts() As String = m.Groups("p").Value.Split("."c)
        proc = parts(parts.Length - 1).Trim("["c, "]"c)
        args = New List(Of String())
        For Each a As String In SplitArgs(m.Groups("a").Value)
            Dim v As String = Regex.Replace(a.Trim(), "\s+OUT(PUT)?$", "", RegexOptions.IgnoreCase)
            Dim named As Match = Regex.Match(v, "^@(\w+)\s*=\s*(.*)$", RegexOptions.Singleline)
            If named.Success Then
                args.Add({named.Groups(1).Value, Value(named.Groups(2).Value)})
            ElseIf v <> "" Then
                args.Add({"", Value(v)})
            End If
        Next
        Return True
    End Function

    Private Function Value(v As String) As String
        If v.Trim().ToUpperInvariant() = "DEFAULT" Then Return "NULL"
        Return Translate(v)
    End Function

    ''' <summary>Splits an argument list at the commas outside strings, brackets and parentheses.</summary>
    Private Function SplitArgs(s As String) As List(Of String)
        Dim result As New List(Of String), depth As Integer, start As Integer, inStr As Boolean, inBr As Boolean
        For i As Integer = 0 To s.Length - 1
            Dim c As Char = s(i)
            If inStr Then
                If c = "'"c Then inStr = False
            ElseIf inBr Then
                If c = "]"c Then inBr = False
            ElseIf c = "'"c Then
                inStr = True
            ElseIf c = "["c Then
                inBr = True
            ElseIf c = "("c Then
                depth += 1
            ElseIf c = ")"c Then
                depth -= 1
            ElseIf c = ","c AndAlso depth = 0 Then
                result.Add(s.Substring(start, i - start))
                start = i + 1
            End If
        Next
        If s.Trim() <> "" Then result.Add(s.Substring(start))
        Return result
    End Function

    ''' <summary>Does an argument named @given belong to the declared parameter (same name, or with a p_ / p prefix)?</summary>
    Function SameName(declared As String, given As String) As Boolean
        Dim g As String = given.TrimStart("@"c)
        Return String.Equals(declared, g, StringComparison.OrdinalIgnoreCase) OrElse
               String.Equals(declared, "p_" & g, StringComparison.OrdinalIgnoreCase) OrElse
               String.Equals(declared, "p" & g, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>CALL proc(...) with the arguments in the declared order ({name, mode}); absent ones NULL.</summary>
    Function BuildCall(proc As String, args As List(Of String()), declared As List(Of String())) As String
        Dim values As New List(Of String), sets As New StringBuilder
        If declared.Count = 0 Then
            For Each a As String() In args : values.Add(a(1)) : Next
        Else
            For Each d As String() In declared : values.Add("NULL") : Next
            Dim pos As Integer = 0
            For Each a As String() In args
                Dim i As Integer = If(a(0) = "", pos, declared.FindIndex(Function(d) SameName(d(0), a(0))))
                If i < 0 Then Throw New ArgumentException("@" & a(0) & " is not a parameter for procedure " & proc & ".")
                If i >= declared.Count Then Throw New ArgumentException("Procedure or function " & proc & " has too many arguments specified.")
                values(i) = a(1)
                pos += 1
            Next
            ' An OUT/INOUT parameter takes a variable only (T-SQL also takes a value there).
            For i As Integer = 0 To declared.Count - 1
                If declared(i)(1) <> "IN" Then
                    sets.Append("SET @__out" & i & " = " & values(i) & "; ")
                    values(i) = "@__out" & i
                End If
            Next
        End If
        Return sets.ToString() & "CALL `" & proc & "`(" & String.Join(", ", values) & ")"
    End Function

    ''' <summary>T-SQL text to MariaDB: strings and [names] are taken apart first, so that the rest is rewritten alone.</summary>
    Function Translate(sql As String) As String
        Dim strings As New List(Of String), plain As New StringBuilder, i As Integer
        Do While i < sql.Length
            Dim c As Char = sql(i)
            If c = "'"c Then
                Dim j As Integer = i + 1
                Do While j < sql.Length
                    If sql(j) = "'"c Then
                        If j + 1 < sql.Length AndAlso sql(j + 1) = "'"c Then j += 1 Else Exit Do
                    End If
                    j += 1
                Loop
                strings.Add(sql.Substring(i, Math.Min(j, sql.Length - 1) - i + 1).Replace("\", "\\"))
                plain.Append(Mark & (strings.Count - 1) & Mark)
                i = j + 1
            ElseIf c = "["c Then
                Dim j As Integer = i + 1
                Do While j < sql.Length
                    If sql(j) = "]"c Then
                        If j + 1 < sql.Length AndAlso sql(j + 1) = "]"c Then j += 1 Else Exit Do
                    End If
                    j += 1
                Loop
                plain.Append("`" & sql.Substring(i + 1, Math.Max(0, Math.Min(j, sql.Length) - i - 1)).Replace("]]", "]").Replace("`", "``") & "`")
                i = j + 1
            Else
                plain.Append(c)
                i += 1
            End If
        Loop
        Dim s As String = plain.ToString()
        Dim opt As RegexOptions = RegexOptions.IgnoreCase
        s = Regex.Replace(s, "\(\s*NOLOCK\s*\)", "", opt)
        s = Regex.Replace(s, "\bGETDATE\s*\(\s*\)", "NOW()", opt)
        s = Regex.Replace(s, "\bISNULL\s*\(", "IFNULL(", opt)
        s = Regex.Replace(s, "(?<!\w)N(?=" & Mark & ")", "", opt)
        Dim top As Match = Regex.Match(s, "\bTOP\s+\(?(\d+)\)?\s*", opt)
        If top.Success Then
            s = s.Remove(top.Index, top.Length).TrimEnd().TrimEnd(";"c) & " LIMIT " & top.Groups(1).Value
        End If
        Return Regex.Replace(s, Mark & "(\d+)" & Mark, Function(m) strings(CInt(m.Groups(1).Value)))
    End Function
End Module
