Option Strict Off
Option Explicit On 

Imports System.Data.SqlClient

Namespace VELVATIX
''' <summary>
''' Edits one contract-conditions change record belonging to the payment passport that
''' FrmPS_Contract has open. The shared Priz_ADD flag picks between adding a new record and
''' correcting an existing one. Saving runs U_KONTRAKT_INSERT or U_KONTRAKT_UPDATE and reads the RC
''' column of the returned row. On success the FrmDOGOVOR grid is reloaded.
''' </summary>
Public Class FrmKontraktD
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set by the caller before the form is shown. True opens the form in add mode: fields are
    ''' copied from FrmPS_Contract and Add inserts. False opens it in correction mode: fields are
    ''' read from U_KONTRAKT and Add updates. Because it is Shared, the value stays in place for the
    ''' next time the form is opened.
    ''' </summary>
    Public Shared Priz_ADD As Boolean = False 'признак DB добавляется запись в таблицу
    Public Shared ID_Saved As Integer = 0

    Private Sub FrmKontraktD_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load
        ' Users with the AUDIT role can view the record but cannot save it. Exit still works.
        If gUserRole = "AUDIT" Then
            BtnAdd.Enabled = False
        End If

        cmbKVALK.Items.Clear()
        ' Fills the currency combo. On a nonzero return, Load stops here: no fields are filled and
        ' the title and button text keep their designer values.
        If VK.VALWRead(cmbKVALK) <> 0 Then Exit Sub
        ' Leaves the combo with nothing selected, so an empty currency is the starting state until
        ' FillFields or FillFieldsFromPS sets one.
        cmbKVALK.SelectedIndex = -1

        ' The same button serves both modes; only its caption and the title change here, and
        ' BtnAdd_Click branches on the same flag.
        If Priz_ADD Then
            Text = "Добавление изменения условий контракта"
            BtnAdd.Text = "Добавить"

            'заполняем PS_MOD из ПС
            FillFieldsFromPS()
        Else
            Text = "Коррекция изменения условий контракта"
            BtnAdd.Text = "Записать"

            FillFields()
        End If
    End Sub

