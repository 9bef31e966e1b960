' Starts the application and supplies lookup lists for its forms. AppMain runs a fixed chain of
' checks: it reads the two settings sources, checks security, admits only the USER and AUDIT
' roles, and compares the hard-coded client version with the version the server reports. Only
' after all of these does it open the main form, and a failed step ends the process. The data
' functions share the connection gConString, and each closes it in its Finally block whatever the
' outcome. Most return OK, 8 when the procedure returns no rows, or 16 when it throws, and report
' the problem to the user themselves.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Module VK
    ''' <summary>
    ''' Holds the main form created by AppMain, kept at module level so the form stays referenced
    ''' after AppMain returns.
    ''' </summary>
    Public FFrmMain As FrmMain
    Private gVARIANT As Integer


    Private aNameColumnsExcel(0) As String

#Region " Точка входа приложения "

    ''' <summary>
    ''' Each startup step must succeed before the next one runs. Failures go to Err1 or call End
    ''' directly, so the main form is only shown when every check has passed.
    ''' </summary>
    Public Sub AppMain()

        Dim sDBVer, sClientVer As String
        Dim bRet As Integer
        ' Any result other than OK from the first settings read is fatal and goes to Err1.
        bRet = ReadCCFEAINI()
        Select Case bRet
            Case OK
            Case Else
                GoTo Err1
        End Select

        ' Both branches here are empty, so a non-OK result from this settings read does not stop
        ' startup.
        bRet = ReadCCFEASET()
        Select Case bRet
            Case OK
            Case Else
        End Select

        ' A non-OK security result is fatal, like the first settings read.
        bRet = CheckSecurity()
        Select Case bRet
            Case OK
            Case Else
                GoTo Err1
        End Select

        ' Any other role value, including an empty one, falls to the access-denied branch, which
        ' ends the process. Or evaluates both comparisons, which is harmless here.
        If gUserRole = "USER" Or gUserRole = "AUDIT" Then
            ' проверяем версии бд
            MakeConnectionString()
            ' The version check queries the server, so it runs only after MakeConnectionString.
            ' Both version strings come back ByRef for use in the mismatch message.
            If CheckDBVersion(sClientVer, sDBVer) Then
                ' A False result ends the process silently; this routine shows no message for it.
                If Not CheckNumbersOptions() Then
                    End
                End If
                ' An exception while constructing or showing the main form is reported in full
                ' with ex.ToString, then treated as a critical error.
                Try
                    FFrmMain = New FrmMain
                    FFrmMain.Show()
                Catch ex As Exception
                    MsgError("Ошибка при вызове стартовой формы приложения: " & Chr(13) & Chr(10) & ex.ToString, "Сообщение об ошибке")
                    GoTo Err1
                End Try
            Else
                ' When the server version could not be read, sDBVer holds the explanatory text set
                ' by CheckDBVersion, so the dialog shows that text instead of a number.
                Beep()
                MsgBox("Несоответствие версий клиентской и серверной частей." & Chr(13) & Chr(10) & "Версия клиентской части : " & sClientVer & Chr(13) & Chr(10) & "Версия серверной части  : " & sDBVer & Chr(13) & Chr(10) & "Приложение будет закрыто.", MsgBoxStyle.Information, "Сообщение")
                End
            End If

            ' Without this Exit Sub, the success path would fall through into the Err1 handler and
            ' end the application.
            Exit Sub

        Else
            Beep()
            MsgBox("Отказано в доступе к данному приложению." & Chr(13) & Chr(10) & "Возможно Вы являетесь Администратором Пользователей." & Chr(13) & Chr(10) & "При входе в данное приложение укажите Имя и Пароль Пользователя." _
                , MsgBoxStyle.Critical, "Сообщение об ошибке")
            End
        End If

        Exit Sub

' Shared fatal-error exit: beeps, shows a generic message and terminates with End.
Err1:
        Beep()
        MsgBox("Критическая ошибка." & Chr(13) & Chr(10) & _
        "Приложение будет закрыто.", MsgBoxStyle.Critical, "Сообщение об ошибке")
        End
    End Sub
