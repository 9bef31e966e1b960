Imports System.Data.SqlClient

Namespace VELVATIX
''' <summary>
''' This window edits one change to a loan agreement's terms. The caller sets the shared Priz_ADD
''' and ID_Saved before showing it. The window also reads ids and field values from FrmPS_Credit and
''' refreshes FrmKontrakt_Credit. Because the flags are shared, every instance sees the same mode
''' and id.
''' </summary>
Public Class FrmKontrakt_CreditD
    ' признак добавления: True - добавление, False - коррекция
    Public Shared Priz_ADD As Boolean = False
    ' Идентификатор изменения условий кредитного договора (для передачи параметра в форму)
    Public Shared ID_Saved As Integer = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ' LOAD формы
    Private Sub FrmKontrakt_CreditD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The button is disabled before any early exit below, so an AUDIT user never gets it
        ' enabled.
        If gUserRole = "AUDIT" Then
            BtnAdd.Enabled = False
        End If

        ' Заполняем cmbKVALK
        cmbKVALK.Items.Clear()
        ' A nonzero result from the list read stops Load at once. The title, button text and field
        ' values are then left at their designer defaults.
        If VK.VALWRead(cmbKVALK) <> 0 Then Exit Sub
        ' The lists must be filled before FillFields or FillFieldsFromPS, because those select
        ' items by searching these lists. cmbKVALK is Sorted, so item order follows the text, not
        ' the read order.
        cmbKVALK.SelectedIndex = -1
        ' Заполняем cmbF2_R3_G10
        cmbF2_R3_G10.Items.Clear()
        ' A failure here also ends Load, after the currency list is already filled.
        If VK.POGASHENRead(cmbF2_R3_G10, "2") <> 0 Then Exit Sub
        cmbF2_R3_G10.SelectedIndex = -1

        ' если режим добавления: устанавливаем заголовок формы
        If Priz_ADD Then
            Me.Text = "Добавление изменения условий кредитного договора"
            ' изменяем заголовок кнопки "Добавить"/"Записать"
            BtnAdd.Text = "Добавить"
            ' заполняем определёнными полями формы значения полей соответствующих полей формы корректировки Дополнительных условий и графика платежей кредитного договора
            FillFieldsFromPS()
        Else
            Me.Text = "Коррекция изменения условий кредитного договора"
            ' изменяем заголовок кнопки "Добавить"/"Записать"
            BtnAdd.Text = "Записать"
            ' заполняем значения полей формы
            FillFields()
        End If
    End Sub

    ' заполняем значения полей формы
    Private Sub FillFields()
        ' This reads one record by resident id, passport id and N_PP = ID_Saved, all taken from
        ' shared fields. Each nullable column maps NULL to empty text, no selection or an unticked
        ' box.
        Dim dsKontract As New DataSet
        Dim daKontract As SqlDataAdapter
        Try
            ' читаем информацию по документу
            daKontract = New SqlDataAdapter("EXECUTE U_KONTRAKT_SELECT_BY_ID " _
                                      & " @RESIDENT_ID  = " & FrmPS_Credit.RESIDENT_ID_Saved.ToString _
                                      & ", @PS_ID        = " & FrmPS_Credit.ID_Saved.ToString _
                                      & ", @N_PP         = " & ID_Saved.ToString _
                , gConString)
            daKontract.Fill(dsKontract)
            ' No row means the record is gone. The message asks the user to refresh the list, and
            ' the window closes without filling anything.
            If dsKontract.Tables(0).Rows.Count <= 0 Then
                Common.MsgError("Информация по изменению условий кредитного договора не найдена." _
                        & " Обновите список изменений условий контракта.", Me.Text)
                Me.Close()
                Exit Sub
            End If
            ' номер кредитного договора
            If IsDBNull(dsKontract.Tables(0).Rows(0).Item("N_KONTR")) Then
                tbN_KONTR.Text = ""
            Else
                tbN_KONTR.Text = Trim(dsKontract.Tables(0).Rows(0).Item("N_KONTR"))
            End If
            ' дата кредитного договора
            If IsDBNull(dsKontract.Tables(0).Rows(0).Item("D_KONTR")) Then
                tbD_KONTR.Text = ""
            Else
                ' Dates are shown as dd.MM.yyyy, the same format Check uses when comparing with
                ' today.
                tbD_KONTR.Text = Format(CDate(dsKontract.Tables(0).Rows(0).Item("D_KONTR")), "dd.MM.yyyy")
            End If
            ' код валюты цены
            If IsDBNull(dsKontract.Tables(0).Rows(0).Item("KVALK")) Then
                cmbKVALK.SelectedIndex = -1
            Else
                ' FindStringExact gives -1 when the stored code is not in the list, so nothing is
                ' selected. Setting SelectedIndex raises SelectedIndexChanged, which fills
                ' tbNameValw that Check requires.
                cmbKVALK.SelectedIndex = cmbKVALK.FindStringExact(Trim(dsKontract.Tables(0).Rows(0).Item("KVALK")))
            End If
            ' сумма
            If IsDBNull(dsKontract.Tables(0).Rows(0).Item("SUMK")) Then
                tbSUMK.Text = ""
            Else
                tbSUMK.Text = Trim(dsKontract.Tables(0).Rows(0).Item("SUMK"))
            End If
            ' дата завершения исполнения обязательств
            If IsDBNull(dsKontract.Tables(0).Rows(0).Item("D_END")) Then
                tbD_END.Text = ""
            Else
                tbD_END.Text = Format(CDate(dsKontract.Tables(0).Rows(0).Item("D_END")), "dd.MM.yyyy")
            End If
            ' зачисление на счета за рубежом
            If IsDBNull(dsKontract.Tables(0).Rows(0).Item("R3_G7")) Then
                tbR3_G7.Text = ""
            Else
                tbR3_G7.Text = Trim(dsKontract.Tables(0).Rows(0).Item("R3_G7"))
            End If
            ' погашение за счёт валютной выручки
            If IsDBNull(dsKontract.Tables(0).Rows(0).Item("F2_R3_G8")) Then
                tbF2_R3_G8.Text = ""
            Else
                tbF2_R3_G8.Text = Trim(dsKontract.Tables(0).Rows(0).Item("F2_R3_G8"))
            End If
            ' валютная оговорка
            If IsDBNull(dsKontract.Tables(0).Rows(0).Item("F2_R3_G9")) Then
                chkF2_R3_G9.Checked = False
            Else
                ' Any non-NULL stored value ticks the box. The saves write 'X' when ticked and
                ' NULL when not.
                chkF2_R3_G9.Checked = True
            End If
            ' код срока погашения по кредиту
            If IsDBNull(dsKontract.Tables(0).Rows(0).Item("F2_R3_G10")) Then
                cmbF2_R3_G10.SelectedIndex = -1
            Else
                ' FindString matches the first item whose text begins with the stored value. This
                ' mirrors the save paths, which send only the first character of the item text.
                cmbF2_R3_G10.SelectedIndex = cmbF2_R3_G10.FindString(Trim(dsKontract.Tables(0).Rows(0).Item("F2_R3_G10")))
            End If
            ' дата внесения изменений
            If IsDBNull(dsKontract.Tables(0).Rows(0).Item("D_PS_MOD")) Then
                tbD_PS_MOD.Text = ""
            Else
                tbD_PS_MOD.Text = Format(CDate(dsKontract.Tables(0).Rows(0).Item("D_PS_MOD")), "dd.MM.yyyy")
            End If
            ' порядковый номер изменении
            If IsDBNull(dsKontract.Tables(0).Rows(0).Item("N_PS_MOD")) Then
                tbN_PS_MOD.Text = ""
            Else
                tbN_PS_MOD.Text = Trim(dsKontract.Tables(0).Rows(0).Item("N_PS_MOD"))
            End If
        Catch ex As Exception
            ' After a read error, the form stays open with whatever fields were filled before the
            ' failure.
            Common.MsgError("Ошибка чтения информации из таблицы U_KONTRAKT." & vbNewLine & ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            ' Finally also runs after the Exit Sub in the not-found branch, so the shared
            ' connection is closed on every path.
            gConString.Close()
        End Try
    End Sub

    ' заполняем определёнными полями формы значения полей соответствующих полей формы корректировки Дополнительных условий и графика платежей кредитного договора
    Private Sub FillFieldsFromPS()
        ' FrmPS_Credit must be loaded, because its controls are read directly. tbNameValw is not
        ' set here; it follows only from the currency box's handlers.
        tbN_KONTR.Text = FrmPS_Credit.N_KONTR.Text     ' Номер
        tbD_KONTR.Text = FrmPS_Credit.D_KONTR.Text     ' Дата подписания
        cmbKVALK.Text = FrmPS_Credit.KVALK.Text     ' Код валюты цены
        tbSUMK.Text = FrmPS_Credit.SUMK.Text     ' Сумма
        tbD_END.Text = FrmPS_Credit.D_END.Text     ' Дата завершения исполнения обязательств
        tbR3_G7.Text = FrmPS_Credit.R3_G7.Text     ' Зачисление на счета за рубежом
        tbF2_R3_G8.Text = FrmPS_Credit.F2_R3_G8.Text     ' Погашение за счет валютной выручки
        chkF2_R3_G9.Checked = FrmPS_Credit.F2_R3_G9.Checked     ' Валютная оговорка
        cmbF2_R3_G10.Text = FrmPS_Credit.F2_R3_G10.Text     ' Код срока погашения по кредитному договору
    End Sub

    ' Кнопка "Добавить" / "Записать"
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        ' This takes the same flag Load used to choose the title and button text.
        If Priz_ADD Then
            ' добавляем дополнительное изменение условий кредитного договора
            AddKontract()
        Else
            ' сохраняем изменения условий кредитного договора
            EditKontract()
        End If
    End Sub

    ' добавление дополнительного изменения условий кредитного договора
    Private Sub AddKontract()
        Dim dsKontract As New DataSet
        Dim daKontract As SqlDataAdapter
        Dim intRC As Integer                     ' код возврата процедуры
        Dim strF2_R3_G10 As String               ' Код срока погашения по кредитному договору
        Dim strN_KONTR As String                 ' Номер кредитного договора

        ' контроль
        If Check() = False Then Exit Sub

        ' подготовливаем переменные
        ' - код срока погашения по кредитному договору
        If Len(Trim(cmbF2_R3_G10.Text)) = 0 Then
            ' Nothing is turned into DBNull when the parameter is added below.
            strF2_R3_G10 = Nothing
        Else
            ' Only the first character of the chosen item text is sent as the repayment term code,
            ' so item texts must begin with the code.
            strF2_R3_G10 = Mid(cmbF2_R3_G10.Text, 1, 1)
        End If

        Try
            ' добавляем дополнительное изменение условий кредитного договора
            strN_KONTR = Trim(tbN_KONTR.Text)
            ' The procedure reports its outcome as a result set with RC and N_PP columns, not
            ' through the @N_PP and @RC arguments, which are passed as 0. The F1_* columns are
            ' always NULL from this window. Text values go in as named parameters. Dates and sums
            ' are formatted into the statement by the Common helpers.
            daKontract = New SqlDataAdapter("EXECUTE U_KONTRAKT_INSERT " _
                                    & "@RESIDENT_ID   = " & FrmPS_Credit.RESIDENT_ID_Saved.ToString _
                                     & ", @PS_ID         = " & FrmPS_Credit.ID_Saved.ToString _
                                      & ", @N_PS          = @pN_PS" _
                                       & ", @N_KONTR       = @pN_KONTR" _
                                     & ", @D_KONTR       = " & Common.FormatDateForSQL(tbD_KONTR.Text) _
                                       & ", @KVALK" & vbTab & "        = @pKVALK" _
                                     & ", @SUMK" & vbTab & "        = " & Common.FormatSumForSQL(tbSUMK.Text.Trim) _
                                     & ", @D_END         = " & Common.FormatDateForSQL(tbD_END.Text) _
                                        & ", @R3_G7         = " & Common.FormatSumForSQL(Trim(tbR3_G7.Text)) _
                                        & ", @F1_R3_G8      = NULL" _
                                        & ", @F1_R3_G9      = NULL" _
                                        & ", @F1_R3_G10     = NULL" _
                                        & ", @F2_R3_G8      = " & Common.FormatSumForSQL(Trim(tbF2_R3_G8.Text)) _
                                        & ", @F2_R3_G9      = " & IIf(Not chkF2_R3_G9.Checked, "NULL", "'X'") _
                                        & ", @F2_R3_G10     = @pF2_R3_G10" _
                                      & ", @D_PS_MOD      = " & Common.FormatDateForSQL(tbD_PS_MOD.Text) _
                                       & ", @N_PS_MOD      = @pN_PS_MOD" _
                                      & ", @USER_ID" & vbTab & "    = @pUSER_ID" _
                                      & ", @N_PP          = 0, @RC            = 0" _
                , gConString)
            ' The agreement key is built from the parent form's fields: N_PS is trimmed and padded
            ' on the right to 8 characters, then the other four parts follow, separated by
            ' slashes. For example, N_PS "1234" with parts "5", "6", "7" and "8" gives "1234
            ' /5/6/7/8". PadRight only pads and never cuts, so a longer N_PS is kept whole.
            daKontract.SelectCommand.Parameters.AddWithValue("@pN_PS", FrmPS_Credit.N_PS.Text.Trim.PadRight(8) & "/" & FrmPS_Credit.RegN1.Text.Trim & "/" & FrmPS_Credit.RegN2.Text.Trim & "/" & FrmPS_Credit.KodContract.Text.Trim & "/" & FrmPS_Credit.Rezerv.Text.Trim)
            daKontract.SelectCommand.Parameters.AddWithValue("@pKVALK", Trim(cmbKVALK.Text))
            daKontract.SelectCommand.Parameters.AddWithValue("@pN_KONTR", strN_KONTR)
            daKontract.SelectCommand.Parameters.AddWithValue("@pF2_R3_G10", If(strF2_R3_G10 Is Nothing, CObj(DBNull.Value), CObj(strF2_R3_G10)))
            ' Check has already rejected an empty change number, so the DBNull branch is not
            ' reached from the button. tbN_PS_MOD holds at most 2 characters. If CInt cannot
            ' convert the text, the exception lands in the Catch below.
            daKontract.SelectCommand.Parameters.AddWithValue("@pN_PS_MOD", If(tbN_PS_MOD.Text.Trim.Length = 0, CObj(DBNull.Value), CObj(CInt(tbN_PS_MOD.Text.Trim))))
            daKontract.SelectCommand.Parameters.AddWithValue("@pUSER_ID", CStr(gAppUserName))
            ' The result must hold at least one row with an RC column. If no row comes back,
            ' Rows(0) throws and the Catch below shows the generic message.
            daKontract.Fill(dsKontract)
            ' проверяем код возврата процедуры
            intRC = dsKontract.Tables(0).Rows(0).Item("RC")
            ' Only RC 0 counts as success. Every other code shows a message and leaves the form
            ' open with the input kept. An unknown code is shown with its number under a
            ' programmer caption.
            Select Case intRC
                Case 10
                    Common.MsgError("Ошибка при добавлении дополнительного изменения условий кредитного договора.", Me.Text)
                    Exit Sub
                Case 20
                    Common.MsgError("Ошибка при вычислении идентификатора дополнительного изменения условий кредитного договора.", Me.Text)
                    Exit Sub
                Case 40
                    Common.MsgError("Код валюты кредитного договора отсутствует в справочнике.", Me.Text)
                    Exit Sub
                Case 100
                    Common.MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Информация добавлена.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Me.Text)
                    ' обновляем список дополнительных изменений условий кредитного договора
                    FrmDOGOVOR.Load_Grid(VELVATIX.REFRESH.GetCurDOGOVOR_ID, VELVATIX.REFRESH.GetCurDOGOVOR_NPP, False)
                Case Else                    ' прочие, не обрабатываемые ошибки
                    Common.MsgError("Необработанный код возврата процедуры : " & intRC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select
            ' Focus returns to the first field only after success; the error branches exit before
            ' it.
            tbN_KONTR.Focus()
        Catch ex As Exception
            Common.MsgError("Ошибка при добавлении изменения условий кредитного договора." & vbNewLine & ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            gConString.Close()
        End Try
    End Sub

    ' коррекция дополнительного изменения условий кредитного договора
    Private Sub EditKontract()
        Dim dsKontract As New DataSet
        Dim daKontract As SqlDataAdapter
        Dim intRC As Integer                     ' код возврата процедуры
        Dim strF2_R3_G10 As String               ' Код срока погашения по кредитному договору
        Dim strN_KONTR As String                ' Номер кредитного договора

        ' контроль
        If Check() = False Then Exit Sub

        ' подготовливаем переменные
        ' - код срока погашения по кредитному договору
        If Len(Trim(cmbF2_R3_G10.Text)) = 0 Then
            strF2_R3_G10 = Nothing
        Else
            ' This takes the same first-character rule as the insert.
            strF2_R3_G10 = Mid(cmbF2_R3_G10.Text, 1, 1)
        End If

        Try
            strN_KONTR = tbN_KONTR.Text.Trim
            ' The update is keyed by the three ids, with N_PP taken from ID_Saved. It has no @N_PP
            ' output, so on success the list is reloaded with the same ID_Saved.
            daKontract = New SqlDataAdapter("EXECUTE U_KONTRAKT_UPDATE " _
                                & "@RESIDENT_ID   = " & FrmPS_Credit.RESIDENT_ID_Saved.ToString _
                                      & ", @PS_ID         = " & FrmPS_Credit.ID_Saved.ToString _
                                       & ", @N_PP          = " & ID_Saved.ToString _
                                    & ", @N_PS          = @pN_PS" _
                                  & ", @N_KONTR       = @pN_KONTR" _
                               & ", @D_KONTR       = " & Common.FormatDateForSQL(tbD_KONTR.Text) _
                                  & ", @KVALK" & vbTab & "        = @pKVALK" _
                                  & ", @SUMK" & vbTab & "        = " & Common.FormatSumForSQL(tbSUMK.Text.Trim) _
                                  & ", @D_END         = " & Common.FormatDateForSQL(tbD_END.Text) _
                                   & ", @R3_G7         = " & Common.FormatSumForSQL(Trim(tbR3_G7.Text)) _
                                   & ", @F1_R3_G8      = NULL" _
                                   & ", @F1_R3_G9      = NULL" _
                                   & ", @F1_R3_G10     = NULL" _
                                   & ", @F2_R3_G8      = " & Common.FormatSumForSQL(tbF2_R3_G8.Text.Trim) _
                                   & ", @F2_R3_G9      = " & IIf(Not chkF2_R3_G9.Checked, "NULL", "'X'") _
                            & ", @F2_R3_G10     = @pF2_R3_G10" _
                             & ", @D_PS_MOD      = " & Common.FormatDateForSQL(tbD_PS_MOD.Text) _
                              & ", @N_PS_MOD      = @pN_PS_MOD" _
                             & ", @USER_ID" & vbTab & "    = @pUSER_ID" _
                             & ", @RC            = 0" _
                , gConString)
            ' This builds the same composite key as the insert, so both procedures receive N_PS in
            ' the same padded form.
            daKontract.SelectCommand.Parameters.AddWithValue("@pN_PS", FrmPS_Credit.N_PS.Text.Trim.PadRight(8) & "/" & FrmPS_Credit.RegN1.Text.Trim & "/" & FrmPS_Credit.RegN2.Text.Trim & "/" & FrmPS_Credit.KodContract.Text.Trim & "/" & FrmPS_Credit.Rezerv.Text.Trim)
            daKontract.SelectCommand.Parameters.AddWithValue("@pKVALK", cmbKVALK.Text.Trim)
            daKontract.SelectCommand.Parameters.AddWithValue("@pN_KONTR", strN_KONTR)
            daKontract.SelectCommand.Parameters.AddWithValue("@pF2_R3_G10", If(strF2_R3_G10 Is Nothing, CObj(DBNull.Value), CObj(strF2_R3_G10)))
            ' This follows the same rule as the insert: Check guarantees a value, and a failed
            ' CInt goes to the Catch.
            daKontract.SelectCommand.Parameters.AddWithValue("@pN_PS_MOD", If(tbN_PS_MOD.Text.Trim.Length = 0, CObj(DBNull.Value), CObj(CInt(tbN_PS_MOD.Text.Trim))))
            daKontract.SelectCommand.Parameters.AddWithValue("@pUSER_ID", CStr(gAppUserName))
            ' As with the insert, a missing result row throws and ends in the Catch below.
            daKontract.Fill(dsKontract)
            ' проверяем код возврата процедуры
            intRC = dsKontract.Tables(0).Rows(0).Item("RC")
            ' Codes 51 to 64 each reject changing the currency code because records of the kind
            ' named in the message already use it. Codes 0, 10, 40, 50 and 100 are handled
            ' separately.
            Select Case intRC
                Case 10
                    Common.MsgError("Ошибка при изменении информации Предыдущего условия кредитного договора.", Me.Text)
                    Exit Sub
                Case 40
                    Common.MsgError("Код валюты цены отсутствует в справочнике.", Me.Text)
                    Exit Sub
                Case 50
                    Common.MsgError("Запись не найдена.", Me.Text)
                    Exit Sub
                Case 51
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Разрешения с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 52
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Изменения задолженности с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 53
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть График платежей с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 54
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть График возвратов с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 55
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Займы с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 56
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Транши с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 57
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Обеспечения исполнения обязательств с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 58
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Кредиты с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 59
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Исполнения обязательств с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 60
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Платежи с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 61
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Валютные операции с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 62
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Подтверждающие документы с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 63
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Поступления валюты РФ с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 64
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Начальная задолженность с таким кодом валюты цены.", Me.Text)
                    Exit Sub
                Case 100
                    Common.MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Информация изменена.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Me.Text)
                    FrmDOGOVOR.Load_Grid(VELVATIX.REFRESH.GetCurDOGOVOR_ID, VELVATIX.REFRESH.GetCurDOGOVOR_NPP, False)
                Case Else                     ' прочие, не обрабатываемые ошибки
                    Common.MsgError("Необработанный код возврата процедуры : " & intRC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select
            tbN_KONTR.Focus()
        Catch ex As Exception
            Common.MsgError("Ошибка при коррекции дополнительного изменения условий кредитного договора." & vbNewLine & ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            gConString.Close()
        End Try
    End Sub

    ' проверка корректности ввода информации
    Private Function Check() As Boolean
        ' Checks run in field order and stop at the first failure, which beeps, shows a message
        ' and focuses that field. Every exit returns False except the final Else. tbD_END has no
        ' check in this function.
        Check = False

        If tbN_KONTR.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует номер кредитного договора.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            tbN_KONTR.Focus()
        ElseIf tbD_KONTR.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Некорректное значение даты.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            tbD_KONTR.Focus()
        ElseIf Common.FormatDateForEqual(tbD_KONTR.Text.Trim) > Common.FormatDateForEqual(Format(Now, "dd.MM.yyyy")) Then
            Beep()
            MsgBox("Дата кредитного договора должна быть не больше текущей даты.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            tbD_KONTR.Focus()
        ElseIf cmbKVALK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты цены.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            cmbKVALK.Focus()
        ElseIf tbNameValw.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Код валюты отсутствует в справочнике.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            cmbKVALK.Focus()
        ElseIf tbSUMK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует сумма кредитного договора. При невозможности определения суммы кредитного договора, проставляется 0.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            tbSUMK.Focus()
        Else
            ' These two amounts are optional. If filled, they must convert with CDbl under the
            ' current culture and be greater than zero.
            If tbR3_G7.Text.Trim.Length <> 0 Then
                Try
                    ' Text that does not convert throws and ends in the Catch, which shows the
                    ' same message as a non-positive value.
                    If CDbl(tbR3_G7.Text) <= 0 Then
                        Beep()
                        MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                        tbR3_G7.Focus()
                        Exit Function
                    End If
                Catch ex As Exception
                    Beep()
                    MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                    tbR3_G7.Focus()
                    Exit Function
                End Try
            End If
            If tbF2_R3_G8.Text.Trim.Length <> 0 Then
                Try
                    If CDbl(tbF2_R3_G8.Text) <= 0 Then
                        Beep()
                        MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                        tbF2_R3_G8.Focus()
                        Exit Function
                    End If
                Catch ex As Exception
                    Beep()
                    MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                    tbF2_R3_G8.Focus()
                    Exit Function
                End Try
            End If
            ' The change number and change date are required in both add and edit mode.
            If tbN_PS_MOD.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует порядковый номер изменений.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                tbN_PS_MOD.Focus()
            ElseIf tbD_PS_MOD.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует дата внесения изменений.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                tbD_PS_MOD.Focus()
            ElseIf Common.FormatDateForEqual(tbD_PS_MOD.Text.Trim) > Common.FormatDateForEqual(Format(Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата должна быть не больше текущей даты.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                tbD_PS_MOD.Focus()
            Else
                Return True
            End If
        End If
    End Function

    ' Номер кредитного договора - получение фокуса
    Private Sub tbN_KONTR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_KONTR.GotFocus
        tbN_KONTR.SelectionLength = 0 ' чтобы не происходило выделение всего текста при получении фокуса
    End Sub

    ' Номер кредитного договора - нажатие клавиши
    Private Sub tbN_KONTR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_KONTR.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter               ' нажали Enter
                tbD_KONTR.Focus()    ' курсор на Дата кредитного договора
        End Select
    End Sub

    ' Дата кредитного договора - получение фокуса
    Private Sub tbD_KONTR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.GotFocus
        tbD_KONTR.SelectionLength = 0 ' чтобы не происходило выделение всего текста при получении фокуса
    End Sub

    ' Дата кредитного договора - нажатие клавиши
    Private Sub tbD_KONTR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_KONTR.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter               ' нажали Enter
                cmbKVALK.Focus()     ' курсор на Код валюты цены
        End Select
    End Sub

    ' Код валюты цены - нажатие клавиши
    Private Sub cmbKVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKVALK.KeyDown
        Dim strValw_Name As String                    ' наименование валюты
        Dim intRC As Integer                          ' код возврата процедуры

        Select Case e.KeyCode
            Case Keys.Enter, Keys.Tab              ' нажали Enter или Tab
                ' получаем наименование валюты
                intRC = VK.VALW_GetName(Trim(cmbKVALK.Text), strValw_Name)
                If intRC = 0 Then
                    tbNameValw.Text = strValw_Name
                Else
                    tbNameValw.Text = ""
                End If
                tbSUMK.Focus()     ' курсор на Сумма
        End Select
    End Sub

    ' Сумма - получение фокуса
    Private Sub tbSUMK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.GotFocus
        tbSUMK.SelectionLength = 0 ' чтобы не происходило выделение всего текста при получении фокуса
    End Sub

    ' Сумма - нажатие клавиши
    Private Sub tbSUMK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter               ' нажали Enter
                tbD_END.Focus()      ' курсор на Дата зaвершения исполнения обязательств
        End Select
    End Sub

    ' Дата завершения исполнения обязательств - получение фокуса
    Private Sub tbD_END_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END.GotFocus
        tbD_END.SelectionLength = 0 ' чтобы не происходило выделение всего текста при получении фокуса
    End Sub

    ' Дата зaвершения исполнения обязательств - нажатие клавиши
    Private Sub tbD_END_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_END.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter               ' нажали Enter
                tbR3_G7.Focus()      ' курсор на Зачисление на счета за рубежом
        End Select
    End Sub

    ' Зачисление на счета за рубежом - получение фокуса
    Private Sub tbR3_G7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbR3_G7.GotFocus
        tbR3_G7.SelectionLength = 0 ' чтобы не происходило выделение всего текста при получении фокуса
    End Sub

    ' Зачисление на счета за рубежом - нажатие клавиши
    Private Sub tbR3_G7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbR3_G7.KeyDown

        Select Case e.KeyCode
            Case Keys.Enter               ' нажали Enter
                tbF2_R3_G8.Focus()   ' курсор на Валютная выручка
        End Select
    End Sub

    ' Погашение за счёт валютной выручки - получение фокуса
    Private Sub tbF2_R3_G8_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R3_G8.GotFocus
        tbF2_R3_G8.SelectionLength = 0 ' чтобы не происходило выделение всего текста при получении фокуса
    End Sub

    ' Погашение за счёт валютной выручки - нажатие клавиши
    Private Sub tbF2_R3_G8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF2_R3_G8.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter               ' нажали Enter
                chkF2_R3_G9.Focus()  ' курсор на Валютная оговорка
        End Select
    End Sub

    ' Валютная оговорка - нажатие клавиши
    Private Sub chkF2_R3_G9_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkF2_R3_G9.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter               ' нажали Enter
                cmbF2_R3_G10.Focus() ' курсор на Код срока погашения по кредитном договору
        End Select
    End Sub

    ' Код срока погашения по кредитном договору - нажатие клавиши
    Private Sub cmbF2_R3_G10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbF2_R3_G10.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter               ' нажали Enter
                tbN_PS_MOD.Focus()   '  курсор на Порядковый номер изменений
        End Select
    End Sub

    ' Порядковый номер изменений - получение фокуса
    Private Sub tbN_PS_MOD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS_MOD.GotFocus
        tbN_PS_MOD.SelectionLength = 0 ' чтобы не происходило выделение всего текста при получении фокуса
    End Sub

    ' Порядковый номер изменений - нажатие клавиши
    Private Sub tbN_PS_MOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PS_MOD.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter               ' нажали Enter
                tbD_PS_MOD.Focus()   '  курсор на Дата внесения изменений
        End Select
    End Sub

    ' Дата внесения изменений - получение фокуса
    Private Sub tbD_PS_MOD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS_MOD.GotFocus
        tbD_PS_MOD.SelectionLength = 0 ' чтобы не происходило выделение всего текста при получении фокуса
    End Sub

    ' Дата внесения изменений - нажатие клавиши
    Private Sub tbD_PS_MOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PS_MOD.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter               ' нажали Enter
                ' Enter on the last field wraps focus back to the first.
                tbN_KONTR.Focus()    '  курсор на Номер
        End Select
    End Sub

    ' выход из поля ввода Код валюты цены
    Private Sub cmbKVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.Validated
        Dim strValw_Name As String                    ' наименование валюты
        Dim intRC As Integer                          ' код возврата процедуры

        ' получаем наименование валюты
        intRC = VK.VALW_GetName(Trim(cmbKVALK.Text), strValw_Name)
        If intRC = 0 Then
            tbNameValw.Text = strValw_Name
        Else
            tbNameValw.Text = ""
        End If
        tbSUMK.Focus()     ' курсор на Сумма
    End Sub

    ' Дата кредитного договора - изменение текста в поле
    Private Sub tbD_KONTR_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_KONTR.TextChanged
        ' корректировка Даты кредитного договора
        Common.FiltrInputDate(tbD_KONTR)
    End Sub

    ' Дата кредитного договора - потеря фокуса
    Private Sub tbD_KONTR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.LostFocus
        ' форматирование Даты кредитного договора
        Common.FormatInputDate(tbD_KONTR)
    End Sub

    ' Дата завершения исполнения обязательств - изменение текста в поле
    Private Sub tbD_END_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_END.TextChanged
        ' корректировка Даты зaвершения исполнения обязательств
        Common.FiltrInputDate(tbD_END)
    End Sub

    ' Дата завершения исполнения обязательств - потеря фокуса
    Private Sub tbD_END_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_END.LostFocus
        ' форматирование Даты зaвершения исполнения обязательств
        Common.FormatInputDate(tbD_END)
    End Sub

    ' Дата внесения изменений - изменение текста в поле
    Private Sub tbD_PS_MOD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS_MOD.TextChanged
        ' корректировка Даты внесения изменений
        Common.FiltrInputDate(tbD_PS_MOD)
    End Sub

    ' Дата внесения изменений - потеря фокуса
    Private Sub tbD_PS_MOD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS_MOD.LostFocus
        ' форматирование Даты внесения изменений
        Common.FormatInputDate(tbD_PS_MOD)
    End Sub

    ' Код валюты цены - нажатие клавиши (для отлове нажатия на клавишу Enter при выборе из списка)
    Private Sub cmbKVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKVALK.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    ' Сумма - изменение текста в поле
    Private Sub tbSUMK_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged
        ' корректировка Суммы
        Common.FiltrInputSum(tbSUMK)
    End Sub

    ' Сумма - потеря фокуса
    Private Sub tbSUMK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus
        ' форматирование Суммы
        Common.FormatInputSum(tbSUMK)
    End Sub

    ' Зачисление на счета за рубежом - изменение текста в поле
    Private Sub tbR3_G7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbR3_G7.TextChanged
        ' корректировка Зачисления на счета за рубежом
        Common.FiltrInputSum(tbR3_G7)
    End Sub

    ' Зачисление на счета за рубежом - потеря фокуса
    Private Sub tbR3_G7_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbR3_G7.LostFocus
        ' форматирование Зачисления на счета за рубежом
        Common.FormatInputSum(tbR3_G7)
    End Sub

    ' Порядковый номер изменений - изменение текста в поле
    Private Sub tbN_PS_MOD_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbN_PS_MOD.TextChanged
        ' корректировка Порядкового номера изменений
        Common.FiltrInputNumber(tbN_PS_MOD)
    End Sub

    ' Код валюты цены - изменение выбранного элемента
    Private Sub cmbKVALK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKVALK.SelectedIndexChanged
        ' This handler also runs when FillFields sets SelectedIndex, so the name appears on load
        ' in edit mode. The same lookup is repeated in the KeyDown and Validated handlers.
        Dim strValw_Name As String                    ' наименование валюты
        Dim intRC As Integer                          ' код возврата процедуры

        ' получаем наименование валюты
        intRC = VK.VALW_GetName(Trim(cmbKVALK.Text), strValw_Name)
        If intRC = 0 Then
            tbNameValw.Text = strValw_Name
        Else
            tbNameValw.Text = ""
        End If
    End Sub

    ' кнопка ВЫХОД
    Private Sub cmbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExit.Click
        ' Esc also reaches this button, because it is the form's CancelButton.
        Me.Close()
    End Sub

    ' KeyPress
    Private Sub FrmKontrakt_CreditD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' KeyPreview is on, so this sees Enter typed in any control before that control does. The
        ' KeyDown handlers still move focus because key-down comes before key-press.
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    ' Погашение за счёт валютной выручки - изменение текста в поле
    Private Sub tbF2_R3_G8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbF2_R3_G8.TextChanged
        ' корректировка Погашения за счёт валютной выручки
        Common.FiltrInputSum(tbF2_R3_G8)
    End Sub

    ' Погашение за счёт валютной выручки - потеря фокуса
    Private Sub tbF2_R3_G8_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R3_G8.LostFocus
        ' форматирование Суммы
        Common.FormatInputSum(tbF2_R3_G8)
    End Sub

    ' Код срока погашения по кредитному договору - нажатие клавиши (для отлова нажатия на клавишу Enter при выборе из списка)
    Private Sub cmbF2_R3_G10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbF2_R3_G10.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

End Class
End Namespace
