' Shows one authorized bank record for adding or editing, and sends it to the server through
' stored procedures. Callers set the shared Priz_ADD, Priz_Clear_Fields and ID_Saved before the
' form loads. Load reads Priz_ADD to pick the mode, and in edit mode it fills the boxes from
' U_BANKS_SELECT_BY_ID for ID_Saved. On save, Check validates the boxes first, AddBankParameters
' binds them to U_BANKS_INSERT or U_BANKS_UPDATE, and the integer RC column of the result decides
' which message and which grid refreshes follow. The shared DeleteBank needs no instance: it works
' from ID_Saved alone and maps U_BANKS_DELETE return codes the same way.
Imports System.Data.SqlClient

Namespace LANMERIA
''' <summary>
''' The three public fields are Shared, so they belong to the class rather than to a form instance.
''' They keep their last values between openings, so a caller that does not set them gets the
''' previous mode and ID.
''' </summary>
Public Class FrmBankD
    'Внимание !! В форме доступно изменение всех полей
    'при добавлении информации в базу данных

    'Переменные класса, общие для доступа из других форм
    '======================================================
    'Свойства формы
    '======================================================
    'True  - добавление информации
    'False - коррекция информации
    Public Shared Priz_ADD As Boolean = False
    'Очищать поля при добавлении информации
    Public Shared Priz_Clear_Fields As Boolean = False
    'Внутренний ID Уполномоченного Банка
    Public Shared ID_Saved As Integer = 0

    '======================================================
    'Приватные переменные класса - только для этого класса
    'Менялся ли рег. номер Уполномоченного Банка
    Private Priz_Change_RegNum As Boolean = False

    ''' <summary>
    ''' Only BtnAdd is disabled for the AUDIT role, so the fields stay editable. BtnAdd_Click is the
    ''' only path in this form that reaches AddBank or EditBank.
    ''' </summary>
    Private Sub FrmBankD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gUserRole = "AUDIT" Then
            'Если пользователь с ролью - "Аудиторы" приостанавливаем добавление информации
            BtnAdd.Enabled = False
        End If
        ' The mode is fixed here for the window title and button text, but BtnAdd_Click reads
        ' Priz_ADD again at each click.
        If Priz_ADD = True Then
            'Добавление информации
            Me.Text = "Добавление Уполномоченного Банка"
            BtnAdd.Text = "Добавить"
        Else
            'Коррекция информации
            Me.Text = "Коррекция реквизитов Уполномоченного Банка"
            ' FillFields must run before the Priz_Change_RegNum reset below. Writing
            ' TxtRegNum.Text inside FillFields fires TxtRegNum_TextChanged and sets the flag to
            ' True, so resetting it afterwards makes only later edits count as a change.
            BtnAdd.Text = "Записать"
            'Выводим информацию по рег. номеру Уполномоченного Банка
            FillFields()
        End If
        'Признак изменения регистрационного номера Уполномоченного Банка среди своих полей
        'Первоначальная присвоение = Нет
        Priz_Change_RegNum = False
    End Sub
    'Чтение информации по рег. номеру Уполномоченного Банка
    Private Sub FillFields()
        ' Loads the bank whose ID is in ID_Saved and copies only the first row of the first result
        ' set into the boxes. Any further rows are ignored.
        Dim Dt As New DataSet
        Dim DtA As SqlDataAdapter
        Try
            'Select по рег. номеру Уполномоченного Банка
            DtA = New SqlDataAdapter("EXECUTE U_BANKS_SELECT_BY_ID " & _
                                     " @BANK_ID     = " & ID_Saved.ToString, gConString)
            Dt.Clear()
            ' Fill runs the EXECUTE text as a query and puts each result set the procedure returns
            ' into a table of Dt.
            DtA.Fill(Dt)
            ' When there are zero rows, the message is shown and the form is closed without
            ' touching any box.
            If Dt.Tables(0).Rows.Count <= 0 Then
                'Если нет информации по рег. номеру Уполномоченного Банка
                MsgError("Уполномоченный Банк не найден. Обновите список Уполномоченных Банков.", Me.Text)
                ' BeginInvoke queues Close so that it runs after the current Load handler returns,
                ' instead of closing the form from inside its own Load event.
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            Else
                'Выводим информацию о Уполномоченном Банке
                'Наименование
                If IsDBNull(Dt.Tables(0).Rows(0).Item("NAMEB")) Then
                    TxtName.Text = ""
                Else
                    TxtName.Text = Trim(CType(Dt.Tables(0).Rows(0).Item("NAMEB"), String))
                End If
                'Сокращённое наименование
                If IsDBNull(Dt.Tables(0).Rows(0).Item("NAMEB_S")) Then
                    txtNAME_S.Text = ""
                Else
                    txtNAME_S.Text = Trim(CType(Dt.Tables(0).Rows(0).Item("NAMEB_S"), String))
                End If
                'ОГРН
                If IsDBNull(Dt.Tables(0).Rows(0).Item("OGRNB")) Then
                    TxtOGRN.Text = ""
                Else
                    TxtOGRN.Text = Trim(CType(Dt.Tables(0).Rows(0).Item("OGRNB"), String))
                End If
                'Регистрационный номер / порядковый номер
                If IsDBNull(Dt.Tables(0).Rows(0).Item("REGNB")) Then
                    TxtRegNum.Text = ""
                Else
                    ' This assignment raises TxtRegNum_TextChanged, which is why Load clears
                    ' Priz_Change_RegNum only after FillFields returns.
                    TxtRegNum.Text = Trim(CType(Dt.Tables(0).Rows(0).Item("REGNB"), String))
                End If
                'Код ОКПО
                If IsDBNull(Dt.Tables(0).Rows(0).Item("OKPOB")) Then
                    TxtOKPO.Text = ""
                Else
                    TxtOKPO.Text = Trim(CType(Dt.Tables(0).Rows(0).Item("OKPOB"), String))
                End If
                'БИК
                If IsDBNull(Dt.Tables(0).Rows(0).Item("BIK")) Then
                    TxtBIK.Text = ""
                Else
                    TxtBIK.Text = Trim(CType(Dt.Tables(0).Rows(0).Item("BIK"), String))
                End If
                'ОКАТО
                If IsDBNull(Dt.Tables(0).Rows(0).Item("OKATO")) Then
                    TxtOKATO.Text = ""
                Else
                    TxtOKATO.Text = Trim(CType(Dt.Tables(0).Rows(0).Item("OKATO"), String))
                End If
                'Юридический адрес
                If IsDBNull(Dt.Tables(0).Rows(0).Item("ADRES")) Then
                    TxtADR.Text = ""
                Else
                    TxtADR.Text = Trim(CType(Dt.Tables(0).Rows(0).Item("ADRES"), String))
                End If
                'Почтовый адрес
                If IsDBNull(Dt.Tables(0).Rows(0).Item("POST_ADRES")) Then
                    TxtADR_POST.Text = ""
                Else
                    TxtADR_POST.Text = Trim(CType(Dt.Tables(0).Rows(0).Item("POST_ADRES"), String))
                End If
            End If
        Catch exp As Exception
            ' After an exception the form stays open, showing whatever boxes were already filled
            ' before the failing column.
            MsgError("Ошибка чтения информации из таблицы U_BANKS." & vbNewLine & exp.Message.ToString, Me.Text)
        Finally
            ' The Finally block closes the shared connection gConString whether the read
            ' succeeded, found nothing or threw.
            gConString.Close()
        End Try
    End Sub
    'Обработка кнопки добавления или записи Уполномоченного Банка
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        ' Priz_ADD is read at every click, so the shared flag, not the window title, decides
        ' whether an insert or an update runs.
        If Priz_ADD = True Then
            'Добавление Уполномоченного Банка
            AddBank()
        Else
            'Запись откорректированного Уполномоченного Банка
            EditBank()
        End If
    End Sub


    ''' <summary>
    ''' Inserts a new bank from the current box values. Nothing is sent when Check returns False.
    ''' </summary>
    Private Sub AddBank()
        'Добавление Уполномоченного Банка
        Dim Dt As New DataSet
        Dim DtA As SqlDataAdapter
        Dim RC As Integer

        'Проверяем корректность заполнения полей"
        If Check() = False Then
            'Выходим"
            Exit Sub
        End If

        ' The named placeholders are bound by AddBankParameters. @BANK_ID and @RC go as literal
        ' zeros, and the outcome is read back from the first row of the first result set, not from
        ' output parameters. If the procedure returns no result set, Tables(0) throws and the
        ' Catch below reports an add error.
        Try
            'Добавляем новую запись о Уполномоченном Банке
            DtA = New SqlDataAdapter("EXECUTE U_BANKS_INSERT @OGRNB        = @OGRNB" & _
                ",  @REGNB        = @REGNB" & _
                ",  @NAMEB        = @NAMEB" & _
                ",  @NAMEB_S      = @NAMEB_S" & _
                ", @OKPOB        = @OKPOB" & _
                ", @BIK          = @BIK" & _
                ", @OKATO        = @OKATO" & _
                ", @ADRES        = @ADRES" & _
                ", @POST_ADRES   = @POST_ADRES" & _
                ", @BANK_ID    " & vbTab & "= 0" & _
                ",  @RC           = 0", gConString)
            ' The parameters must be on SelectCommand before Fill, because Fill executes
            ' SelectCommand. A new adapter is built on every call, so the parameters are never
            ' added twice.
            AddBankParameters(DtA.SelectCommand)
            DtA.Fill(Dt)

            'Наличие ошибок на стороне сервера БД
            RC = CType(Dt.Tables(0).Rows(0).Item("RC"), Integer)
            ' Return codes: 10 is an insert failure, 20 a failure computing the new ID, 30
            ' duplicate data, and 0 success. Any other value is shown with a programmer title, so
            ' a new server code needs its own Case here.
            Select Case RC
                Case 10
                    MsgError("Ошибка при добавлении Уполномоченного Банка.", Me.Text)
                Case 20
                    MsgError("Ошибка при вычислении идентификатора Уполномоченного Банка.", Me.Text)
                Case 30
                    MsgError("Дублирование информации.", Me.Text)
                Case 0
                    'Выводим сообщение о положительном результате
                    MsgBox("Уполномоченный Банк добавлен в базу данных.", MsgBoxStyle.Information, Me.Text)
                    ' The new ID comes from the BANK_ID column of the result row. It is kept in
                    ' the shared gLastAddedID, so it outlives this form.
                    gLastAddedID.BANK_ID = CType(Dt.Tables(0).Rows(0).Item("BANK_ID"), Integer)
                    FrmBanks.Load_Grid(gLastAddedID.BANK_ID)
                    'Очищаем поля ввода данных
                    Clear_Window()
                    ' Clear_Window empties the boxes only when Priz_Clear_Fields is True.
                    ' Otherwise the values just inserted stay in place, and the form remains in
                    ' add mode for the next click.
                    TxtName.Focus()
                Case Else
                    MsgError("Необработанный код возврата: " & RC.ToString, "Сообщение для программиста")
            End Select
        Catch exp As Exception
            ' Conversion errors also land here, for example a missing RC or BANK_ID column or a
            ' DBNull in either.
            MsgError("Ошибка при добавлении Уполномоченного Банка." & vbNewLine & exp.Message.ToString, Me.Text)
        Finally
            ' The connection is closed on every path, including the early Case branches that only
            ' show messages.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Updates the bank identified by ID_Saved with the current box values, after the same Check as
    ''' AddBank.
    ''' </summary>
    Private Sub EditBank()
        'Запись откорректированного Уполномоченного Банка
        Dim Dt As New DataSet
        Dim DtA As SqlDataAdapter
        Dim RC As Integer

        'Проверяем корректность заполнения полей"
        If Check() = False Then
            'Выходим"
            Exit Sub
        End If

        ' @BANK_ID is written into the text from the Integer ID_Saved, and the other values are
        ' bound as parameters. @RC is passed as 0, and the real code comes back in the RC column.
        Try
            'Модифицруем запись о Уполномоченном Банке
            DtA = New SqlDataAdapter("EXECUTE U_BANKS_UPDATE " & _
                    "@BANK_ID    " & vbTab & "= " & ID_Saved.ToString & _
                    ", @OGRNB        = @OGRNB" & _
                    ",  @REGNB        = @REGNB" & _
                    ",  @NAMEB        = @NAMEB" & _
                    ",  @NAMEB_S      = @NAMEB_S" & _
                    ", @OKPOB        = @OKPOB" & _
                    ", @BIK          = @BIK" & _
                    ", @OKATO        = @OKATO" & _
                    ", @ADRES        = @ADRES" & _
                    ", @POST_ADRES   = @POST_ADRES" & _
                    ", @RC            = 0", gConString)
            ' The same parameter set as for the insert is bound, so both procedures must accept
            ' the same nine names.
            AddBankParameters(DtA.SelectCommand)
            DtA.Fill(Dt)

            'Наличие ошибок на стороне сервера БД
            RC = CType(Dt.Tables(0).Rows(0).Item("RC"), Integer)
            ' Return codes: 5 is an error renumbering this bank's PS, 10 an update error, 15 bank
            ' not found, 30 duplicate data, and 0 success. Any other value goes to the programmer
            ' message.
            Select Case RC
                Case 5
                    'Ошибка при изменении номеров ПС данного Банка
                    MsgError("Ошибка при изменении номеров ПС данного Банка.", Me.Text)
                Case 10
                    'Ошибка при обновлении информации
                    MsgError("Ошибка при обновлении информации.", Me.Text)
                Case 15
                    'Банк не найден. Обновите списочную форму
                    MsgError("Уполномоченный Банк не найден. Обновите списочную форму.", Me.Text)
                Case 30
                    MsgError("Дублирование информации.", Me.Text)
                Case 0
                    'Выводим сообщение о положительном результате
                    MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, Me.Text)
                    'Обновить списочную форму
                    FrmBanks.Load_Grid(ID_Saved)
                    'Изменился ли рег. номер Уполномоченного Банка
                    If Priz_Change_RegNum = True Then
                        'Обновить списочную форму ПС
                        FrmListPS.Load_Grid(REFRESH.GetCurPS_ID_From_Cmb)
                        'ВНИМАНИЕ - после обновления списка проставляем выбор ПС в Cmb на основной форме,
                        'чтобы обновить индикацию номеров ПС в согласующей форме
                        FrmMain.Load_CmbPS(REFRESH.GetCurPS_ID_From_Cmb)
                        ' These further reloads run only when the registration number box changed
                        ' since load or since the last successful save. Each reload takes its
                        ' current selection from REFRESH.
                        FrmOplata.Load_Grid(REFRESH.GetCurOPL_ID)
                        FrmSPR_VAL_OPR.Load_Grid(REFRESH.GetCurSPR_VAL_OPR_ID, REFRESH.GetCurSPR_VAL_OPR_NPP)
                        FrmSPR_RUB.Load_Grid(REFRESH.GetCurSPR_RUB_ID, REFRESH.GetCurSPR_RUB_NPP)
                        FrmDOGOVOR.Load_Grid(REFRESH.GetCurDOGOVOR_ID, REFRESH.GetCurDOGOVOR_NPP)
                    End If
                    'Обнуляем признак изменения рег. номера Уполномоченного Банка
                    Priz_Change_RegNum = False
                    ' Priz_Change_RegNum is cleared only on code 0. After any error code or
                    ' exception it stays True, so the next successful save still runs the
                    ' dependent refreshes.
                    TxtName.Focus()
                Case Else
                    ' The unknown code is shown as a number so the server-side cause can be
                    ' traced.
                    MsgError("Необработанный код возврата: " & RC.ToString, "Сообщение для программиста")
            End Select
        Catch exp As Exception
            MsgError("Ошибка при коррекции реквизитов Уполномоченного Банка." & vbNewLine & exp.Message.ToString, Me.Text)
        Finally
            ' Closes the shared connection after the update on every path.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Being Shared and Public, this method can be called without an open FrmBankD. It reads no
    ''' boxes and deletes the bank whose ID is in the shared ID_Saved, so the caller must set that
    ''' field first.
    ''' </summary>
    Public Shared Sub DeleteBank()
        'Удаление Уполномоченного Банка с проверкой
        '   1. Наличие счёта
        '   2. Наличия Платежа
        '   3. Наличия СПРВАЛ
        '   4. Наличия СПРПВД
        '   5. Наличия СПРПП
        '   6. Наличия Договора
        Dim Dt As New DataSet
        Dim DtA As SqlDataAdapter
        Dim I, RC As Integer

        'Запрашиваем подтверждение удаления информации о Уполномоченном Банке
        I = MsgBox("Вы действительно хотите удалить Уполномоченный Банк ?", MsgBoxStyle.OKCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, _
                   "Удалении информации об Уполномоченном Банке")
        ' DefaultButton2 makes Cancel the default button. Any answer other than OK, including
        ' closing the box, leaves before the database is touched.
        If I <> MsgBoxResult.OK Then
            Exit Sub
        End If

        Try
            ' Only the ID and a literal 0 for @RC are sent. The procedure itself checks for
            ' dependent records.
            DtA = New SqlDataAdapter("EXECUTE U_BANKS_DELETE  " & _
                    "@BANK_ID     = " & ID_Saved.ToString & _
                    ", @RC          = 0", gConString)
            DtA.Fill(Dt)

            'Наличие ошибок на стороне сервера БД
            RC = CType(Dt.Tables(0).Rows(0).Item("RC"), Integer)
            ' Code 10 is a deletion error. Codes 300 to 360 each name one kind of record still
            ' referring to the bank (PS, accounts, payments, three kinds of certificates,
            ' contracts), and each refuses the delete. Only 0 means the row was removed.
            Select Case RC
                Case 10
                    'Ошибка при удалении Уполномоченного Банка
                    MsgError("Ошибка при удалении Уполномоченного Банка.", "Удаление информации об Уполномоченном Банке")
                Case 300
                    'Cуществуют ПС, оформленные на данный Уполномоченный Банк
                    MsgError("Уполномоченный Банк удалению не подлежит." & vbNewLine & "Cуществуют ПС, оформленные в данном Уполномоченном Банке.", "Удаление информации об Уполномоченном Банке")
                Case 310
                    'Cуществуют Счета, ссылающиеся на данный Уполномоченный Банк
                    MsgError("Уполномоченный Банк удалению не подлежит." & vbNewLine & "Cуществуют Счета, ссылающиеся на данный Уполномоченный Банк.", "Удаление информации об Уполномоченном Банке")
                Case 320
                    'Cуществуют Платежи, ссылающиеся на данный Уполномоченный Банк
                    MsgError("Уполномоченный Банк удалению не подлежит." & vbNewLine & "Cуществуют Платежи, ссылающиеся на данный Уполномоченный Банк.", "Удаление информации об Уполномоченном Банке")
                Case 330
                    'Cуществуют Справки о валютных операциях, ссылающиеся на данный Уполномоченный Банк
                    MsgError("Уполномоченный Банк удалению не подлежит." & vbNewLine & "Cуществуют Справки о валютных операциях, ссылающиеся на данный Уполномоченный Банк.", "Удаление информации об Уполномоченном Банке")
                Case 340
                    'Cуществуют Справки о подтверждающих документах, ссылающиеся на данный Уполномоченный Банк
                    MsgError("Уполномоченный Банк удалению не подлежит." & vbNewLine & "Cуществуют Справки о подтверждающих документах, ссылающиеся на данный Уполномоченный Банк.", "Удаление информации об Уполномоченном Банке")
                Case 350
                    'Cуществуют Справки о поступлении валюты РФ, ссылающиеся на данный Уполномоченный Банк
                    MsgError("Уполномоченный Банк удалению не подлежит." & vbNewLine & "Cуществуют Справки о поступлении валюты РФ, ссылающиеся на данный Уполномоченный Банк.", "Удаление информации об Уполномоченном Банке")
                Case 360
                    'Cуществуют Договоры, ссылающиеся на данный Уполномоченный Банк
                    MsgError("Уполномоченный Банк удалению не подлежит." & vbNewLine & "Cуществуют Договоры, ссылающиеся на данный Уполномоченный Банк.", "Удаление информации об Уполномоченном Банке")
                Case 0
                    'Выводим сообщение о положительном результате
                    MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, "Удаление информации об Уполномоченном Банке")
                    'Обновляем списочную форму
                    FrmBanks.Load_Grid(DefBANK_ID_For_PS(REFRESH.GetCurPS_ID_From_Cmb))
                Case Else
                    MsgError("Необработанный код возврата: " & RC.ToString, "Сообщение для программиста")
            End Select
        Catch exp As Exception
            ' The same catch covers a failed call and a result without a readable RC column.
            MsgError("Ошибка при удалении информации об Уполномоченном Банке из таблицы U_BANKS." & vbNewLine & exp.Message.ToString, "Удаление информации об Уполномоченном Банке")
        Finally
            ' Closes the shared connection whether the delete ran, was refused or threw.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Binds the nine named values used by both the insert and update text. Every value is trimmed
    ''' first. OGRN, registration number and name are always sent as strings, even when empty, while
    ''' the other six go through ValueOrNull. For example, a BIK box holding "  " sends DBNull, but
    ''' an empty OGRN box, which Check allows, sends an empty string.
    ''' </summary>
    Private Sub AddBankParameters(ByVal Cmd As SqlCommand)
        'Значения полей окна для процедур записи Уполномоченного Банка
        Cmd.Parameters.Add(New SqlParameter("@OGRNB", CType(TxtOGRN.Text.Trim, Object)))
        Cmd.Parameters.Add(New SqlParameter("@REGNB", CType(TxtRegNum.Text.Trim, Object)))
        Cmd.Parameters.Add(New SqlParameter("@NAMEB", CType(TxtName.Text.Trim, Object)))
        Cmd.Parameters.Add(New SqlParameter("@NAMEB_S", ValueOrNull(txtNAME_S.Text.Trim)))
        Cmd.Parameters.Add(New SqlParameter("@OKPOB", ValueOrNull(TxtOKPO.Text.Trim)))
        Cmd.Parameters.Add(New SqlParameter("@BIK", ValueOrNull(TxtBIK.Text.Trim)))
        Cmd.Parameters.Add(New SqlParameter("@OKATO", ValueOrNull(TxtOKATO.Text.Trim)))
        Cmd.Parameters.Add(New SqlParameter("@ADRES", ValueOrNull(TxtADR.Text.Trim)))
        Cmd.Parameters.Add(New SqlParameter("@POST_ADRES", ValueOrNull(TxtADR_POST.Text.Trim)))
    End Sub

    ''' <summary>
    ''' Maps an empty string to DBNull.Value and returns any other string unchanged. Value must not
    ''' be Nothing, because Length is read on it directly.
    ''' </summary>
    Private Shared Function ValueOrNull(ByVal Value As String) As Object
        If Value.Length = 0 Then
            Return DBNull.Value
        End If
        Return Value
    End Function

    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure, after a beep, a message and
    ''' moving focus to the failing box, returning False. All lengths are measured after Trim,
    ''' matching what AddBankParameters sends. BIK, OKATO, the short name and the two addresses are
    ''' not checked here.
    ''' </summary>
    Private Function Check() As Boolean
        'Проверяем корректность заполнения полей окна"
        'При ошибке ввода - возвращаем значение = False, иначе - True
        Check = False

        ''Наличие наименования
        If TxtName.Text.Trim.Length = 0 Then
            'Отсутствует наименование
            Beep()
            ' Name is the only text field besides the registration number that must be non-empty.
            MsgBox("Отсутствует наименование.", MsgBoxStyle.Exclamation, Me.Text)
            TxtName.Focus()
            Exit Function
        End If

        'ОГРН
        If TxtOGRN.Text.Trim.Length > 0 AndAlso TxtOGRN.Text.Trim.Length <> 13 Then
            'ОГРН указан не полностью
            Beep()
            ' OGRN is optional: an empty box passes, and any other trimmed length must be exactly
            ' 13. For example, 12 digits fail and 0 digits pass.
            MsgBox("ОГРН указан не полностью." & vbNewLine & "ОГРН должен быть 13 символов.", MsgBoxStyle.Exclamation, Me.Text)
            TxtOGRN.Focus()
            Exit Function
        End If

        ''Наличие регистрационного номера / порядкового номера
        If TxtRegNum.Text.Trim.Length = 0 Then
            'Отсутствует регистрационный номер
            Beep()
            ' An empty registration number gets its own message with format examples before the
            ' length check runs.
            MsgBox("Заполните 9-ти разрядный Регистрационный / порядковый номер." & vbNewLine & _
                   "Для головной организации Банка в 6-9 разрядах проставляются нули, например: 0077/0000" & vbNewLine & _
                   "Для филиалов Банка в 6-9 разрядах проставляется порядковый номер, например: 0077/0001", MsgBoxStyle.Information, Me.Text)
            TxtRegNum.Focus()
            Exit Function
        End If

        ' The trimmed registration number must be exactly 9 characters. "0077/0001" passes, while
        ' "77/1" (4 characters) fails here.
        If TxtRegNum.Text.Trim.Length <> 9 Then
            'Рег. номер указан не полностью
            Beep()
            MsgBox("Регистрационный / порядковый номер должен быть 9 разрядов." & vbNewLine & _
                   "Для головной организации Банка в 6-9 разрядах проставляются нули, например: 0077/0000" & vbNewLine & _
                   "Для филиалов Банка в 6-9 разрядах проставляется порядковый номер, например: 0077/0001", MsgBoxStyle.Information, Me.Text)
            TxtRegNum.Focus()
            Exit Function
        End If

        ' Mid counts from 1, so this tests the fifth character. "0077/0000" passes, and
        ' "0077-0000" fails even though its length is 9. The other eight characters are not
        ' checked for digits here.
        If Mid(TxtRegNum.Text.Trim, 5, 1) <> "/" Then
            'Нет разделительного символа "/"
            Beep()
            MsgBox("В 5-ом разряде Регистрационного / порядкового номера должен быть символ ""/""." & vbNewLine & _
                   "Для головной организации Банка в 6-9 разрядах проставляются нули, например: 0077/0000" & vbNewLine & _
                   "Для филиалов Банка в 6-9 разрядах проставляется порядковый номер, например: 0077/0001", MsgBoxStyle.Information, Me.Text)
            TxtRegNum.Focus()
            Exit Function
        End If

        ''Наличие кода ОКПО
        If TxtOKPO.Text.Trim.Length > 0 AndAlso TxtOKPO.Text.Trim.Length <> 8 Then
            'Код ОКПО указан не полностью
            Beep()
            ' OKPO follows the same optional rule as OGRN, with exactly 8 characters required when
            ' anything is entered.
            MsgBox("Код ОКПО указан не полностью." & vbNewLine & "Код ОКПО должен быть 8 символов.", MsgBoxStyle.Exclamation, Me.Text)
            TxtOKPO.Focus()
            Exit Function
        End If

        ''Проверка прошла
        Check = True
    End Function

    ''' <summary>
    ''' Closes without saving. Anything typed since the last save is discarded.
    ''' </summary>
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the boxes only when the shared Priz_Clear_Fields is True. Emptying TxtRegNum fires
    ''' its TextChanged handler and sets Priz_Change_RegNum, which AddBank never reads.
    ''' </summary>
    Private Sub Clear_Window()
        'Очистка полей с информацией об Уполномоченном Банке
        If Priz_Clear_Fields = True Then
            TxtName.Text = ""
            txtNAME_S.Text = ""
            TxtOGRN.Text = ""
            TxtRegNum.Text = ""
            TxtOKPO.Text = ""
            TxtBIK.Text = ""
            TxtOKATO.Text = ""
            TxtADR.Text = ""
            TxtADR_POST.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Tabbing into a TextBox selects all of its text. Setting SelectionLength to 0 drops that
    ''' selection, so typing does not replace the whole value. The other GotFocus handlers do the
    ''' same for their boxes.
    ''' </summary>
    Private Sub TxtName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtName.GotFocus
        TxtName.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter moves focus like Tab: forward, tab stops only, into nested controls, wrapping at the
    ''' end. Marking the key handled keeps the box from acting on it. The matching KeyDown handlers
    ''' repeat this for each box.
    ''' </summary>
    Private Sub TxtOGRN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtOGRN.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub TxtOGRN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtOGRN.GotFocus
        TxtOGRN.SelectionLength = 0
    End Sub
    Private Sub TxtRegNum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtRegNum.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub TxtRegNum_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRegNum.GotFocus
        TxtRegNum.SelectionLength = 0
    End Sub

    Private Sub TxtOKPO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtOKPO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub TxtOKPO_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtOKPO.GotFocus
        TxtOKPO.SelectionLength = 0
    End Sub

    Private Sub TxtBIK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtBIK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub TxtBIK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtBIK.GotFocus
        TxtBIK.SelectionLength = 0
    End Sub

    Private Sub TxtOKATO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtOKATO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub TxtOKATO_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtOKATO.GotFocus
        TxtOKATO.SelectionLength = 0
    End Sub

    Private Sub TxtADR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtADR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub TxtADR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtADR.GotFocus
        TxtADR.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Discards the carriage-return character, so Enter presses are not passed on as typed text.
    ''' </summary>
    Private Sub FrmBankD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'Обработка нажатия клавиш на форме
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Runs after every change to this box, including the programmatic fill in FillFields and the
    ''' clearing in Clear_Window.
    ''' </summary>
    Private Sub TxtOGRN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtOGRN.TextChanged
        'Контролируем ввод только цифр
        FiltrInputNumber(TxtOGRN)
    End Sub

    Private Sub TxtBIK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtBIK.TextChanged
        'Контролируем ввод только цифр
        FiltrInputNumber(TxtBIK)
    End Sub

    Private Sub TxtOKATO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtOKATO.TextChanged
        'Контролируем ввод только цифр
        FiltrInputNumber(TxtOKATO)
    End Sub

    Private Sub TxtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtName.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub txtNAME_S_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNAME_S.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub txtNAME_S_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNAME_S.GotFocus
        txtNAME_S.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' The last box sends Enter back to TxtName instead of using SelectNextControl, and the key is
    ''' not marked handled here.
    ''' </summary>
    Private Sub TxtADR_POST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtADR_POST.KeyDown
        If e.KeyCode = Keys.Enter Then
            TxtName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Any text change sets the flag, even one that ends with the original value. For example,
    ''' deleting and retyping the same digit still marks the number as changed, which triggers the
    ''' extra refreshes in EditBank.
    ''' </summary>
    Private Sub TxtRegNum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRegNum.TextChanged
        Priz_Change_RegNum = True
    End Sub
End Class
End Namespace
