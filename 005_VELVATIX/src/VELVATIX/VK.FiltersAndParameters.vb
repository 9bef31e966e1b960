' Provides shared helpers for the VK module. It opens a file through the shell's Open with dialog,
' reads a date and a row count through stored procedures, fills list controls with column values
' for extended filters, and turns text input into SqlCommand parameters after checking it. Every
' database helper builds an SqlDataAdapter on the shared gConString connection and fills a fresh
' DataSet. Each one reports failure through MsgError and closes gConString in Finally, so the
' caller gets a default result instead of an exception. Each MakeParameter function adds at most
' one parameter to the given command. It returns 0 on success, or a nonzero code with nothing
' added, so the caller must check the code before executing the command.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.Windows.Forms
Namespace VELVATIX
Partial Module VK

    'Визуализация файлов
    ''' <summary>
    ''' Shows the shell "Open with" dialog so the user picks the viewer. The name is trimmed before
    ''' every use, so surrounding blanks never reach the check or the shell.
    ''' </summary>
    Public Sub OpenFileAs(ByVal pFileName As String, ByRef pHndl As System.IntPtr)

        ' An empty or blank name stops here with a message, so a string of spaces never reaches
        ' File.Exists or the shell call.
        If pFileName.Trim.Length > 0 Then
            If System.IO.File.Exists(pFileName.Trim) = True Then
                ' The wait cursor is set before the Try block, and the Finally block restores the
                ' default cursor whether the dialog call returns or throws.
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Try
                    OpenWithDialog(pHndl, 0, pFileName.Trim, 0)

                    ' Returning inside Try still runs the Finally block, so the cursor is reset on
                    ' the success path too.
                    Return
                Catch e As Exception
                    ' The value 48 is the exclamation icon style of MsgBox, and the full exception
                    ' text, stack included, is shown to the user.
                    MsgBox(e.ToString, 48 + 0, "Сообщение")
                Finally
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                End Try

            Else
                ' A missing file gets a message with the trimmed name on its own line, and the
                ' shell dialog is never opened.
                MsgError("Указанный файл не найден: " & Chr(13) & Chr(10) & pFileName.Trim, "Сообщение")
                Return
            End If
        Else
            MsgError("Не выбран файл для просмотра.", "Сообщение")
            Return
        End If
    End Sub


    Public Sub countTime()
    End Sub

    Public Sub ShowZastavka()
        ' The form is shown modeless and no reference to it is kept, so this returns at once while
        ' the form stays open.
        Dim SomeForm As FormZastavka2
        SomeForm = New FormZastavka2
        SomeForm.Show()
    End Sub

    ''' <summary>
    ''' Writes its result into sD_PS instead of returning it. The caller reads an empty string when
    ''' there is no row, when D_PS is null, or when the call failed.
    ''' </summary>
    Public Sub Def_D_PS(ByRef sD_PS As String, ByVal pRESIDENT_ID As String, ByVal pPS_ID As String)

        ' 04.04.2013 Определение даты ПС
        Dim sPoolDS As New DataSet
        Dim sPoolDS_da As SqlDataAdapter
        Dim strCmd As String

        ' The output is cleared first, so an early return or an exception leaves it empty and
        ' never stale.
        sD_PS = ""
        Try
            strCmd = "EXECUTE U_PS_SELECT_BY_ID " & _
                     " @RESIDENT_ID = @RESIDENT_ID" & _
                     ", @PS_ID       = @PS_ID"


            sPoolDS_da = New SqlDataAdapter(strCmd, gConString)
            ' Both ids go in as named parameters, so their text is sent as values rather than
            ' pasted into the EXECUTE string.
            sPoolDS_da.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", pRESIDENT_ID)
            sPoolDS_da.SelectCommand.Parameters.AddWithValue("@PS_ID", pPS_ID)
            sPoolDS_da.Fill(sPoolDS)

            ' An empty result leaves sD_PS as the empty string set above.
            If Not sPoolDS.Tables(0).Rows.Count > 0 Then Return

            ' Only the first row is read. The date is formatted as day.month.four-digit year with
            ' leading zeros, so the fifth day of the third month comes out as "05.03." followed by
            ' the year.
            If Not Convert.IsDBNull(sPoolDS.Tables(0).Rows(0).Item("D_PS")) Then sD_PS = Format(sPoolDS.Tables(0).Rows(0).Item("D_PS"), "dd.MM.yyyy")

            Return
        Catch ex As Exception

            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT_BY_ID: " & Chr(13) & Chr(10) & _
                     "Некорректно определена дата ПС" & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            ' gConString is the connection handed to the adapter. It is closed here on every path,
            ' including the early return above.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only for an exact match with one of the ten listed codes. There is no trimming,
    ''' so a code with a trailing space gives False.
    ''' </summary>
    Public Function IsOplataAdvance(ByVal KODOP As String) As Boolean

        Dim bRet As Boolean = False

        If (KODOP = "11030" Or KODOP = "11040" Or KODOP = "11050" Or KODOP = "11060" Or KODOP = "21020" Or KODOP = "21030" Or KODOP = "11100" Or KODOP = "21100" Or KODOP = "23100" Or KODOP = "23110") Then
            bRet = True
        End If

        Return bRet

    End Function

    ''' <summary>
    ''' Returns the number of rows the procedure sends back for the given contract keys. Both an
    ''' empty result and a failure give 0, so the caller cannot tell them apart.
    ''' </summary>
    Public Function CountPS_For_DOGOVOR(ByVal pRESIDENT_ID As Integer, ByVal pDOG_ID As Integer, ByVal pDOG_NPP As Integer) As Integer

        ' 24.10.2013 Получение количества ПС для заданного договора
        Dim sPoolDS As New DataSet
        Dim sPoolDS_da As SqlDataAdapter
        Dim strCmd As String
        Dim RowCount As Integer = 0

        Try
            ' The three integers are written into the command text with ToString rather than
            ' passed as parameters. Their decimal digits, including any minus sign, become part of
            ' the EXECUTE statement.
            strCmd = "EXECUTE U_DOGOVOR_SELECT_LIST_PS " & _
                     " @RESIDENT_ID = " & pRESIDENT_ID.ToString & _
                     ", @DOG_ID      = " & pDOG_ID.ToString & _
                     ", @DOG_NPP     = " & pDOG_NPP.ToString

            sPoolDS_da = New SqlDataAdapter(strCmd, gConString)

            ' The first result set is loaded under the table name U_PS, so Tables(0) below is that
            ' table.
            sPoolDS_da.Fill(sPoolDS, "U_PS")

            RowCount = sPoolDS.Tables(0).Rows.Count

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_SELECT_LIST_PS (CountPS_For_DOGOVOR): " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try

        Return RowCount
    End Function

    ''' <summary>
    ''' Adds one item to toFill.Items for each row returned, using the text of the column named by
    ''' NameColumn. Returns 0 on success and 16 after an error. Items already in the list are kept,
    ''' so calling it twice duplicates the entries.
    ''' </summary>
    Public Function Read_EXTENDED_FILTER_FOR_OPLATA(ByRef toFill As Object, ByVal NameColumn As String) As Integer
        Dim cnt As Integer
        ' Sql объекты
        Dim da As SqlDataAdapter
        ' Заполнитель данных
        Dim ds As New DataSet

        Dim strCmd As String = ""
        Try
            ' The current resident id comes from REFRESH.GetCurRESIDENT_ID at call time and is
            ' written into the command text. Only the column name is bound as a parameter.
            strCmd = "EXECUTE U_OPLATA_SELECT_FOR_EFILTR " & _
                          " @RESIDENT_ID = " & REFRESH.GetCurRESIDENT_ID.ToString & _
                          ",  @NAME_COLUMN = @NAME_COLUMN"

            da = New SqlDataAdapter(strCmd, gConString)
            da.SelectCommand.Parameters.AddWithValue("@NAME_COLUMN", NameColumn)
            ' The timeout is raised to 300 seconds for this procedure alone, instead of the
            ' SqlCommand default.
            da.SelectCommand.CommandTimeout = 300
            da.Fill(ds)

            ' With Option Strict Off, toFill is late bound. Any object with an Items collection
            ' that has Add works, and an object without one fails at run time into the Catch
            ' block.
            For cnt = 0 To ds.Tables(0).Rows.Count - 1
                ' The procedure's result set must contain a column named exactly NameColumn.
                ' Otherwise Item throws and the function returns 16. A null cell becomes an empty
                ' string through ToString.
                toFill.Items.Add(ds.Tables(0).Rows(cnt).Item(NameColumn).ToString)
            Next

            Return 0
        Catch ex As Exception
            ' Assigning the function name sets the value returned after Finally runs. Items added
            ' before the failure stay in the list.
            Read_EXTENDED_FILTER_FOR_OPLATA = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SELECT_FOR_EFILTR: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same flow and return codes as the payment filter, but the procedure also receives the PS id
    ''' currently chosen through REFRESH.GetCurPS_ID_From_Cmb.
    ''' </summary>
    Public Function Read_EXTENDED_FILTER_FOR_SPR_CONFIRM(ByRef toFill As Object, ByVal NameColumn As String) As Integer
        Dim cnt As Integer
        ' Sql объекты
        Dim da As SqlDataAdapter
        ' Заполнитель данных
        Dim ds As New DataSet

        Dim strCmd As String = ""
        Try
            strCmd = "EXECUTE U_SPR_CONFIRM_SELECT_FOR_EFILTR " & _
                          " @RESIDENT_ID = " & REFRESH.GetCurRESIDENT_ID.ToString & _
                          ",  @PS_ID       = " & REFRESH.GetCurPS_ID_From_Cmb.ToString & _
                          ",  @NAME_COLUMN = @NAME_COLUMN"

            da = New SqlDataAdapter(strCmd, gConString)
            da.SelectCommand.Parameters.AddWithValue("@NAME_COLUMN", NameColumn)
            da.SelectCommand.CommandTimeout = 300
            da.Fill(ds)

            For cnt = 0 To ds.Tables(0).Rows.Count - 1
                toFill.Items.Add(ds.Tables(0).Rows(cnt).Item(NameColumn).ToString)
            Next

            Return 0
        Catch ex As Exception
            Read_EXTENDED_FILTER_FOR_SPR_CONFIRM = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_SELECT_FOR_EFILTR: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    Public Function Read_EXTENDED_FILTER_FOR_PD(ByRef toFill As Object, ByVal NameColumn As String) As Integer
        Dim cnt As Integer
        ' Sql объекты
        Dim da As SqlDataAdapter
        ' Заполнитель данных
        Dim ds As New DataSet

        Dim strCmd As String = ""
        Try
            strCmd = "EXECUTE U_SPR_CONFIRM_SELECT_FOR_EFILTR " & _
                          " @RESIDENT_ID = " & REFRESH.GetCurRESIDENT_ID.ToString & _
                          ",  @PS_ID       = 0" & _
                          ",  @NAME_COLUMN = @NAME_COLUMN"

            da = New SqlDataAdapter(strCmd, gConString)
            da.SelectCommand.Parameters.AddWithValue("@NAME_COLUMN", NameColumn)
            da.SelectCommand.CommandTimeout = 300
            da.Fill(ds)

            For cnt = 0 To ds.Tables(0).Rows.Count - 1
                toFill.Items.Add(ds.Tables(0).Rows(cnt).Item(NameColumn).ToString)
            Next

            Return 0
        Catch ex As Exception
            ' On failure the message names U_SPR_CONFIRM_SELECT_FOR_EFILTR, since that is the
            ' procedure this function calls.
            Read_EXTENDED_FILTER_FOR_PD = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_SELECT_FOR_EFILTR: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same flow and return codes as the other filter readers, against
    ''' U_SPR_VAL_OPR_SELECT_FOR_EFILTR with only the resident id and column name.
    ''' </summary>
    Public Function Read_EXTENDED_FILTER_FOR_SPR_VAL_OPR(ByRef toFill As Object, ByVal NameColumn As String) As Integer
        Dim cnt As Integer
        ' Sql объекты
        Dim da As SqlDataAdapter
        ' Заполнитель данных
        Dim ds As New DataSet

        Dim strCmd As String = ""
        Try
            strCmd = "EXECUTE U_SPR_VAL_OPR_SELECT_FOR_EFILTR " & _
                          " @RESIDENT_ID = " & REFRESH.GetCurRESIDENT_ID.ToString & _
                          ",  @NAME_COLUMN = @NAME_COLUMN"

            da = New SqlDataAdapter(strCmd, gConString)
            da.SelectCommand.Parameters.AddWithValue("@NAME_COLUMN", NameColumn)
            da.SelectCommand.CommandTimeout = 300
            da.Fill(ds)

            For cnt = 0 To ds.Tables(0).Rows.Count - 1
                toFill.Items.Add(ds.Tables(0).Rows(cnt).Item(NameColumn).ToString)
            Next

            Return 0
        Catch ex As Exception
            Read_EXTENDED_FILTER_FOR_SPR_VAL_OPR = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_SELECT_FOR_EFILTR." & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same flow and return codes as the other filter readers, against U_SPR_RUB_SELECT_FOR_EFILTR.
    ''' </summary>
    Public Function Read_EXTENDED_FILTER_FOR_SPR_RUB(ByRef toFill As Object, ByVal NameColumn As String) As Integer
        Dim cnt As Integer
        ' Sql объекты
        Dim da As SqlDataAdapter
        ' Заполнитель данных
        Dim ds As New DataSet

        Dim strCmd As String = ""
        Try
            strCmd = "EXECUTE U_SPR_RUB_SELECT_FOR_EFILTR " & _
                          " @RESIDENT_ID = " & REFRESH.GetCurRESIDENT_ID.ToString & _
                          ",  @NAME_COLUMN = @NAME_COLUMN"

            da = New SqlDataAdapter(strCmd, gConString)
            da.SelectCommand.Parameters.AddWithValue("@NAME_COLUMN", NameColumn)
            da.SelectCommand.CommandTimeout = 300
            da.Fill(ds)

            For cnt = 0 To ds.Tables(0).Rows.Count - 1
                toFill.Items.Add(ds.Tables(0).Rows(cnt).Item(NameColumn).ToString)
            Next

            Return 0
        Catch ex As Exception
            Read_EXTENDED_FILTER_FOR_SPR_RUB = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_RUB_SELECT_FOR_EFILTR: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    Public Sub Aalert()
        Dim dValue As Decimal = 1
        dValue = dValue / 0
    End Sub

    ''' <summary>
    ''' Return codes are 0 when the parameter was added, 1 when an empty value is required, and 2
    ''' when the digits-only check fails. Nothing counts as empty the same way a blank string does.
    ''' With the empty check off, both send DBNull. Example: "  12345  " with the digit check on and
    ''' a limit of 3 is trimmed to "12345", passes the check, and is cut to "123".
    ''' </summary>
    Public Function MakeParameterString_FromString(ByRef cmd As SqlCommand, ByVal strParameterName As String, ByVal Column As String, ByVal blnNeedCheckEmpty As Boolean, ByVal blnNeedCheckNumberOnly As Boolean, ByVal intMaxLength As Integer) As Integer

        MakeParameterString_FromString = 0

        If IsNothing(Column) Then

            If blnNeedCheckEmpty Then
                ' Returning early leaves cmd without this parameter. The caller must not execute
                ' the command after a nonzero code.
                Return 1
            Else
                cmd.Parameters.Add(New SqlParameter(strParameterName, Convert.DBNull.Value))
            End If

        ElseIf Column.ToString.Trim.Length > 0 Then
            ' The digits-only check runs with or without a limit. With a limit, the value is
            ' checked first and then cut. intMaxLength must be 0 or positive, because
            ' Substring rejects a negative length.
            If intMaxLength = 0 Then
                If blnNeedCheckNumberOnly Then
                    If CheckNumberOnly(Column.ToString.Trim) Then
                        ' The trimmed text is the value sent, so surrounding blanks never reach
                        ' the database.
                        cmd.Parameters.Add(New SqlParameter(strParameterName, Column.ToString.Trim))
                    Else
                        Return 2
                    End If
                Else
                    cmd.Parameters.Add(New SqlParameter(strParameterName, Column.ToString.Trim))
                End If
            Else
                If blnNeedCheckNumberOnly AndAlso Not CheckNumberOnly(Column.ToString.Trim) Then
                    Return 2
                End If
                If Column.ToString.Trim.Length > intMaxLength Then
                    cmd.Parameters.Add(New SqlParameter(strParameterName, Column.ToString.Trim.Substring(0, intMaxLength)))
                Else
                    cmd.Parameters.Add(New SqlParameter(strParameterName, Column.ToString.Trim))
                End If
            End If
        Else
            If blnNeedCheckEmpty Then
                Return 1
            Else
                cmd.Parameters.Add(New SqlParameter(strParameterName, Convert.DBNull.Value))
            End If
        End If

    End Function

    ''' <summary>
    ''' Return codes are 0 when added, 1 when empty but required, 3 when CheckSmallDateTime rejects
    ''' the converted text, and 2 when the CompareDateGTNow check fails. Validity is checked before
    ''' the comparison, so an invalid date always gives 3.
    ''' </summary>
    Public Function MakeParameterSmallDateTime_FromString_Old(ByRef cmd As SqlCommand, ByVal strParameterName As String, ByVal Column As String, ByVal blnNeedCheckEmpty As Boolean, ByVal blnNeedCheckCompareDateGTNow As Boolean) As Integer

        MakeParameterSmallDateTime_FromString_Old = 0

        If IsNothing(Column) Then

            If blnNeedCheckEmpty Then
                Return 1
            Else
                cmd.Parameters.Add(New SqlParameter(strParameterName, Convert.DBNull.Value))
            End If

        ElseIf Column.ToString.Trim.Length > 0 Then
            'ввели некорректное кол-во символов или ввели корректное кол-во символов, но не корректную дату
            If Not CheckSmallDateTime(ConvertDate(Column)) Then
                Return 3
                'корректная дата, надо сравнивать с текущей датой
            ElseIf blnNeedCheckCompareDateGTNow Then
                ' The converted date is formatted as day.month.year before being handed to
                ' CompareDateGTNow. The parameter itself receives the ConvertDate result, not that
                ' formatted text.
                If Not CompareDateGTNow(FormatDateForDDdotMMdotYYYY(ConvertDate(Column))) Then
                    Return 2
                Else 'UPDATE 19:50 01.08.2006
                    cmd.Parameters.Add(New SqlParameter(strParameterName, ConvertDate(Column)))
                End If
            Else
                cmd.Parameters.Add(New SqlParameter(strParameterName, ConvertDate(Column)))
            End If
        Else
            If blnNeedCheckEmpty Then
                Return 1
            Else
                cmd.Parameters.Add(New SqlParameter(strParameterName, Convert.DBNull.Value))
            End If
        End If

    End Function

    ''' <summary>
    ''' Same codes as the _Old variant. A value consisting only of the separators ".  ." or "/  /"
    ''' is also treated as empty: it gives 1 when required and DBNull otherwise, instead of failing
    ''' the date check with 3.
    ''' </summary>
    Public Function MakeParameterSmallDateTime_FromString(ByRef cmd As SqlCommand, ByVal strParameterName As String, ByVal Column As String, ByVal blnNeedCheckEmpty As Boolean, ByVal blnNeedCheckCompareDateGTNow As Boolean) As Integer

        MakeParameterSmallDateTime_FromString = 0

        If IsNothing(Column) Then

            If blnNeedCheckEmpty Then
                Return 1
            Else
                cmd.Parameters.Add(New SqlParameter(strParameterName, Convert.DBNull.Value))
            End If

        ElseIf Column.ToString.Trim.Length > 0 Then
            'ввели некорректное кол-во символов или ввели корректное кол-во символов, но не корректную дату
            If Column.ToString.Trim = ".  ." _
                Or Column.ToString.Trim = "/  /" Then

                If blnNeedCheckEmpty Then
                    Return 1
                Else
                    cmd.Parameters.Add(New SqlParameter(strParameterName, Convert.DBNull.Value))
                End If

            ElseIf Not CheckSmallDateTime(ConvertDate(Column)) Then
                Return 3
                'корректная дата, надо сравнивать с текущей датой
            ElseIf blnNeedCheckCompareDateGTNow Then
                If Not CompareDateGTNow(FormatDateForDDdotMMdotYYYY(ConvertDate(Column))) Then
                    Return 2
                Else 'UPDATE 19:50 01.08.2006
                    cmd.Parameters.Add(New SqlParameter(strParameterName, ConvertDate(Column)))
                End If
            Else
                cmd.Parameters.Add(New SqlParameter(strParameterName, ConvertDate(Column)))
            End If
        Else
            If blnNeedCheckEmpty Then
                Return 1
            Else
                cmd.Parameters.Add(New SqlParameter(strParameterName, Convert.DBNull.Value))
            End If
        End If

    End Function

    ''' <summary>
    ''' No format check is done here. Any non-blank text is passed through FormatSumForSQL and
    ''' added, so only 0 or 1 can be returned.
    ''' </summary>
    Public Function MakeParameterDecimal_FromString(ByRef cmd As SqlCommand, ByVal strParameterName As String, ByVal Column As String, ByVal blnNeedCheckEmpty As Boolean) As Integer

        MakeParameterDecimal_FromString = 0

        If IsNothing(Column) Then

            If blnNeedCheckEmpty Then
                Return 1
            Else
                cmd.Parameters.Add(New SqlParameter(strParameterName, Convert.DBNull.Value))
            End If

        ElseIf Column.Trim.Length > 0 Then
            ' The original, untrimmed Column is handed to FormatSumForSQL; only the emptiness test
            ' uses the trimmed value.
            cmd.Parameters.Add(New SqlParameter(strParameterName, FormatSumForSQL(Column)))
        Else
            If blnNeedCheckEmpty Then
                Return 1
            Else
                cmd.Parameters.Add(New SqlParameter(strParameterName, Convert.DBNull.Value))
            End If
        End If

    End Function


    ''' <summary>
    ''' Same flow and codes as the SmallDateTime _Old variant, except that validity is decided by
    ''' CheckDateTime instead of CheckSmallDateTime.
    ''' </summary>
    Public Function MakeParameterDateTime_FromString_Old(ByRef cmd As SqlCommand, ByVal strParameterName As String, ByVal Column As String, ByVal blnNeedCheckEmpty As Boolean, ByVal blnNeedCheckCompareDateGTNow As Boolean) As Integer

        MakeParameterDateTime_FromString_Old = 0

        If IsNothing(Column) Then

            If blnNeedCheckEmpty Then
                Return 1
            Else
                cmd.Parameters.Add(New SqlParameter(strParameterName, Convert.DBNull.Value))
            End If

        ElseIf Column.ToString.Trim.Length > 0 Then
            'ввели некорректное кол-во символов или ввели корректное кол-во символов, но не корректную дату
            If Not CheckDateTime(ConvertDate(Column)) Then
                Return 3
                'корректная дата, надо сравнивать с текущей датой
            ElseIf blnNeedCheckCompareDateGTNow Then
                If Not CompareDateGTNow(FormatDateForDDdotMMdotYYYY(ConvertDate(Column))) Then
                    Return 2
                Else 'UPDATE 19:50 01.08.2006
                    cmd.Parameters.Add(New SqlParameter(strParameterName, ConvertDate(Column)))
                End If
            Else
                cmd.Parameters.Add(New SqlParameter(strParameterName, ConvertDate(Column)))
            End If
        Else
            If blnNeedCheckEmpty Then
                Return 1
            Else
                cmd.Parameters.Add(New SqlParameter(strParameterName, Convert.DBNull.Value))
            End If
        End If

    End Function

    ''' <summary>
    ''' Same flow as MakeParameterSmallDateTime_FromString, including the separator-only empty
    ''' patterns, but validity is decided by CheckDateTime.
    ''' </summary>
    Public Function MakeParameterDateTime_FromString(ByRef cmd As SqlCommand, ByVal strParameterName As String, ByVal Column As String, ByVal blnNeedCheckEmpty As Boolean, ByVal blnNeedCheckCompareDateGTNow As Boolean) As Integer

        MakeParameterDateTime_FromString = 0

        If IsNothing(Column) Then

            If blnNeedCheckEmpty Then
                Return 1
            Else
                cmd.Parameters.Add(New SqlParameter(strParameterName, Convert.DBNull.Value))
            End If

        ElseIf Column.ToString.Trim.Length > 0 Then
            'ввели некорректное кол-во символов или ввели корректное кол-во символов, но не корректную дату
            If Column.ToString.Trim = ".  ." _
                Or Column.ToString.Trim = "/  /" Then

                If blnNeedCheckEmpty Then
                    Return 1
                Else
                    cmd.Parameters.Add(New SqlParameter(strParameterName, Convert.DBNull.Value))
                End If

            ElseIf Not CheckDateTime(ConvertDate(Column)) Then
                Return 3
                'корректная дата, надо сравнивать с текущей датой
            ElseIf blnNeedCheckCompareDateGTNow Then
                ' Code 2 is returned only when the date is valid and CompareDateGTNow returns
                ' False for it. Otherwise the converted date is added.
                If Not CompareDateGTNow(FormatDateForDDdotMMdotYYYY(ConvertDate(Column))) Then
                    Return 2
                Else 'UPDATE 19:50 01.08.2006
                    cmd.Parameters.Add(New SqlParameter(strParameterName, ConvertDate(Column)))
                End If
            Else
                cmd.Parameters.Add(New SqlParameter(strParameterName, ConvertDate(Column)))
            End If
        Else
            If blnNeedCheckEmpty Then
                Return 1
            Else
                cmd.Parameters.Add(New SqlParameter(strParameterName, Convert.DBNull.Value))
            End If
        End If

    End Function

End Module
End Namespace