#End Region

#Region " Проверка версий БД и Клиента "
    ' Функция проверки версий
    ' ***********************
    Private Function CheckDBVersion(ByRef sClientVer As String, ByRef sDBVer As String) As Boolean
        Dim intControl As Integer
        ' Starts as False, so any path that does not reach the equality test reports a mismatch.
        CheckDBVersion = False
        ' The comparison below is exact string equality. A server value of "3.4.0  " matches after
        ' the trim in SelectServerVer, but "3.4" or "3.4.00" does not.
        sClientVer = "3.4.0" '  !!!изменить при изменении версии клиентской части
        ' If the query succeeds but finds no version, sDBVer is "" and the check fails without
        ' replacing the text. Only a query error substitutes the explanatory message.
        intControl = SelectServerVer(sDBVer)
        ' проверяем успешность выполнения функции выбора версии серверной части
        If intControl = OK Then
            If sDBVer = sClientVer Then
                CheckDBVersion = True
            End If
        Else
            'ошибка при выборе версии серверной части
            sDBVer = "Версия серверной части не определена"
        End If
    End Function

    ' Функция выбора версии серверной части
    ' *************************************
    Private Function SelectServerVer(ByRef DBVer As String) As Integer
        ' Reads VER_UST from the first row that U_VER_DB_SEL_CUR_VER returns. Zero rows and a
        ' DBNull value both yield "" while still returning OK. Only an exception returns 16.
        Dim sqlAdapter As SqlDataAdapter
        Dim ds As New DataSet
        ' The result stays OK unless the Catch block changes it.
        SelectServerVer = OK

        Try
            ' Fill opens the connection itself when it is closed. The named table "SERVERVER" is
            ' still read back as Tables(0).
            sqlAdapter = New SqlDataAdapter("EXECUTE U_VER_DB_SEL_CUR_VER ", gConString)
            sqlAdapter.Fill(ds, "SERVERVER")

            ' Only the first row is used; any further rows are ignored.
            If ds.Tables(0).Rows.Count = 0 Then
                DBVer = ""
            Else
                If Convert.IsDBNull(ds.Tables(0).Rows(0).Item("VER_UST")) Then
                    DBVer = ""
                Else
                    DBVer = Trim(CStr(ds.Tables(0).Rows(0).Item("VER_UST")))
                End If
            End If

        Catch ex As Exception
            MsgError("Невозможно определить версию серверной части." & Chr(13) & Chr(10) & "Ошибка при выполнении хранимой процедуры U_VER_DB_SEL_CUR_VER: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке.")
            ' 16 is the same error code the lookup functions use.
            SelectServerVer = 16

        Finally
            ' Runs on both the success and error paths, so the shared connection is left closed.
            gConString.Close()

        End Try
    End Function
#End Region