#Region " Заполнение данными при загрузке формы "

    ''' <summary>
    ''' Loads one U_KONTRAKT row, keyed by resident, passport (both taken from FrmPS_Contract) and
    ''' N_PP from ID_Saved, into the controls. Each column is checked for DBNull first, so a null
    ''' column leaves the control blank or unchecked instead of throwing on Trim or CDate.
    ''' </summary>
    Private Sub FillFields()

        Dim Dky As New DataSet

        Try
            'выбираем значения полей таблицы U_KONTRAKT по заданному ID
            Dim Cmd1 As New SqlDataAdapter("EXECUTE U_KONTRAKT_SELECT_BY_ID " & _
            " @RESIDENT_ID  = " & FrmPS_Contract.RESIDENT_ID_Saved.ToString & _
            ", @PS_ID        = " & FrmPS_Contract.ID_Saved.ToString & _
            ", @N_PP         = " & ID_Saved.ToString, _
            gConString)

            Cmd1.Fill(Dky)

            ' No row means the record no longer exists under this key. The form closes instead of
            ' showing empty fields that could later be saved as an update to a missing row.
            If Dky.Tables(0).Rows.Count <= 0 Then
                MsgError( _
                    "Информация по изменению условий контракта не найдена." & _
                    " Обновите список изменений условий контракта.", Me.Text)
                Me.Close()
                Exit Sub
            End If

            'Номер
            If IsDBNull(Dky.Tables(0).Rows(0).Item("N_KONTR")) Then
                tbN_KONTR.Text = ""
            Else
                tbN_KONTR.Text = Trim(Dky.Tables(0).Rows(0).Item("N_KONTR"))
            End If

            'Дата 
            If IsDBNull(Dky.Tables(0).Rows(0).Item("D_KONTR")) Then
                tbD_KONTR.Text = ""
            Else
                ' Dates are shown as dd.MM.yyyy, the same shape Check builds for today's date when
                ' it compares dates.
                tbD_KONTR.Text = _
                    Format(CDate(Dky.Tables(0).Rows(0).Item("D_KONTR")), "dd.MM.yyyy")
            End If

            'Код валюты цены 
            If IsDBNull(Dky.Tables(0).Rows(0).Item("KVALK")) Then
                cmbKVALK.SelectedIndex = -1
            Else
                ' FindStringExact returns -1 when the stored code is not among the combo items,
                ' which leaves no selection rather than a wrong one.
                cmbKVALK.SelectedIndex = _
                    cmbKVALK.FindStringExact( _
                        Trim(Dky.Tables(0).Rows(0).Item("KVALK")))
            End If

            'СУММА 
            If IsDBNull(Dky.Tables(0).Rows(0).Item("SUMK")) Then
                tbSUMK.Text = ""
            Else
                tbSUMK.Text = Trim(Dky.Tables(0).Rows(0).Item("SUMK"))
            End If

            'Дата завершения исполнения обязательств по контракту
            If IsDBNull(Dky.Tables(0).Rows(0).Item("D_END")) Then
                tbD_END.Text = ""
            Else
                tbD_END.Text = _
                    Format(CDate(Dky.Tables(0).Rows(0).Item("D_END")), "dd.MM.yyyy")
            End If

            'Сумма (руб.) 
            If IsDBNull(Dky.Tables(0).Rows(0).Item("R3_G7")) Then
                tbR3_G7.Text = ""
            Else
                tbR3_G7.Text = Trim(Dky.Tables(0).Rows(0).Item("R3_G7"))
            End If

            'Зачисление на счета за рубежом
            If IsDBNull(Dky.Tables(0).Rows(0).Item("F1_R3_G8")) Then
                ' Any non-null value marks the flag as set. Saving writes 'X' for checked and NULL
                ' for unchecked, so the flag round-trips through these two states only.
                tbF1_R3_G8.Checked = False
            Else
                tbF1_R3_G8.Checked = True
            End If

            'Ввоз(вывоз) товаров(в соответствии с 16,17,19 разделами Товарной номенклатуры ВЭД) 
            If IsDBNull(Dky.Tables(0).Rows(0).Item("F1_R3_G9")) Then
                chkF1_R3_G9.Checked = False
            Else
                chkF1_R3_G9.Checked = True
            End If

            'Проведение строительных работ и подрядных работ за пределами РФ 
            If IsDBNull(Dky.Tables(0).Rows(0).Item("F1_R3_G10")) Then
                chkF1_R3_G10.Checked = False
            Else
                chkF1_R3_G10.Checked = True
            End If

            'Дата внесения изменений
            If IsDBNull(Dky.Tables(0).Rows(0).Item("D_PS_MOD")) Then
                tbD_PS_MOD.Text = ""
            Else
                tbD_PS_MOD.Text = _
                    Format(CDate(Dky.Tables(0).Rows(0).Item("D_PS_MOD")), "dd.MM.yyyy")
            End If

            'Порядковый номер изменений 
            If IsDBNull(Dky.Tables(0).Rows(0).Item("N_PS_MOD")) Then
                tbN_PS_MOD.Text = ""
            Else
                tbN_PS_MOD.Text = Trim(Dky.Tables(0).Rows(0).Item("N_PS_MOD"))
            End If

        Catch exc As Exception
            MsgError( _
                "Ошибка чтения информации из таблицы U_KONTRAKT." & vbCrLf & _
                exc.Message.ToString, Me.Text)
        Finally
            ' Runs after success and after any error, so the shared connection is not left open by
            ' the fill.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' In add mode, pre-fills the new change record from the passport's current contract terms
    ''' shown on FrmPS_Contract, so the user edits only what changed. The change number and change
    ''' date are not copied; Check requires both, so the user must enter them.
    ''' </summary>
    Private Sub FillFieldsFromPS()
        tbN_KONTR.Text = FrmPS_Contract.N_KONTR.Text
        tbD_KONTR.Text = FrmPS_Contract.D_KONTR.Text
        cmbKVALK.Text = FrmPS_Contract.KVALK.Text
        tbSUMK.Text = FrmPS_Contract.SUMK.Text
        tbD_END.Text = FrmPS_Contract.D_END.Text
        tbR3_G7.Text = FrmPS_Contract.R3_G7.Text
        tbF1_R3_G8.Checked = FrmPS_Contract.F1_R3_G8.Checked
        chkF1_R3_G9.Checked = FrmPS_Contract.F1_R3_G9.Checked
        chkF1_R3_G10.Checked = FrmPS_Contract.F1_R3_G10.Checked
    End Sub

