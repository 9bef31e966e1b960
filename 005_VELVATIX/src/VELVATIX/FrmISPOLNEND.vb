' Adds or corrects one record of obligations fulfilled by other means for a selected resident and
' credit deal passport. The caller sets the shared fields (mode flag, record ID, resident and
' passport IDs) before showing the form. Load rejects missing IDs and a non-credit passport, fills
' the lookup combos and, in correction mode, reads the record into the inputs. The action button
' goes to Add or Edit; both run Check first, call a stored procedure through a SqlDataAdapter,
' branch on the RC column of the first result row and reload the grid on FrmISPOLNEN.
' DeleteISPOLNEN is Shared and works only from the saved IDs.
Namespace VELVATIX
Public Class FrmISPOLNEND

    ''' <summary>
    ''' Only ClsFields reads this, and ClsFields runs only after a successful insert, so it has no
    ''' effect in correction mode.
    ''' </summary>
    Public Shared Priz_Clear_Fields As Boolean = False      '*** Очищать поля ввода после успешного добавления нового взноса true-очищать false-нет ***
    ''' <summary>
    ''' Load reads it to set the window title and button text, and BtnAdd_Click reads it again at
    ''' click time to choose between Add and Edit.
    ''' </summary>
    Public Shared Priz_ADD As Boolean = False               '*** Приз формы является формой ввода новых данных ***
    ''' <summary>
    ''' Selects the row that FillFields reads, Edit updates and DeleteISPOLNEN removes; Add ignores
    ''' it and takes the new ID from the procedure's result instead.
    ''' </summary>
    Public Shared ID_Saved As Integer = 0                   '*** Для передачи ID корректируемой строки ***
    ''' <summary>
    ''' Load closes the form when this is zero or negative; being an Integer, it is written straight
    ''' into every procedure call text.
    ''' </summary>
    Public Shared RESIDENT_ID_Saved As Integer = 0          '*** Для передачи кода резидента ***
    ''' <summary>
    ''' Same rule as the resident ID: Load rejects values of zero or below, and every procedure call
    ''' includes it.
    ''' </summary>
    Public Shared PS_ID_Saved As Integer = 0                '*** Для передачи кода паспорта сделки ***

    Private Sub FrmISPOLNEND_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '*****************************************************************************************************
        '*** Загрузка формы. Выполняется: заполнение значениеми полей ввода и списка, установка режима формы ***
        '*****************************************************************************************************
        If RESIDENT_ID_Saved <= 0 Then
            ' The three guards run in this order before any lookup is read, so a form with no
            ' resident, no passport or a non-credit passport closes without touching the database.
            Common.MsgError("Не выбран Участник ВЭД.", Me.Text)
            ' Exit Sub after closing is required so that no later step of Load runs on a closed
            ' form.
            Me.Close()
            Exit Sub
        End If
        If PS_ID_Saved <= 0 Then
            Common.MsgError("Не выбран Паспорт сделки.", Me.Text)
            Me.Close()
            Exit Sub
        End If
        If VELVATIX.REFRESH.IsCurPS_Contract_From_Cmb = True Then
            Common.MsgError("Выбранный Паспорт сделки не является кредитным.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        ' Audit users can still open and view the form, but with the button disabled neither Add
        ' nor Edit can be reached.
        If gUserRole = "AUDIT" Then
            BtnAdd.Enabled = False
        End If

        '*** Заполнение кодов оснований изменения задолженности ***
        Dim RC As Integer
        cmbKODZ.Items.Clear()
        ' Only a result of 0 forces the basis-code combo to have no selection.
        RC = VK.Read_IZMEN_ZADOL(cmbKODZ)
        If RC = 0 Then
            cmbKODZ.SelectedIndex = -1
        End If
        '*** Заполнение кодов валют цены кредитного договора ***
        cmbVALK.Items.Clear()
        cmbNameVALK.Items.Clear()
        ' Codes and names are filled together into two parallel combos, so the same index in each
        ' refers to the same currency; the mirroring handlers further down depend on this.
        RC = VK.DogovorVALKRead(RESIDENT_ID_Saved, PS_ID_Saved, 0, cmbVALK, cmbNameVALK)
        If RC = 0 Then
            cmbVALK.SelectedIndex = -1
        End If

        '***************************************
        '*** Настройка режимов работы формы ***
        '***************************************
        If Priz_ADD Then
            Me.Text = "Добавление сведений об исполнении обязательств иным способом"
            BtnAdd.Text = "Добавить"
        Else
            Me.Text = "Коррекция сведений об исполнении обязательств иным способом"
            BtnAdd.Text = "Записать"
            ' Only correction mode reads the stored record; if no row matches the IDs, FillFields
            ' shows a message and closes the form.
            FillFields()
        End If
    End Sub

    Private Sub FillFields()
        '*********************************************************************************************
        '*** Заполнение значениеми полей ввода по коду Сведения об исполнении обязательств иным способом (IS_ID) ***
        '*********************************************************************************************
        Dim dsRead As New DataSet
        Dim sdaRead As SqlClient.SqlDataAdapter
        Try
            ' The three IDs are integers, so the call text comes out as, for example, EXECUTE
            ' U_ISPOLNEN_SELECT_BY_ID  @RESIDENT_ID = 5, @PS_ID = 12, @IS_ID = 40.
            sdaRead = New SqlClient.SqlDataAdapter("EXECUTE U_ISPOLNEN_SELECT_BY_ID " & " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", @PS_ID = " & PS_ID_Saved.ToString & ", @IS_ID = " & ID_Saved.ToString, gConString)
            sdaRead.Fill(dsRead)
            '***** проверка на количество считанных строк *****
            If dsRead.Tables(0).Rows.Count <= 0 Then
                ' No row matches the three IDs, so the form is closed rather than left open where
                ' Edit could run against a record that can't be read.
                Common.MsgError("Исполнение обязательств не найдено. Обновите список Сведения об исполнении обязательств иным способом.", Me.Text)
                Me.Close()
                Exit Sub
            End If
            '*** Заполнение полей ввода значениями ***
            If IsDBNull(dsRead.Tables(0).Rows(0).Item("D_DOC")) Then
                tbD_DOC.Text = ""
            Else
                ' The stored date is shown day first with zero-padded day and month, separated by
                ' dots.
                tbD_DOC.Text = Format(CDate(Trim(dsRead.Tables(0).Rows(0).Item("D_DOC"))), "dd.MM.yyyy")
            End If
            If IsDBNull(dsRead.Tables(0).Rows(0).Item("KODZ")) Then
                cmbKODZ.SelectedIndex = -1
            Else
                ' FindStringExact returns -1 when the stored code is not in the loaded list, so an
                ' unknown code leaves the combo empty and Check will then refuse to save.
                cmbKODZ.SelectedIndex = cmbKODZ.FindStringExact(Trim(dsRead.Tables(0).Rows(0).Item("KODZ")))
            End If
            If IsDBNull(dsRead.Tables(0).Rows(0).Item("VALK")) Then
                cmbVALK.SelectedIndex = -1
            Else
                ' Setting the index here also fires cmbVALK_SelectedIndexChanged, so the currency
                ' name combo follows the code.
                cmbVALK.SelectedIndex = cmbVALK.FindStringExact(Trim(dsRead.Tables(0).Rows(0).Item("VALK")))
            End If
            If IsDBNull(dsRead.Tables(0).Rows(0).Item("SUMK")) Then
                tbSUMK.Text = ""
            Else
                tbSUMK.Text = Trim(dsRead.Tables(0).Rows(0).Item("SUMK"))
            End If
            If IsDBNull(dsRead.Tables(0).Rows(0).Item("PRIM")) Then
                tbPRIM.Text = ""
            Else
                tbPRIM.Text = Trim(dsRead.Tables(0).Rows(0).Item("PRIM"))
            End If
        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_ISPOLNEN_SELECT_BY_ID: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            ' Runs whether the read succeeded, threw, or ended early because the record was
            ' missing.
            gConString.Close()
        End Try
    End Sub

    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        '********************************************************************************
        '*** Выполняется добавление или коррекция взноса в зависимости от режима формы ***
        '********************************************************************************
        If Priz_ADD Then
            ' Add and Edit each validate for themselves, so this handler only routes by mode.
            Add()
        Else
            Edit()
        End If
    End Sub

    Private Sub Add()
        '************************************************************************************
        '*** Выполняется добавление нового исполнения обязательств иным способом при ***
        '*** успешном прохождении проверки введенных данных процедурой Check             ***
        '************************************************************************************
        Dim RC As Integer
        Dim dsInsert As New DataSet
        Dim sdaInsert As SqlClient.SqlDataAdapter

        ' A failed check has already beeped, shown its message and focused the field, so nothing
        ' reaches the database.
        If Check() = False Then Exit Sub
        Try
            ' IDs and the already formatted date and sum are written into the text; the typed
            ' codes, note and user name are bound as parameters below. @RC and @IS_ID are sent as
            ' 0, and the values used afterwards are read from the result row.
            sdaInsert = New SqlClient.SqlDataAdapter("EXECUTE U_ISPOLNEN_INSERT @RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & _
                                            ", @PS_ID         = " & PS_ID_Saved.ToString & _
                                            ", @D_DOC         = " & Common.FormatDateForSQL(tbD_DOC.Text.Trim) & _
                                            ", @KODZ          = @KODZ" & _
                                            ",  @SUMK          = " & Common.FormatSumForSQL(tbSUMK.Text.Trim) & "" & _
                                            ", @VALK          = @VALK" & _
                                            ",  @PRIM          = @PRIM" & _
                                            ", @USER_ID" & vbTab & "    = @USER_ID" & _
                                            ", @RC            = 0" & _
                                            ", @IS_ID         = 0", gConString)
            sdaInsert.SelectCommand.Parameters.AddWithValue("@KODZ", cmbKODZ.Text.Trim)
            sdaInsert.SelectCommand.Parameters.AddWithValue("@VALK", cmbVALK.Text.Trim)
            ' An empty or all-blank note is sent as NULL rather than as an empty string.
            sdaInsert.SelectCommand.Parameters.AddWithValue("@PRIM", IIf(tbPRIM.Text.Trim.Length = 0, DBNull.Value, tbPRIM.Text.Trim))
            ' Concatenating with an empty string turns a Nothing user name into an empty string
            ' before it is bound.
            sdaInsert.SelectCommand.Parameters.AddWithValue("@USER_ID", "" & gAppUserName)
            sdaInsert.Fill(dsInsert)
            ' Assumes the procedure returns at least one table with one row; if it does not, the
            ' index access throws and the Catch shows the error.
            RC = CInt(dsInsert.Tables(0).Rows(0).Item("RC"))
            ' Each known nonzero code shows its own message and leaves the inputs as typed so the
            ' user can correct and retry; an unlisted code such as 30 falls through to Case Else.
            Select Case RC
                Case 10
                    Common.MsgError("Ошибка при добавлении исполнения обязательств иным способом.", Me.Text)
                Case 20
                    Common.MsgError("Ошибка при вычислении идентификатора.", Me.Text)
                Case 40
                    Common.MsgError("Код валюты цены кредитного договора не найден в справочнике.", Me.Text)
                Case 60
                    Common.MsgError("Код основания изменения задолженности не найден в справочнике.", Me.Text)
                Case 100
                    Common.MsgError("Ошибка при регистрации события.", Me.Text)
                Case 0
                    MsgBox("Информация добавлена в базу данных.", vbOKOnly + vbInformation, Me.Text)
                    '*** Обновление гриды ***
                    FrmISPOLNEN.Load_Grid(CInt(dsInsert.Tables(0).Rows(0).Item("IS_ID")), PS_ID_Saved)
                    ' The form stays open in add mode so another record can be entered right away.
                    ClsFields()             '*** Очищение полей ввода ***
                    tbD_DOC.Focus()
                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_ISPOLNEN_INSERT: " & RC.ToString, "Сообщение для программиста")
            End Select
        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_ISPOLNEN_INSERT: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    Private Sub Edit()
        '***************************************************************************
        '*** Выполнение редактирования выбранного исполнения обязательств иным способом ***
        '***************************************************************************
        Dim RC As Integer

        Dim dsUPDATE As New DataSet
        Dim sdaUPDATE As SqlClient.SqlDataAdapter

        ' Uses the same validation as Add, so both modes accept exactly the same input.
        If Check() = False Then Exit Sub
        Try
            ' Same layout as the insert call plus @IS_ID taken from ID_Saved; no ID is read back,
            ' so the grid is reloaded with the saved one.
            sdaUPDATE = New SqlClient.SqlDataAdapter("EXECUTE U_ISPOLNEN_UPDATE @RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & _
                                            ", @PS_ID         = " & PS_ID_Saved.ToString & _
                                            ", @IS_ID         = " & ID_Saved.ToString & _
                                            ", @D_DOC         = " & Common.FormatDateForSQL(tbD_DOC.Text.Trim) & _
                                            ", @KODZ          = @KODZ" & _
                                            ",  @SUMK          = " & Common.FormatSumForSQL(tbSUMK.Text.Trim) & "" & _
                                            ", @VALK          = @VALK" & _
                                            ",  @PRIM          = @PRIM" & _
                                            ", @USER_ID" & vbTab & "    = @USER_ID" & _
                                            ", @RC            = 0", gConString)
            sdaUPDATE.SelectCommand.Parameters.AddWithValue("@KODZ", cmbKODZ.Text.Trim)
            sdaUPDATE.SelectCommand.Parameters.AddWithValue("@VALK", cmbVALK.Text.Trim)
            ' As in Add, a blank note is stored as NULL.
            sdaUPDATE.SelectCommand.Parameters.AddWithValue("@PRIM", IIf(tbPRIM.Text.Trim.Length = 0, DBNull.Value, tbPRIM.Text.Trim))
            sdaUPDATE.SelectCommand.Parameters.AddWithValue("@USER_ID", "" & gAppUserName)
            sdaUPDATE.Fill(dsUPDATE)
            RC = CInt(dsUPDATE.Tables(0).Rows(0).Item("RC"))
            Select Case RC
                Case 10
                    Common.MsgError("Ошибка при редактировании.", Me.Text)
                Case 40
                    Common.MsgError("Код валюты цены кредитного договора не найден в справочнике.", Me.Text)
                Case 60
                    Common.MsgError("Код основания изменения задолженности не найден в справочнике.", Me.Text)
                Case 100
                    Common.MsgError("Ошибка при регистрации события.", Me.Text)
                Case 0
                    MsgBox("Изменения внесены в базу данных.", vbOKOnly + vbInformation, Me.Text)
                    '*** Обновление гриды ***
                    FrmISPOLNEN.Load_Grid(ID_Saved, PS_ID_Saved)        '*** Для того, чтобы ЭТА (на которую переходят) запись стала видимой, т.к. Load_Grid выполняется на ПРЕЖНЮЮ запись ***
                    tbD_DOC.Focus()
                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_ISPOLNEN_UPDATE: " & RC.ToString, "Сообщение для программиста")
            End Select
        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_ISPOLNEN_UPDATE: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Being Shared, it uses the three saved IDs as set by the caller and reads no form inputs.
    ''' </summary>
    Public Shared Sub DeleteISPOLNEN()
        '******************************************************************
        '*** Выполняется удаление выбранного исполнения обязательств иным способом ***
        '******************************************************************
        Dim RC As Integer
        Dim Ret As Integer
        Dim dsDelete As New DataSet
        Dim sdaDelete As SqlClient.SqlDataAdapter

        ' The second button, Cancel, is the default, so pressing Enter on the prompt does not
        ' delete; any answer other than OK returns before the database is touched.
        Ret = MsgBox("Вы действительно хотите удалить сведения об исполнении обязательств иным способом ?", vbOKCancel + vbQuestion + vbDefaultButton2, "Удаление сведений об исполнении обязательств иным способом")
        If Ret <> MsgBoxResult.Ok Then Exit Sub
        Try
            sdaDelete = New SqlClient.SqlDataAdapter("EXECUTE U_ISPOLNEN_DELETE " & " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                ", @PS_ID       = " & PS_ID_Saved.ToString & _
                ", @IS_ID       = " & ID_Saved.ToString & _
                ", @USER_ID" & vbTab & "    = @USER_ID" & _
                ",  @RC          = 0", gConString)
            sdaDelete.SelectCommand.Parameters.AddWithValue("@USER_ID", "" & gAppUserName)
            sdaDelete.Fill(dsDelete)
            RC = CInt(dsDelete.Tables(0).Rows(0).Item("RC"))
            Select Case RC
                Case 10
                    Common.MsgError("Ошибка при удалении сведений об исполнении обязательств иным способом.", "Удаление сведений об исполнении обязательств иным способом")
                Case 0
                    '*** Обновление гриды ***
                    FrmISPOLNEN.Load_Grid(0, 0)
                    MsgBox("Изменения внесены в базу данных.", vbOKOnly + vbInformation, "Удаление сведений об исполнении обязательств иным способом")
                Case Else
                    Common.MsgError("Необработанный код возврата процедуры : " & RC.ToString, "Сообщение для программиста")
            End Select
        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_ISPOLNEN_DELETE: ", "Удаление сведений об исполнении обязательств иным способом")
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns False at the first failing rule, after a beep, a message and focus on that field;
    ''' rules run in field order (date, basis code, currency code, currency name, sum), so one
    ''' problem is reported per attempt. The note is optional.
    ''' </summary>
    Private Function Check() As Boolean
        '***********************************************************************
        '*** Проверка данных, введенных в поля ввода перед добавлением или редактированием записи ***
        '***********************************************************************
        Check = False

        '*** Проверка значения даты исчисленияя ***
        If tbD_DOC.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Некорректное значение даты оформления документа.", vbOKOnly + vbExclamation, Me.Text)
            tbD_DOC.Focus()
            Exit Function
        End If
        ' Runs only once the date is known to be non-empty.
        If Common.CompareDateGTNow(tbD_DOC.Text.Trim) = False Then      '*** Если дата оформления документа > системной даты ***
            Beep()
            MsgBox("Дата оформления документа превышает текущую системную дату.", vbOKOnly + vbExclamation, Me.Text)
            tbD_DOC.Focus()
            Exit Function
        End If

        '*** Добавлено в соответствии с задачей 34833 на Редмине от 29.09.2010: *** 17.12.2010 ***
        If Common.FormatDateForEqual(tbD_DOC.Text.Trim) >= Common.FormatDateForEqual("01.10.2012") Then     '*** Если дата оформления документа >= 01.10.2012 ***
            Beep()
            MsgBox("Дата оформления документа должна быть меньше 01.10.2012 - даты вступления в силу 138-И." & vbCrLf & vbCrLf & "Для учёта исполнения обязательств иным способом необходимо оформлять Справку о подтверждающих документах по форме 138-И.", vbOKOnly + vbExclamation, Me.Text)
            tbD_DOC.Focus()
            Exit Function
        End If

        '*** Проверка кода основания изменения задолженности ***
        If cmbKODZ.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код основания изменения задолженности.", vbOKOnly + vbExclamation, Me.Text)
            cmbKODZ.Focus()
            Exit Function
        End If

        '*** Проверка кода валюты цены договора ***
        If cmbVALK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты цены кредитного договора.", vbOKOnly + vbExclamation, Me.Text)
            cmbVALK.Focus()
            Exit Function
        End If
        ' A typed currency code that matched no list entry leaves the name combo empty while the
        ' code combo still has text, so this rule catches unknown currencies; focus goes back to
        ' the code combo.
        If cmbNameVALK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Код валюты цены кредитного договора отсутствует в справочнике.", vbOKOnly + vbExclamation, Me.Text)
            cmbVALK.Focus()
            Exit Function
        End If

        '*** Проверка суммы изменения задолженности ***
        If tbSUMK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует сумма изменения задолженности.", vbOKOnly + vbExclamation, Me.Text)
            tbSUMK.Focus()
            Exit Function
        End If

        Check = True
    End Function

    Private Sub ClsFields()
        '*********************************************************
        '*** Очищение после успешного выполнения добавления записи ***
        '*********************************************************
        If Priz_Clear_Fields Then
            tbD_DOC.Text = ""
            cmbKODZ.SelectedIndex = -1
            cmbVALK.SelectedIndex = -1
            tbSUMK.Text = ""
            tbPRIM.Text = ""
        End If
    End Sub

    Private Sub tbD_DOC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_DOC.TextChanged
        ' Filtering runs on every change, while the fuller formatting waits until focus leaves the
        ' field.
        Common.FiltrInputDate(tbD_DOC)
    End Sub

    Private Sub tbD_DOC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_DOC.LostFocus
        Common.FormatInputDate(tbD_DOC)
    End Sub

    Private Sub tbD_DOC_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_DOC.GotFocus
        tbD_DOC.SelectionLength = False
    End Sub

    Private Sub tbD_DOC_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_DOC.KeyDown
        ' Enter moves focus through the inputs in a loop: date, basis code, currency, sum, note,
        ' then back to the date.
        If e.KeyCode = Keys.Enter Then
            cmbKODZ.Focus()
        End If
    End Sub

    Private Sub cmbVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALK.KeyPress
        ' Marking the Enter character handled keeps it from being processed further, while the
        ' KeyDown handler still moves the focus.
        If e.KeyChar = CChar(ChrW(Keys.Enter)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbVALK_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbSUMK.Focus()
        End If
    End Sub

    Private Sub tbSUMK_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged
        ' Same filter-on-change, format-on-leave pattern as the date field, with a different
        ' filter routine.
        Common.FiltrInputSumMinus(tbSUMK)
    End Sub

    Private Sub tbSUMK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus
        Common.FormatInputSum(tbSUMK)
    End Sub

    Private Sub tbSUMK_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSUMK.GotFocus
        tbSUMK.SelectionLength = False
    End Sub

    Private Sub tbSUMK_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbPRIM.Focus()
        End If
    End Sub

    Private Sub cmbVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.SelectedIndexChanged
        ' Both combos hold the currencies in the same order, so index 3 in one is index 3 in the
        ' other; the reverse handler then assigns the index the combo already has, which ends the
        ' exchange.
        cmbNameVALK.SelectedIndex = cmbVALK.SelectedIndex
    End Sub

    Private Sub cmbVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.Validated
        ' Any nonzero length counts as True. The typed code is matched exactly; on no match the
        ' error is shown, focus returns and the name is cleared so Check rejects a save. Empty
        ' text simply clears the name.
        If cmbVALK.Text.Trim.Length Then
            cmbVALK.SelectedIndex = cmbVALK.FindStringExact(cmbVALK.Text.Trim)
            If cmbVALK.SelectedIndex < 0 Then
                Common.MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
                cmbVALK.Focus()
                cmbNameVALK.SelectedIndex = -1
            End If
        Else
            cmbNameVALK.SelectedIndex = -1
        End If
    End Sub

    Private Sub cmbNameVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK.SelectedIndexChanged
        ' Picking a currency by name selects its code; an index of -1 clears the code too.
        cmbVALK.SelectedIndex = cmbNameVALK.SelectedIndex
    End Sub

    Private Sub FrmISPOLNEND_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter presses seen at form level are also swallowed, in line with the per-control
        ' KeyPress handlers.
        If e.KeyChar = CChar(ChrW(Keys.Enter)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        ' Closes without saving; nothing typed since the last successful Add or Edit is kept.
        Me.Close()
    End Sub

    Private Sub cmbKODZ_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODZ.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbVALK.Focus()
        End If
    End Sub

    Private Sub cmbKODZ_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKODZ.KeyPress
        ' Same suppression of the Enter character for the basis-code combo.
        If e.KeyChar = CChar(ChrW(Keys.Enter)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub tbPRIM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbPRIM.KeyPress
        ' Marking the Enter character handled keeps it from reaching the note box, so Enter only
        ' moves focus back to the date.
        If e.KeyChar = CChar(ChrW(Keys.Enter)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub tbPRIM_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPRIM.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_DOC.Focus()
        End If
    End Sub
End Class
End Namespace