#Region " Выборка данных для справочников "

    ''' <summary>
    ''' Appends the KOD of every row from U_VALW_SELECT to the combo box. The box is not cleared
    ''' first, so calling this twice on the same box duplicates the entries.
    ''' </summary>
    Public Function VALWRead(ByRef CBtoFill As System.Windows.Forms.ComboBox) As Integer
        ' Возвращаемые значения:
        '   0 - выполнение хранимой процедуры прошло успешно
        '  16 - выполнение хранимой процедуры прошло с ошибкой
        '   8 - выполнение хранимой процедуры прошло успешно,
        '       но не были получены данные

        ' Объявление переменных
        ' ~~~~~~~~~~~~~~~~~~~~~~
        Dim ix As Integer
        Dim ds As New DataSet
        Dim sqlAdapter As SqlDataAdapter

        Try
            sqlAdapter = New SqlDataAdapter("EXECUTE U_VALW_SELECT", gConString)
            sqlAdapter.Fill(ds)

            ' An empty result returns 8 and asks the user to fill the reference table. The Finally
            ' block still closes the connection after Exit Function.
            If ds.Tables(0).Rows.Count <= 0 Then
                VALWRead = 8
                MsgError("Заполните справочник валют.", "Сообщение")
                Exit Function
            Else
                ' Items are added as the raw column objects, not as trimmed strings.
                For ix = 0 To (ds.Tables(0).Rows.Count - 1)
                    CBtoFill.Items.Add(ds.Tables(0).Rows(ix).Item("KOD"))
                Next ix

                VALWRead = OK
            End If

        Catch ex As Exception
            VALWRead = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_VALW_SELECT: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")

        Finally
            gConString.Close()

        End Try
    End Function

    ''' <summary>
    ''' Same pattern as VALWRead, but reads distinct codes through U_VALUTA_SELECT_DISTINCT. PrizMsg
    ''' = False suppresses the empty-table message while still returning 8.
    ''' </summary>
    Public Function VALUTARead(ByRef CBtoFill As System.Windows.Forms.ComboBox, ByVal PrizMsg As Boolean) As Integer
        ' Возвращаемые значения:
        '   0 - выполнение хранимой процедуры прошло успешно
        '  16 - выполнение хранимой процедуры прошло с ошибкой
        '   8 - выполнение хранимой процедуры прошло успешно,
        '       но не были получены данные

        ' Объявление переменных
        ' ~~~~~~~~~~~~~~~~~~~~~~
        Dim ix As Integer
        Dim ds As New DataSet
        Dim sqlAdapter As SqlDataAdapter

        Try
            sqlAdapter = New SqlDataAdapter("EXECUTE U_VALUTA_SELECT_DISTINCT", gConString)
            sqlAdapter.Fill(ds)

            If ds.Tables(0).Rows.Count <= 0 Then
                VALUTARead = 8
                ' Only the empty case is silenced; an exception is always reported.
                If PrizMsg Then
                    MsgError("Справочник курсов валют пуст.", "Сообщение")
                End If
                Exit Function
            Else
                For ix = 0 To (ds.Tables(0).Rows.Count - 1)
                    CBtoFill.Items.Add(ds.Tables(0).Rows(ix).Item("KOD"))
                Next ix

                VALUTARead = OK
            End If

        Catch ex As Exception
            VALUTARead = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_VALUTA_SELECT_DISTINCT: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")

        Finally
            gConString.Close()

        End Try
    End Function

    ''' <summary>
    ''' Fills two combo boxes in parallel, so item i of CBtoFill and item i of CBNameV describe the
    ''' same currency. Neither box is cleared first.
    ''' </summary>
    Public Function DogovorVALKRead(ByVal pRESIDENT_ID As Integer, ByVal pPS_ID As Integer, ByVal pDOG_ID As Integer _
            , ByRef CBtoFill As System.Windows.Forms.ComboBox, ByRef CBNameV As System.Windows.Forms.ComboBox) As Integer
        ' Возвращаемые значения:
        '   0 - выполнение хранимой процедуры прошло успешно
        '  16 - выполнение хранимой процедуры прошло с ошибкой
        '   8 - выполнение хранимой процедуры прошло успешно,
        '       но не были получены данные

        ' Объявление переменных
        ' ~~~~~~~~~~~~~~~~~~~~~~
        Dim ix As Integer
        Dim ds As New DataSet
        Dim sqlAdapter As SqlDataAdapter
        Dim myName As String


        Try
            ' The three Integer arguments are concatenated into the command text with ToString, so
            ' only numeric values ever reach the statement.
            sqlAdapter = New SqlDataAdapter("EXECUTE U_DOGOVOR_VALUTES @RESIDENT_ID = " & pRESIDENT_ID.ToString _
                & ",  @PS_ID       = " & pPS_ID.ToString _
                & ",  @DOG_ID      = " & pDOG_ID.ToString, gConString)
            sqlAdapter.Fill(ds)

            If ds.Tables(0).Rows.Count <= 0 Then
                MsgError("Не определён список кодов валют цены контракта (кредитного договора).", "Сообщение об ошибке")
                DogovorVALKRead = 8
                Exit Function
            Else
                ' Each row triggers a separate VALW_GetName query. That call closes gConString in
                ' its own Finally, which is harmless because Fill has already finished with the
                ' connection.
                For ix = 0 To (ds.Tables(0).Rows.Count - 1)
                    ' Reset per row so that a failed lookup adds "" rather than the previous row's
                    ' name. VALW_GetName leaves its ByRef argument untouched when it throws.
                    myName = ""
                    CBtoFill.Items.Add(ds.Tables(0).Rows(ix).Item("KVALK"))
                    ' The lookup's return code is ignored. A name that is not found, or a lookup
                    ' error, still adds an entry, which keeps the two boxes aligned.
                    VALW_GetName(ds.Tables(0).Rows(ix).Item("KVALK").ToString, myName)
                    CBNameV.Items.Add(myName)
                Next ix

                DogovorVALKRead = OK
            End If

        Catch ex As Exception
            DogovorVALKRead = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_VALUTES: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")

        Finally
            gConString.Close()

        End Try
    End Function

    ''' <summary>
    ''' Same query as DogovorVALKRead, but fills only the code box and makes no per-row name
    ''' lookups.
    ''' </summary>
    Public Function DogovorVALKReadForCmb(ByVal pRESIDENT_ID As Integer, ByVal pPS_ID As Integer, ByVal pDOG_ID As Integer, _
     ByRef CBtoFill As System.Windows.Forms.ComboBox) As Integer
        ' Возвращаемые значения:
        '   0 - выполнение хранимой процедуры прошло успешно
        '  16 - выполнение хранимой процедуры прошло с ошибкой
        '   8 - выполнение хранимой процедуры прошло успешно,
        '       но не были получены данные

        ' Объявление переменных
        ' ~~~~~~~~~~~~~~~~~~~~~~
        Dim ix As Integer
        Dim ds As New DataSet
        Dim sqlAdapter As SqlDataAdapter

        Try
            sqlAdapter = New SqlDataAdapter("EXECUTE U_DOGOVOR_VALUTES @RESIDENT_ID = " & pRESIDENT_ID.ToString _
                & ",  @PS_ID       = " & pPS_ID.ToString _
                & ",  @DOG_ID      = " & pDOG_ID.ToString, gConString)
            sqlAdapter.Fill(ds)

            If ds.Tables(0).Rows.Count <= 0 Then
                MsgError("Не определён список кодов валют цены контракта (кредитного договора).", "Сообщение об ошибке")
                DogovorVALKReadForCmb = 8
                Exit Function
            Else
                For ix = 0 To (ds.Tables(0).Rows.Count - 1)
                    CBtoFill.Items.Add(ds.Tables(0).Rows(ix).Item("KVALK"))
                Next ix

                DogovorVALKReadForCmb = OK
            End If

        Catch ex As Exception
            DogovorVALKReadForCmb = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_VALUTES: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Fills codes and names from a single U_VALW_SELECT call, keeping the two boxes index-aligned.
    ''' NAMEV is added as the raw column value, not trimmed as VALW_GetName does.
    ''' </summary>
    Public Function VALWRead_For_2(ByRef CBtoFill As System.Windows.Forms.ComboBox, ByRef CBNameV As System.Windows.Forms.ComboBox) As Integer
        ' +
        ' Назначение функции:
        '   Чтение и заполнение кодами валют справочника валют
        ' ~~~~~~~~~~~~~~~~~~~~~
        ' Возвращаемые значения:
        '   0 - выполнение хранимой процедуры прошло успешно
        '  16 - выполнение хранимой процедуры прошло с ошибкой
        '   8 - выполнение хранимой процедуры прошло успешно,
        '       но не были получены данные
        ' -

        ' Объявление переменных
        ' ~~~~~~~~~~~~~~~~~~~~~~
        Dim ix As Integer
        Dim ds As New DataSet
        Dim sqlAdapter As SqlDataAdapter

        Try
            sqlAdapter = New SqlDataAdapter("EXECUTE U_VALW_SELECT", gConString)
            sqlAdapter.Fill(ds)

            If ds.Tables(0).Rows.Count <= 0 Then
                VALWRead_For_2 = 8
                MsgError("Заполните справочник валют.", "Сообщение")
                Exit Function
            Else

                For ix = 0 To (ds.Tables(0).Rows.Count - 1)
                    CBtoFill.Items.Add(ds.Tables(0).Rows(ix).Item("KOD"))
                    CBNameV.Items.Add(ds.Tables(0).Rows(ix).Item("NAMEV"))
                Next ix

                VALWRead_For_2 = OK
            End If

        Catch ex As Exception
            VALWRead_For_2 = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_VALW_SELECT: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")

        Finally
            gConString.Close()

        End Try
    End Function

    ''' <summary>
    ''' Each combo entry is "KOD - NAMEPOG". For example, KOD "1" and NAMEPOG "Abc" give "1 - Abc".
    ''' </summary>
    Public Function POGASHENRead(ByRef CBtoFill As System.Windows.Forms.ComboBox, ByVal pPRIZ_138 As String) As Integer
        ' Возвращаемые значения:
        '   0 - выполнение хранимой процедуры прошло успешно
        '  16 - выполнение хранимой процедуры прошло с ошибкой
        '   8 - выполнение хранимой процедуры прошло успешно,
        '       но не были получены данные

        ' Объявление переменных
        ' ~~~~~~~~~~~~~~~~~~~~~~
        Dim ix As Integer
        Dim ds As New DataSet
        Dim sqlAdapter As SqlDataAdapter

        ' A blank or whitespace-only argument is replaced by "2" before the query. For example, "
        ' " becomes "2".
        If pPRIZ_138.Trim.Length = 0 Then
            pPRIZ_138 = "2"
        End If

        Try
            ' The value is passed as a command parameter, not concatenated into the command text.
            sqlAdapter = New SqlDataAdapter("EXECUTE U_POGASHEN_SELECT @PRIZ_138 = @PRIZ_138", gConString)
            sqlAdapter.SelectCommand.Parameters.AddWithValue("@PRIZ_138", pPRIZ_138)
            sqlAdapter.Fill(ds)

            If ds.Tables(0).Rows.Count <= 0 Then
                POGASHENRead = 8
                MsgError("Заполните справочник кодов сроков погашения.", "Сообщение")
                Exit Function
            Else

                For ix = 0 To (ds.Tables(0).Rows.Count - 1)
                    CBtoFill.Items.Add(ds.Tables(0).Rows(ix).Item("KOD").ToString & " - " & ds.Tables(0).Rows(ix).Item("NAMEPOG").ToString)
                Next ix

                POGASHENRead = OK
            End If

        Catch ex As Exception
            POGASHENRead = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_POGASHEN_SELECT: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")

        Finally
            gConString.Close()

        End Try
    End Function

    ''' <summary>
    ''' Builds each entry from the row's KOD, then the trimmed KODV, then " - " and NAMEL. For
    ''' example, KOD "A1", KODV " XY " and NAMEL "Abc" give "A1XY - Abc".
    ''' </summary>
    Public Function LIBORRead(ByRef CBtoFill As System.Windows.Forms.ComboBox, ByVal KODV As String) As Integer
        ' Возвращаемые значения:
        '   0 - выполнение хранимой процедуры прошло успешно
        '  16 - выполнение хранимой процедуры прошло с ошибкой
        '   8 - выполнение хранимой процедуры прошло успешно,
        '       но не были получены данные

        ' Объявление переменных
        ' ~~~~~~~~~~~~~~~~~~~~~~
        Dim ix As Integer
        Dim ds As New DataSet
        Dim sqlAdapter As SqlDataAdapter


        Try
            ' The query takes no argument, so every row is listed regardless of KODV. KODV only
            ' changes the displayed text.
            sqlAdapter = New SqlDataAdapter("EXECUTE U_LIBOR_SELECT ", gConString)
            sqlAdapter.Fill(ds)

            If ds.Tables(0).Rows.Count <= 0 Then
                LIBORRead = 8
                MsgError("Заполните справочник кодов ЛИБОР.", "Сообщение")
                Exit Function
            Else
                For ix = 0 To (ds.Tables(0).Rows.Count - 1)
                    CBtoFill.Items.Add(ds.Tables(0).Rows(ix).Item("KOD").ToString & KODV.Trim & " - " & ds.Tables(0).Rows(ix).Item("NAMEL").ToString)
                Next ix

                LIBORRead = OK
            End If

        Catch ex As Exception
            LIBORRead = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_LIBOR_SELECT: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")

        Finally
            gConString.Close()

        End Try
    End Function

    ''' <summary>
    ''' Looks up the name for one currency code and returns it trimmed through KRNAIM. Not found
    ''' sets KRNAIM to "" and returns 8. An exception leaves KRNAIM unchanged and returns 16.
    ''' </summary>
    Public Function VALW_GetName(ByVal KODE As String, ByRef KRNAIM As String) As Integer
        'Выполняется запрос на поиск наименования кода валюты
        'В результате может быть сформировано следующее сообщение:
        '   OK=0 - операция выполнена успешно,
        '   ERROR=16 -  при выполнении процедуры возникла ошибка;
        '   NO_FOUND=8 - результирующее множество записей для переданного кода валюты пусто;

        ' Объявление переменных
        ' ~~~~~~~~~~~~~~~~~~~~~~
        ' Объявление и инициализация переменных объектов ADO.NET
        Dim sqlAdapter As SQLDataAdapter = New SQLDataAdapter
        Dim ds As New DataSet
        Try
            'Выполнение хранимой процедуры
            'SQL-запрос с именем процедуры
            sqlAdapter = New SqlDataAdapter("EXECUTE U_VALW_SELECT_NAME @KOD= @KOD", gConString)
            ' The code is sent as a parameter to U_VALW_SELECT_NAME.
            sqlAdapter.SelectCommand.Parameters.AddWithValue("@KOD", KODE)
            'Заполнение DataSet из адаптера
            sqlAdapter.Fill(ds)

            ' When several rows come back, only the first one's NAMEV is used.
            If ds.Tables(0).Rows.Count <= 0 Then
                KRNAIM = ""
                VALW_GetName = 8
            Else
                KRNAIM = ds.Tables(0).Rows(0).Item("NAMEV").ToString.Trim
                VALW_GetName = OK
            End If

        Catch ex As Exception
            VALW_GetName = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_VALW_SELECT_NAME: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            'Закрытие соединения
            gConString.Close()
        End Try

    End Function

    ''' <summary>
    ''' Returns the trimmed name, or "" both when nothing is found and when the query fails. Callers
    ''' cannot tell these cases apart, though a failure is still shown to the user.
    ''' </summary>
    Public Function VALW_GetNameStr(ByVal KODE As String) As String
        'Выполняется запрос на поиск наименования по коду валюты
        'Возвращается наименование валюты или пустая строка

        ' Объявление переменных
        ' ~~~~~~~~~~~~~~~~~~~~~~
        ' Объявление и инициализация переменных объектов ADO.NET
        Dim sqlAdapter As SQLDataAdapter = New SQLDataAdapter
        Dim ds As New DataSet
        Dim KRNAIM As String = "<не найдено в справочнике>"
        ' The placeholder text is overwritten immediately, so the empty string is the real
        ' default.
        KRNAIM = ""
        Try
            'Выполнение хранимой процедуры
            'SQL-запрос с именем процедуры
            sqlAdapter = New SqlDataAdapter("EXECUTE U_VALW_SELECT_NAME @KOD= @KOD", gConString)
            sqlAdapter.SelectCommand.Parameters.AddWithValue("@KOD", KODE)
            'Заполнение DataSet из адаптера
            sqlAdapter.Fill(ds)

            ' With no rows, KRNAIM keeps the empty default.
            If ds.Tables(0).Rows.Count > 0 Then
                KRNAIM = ds.Tables(0).Rows(0).Item("NAMEV").ToString.Trim
            End If
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_VALW_SELECT_NAME: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            'Закрытие соединения
            gConString.Close()
        End Try

        ' Assigned after the Try block, so the value from either the success or the error path is
        ' returned.
        VALW_GetNameStr = KRNAIM
    End Function

#End Region

End Module
End Namespace