#End Region


#Region " Обработчик ADD "

    ''' <summary>
    ''' Both paths run Check first and do nothing further if any field fails validation.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles BtnAdd.Click
        If Priz_ADD Then
            AddKontract()
        Else
            EditKontract()
        End If
    End Sub

    ''' <summary>
    ''' Inserts a new change record. Dates and sums go into the command text as the literals built
    ''' by FormatDateForSQL and FormatSumForSQL. The passport number, contract number, currency,
    ''' change number and user name go as typed SqlParameters.
    ''' </summary>
    Private Sub AddKontract()

        Dim Dky As New DataSet

        ' Check has already shown a message and focused the first bad field, so this just stops.
        If Check() = False Then Exit Sub

        Try
            ' The procedure is run through an adapter's SelectCommand so its status comes back as
            ' a row with an RC column. @N_PP = 0 and @RC = 0 are fixed inputs here. The F2 flags
            ' are always sent as NULL; only the F1 flags come from the checkboxes.
            Dim Cmd1 As New SqlDataAdapter("EXECUTE U_KONTRAKT_INSERT " & _
            " @RESIDENT_ID   = " & FrmPS_Contract.RESIDENT_ID_Saved.ToString & _
            ", @PS_ID         = " & FrmPS_Contract.ID_Saved.ToString & _
            ", @N_PS          = @N_PS" & _
            ", @N_KONTR       = @N_KONTR" & _
            ", @D_KONTR       = " & FormatDateForSQL(tbD_KONTR.Text) & _
            ", @KVALK	        = @KVALK" & _
            ", @SUMK	        = " & FormatSumForSQL(tbSUMK.Text.Trim) & _
            ", @D_END         = " & FormatDateForSQL(tbD_END.Text) & _
            ", @R3_G7         = " & FormatSumForSQL(Trim(tbR3_G7.Text)) & _
            ", @F1_R3_G8      = " & IIf(tbF1_R3_G8.Checked = False, "NULL", "'X'") & _
            ", @F1_R3_G9      = " & IIf(chkF1_R3_G9.Checked = False, "NULL", "'X'") & _
            ", @F1_R3_G10     = " & IIf(chkF1_R3_G10.Checked = False, "NULL", "'X'") & _
            ", @F2_R3_G8      = NULL, @F2_R3_G9      = NULL, @F2_R3_G10     = NULL" & _
            ", @D_PS_MOD      = " & FormatDateForSQL(tbD_PS_MOD.Text) & _
            ", @N_PS_MOD      = @N_PS_MOD" & _
            ", @USER_ID	    = @USER_ID" & _
            ", @N_PP          = 0" & _
            ", @RC            = 0", _
            gConString)

            With Cmd1.SelectCommand.Parameters
                ' Composite passport number: N_PS padded on the right to 8 characters, then four
                ' slash-separated parts. For example N_PS "123", RegN1 "1", RegN2 "2", KodContract
                ' "3", Rezerv "4" gives "123     /1/2/3/4". Here N_PS is padded without trimming
                ' first, so leading spaces in it stay.
                .Add("@N_PS", SqlDbType.VarChar).Value = _
                    FrmPS_Contract.N_PS.Text.PadRight(8) & _
                    "/" & FrmPS_Contract.RegN1.Text.Trim & _
                    "/" & FrmPS_Contract.RegN2.Text.Trim & _
                    "/" & FrmPS_Contract.KodContract.Text.Trim & _
                    "/" & FrmPS_Contract.Rezerv.Text.Trim()
                .Add("@N_KONTR", SqlDbType.VarChar).Value = tbN_KONTR.Text.Trim
                .Add("@KVALK", SqlDbType.VarChar).Value = Trim(cmbKVALK.Text)
                ' An empty change number is sent as SQL NULL. Check already rejects an empty one,
                ' so this branch is reached only if Check changes.
                If tbN_PS_MOD.Text.Trim.Length = 0 Then
                    .Add("@N_PS_MOD", SqlDbType.Int).Value = DBNull.Value
                Else
                    ' CInt throws on text it cannot convert, and on values beyond the Int32 range.
                    ' The Catch below turns that into an error message, and nothing is inserted.
                    .Add("@N_PS_MOD", SqlDbType.Int).Value = CInt(tbN_PS_MOD.Text.Trim)
                End If
                .Add("@USER_ID", SqlDbType.VarChar).Value = CStr(gAppUserName)
            End With

            Cmd1.Fill(Dky)

            ' Only the first row of the first result table is read. If the procedure returns no
            ' row, the Rows(0) access throws and the Catch reports it.
            Select Case CInt(Dky.Tables(0).Rows(0).Item("RC"))
                Case 10
                    MsgError( _
                    "Ошибка при добавлении дополнительного изменения условий контракта.", _
                    Me.Text)
                    Exit Sub

                Case 20
                    MsgError( _
                    "Ошибка при вычислении идентификатора дополнительного изменения " & _
                    "условий контракта.", _
                     Me.Text)
                    Exit Sub

                Case 40
                    MsgError( _
                    "Код валюты контракта отсутствует в справочнике.", Me.Text)
                    Exit Sub

                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub

                ' On success the form stays open for the next entry. The parent grid is reloaded
                ' for the current contract, and focus goes back to the first field. The fields
                ' keep their values, so consecutive entries can start from the last one.
                Case 0
                    MsgBox("Информация добавлена.", MsgBoxStyle.OkOnly + _
                        MsgBoxStyle.Information, Me.Text)

                    'подготовка следующего ввода
                    FrmDOGOVOR.Load_Grid(VELVATIX.REFRESH.GetCurDOGOVOR_ID, VELVATIX.REFRESH.GetCurDOGOVOR_NPP, False)
                    tbN_KONTR.Focus()

                ' Any RC not listed above is shown as a raw code, so a new procedure status shows
                ' up instead of being treated as success.
                Case Else
                    MsgError("Необработанный код возврата процедуры : " & _
                           Dky.Tables(0).Rows(0).Item("RC").ToString(), _
                           "Сообщение для программиста")
                    Exit Sub
            End Select

        Catch exc As Exception
            ' Covers connection and SQL errors, conversion failures and a missing result row. In
            ' every case no success message is shown and the grid is not reloaded.
            MsgError( _
                    "Ошибка при добавлении изменения условий контракта." & vbCrLf & _
                    exc.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

#End Region

#Region " Обработчик Edit "

    ''' <summary>
    ''' Updates the record that FillFields loaded, identified by resident, passport and N_PP. It
    ''' builds the same parameters as AddKontract and runs the same Check first, then maps the
    ''' procedure's RC to a message.
    ''' </summary>
    Private Sub EditKontract()

        Dim Dky As New DataSet

        If Check() = False Then Exit Sub

        Try
            ' Same parameter layout as the insert, except that @N_PP carries ID_Saved to select
            ' the row and there is no fixed @N_PP = 0.
            Dim Cmd1 As New SqlDataAdapter("EXECUTE U_KONTRAKT_UPDATE " & _
            " @RESIDENT_ID   = " & FrmPS_Contract.RESIDENT_ID_Saved.ToString & _
            ", @PS_ID         = " & FrmPS_Contract.ID_Saved.ToString & _
            ", @N_PP          = " & ID_Saved.ToString & _
            ", @N_PS          = @N_PS" & _
            ", @N_KONTR       = @N_KONTR" & _
            ", @D_KONTR       = " & FormatDateForSQL(tbD_KONTR.Text) & _
            ", @KVALK	        = @KVALK" & _
            ", @SUMK	        = " & FormatSumForSQL(tbSUMK.Text.Trim) & _
            ", @D_END         = " & FormatDateForSQL(tbD_END.Text) & _
            ", @R3_G7         = " & FormatSumForSQL(Trim(tbR3_G7.Text)) & _
            ", @F1_R3_G8      = " & IIf(tbF1_R3_G8.Checked = False, "NULL", "'X'") & _
            ", @F1_R3_G9      = " & IIf(chkF1_R3_G9.Checked = False, "NULL", "'X'") & _
            ", @F1_R3_G10     = " & IIf(chkF1_R3_G10.Checked = False, "NULL", "'X'") & _
            ", @F2_R3_G8      = NULL, @F2_R3_G9      = NULL, @F2_R3_G10     = NULL" & _
            ", @D_PS_MOD      = " & FormatDateForSQL(tbD_PS_MOD.Text) & _
            ", @N_PS_MOD      = @N_PS_MOD" & _
            ", @USER_ID	    = @USER_ID" & _
            ", @RC            = 0", _
            gConString)

            With Cmd1.SelectCommand.Parameters
                ' Here N_PS is trimmed before padding to 8. For example " 12" becomes "12      /"
                ' here, while the insert would give " 12     /".
                .Add("@N_PS", SqlDbType.VarChar).Value = _
                    FrmPS_Contract.N_PS.Text.Trim.PadRight(8) & _
                    "/" & FrmPS_Contract.RegN1.Text.Trim & _
                    "/" & FrmPS_Contract.RegN2.Text.Trim & _
                    "/" & FrmPS_Contract.KodContract.Text.Trim & _
                    "/" & FrmPS_Contract.Rezerv.Text.Trim()
                .Add("@N_KONTR", SqlDbType.VarChar).Value = tbN_KONTR.Text.Trim
                .Add("@KVALK", SqlDbType.VarChar).Value = Trim(cmbKVALK.Text)
                If tbN_PS_MOD.Text.Trim.Length = 0 Then
                    .Add("@N_PS_MOD", SqlDbType.Int).Value = DBNull.Value
                Else
                    .Add("@N_PS_MOD", SqlDbType.Int).Value = CInt(Trim(tbN_PS_MOD.Text))
                End If
                .Add("@USER_ID", SqlDbType.VarChar).Value = CStr(gAppUserName)
            End With

            Cmd1.Fill(Dky)

            ' As in AddKontract, RC comes from the first row of the first table. Every nonzero
            ' case exits right after its message.
            Select Case CInt(Dky.Tables(0).Rows(0).Item("RC"))
                Case 10
                    MsgError("Ошибка при изменении информации Предыдущего условия контракта.", Me.Text)
                    Exit Sub
                Case 40
                    MsgError("Код валюты цены отсутствует в справочнике.", Me.Text)
                    Exit Sub
                Case 50
                    MsgError("Запись не найдена.", Me.Text)
                    Exit Sub
                ' Codes 51 to 64 reject a currency change. Each one names a kind of dependent
                ' record that already uses the old currency code, so the code can be changed only
                ' once no such records remain.
                Case 51
                    MsgError("Невозможно изменить код валюты цены - в базе данных есть Разрешения с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 52
                    MsgError("Невозможно изменить код валюты цены - в базе данных есть Изменения задолженности с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 53
                    MsgError("Невозможно изменить код валюты цены - в базе данных есть График платежей с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 54
                    MsgError("Невозможно изменить код валюты цены - в базе данных есть График возвратов с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 55
                    MsgError("Невозможно изменить код валюты цены - в базе данных есть Займы с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 56
                    MsgError("Невозможно изменить код валюты цены - в базе данных есть Транши с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 57
                    MsgError("Невозможно изменить код валюты цены - в базе данных есть Обеспечения исполнения обязательств с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 58
                    MsgError("Невозможно изменить код валюты цены - в базе данных есть Кредиты с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 59
                    MsgError("Невозможно изменить код валюты цены - в базе данных есть Исполнения обязательств с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 60
                    MsgError("Невозможно изменить код валюты цены - в базе данных есть Платежи с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 61
                    MsgError("Невозможно изменить код валюты цены - в базе данных есть Валютные операции с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 62
                    MsgError("Невозможно изменить код валюты цены - в базе данных есть Подтверждающие документы с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 63
                    MsgError("Невозможно изменить код валюты цены - в базе данных есть Поступления валюты РФ с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 64
                    MsgError("Невозможно изменить код валюты цены - в базе данных есть Начальная задолженность с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub

                ' After a successful update the parent grid is reloaded so it shows the corrected
                ' values. The form stays open.
                Case 0
                    MsgBox("Информация изменена.", MsgBoxStyle.OkOnly + _
                        MsgBoxStyle.Information, Me.Text)
                    FrmDOGOVOR.Load_Grid(VELVATIX.REFRESH.GetCurDOGOVOR_ID, VELVATIX.REFRESH.GetCurDOGOVOR_NPP, False)
                ' Unknown codes are shown as the raw number, like in AddKontract.
                Case Else
                    MsgError("Необработанный код возврата процедуры : " & _
                           Dky.Tables(0).Rows(0).Item("RC").ToString(), _
                           "Сообщение для программиста")
                    Exit Sub
            End Select

            ' Reached only after RC = 0, because every other case exits first.
            tbN_KONTR.Focus()
        Catch exc As Exception
            MsgError( _
            "Ошибка при коррекции дополнительного изменения условий контракта." _
            & vbCrLf & exc.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

#End Region

#Region " Проверка корректности введённых данных "

    ''' <summary>
    ''' Validates the fields in on-screen order and stops at the first failure. It beeps, shows a
    ''' message, focuses the bad control and returns False. D_END and the checkboxes are not
    ''' checked.
    ''' </summary>
    Private Function Check() As Boolean
        ' Every Exit Function below returns this False; only the final Return True reports
        ' success.
        Check = False

        '-Номер
        If tbN_KONTR.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует номер контракта.", _
               MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            tbN_KONTR.Focus()
            Exit Function
        End If

        '-Дата
        If tbD_KONTR.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Некорректное значение даты.", _
               MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            tbD_KONTR.Focus()
            Exit Function
        ElseIf FormatDateForEqual(tbD_KONTR.Text.Trim) > FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
            Beep()
            MsgBox("Дата контракта должна быть не больше текущей даты.", _
               MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            tbD_KONTR.Focus()
            Exit Function
        End If

        '-Код валюты цены
        If cmbKVALK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты цены.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            cmbKVALK.Focus()
            Exit Function
        ElseIf tbNameValw.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Код валюты отсутствует в справочнике.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            cmbKVALK.Focus()
            Exit Function
        End If

        '-СУММА 
        If tbSUMK.Text.Trim.Length = 0 Then
            ' Only presence is checked. The message tells the user to enter 0 when the amount is
            ' unknown, and 0 is accepted here.
            Beep()
            MsgBox("Отсутствует сумма контракта. " & _
                   "При невозможности определения суммы контракта, " & _
                   "проставляется 0.", _
                   MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            tbSUMK.Focus()
            Exit Function
        End If

        '-Сумма (руб.)
        If tbR3_G7.Text.Trim.Length <> 0 Then
            ' The ruble sum is optional, but when it is given it must parse and be above zero. "0"
            ' fails the comparison; text that CDbl cannot parse throws and gets the same message
            ' in the Catch.
            Try
                If CDbl(tbR3_G7.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    tbR3_G7.Focus()
                    Exit Function
                End If
            Catch exc As Exception
                Beep()
                MsgBox("Некорректное значение суммы.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                tbR3_G7.Focus()
                Exit Function
            End Try
        End If

        '-Порядковый номер изменений
        If tbN_PS_MOD.Text.Trim.Length = 0 Then
            ' The change number is required in both modes, even though the save code can send NULL
            ' for it.
            Beep()
            MsgBox("Отсутствует порядковый номер изменений.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            tbN_PS_MOD.Focus()
            Exit Function
        End If

        '-Дата внесения изменений
        If tbD_PS_MOD.Text.Trim.Length <> 0 Then
            ' Same rule as for the contract date: the change date may be today or earlier, not
            ' later.
            If FormatDateForEqual(tbD_PS_MOD.Text.Trim) > FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата д.б. не больше текущей даты.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                tbD_PS_MOD.Focus()
                Exit Function
            End If
        Else
            Beep()
            MsgBox("Отсутствует дата внесения изменений.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            tbD_PS_MOD.Focus()
            Exit Function
        End If

        Return True
    End Function

#End Region


#Region " Обработчик Exit "

    ''' <summary>
    ''' Closes without saving; any edits still in the controls are lost.
    ''' </summary>
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

#End Region

#Region " Проcмотр и размер полей "

    'номер
    Private Sub tbN_KONTR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_KONTR.GotFocus
        ' Clears any selection when the box gets focus, so typing does not replace the whole value
        ' at once.
        tbN_KONTR.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter moves focus along a fixed chain: number, date, currency, sum, end date, ruble sum,
    ''' three flags, change number, change date, then back to number.
    ''' </summary>
    Private Sub tbN_KONTR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_KONTR.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_KONTR.Focus()
        End If
    End Sub

    'Дата
    Private Sub tbD_KONTR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.GotFocus
        tbD_KONTR.SelectionLength = 0
    End Sub

    Private Sub tbD_KONTR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_KONTR.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbKVALK.Focus()
        End If
    End Sub

    'Код валюты цены
    Private Sub cmbKVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKVALK.KeyDown
        Dim retCode As Integer
        Dim ValwName As String
        ' Enter and Tab both look up the currency name before moving on to the sum. tbNameValw is
        ' cleared on a failed lookup, which Check then reports.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            ' ValwName is filled through the argument only when retCode is 0; on any other code
            ' the name box is emptied.
            retCode = VALW_GetName(Trim(cmbKVALK.Text), ValwName)
            If retCode = 0 Then
                tbNameValw.Text = ValwName
            Else
                tbNameValw.Text = ""
            End If
            tbSUMK.Focus()
        End If
    End Sub

    'СУММА 
    Private Sub tbSUMK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.GotFocus
        tbSUMK.SelectionLength = 0
    End Sub

    Private Sub tbSUMK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_END.Focus()
        End If
    End Sub

    'Дата завершения исполнения обязательств по контракту 
    Private Sub tbD_END_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END.GotFocus
        tbD_END.SelectionLength = 0
    End Sub

    Private Sub tbD_END_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_END.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbR3_G7.Focus()
        End If
    End Sub

    'Сумма (руб.) 
    Private Sub tbR3_G7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbR3_G7.GotFocus
        tbR3_G7.SelectionLength = 0
    End Sub

    Private Sub tbR3_G7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbR3_G7.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbF1_R3_G8.Focus()
        End If
    End Sub

    'Зачисление на счета за рубежом 
    Private Sub tbF1_R3_G8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF1_R3_G8.KeyDown
        If e.KeyCode = Keys.Enter Then
            chkF1_R3_G9.Focus()
        End If
    End Sub

    'Ввоз(вывоз) товаров(в соответствии с 16,17,19 разделами Товарной номенклатуры ВЭД) 
    Private Sub chkF1_R3_G9_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkF1_R3_G9.KeyDown
        If e.KeyCode = Keys.Enter Then
            chkF1_R3_G10.Focus()
        End If
    End Sub

    'Проведение строительных работ и подрядных работ за пределами РФ 
    Private Sub chkF1_R3_G10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkF1_R3_G10.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbN_PS_MOD.Focus()
        End If
    End Sub

    'Порядковый номер изменений 
    Private Sub tbN_PS_MOD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS_MOD.GotFocus
        tbN_PS_MOD.SelectionLength = 0
    End Sub

    Private Sub tbN_PS_MOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PS_MOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_PS_MOD.Focus()
        End If
    End Sub

    'Дата внесения изменений
    Private Sub tbD_PS_MOD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS_MOD.GotFocus
        tbD_PS_MOD.SelectionLength = 0
    End Sub

    Private Sub tbD_PS_MOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PS_MOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Wraps the Enter chain back to the first field instead of leaving the form's
            ' controls.
            tbN_KONTR.Focus()
        End If
    End Sub

#End Region

#Region " Автозаполнение "

    ''' <summary>
    ''' Repeats the currency lookup when the combo loses focus by mouse or other means, so
    ''' tbNameValw stays matched to the typed code even when KeyDown did not run.
    ''' </summary>
    Private Sub cmbKVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.Validated
        Dim retCode As Integer
        Dim ValwName As String
        retCode = VALW_GetName(Trim(cmbKVALK.Text), ValwName)
        If retCode = 0 Then
            tbNameValw.Text = ValwName
        Else
            tbNameValw.Text = ""
        End If
    End Sub

#End Region

#Region " Выравнивание даты и суммы "

    ''' <summary>
    ''' Each date box is filtered on every change and reformatted when it loses focus, so Check and
    ''' FormatDateForSQL see the formatted text.
    ''' </summary>
    Private Sub tbD_KONTR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.TextChanged
        FiltrInputDate(tbD_KONTR)
    End Sub

    Private Sub tbD_KONTR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.LostFocus
        FormatInputDate(tbD_KONTR)
    End Sub

    Private Sub tbD_END_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END.TextChanged
        FiltrInputDate(tbD_END)
    End Sub

    Private Sub tbD_END_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END.LostFocus
        FormatInputDate(tbD_END)
    End Sub

    Private Sub tbD_PS_MOD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS_MOD.TextChanged
        FiltrInputDate(tbD_PS_MOD)
    End Sub

    Private Sub tbD_PS_MOD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS_MOD.LostFocus
        FormatInputDate(tbD_PS_MOD)
    End Sub

    ''' <summary>
    ''' Enter is already used in KeyDown for the lookup and focus move. Marking the Enter character
    ''' as handled stops the combo from processing it a second time.
    ''' </summary>
    Private Sub cmbKVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKVALK.KeyPress
        'кнопка enter не обрабатывается
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Both sum boxes use the same filter-while-typing and format-on-leave pair, so FormatSumForSQL
    ''' and CDbl in Check get the formatted text.
    ''' </summary>
    Private Sub tbSUMK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged
        FiltrInputSum(tbSUMK)
    End Sub

    Private Sub tbSUMK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus
        FormatInputSum(tbSUMK)
    End Sub
    Private Sub tbR3_G7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbR3_G7.TextChanged
        FiltrInputSum(tbR3_G7)
    End Sub

    Private Sub tbR3_G7_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbR3_G7.LostFocus
        FormatInputSum(tbR3_G7)
    End Sub


    ''' <summary>
    ''' Only filtered as it is typed, with no formatting on leave. The save code still converts it
    ''' with CInt.
    ''' </summary>
    Private Sub tbN_PS_MOD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS_MOD.TextChanged
        FiltrInputNumber(tbN_PS_MOD)
    End Sub


    ''' <summary>
    ''' Marks the Enter character as handled at form level, so Enter in the field chain does not act
    ''' as a form key press.
    ''' </summary>
    Private Sub FrmKontraktD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        'кнопка enter не обрабатывается
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    ''' <summary>
    ''' A third place that keeps the currency name in step with the code. It covers picking from the
    ''' list and the SelectedIndex changes made in Load and FillFields.
    ''' </summary>
    Private Sub cmbKVALK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKVALK.SelectedIndexChanged
        Dim retCode As Integer
        Dim ValwName As String
        retCode = VALW_GetName(Trim(cmbKVALK.Text), ValwName)
        If retCode = 0 Then
            tbNameValw.Text = ValwName
        Else
            tbNameValw.Text = ""
        End If
    End Sub
#End Region

End Class
End Namespace
