' Adds, corrects and deletes one debt-change record of a passport (ПС). The caller sets the shared
' fields for mode, resident, passport, record id and the 138I flag before the form loads. On load
' the form fills the kind and currency lists and, in correction mode, reads the record through a
' stored procedure. Saving runs Check and then an insert or update procedure, whose RC result code
' is turned into a message. On success the form asks FrmPS_Credit or FrmPS_Credit_138I, chosen by
' Priz_138I, to reload its grid. The key handlers move focus on Enter and keep the currency name
' and the calculate button up to date.
Namespace VELVATIX
Public Class FrmZADOLD

    ''' <summary>
    ''' When True the form works in insert mode: caption, button text, AddZadol on save, and btnCalc
    ''' can be enabled. When False, Load reads the record named by the saved ids and save calls
    ''' EditZadol.
    ''' </summary>
    Public Shared Priz_ADD As Boolean = False       'Признак добавление
    Public Shared RESIDENT_ID_Saved As Integer = 0  'Запоминаем RESIDENT_ID, чтобы если пользователь позовет следующий паспорт,то  изменения записывались у текущего заемщика
    Public Shared PS_ID_Saved As Integer = 0        'Запоминаем PS_ID, чтобы если пользователь позовет следующий паспорт,то изменения записывались у текущего ПС
    Public Shared ID_Saved As Integer = 0           'Запоминаем IZM_ID, чтобы после корректировки заново ее прочитать
    ''' <summary>
    ''' Chooses the parent form that supplies the passport open and close dates to Check and whose
    ''' grid is reloaded after a successful insert, update or delete: FrmPS_Credit when False,
    ''' FrmPS_Credit_138I when True.
    ''' </summary>
    Public Shared Priz_138I As Boolean = False


    ''' <summary>
    ''' The order matters: both lists are filled before FillFields, because FillFields selects items
    ''' by exact text. A stored value missing from a list leaves that combo with nothing selected.
    ''' </summary>
    Private Sub FrmZADOLD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Only the save button is disabled for this role. The fields stay editable, and
        ' DeleteZadol is not affected by this check.
        If gUserRole = "AUDIT" Then
            'признак того, что роль пользователя позволяет только смотреть
            BtnAdd.Enabled = False
        End If

        ' The positions of these two entries matter. Index 0 and index 1 map to the KOD codes in
        ' AddZadol and EditZadol, and only index 1 allows btnCalc to be enabled, so reordering
        ' them changes what is stored.
        cmbKOD.Items.Clear()
        cmbKOD.Items.Add("Начисление начальной задолженности в новой валюте")
        cmbKOD.Items.Add("Списание текущей задолженности в старой валюте")
        cmbKOD.SelectedIndex = -1


        cmbVALK.Items.Clear()
        ' Fills the currency list for the saved resident and passport. The selection is cleared
        ' only when the call returns 0.
        If VK.DogovorVALKReadForCmb(RESIDENT_ID_Saved, PS_ID_Saved, 0, cmbVALK) = 0 Then
            cmbVALK.SelectedIndex = -1
        End If

        If Priz_ADD = True Then             'изменения добавляются
            Me.Text = "Добавление сведений об изменении задолженности"
            BtnAdd.Text = "Добавить"
        Else
            Me.Text = "Коррекция сведений об изменении задолженности"
            BtnAdd.Text = "Записать"
            ' The three handlers that enable btnCalc also require Priz_ADD, so the button stays
            ' off for the whole correction session.
            btnCalc.Enabled = False
            'запрещаем коррекцию при автоначислении.т.к. это только при добавлении
            FillFields()       'читаем данные в группы
        End If
    End Sub

    ''' <summary>
    ''' Reads the single record keyed by resident, passport and record id. Each null column gives an
    ''' empty field or no selection.
    ''' </summary>
    Private Sub FillFields()
        'Процедура заполняет поля данными из БД при коррекции.

        Dim DA As SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        Dim SQLString As String

        'выбираем информацию о случае изменения договора
        Try
            SQLString = "EXECUTE U_PS_IZMEN_ZADOL_SELECT_BY_ID" & _
                        " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                        ", @PS_ID       = " & PS_ID_Saved.ToString & _
                        ", @IZM_ID      = " & ID_Saved.ToString

            DA = New SqlClient.SqlDataAdapter(SQLString, gConString)
            DA.Fill(DS)

            ' An empty result means the record is no longer there. The form is closed
            ' from inside Load, so it is never shown.
            If DS.Tables(0).Rows.Count <= 0 Then
                MsgError("Информация об изменении задолженности не найдена. Обновите список изменений задолженности.", Me.Text)
                Me.Close()      'при ошибке ничего не выводим и уходим из формы
                Exit Sub
            End If

            'дата изменения задолженности
            If IsDBNull(DS.Tables(0).Rows(0)("D_IZM")) Then
                tbD_IZM.Text = ""
            Else
                ' Shown as dd.MM.yyyy, the same text that FormatDateForEqual in Check and
                ' FormatDateForSQL on save later read back from this box.
                tbD_IZM.Text = Format(CDate(DS.Tables(0).Rows(0)("D_IZM")), "dd.MM.yyyy")
            End If

            'вид изменения задолженности
            If IsDBNull(DS.Tables(0).Rows(0)("DESCRIPTION")) Then
                cmbKOD.SelectedIndex = -1
            Else
                ' DESCRIPTION must match one of the two kind texts exactly after trimming.
                ' Otherwise the combo is left unselected, and saving stops either at the kind
                ' check in Check or at the Case Else in AddZadol or EditZadol.
                cmbKOD.SelectedIndex = cmbKOD.FindStringExact(Trim(DS.Tables(0).Rows(0)("DESCRIPTION")))    'устанавливаем значение 
            End If


            'валюта цены кредитного договора
            If IsDBNull(DS.Tables(0).Rows(0)("VALK")) Then
                cmbVALK.SelectedIndex = -1
            Else
                ' Setting SelectedIndex fires cmbVALK_SelectedIndexChanged, which fills tbNAMEV
                ' with the currency name.
                cmbVALK.SelectedIndex = cmbVALK.FindStringExact(Trim(DS.Tables(0).Rows(0)("VALK")))    'устанавливаем значение 
            End If


            'Сумма изменения задолженности
            If IsDBNull(DS.Tables(0).Rows(0)("SUMK")) Then
                tbSUMK.Text = ""
            Else
                ' The amount is shown exactly as the database returns it. FormatInputSum reformats
                ' it only when the field later loses focus.
                tbSUMK.Text = Trim(DS.Tables(0).Rows(0)("SUMK"))
            End If

            'Примечание
            If IsDBNull(DS.Tables(0).Rows(0)("PRIM")) Then
                tbPRIM.Text = ""
            Else
                tbPRIM.Text = Trim(DS.Tables(0).Rows(0)("PRIM"))
            End If


        Catch ex As Exception
            ' A failure is only reported. The form stays open with whatever fields were filled
            ' before the exception.
            MsgError("Ошибка при выполнении хранимой процедуры " & _
                     "U_PS_IZMEN_ZADOL_SELECT_BY_ID: " & Chr(13) & Chr(10) & _
                     ex.Message.ToString, Me.Text)
        Finally
            ' This runs on every path, including the Exit Sub after an empty result.
            gConString.Close()

        End Try
    End Sub

    ''' <summary>
    ''' The shared flag is read at click time, not copied at load.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        'Процедура служит для обработки кнопки выполнения основной процедуры.

        If Priz_ADD Then 'добавление сведений
            AddZadol()
        Else
            EditZadol() 'коррекция сведений  
        End If

    End Sub

    ''' <summary>
    ''' Works only from the shared saved ids, so the caller must set RESIDENT_ID_Saved, PS_ID_Saved,
    ''' ID_Saved and Priz_138I for the row to delete before calling. The confirmation dialog
    ''' defaults to Cancel.
    ''' </summary>
    Public Shared Sub DeleteZadol()
        'Процедура удаляет запись о случае изменения задолженности.

        Dim DA As SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        Dim SQLString As String
        Dim RC As Integer
        Dim I As Integer

        I = MsgBox("Вы действительно хотите удалить сведения об изменении задолженности ?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, "Удаление сведений об изменении задолженности")

        ' Only OK reaches the database. Cancel does nothing.
        If I = MsgBoxResult.Ok Then

            Try
                ' The three ids are integers placed into the command text. The user name goes in
                ' as a parameter, and the concatenation with "" turns a Nothing name into an empty
                ' string.
                SQLString = "EXECUTE U_PS_IZMEN_ZADOL_DELETE " & _
                            " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                            ", @PS_ID       = " & PS_ID_Saved.ToString & _
                            ", @IZM_ID      = " & ID_Saved.ToString & ", @USER_ID	    = @USER_ID_VALUE" & _
                            ",  @RC          = 0"

                DA = New SqlClient.SqlDataAdapter(SQLString, gConString)
                DA.SelectCommand.Parameters.AddWithValue("@USER_ID_VALUE", gAppUserName & "")
                DA.Fill(DS)

                ' RC is taken from the first row of the first result table. If the procedure
                ' returns no rows, the indexing throws and the catch below reports it as a
                ' procedure error.
                RC = CInt(DS.Tables(0).Rows(0).Item("RC"))

                ' RC 0 means success. 10, 100 and 200 are named errors, and any other value is
                ' shown as unhandled. The grid is reloaded with 0 because the deleted row can no
                ' longer be selected.
                Select Case RC
                    Case 10
                        MsgError("Ошибка при удалении сведений об изменении задолженности.", "Удаление сведений об изменении задолженности")
                    Case 100
                        MsgError("Ошибка при регистрации события.", "Удаление сведений об изменении задолженности")
                    Case 200
                        MsgError("Ошибка при записи даты коррекции в ПС.", "Удаление сведений об изменении задолженности")
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, "Удаление сведений об изменении задолженности")
                        If Priz_138I = False Then
                            FrmPS_Credit.Load_ZADOL(0)       'перегружаем грид
                        Else
                            FrmPS_Credit_138I.Load_ZADOL(0)       'перегружаем грид
                        End If

                    Case Else
                        MsgError("Необработанный код возврата процедуры " & _
                                 "U_PS_IZMEN_ZADOL_DELETE: " & RC.ToString, "Сообщение для программиста")
                End Select

            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры " & _
                          "U_PS_IZMEN_ZADOL_DELETE: " & Chr(13) & Chr(10) & _
                          ex.Message.ToString, "Удаление сведений об изменении задолженности")
            Finally
                gConString.Close()
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure, focusing the offending
    ''' field. The order is: kind, date present, date not in the future, not before the passport
    ''' date, not before the fixed lower bound, before the cutoff, not after the close date,
    ''' currency present and known, amount positive. It returns True only after every check passes.
    ''' </summary>
    Private Function Check() As Boolean
        'Проверка правильности заполнения полей
        Dim NameV As String
        Check = False

        If cmbKOD.Text.Trim.Length = 0 Then
            'нет вида изменения задолженности
            Beep()
            MsgBox("Отсутствует вид изменения задолженности.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            cmbKOD.Focus()
            Exit Function
        End If

        '1 дата изменения задолжности
        If tbD_IZM.Text.Trim.Length = 0 Then
            'не заполнена дата списания задолженности
            Beep()
            MsgBox("Некорректное значение даты изменения задолженности.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            tbD_IZM.Focus()
            Exit Function
        End If

        ' Both sides go through FormatDateForEqual, and today is first formatted as dd.MM.yyyy, so
        ' the comparison uses one representation for both dates.
        If FormatDateForEqual(tbD_IZM.Text.Trim) > FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
            'дата изменения задолжности задолженности меньше текущей даты
            Beep()
            MsgBox("Дата изменения задолженности не должна быть позже текущей даты.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            tbD_IZM.Focus()
            Exit Function
        End If

        ' The passport-date check runs only when the parent's D_PS text is filled. For example,
        ' with D_PS empty, any date passes this step.
        If Priz_138I = False Then
            If FrmPS_Credit.D_PS.Text.Trim.Length > 0 Then
                If FormatDateForEqual(tbD_IZM.Text.Trim) < FormatDateForEqual(FrmPS_Credit.D_PS.Text.Trim) Then
                    'дата изменения задолжности задолженности больше даты оформления ПС
                    Beep()
                    MsgBox("Дата изменения задолженности не должна быть раньше даты оформления ПС.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                    tbD_IZM.Focus()
                    Exit Function
                End If
            End If
        Else
            If FrmPS_Credit_138I.D_PS.Text.Trim.Length > 0 Then
                If FormatDateForEqual(tbD_IZM.Text.Trim) < FormatDateForEqual(FrmPS_Credit_138I.D_PS.Text.Trim) Then
                    'дата изменения задолжности задолженности больше даты оформления ПС
                    Beep()
                    MsgBox("Дата изменения задолженности не должна быть раньше даты оформления ПС.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                    tbD_IZM.Focus()
                    Exit Function
                End If
            End If
        End If

        ' The comparison is strict, so a date equal to the bound passes.
        If FormatDateForEqual(tbD_IZM.Text.Trim) < FormatDateForEqual("18.06.2004") Then
            Beep()
            MsgBox("Дата изменения задолженности не должна быть раньше 18.06.2004.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            tbD_IZM.Focus()
            Exit Function
        End If

        ' The cutoff is inclusive: a date equal to it is rejected. Only the message wording
        ' depends on the kind, index 0 or any other.
        If FormatDateForEqual(tbD_IZM.Text.Trim) >= FormatDateForEqual("01.10.2012") Then
            Beep()
            If cmbKOD.SelectedIndex = 0 Then
                MsgBox("Дата изменения задолженности должна быть меньше даты вступления в силу 138-И." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & _
                       "Для начисления начальной задолженности в новой валюте для ПС с типом '5' используйте ПД с кодом 12_4." & Chr(13) & Chr(10) & _
                       "Для начисления начальной задолженности в новой валюте для ПС с типом '6' используйте ПД с кодом 12_3." & Chr(13) & Chr(10) _
                       , MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            Else
                MsgBox("Дата изменения задолженности должна быть меньше даты вступления в силу 138-И." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & _
                       "Для списания текущей задолженности в старой валюте для ПС с типом '5' используйте ПД с кодом 13_3." & Chr(13) & Chr(10) & _
                       "Для списания текущей задолженности в старой валюте для ПС с типом '6' используйте ПД с кодом 13_4." & Chr(13) & Chr(10) _
                       , MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)

            End If


            tbD_IZM.Focus()
            Exit Function
        End If

        ' The close-date check runs only when the parent's D_CLOSE is filled. A date equal to the
        ' close date passes, because the comparison is strict.
        If Priz_138I = False Then
            If FrmPS_Credit.D_CLOSE.Text.Trim.Length > 0 Then
                If FormatDateForEqual(tbD_IZM.Text.Trim) > FormatDateForEqual(FrmPS_Credit.D_CLOSE.Text.Trim) Then
                    'дата изменения задолжности задолженности меньше даты закрытия ПС
                    Beep()
                    MsgBox("Дата изменения задолженности не должна быть позже даты закрытия ПС.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                    tbD_IZM.Focus()
                    Exit Function
                End If
            End If
        Else
            If FrmPS_Credit_138I.D_CLOSE.Text.Trim.Length > 0 Then
                If FormatDateForEqual(tbD_IZM.Text.Trim) > FormatDateForEqual(FrmPS_Credit_138I.D_CLOSE.Text.Trim) Then
                    'дата изменения задолжности задолженности меньше даты закрытия ПС
                    Beep()
                    MsgBox("Дата изменения задолженности не должна быть позже даты закрытия ПС.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                    tbD_IZM.Focus()
                    Exit Function
                End If
            End If
        End If


        '2 код валюты цены кредитного договора
        If cmbVALK.Text.Trim.Length = 0 Then
            'нет кода валюты цены кредитного договора
            Beep()
            MsgBox("Отсутствует код валюты цены кредитного договора.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            cmbVALK.Focus()
            Exit Function
        End If
        'для кода валюты цены кредитного договора должна быть запись в справочнике валют
        VK.VALW_GetName(cmbVALK.Text.Trim, NameV)

        If NameV.Trim.Length = 0 Then
            'код валюты отсутствует в справочнике
            Beep()
            MsgBox("Код валюты отсутствует в справочнике.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            cmbVALK.Focus()
            tbNAMEV.Text = ""
            Exit Function
        End If

        '3 сумма изменения задолжности
        If tbSUMK.Text.Trim.Length = 0 Then
            'пустая сумма изменения задолженности
            Beep()
            MsgBox("Отсутствует сумма изменения задолженности.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            tbSUMK.Focus()
            Exit Function
        Else
            Try
                ' A non-numeric text makes CDbl throw, and the Catch treats it as invalid. For
                ' example, the text 12a throws, and -5 converts to -5, which is at most 0 and so
                ' is rejected.
                If CDbl(tbSUMK.Text) <= 0 Then
                    '0 на вход
                    Beep()
                    MsgBox("Некорректное значение суммы изменения задолженности.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                    tbSUMK.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                MsgBox("Некорректное значение суммы изменения задолженности.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                tbSUMK.Focus()
                Exit Function
            End Try
        End If

        'примечание в старом формате - никаких проверок на наличчие

        Check = True
    End Function

    Private Sub tbD_IZM_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_IZM.TextChanged
        ' Every edit of the date text goes through FiltrInputDate. FormatInputDate then normalizes
        ' it on leave, and that is the text Check and the SQL formatter read.
        FiltrInputDate(tbD_IZM)
    End Sub

    Private Sub tbD_IZM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_IZM.LostFocus
        FormatInputDate(tbD_IZM)
    End Sub

    Private Sub tbD_IZM_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_IZM.GotFocus
        ' Sets the selection length to zero when the field gets focus, so the existing text is not
        ' selected for overtyping.
        tbD_IZM.SelectionLength = 0
    End Sub

    Private Sub tbD_IZM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_IZM.KeyDown
        ' Enter moves through the fields in a loop: date, kind, currency, amount, note, then back
        ' to date.
        If e.KeyCode = Keys.Enter Then
            cmbKOD.Focus()
        End If
    End Sub

    Private Sub cmbVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALK.KeyPress
        If CStr(e.KeyChar) = vbCr Then
            'по нажатию клавиши Enter выводится звуковой сигнал. Блокируем его
            e.Handled = True
        End If
    End Sub

    Private Sub cmbVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbSUMK.Focus()
        End If
    End Sub

    Private Sub tbSUMK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged
        ' FiltrInputSumMinus filters the typed amount, but Check still requires a value above zero
        ' before saving.
        FiltrInputSumMinus(tbSUMK)
    End Sub

    Private Sub tbSUMK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus
        FormatInputSum(tbSUMK)
    End Sub

    Private Sub tbSUMK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.GotFocus
        tbSUMK.SelectionLength = 0
    End Sub

    Private Sub tbSUMK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK.KeyDown
        If e.KeyCode = Keys.Enter Then
            'переходим в поле Примечание
            tbPRIM.Focus()
        End If
    End Sub

    ''' <summary>
    ''' This handler only refreshes the currency name. TextChanged and Validated also refresh the
    ''' name and, in addition, update btnCalc.
    ''' </summary>
    Private Sub cmbVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.SelectedIndexChanged
        'Процедура вызывается при смене параметра в комбобоксе
        '2 код валюты цены кредитного договора
        Dim NameV As String

        If cmbVALK.Text.Trim.Length > 0 Then
            VK.VALW_GetName(cmbVALK.Text.Trim, NameV)
            tbNAMEV.Text = NameV
        Else
            tbNAMEV.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' For an unknown code, the error is shown and focus moves back to the combo. The value itself
    ''' stays in place, and Check rejects it at save time.
    ''' </summary>
    Private Sub cmbVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.Validated
        Dim NameV As String

        If cmbVALK.Text.Trim.Length > 0 Then
            VK.VALW_GetName(cmbVALK.Text.Trim, NameV)
            tbNAMEV.Text = NameV
            If NameV.Trim.Length = 0 Then
                'код валюты отсутствует в справочнике
                MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
                cmbVALK.Focus()
            End If
        Else
            tbNAMEV.Text = ""
        End If

        ' The same enabling rule appears in three handlers: kind index 1, a non-empty currency,
        ' and insert mode. For example, in correction mode with kind index 1 and any currency, the
        ' button stays disabled.
        If cmbKOD.SelectedIndex = 1 And cmbVALK.Text.Trim.Length > 0 And Priz_ADD Then
            btnCalc.Enabled = True
        Else
            btnCalc.Enabled = False
        End If
    End Sub

    Private Sub FrmZADOLD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If CStr(e.KeyChar) = vbCr Then
            'по нажатию клавиши Enter выводится звуковой сигнал. Блокируем его
            e.Handled = True
        End If
    End Sub

    Private Sub BtnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        'выход
        Me.Close()
    End Sub

    Private Sub cmbKOD_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKOD.SelectedIndexChanged
        ' The rule is re-evaluated on a kind change, because both inputs of the rule can change
        ' independently.
        If cmbKOD.SelectedIndex = 1 And cmbVALK.Text.Trim.Length > 0 And Priz_ADD Then
            btnCalc.Enabled = True
        Else
            btnCalc.Enabled = False
        End If
    End Sub

    Private Sub cmbKODZ_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbVALK.Focus()
        End If
    End Sub

    Private Sub cmbKODZ_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKOD.KeyPress
        If CStr(e.KeyChar) = vbCr Then
            'по нажатию клавиши Enter выводится звуковой сигнал. Блокируем его
            e.Handled = True
        End If
    End Sub

    Private Sub tbPRIM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbPRIM.KeyPress
        If CStr(e.KeyChar) = vbCr Then
            'по нажатию клавиши Enter выводится звуковой сигнал. Блокируем его
            e.Handled = True
        End If
    End Sub

    Private Sub tbPRIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPRIM.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the note wraps back to the date field, which closes the Enter loop.
            tbD_IZM.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every keystroke, so VALW_GetName is called for each partial code typed.
    ''' </summary>
    Private Sub cmbVALK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.TextChanged
        Dim NameV As String

        If cmbVALK.Text.Trim.Length > 0 Then
            VK.VALW_GetName(cmbVALK.Text.Trim, NameV)
            tbNAMEV.Text = NameV
        Else
            tbNAMEV.Text = ""
        End If

        If cmbKOD.SelectedIndex = 1 And cmbVALK.Text.Trim.Length > 0 And Priz_ADD Then
            btnCalc.Enabled = True
        Else
            btnCalc.Enabled = False
        End If
    End Sub

    Private Sub btnCalc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalc.Click
        ' Overwrites the amount with the calculated value as returned. FormatInputSum reformats it
        ' when the amount field loses focus.
        tbSUMK.Text = CalcSUMK()
    End Sub

    ''' <summary>
    ''' Asks the procedure for the current debt of the saved resident and passport in the given
    ''' currency and returns SUM_ZADOL from the first row as text. On an exception the error is
    ''' shown and no value is assigned to the result.
    ''' </summary>
    Private Function CalcSUMK() As String

        Dim DA As SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        Dim SQLString As String


        Try
            SQLString = "EXECUTE U_PS_CALC_SUM_ZADOL" & _
                        "  @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                        ", @PS_ID       = " & PS_ID_Saved.ToString & _
                        ", @VALK        = @VALK_VALUE" & _
                        ", @SUM_ZADOL   = 0 "

            'вычисляем сумму задолженности для заполнения поля сумма начисления / списания.
            DA = New SqlClient.SqlDataAdapter(SQLString, gConString)
            ' The parameter takes the typed combo text, so it need not be one of the listed items.
            DA.SelectCommand.Parameters.AddWithValue("@VALK_VALUE", cmbVALK.Text.Trim)

            DA.Fill(DS)

            CalcSUMK = DS.Tables(0).Rows(0).Item("SUM_ZADOL").ToString

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_CALC_SUM_ZADOL: " & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try

    End Function
    ''' <summary>
    ''' Check runs first, then the selected kind is mapped to KOD. The Case Else is reached when the
    ''' kind text is non-empty but no list item is selected.
    ''' </summary>
    Private Sub AddZadol()
        'обработка добавления или коррекции изменения задолженности 
        Dim DA As SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        Dim SQLString As String
        Dim KOD As String
        Dim RC As Integer

        If Check() = False Then
            Exit Sub
        End If

        ' Index 0 maps to 00151 and index 1 to 00152. EditZadol uses the same mapping, so the two
        ' must be changed together.
        Select Case cmbKOD.SelectedIndex
            Case 0
                '10.начисление начальной задолженности в руб.
                KOD = "00151"
            Case 1
                '11.списание текущей задолженности в руб.
                KOD = "00152"
            Case Else
                MsgError("Отсутствует вид изменения задолженности.", Me.Text)
                cmbKOD.Focus()
                Exit Sub
        End Select

        Try
            ' The date and amount go into the text through FormatDateForSQL and FormatSumForSQL.
            ' Currency, note and user are passed as parameters. RC and IZM_ID are sent as 0, and
            ' their results are read from the returned row.
            SQLString = "EXECUTE U_PS_IZMEN_ZADOL_INSERT" & _
                        " @RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & _
                        ", @PS_ID         = " & PS_ID_Saved.ToString & _
                        ", @D_IZM         = " & FormatDateForSQL(tbD_IZM.Text.Trim) & _
                        ", @KOD           = '" & KOD & "'" & _
                        ",  @VALK          = @VALK_VALUE" & _
                        ",  @SUMK          = " & FormatSumForSQL(tbSUMK.Text.Trim) & _
                        ", @PRIM          = @PRIM_VALUE" & _
                        ", @USER_ID	     = @USER_ID_VALUE" & _
                        ", @RC            = 0" & _
                        ", @IZM_ID        = 0"

            DA = New SqlClient.SqlDataAdapter(SQLString, gConString)
            DA.SelectCommand.Parameters.AddWithValue("@VALK_VALUE", cmbVALK.Text.Trim)
            ' An empty note is stored as DBNull, not as an empty string.
            DA.SelectCommand.Parameters.AddWithValue("@PRIM_VALUE", IIf(tbPRIM.Text.Trim.Length = 0, DBNull.Value, tbPRIM.Text.Trim))
            DA.SelectCommand.Parameters.AddWithValue("@USER_ID_VALUE", gAppUserName & "")
            DA.Fill(DS)

            ' Besides the message codes, this path has code 20 for a failed identifier. On success
            ' the new IZM_ID from the same row is passed to the parent so it can select the new
            ' grid row.
            RC = CInt(DS.Tables(0).Rows(0).Item("RC"))

            Select Case RC
                Case 10
                    MsgError("Ошибка при добавлении.", Me.Text)
                Case 20
                    MsgError("Ошибка при вычислении идентификатора.", Me.Text)
                Case 40
                    MsgError("Код валюты цены кредитного договора не найден в справочнике.", Me.Text)
                Case 50
                    MsgError("Код валюты цены кредитного договора не соответствует " & Chr(13) & Chr(10) & _
                             "коду валюты, указанному в Паспорте сделки, и не найден " & Chr(13) & Chr(10) & _
                             "среди кодов валют в предыдущих условиях кредитного договора.", Me.Text)
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                Case 200
                    MsgError("Ошибка при записи даты коррекции в ПС.", Me.Text)
                Case 0
                    MsgBox("Информация добавлена в базу данных.", MsgBoxStyle.Information, Me.Text)
                    If Priz_138I = False Then
                        FrmPS_Credit.Load_ZADOL(CInt(DS.Tables(0).Rows(0)("IZM_ID")))       'перегружаем грид
                    Else
                        FrmPS_Credit_138I.Load_ZADOL(CInt(DS.Tables(0).Rows(0)("IZM_ID")))       'перегружаем грид
                    End If
                    ' The form stays open in insert mode after a success, so the next click
                    ' inserts another record from the same field values.
                    tbD_IZM.Focus()
                Case Else
                    MsgError("Необработанный код возврата процедуры " & _
                             "U_PS_IZMEN_ZADOL_INSERT: " & RC.ToString, "Сообщение для программиста")
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры " & _
                      "U_PS_IZMEN_ZADOL_INSERT: " & Chr(13) & Chr(10) & _
                      ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Validates and maps the kind like AddZadol, then updates the row keyed by the three saved
    ''' ids. ID_Saved is passed to the parent reload so the edited row is selected again.
    ''' </summary>
    Private Sub EditZadol()
        'обработка коррекции изменения задолженности 
        Dim DA As SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        Dim SQLString As String
        Dim KOD As String
        Dim RC As Integer

        If Check() = False Then
            Exit Sub
        End If

        Select Case cmbKOD.SelectedIndex
            Case 0
                '10.начисление начальной задолженности в руб.
                KOD = "00151"
            Case 1
                '11.списание текущей задолженности в руб.
                KOD = "00152"
            Case Else
                MsgError("Отсутствует вид изменения задолженности.", Me.Text)
                cmbKOD.Focus()
                Exit Sub
        End Select

        Try
            SQLString = "EXECUTE U_PS_IZMEN_ZADOL_UPDATE" & _
                         " @RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & _
                         ", @PS_ID         = " & PS_ID_Saved.ToString & _
                         ", @IZM_ID        = " & ID_Saved.ToString & _
                         ", @D_IZM         = " & FormatDateForSQL(tbD_IZM.Text.Trim) & _
                         ", @KOD           = '" & KOD & "'" & _
                         ",  @SUMK          = " & FormatSumForSQL(tbSUMK.Text.Trim) & _
                         ", @VALK          = @VALK_VALUE" & _
                         ",  @PRIM          = @PRIM_VALUE" & _
                        ", @USER_ID	     = @USER_ID_VALUE" & _
                        ", @RC            = 0"
            DA = New SqlClient.SqlDataAdapter(SQLString, gConString)
            DA.SelectCommand.Parameters.AddWithValue("@VALK_VALUE", cmbVALK.Text.Trim)
            DA.SelectCommand.Parameters.AddWithValue("@PRIM_VALUE", IIf(tbPRIM.Text.Trim.Length = 0, DBNull.Value, tbPRIM.Text.Trim))
            DA.SelectCommand.Parameters.AddWithValue("@USER_ID_VALUE", gAppUserName & "")
            DS.Clear()
            DA.Fill(DS)

            RC = CInt(DS.Tables(0).Rows(0).Item("RC"))

            ' There is no case for 20 here, so that value would reach Case Else as unhandled.
            Select Case RC
                Case 10
                    MsgError("Ошибка при коррекции.", Me.Text)
                Case 40
                    MsgError("Код валюты цены кредитного договора не найден в справочнике.", Me.Text)
                Case 50
                    MsgError("Код валюты цены кредитного договора не соответствует " & Chr(13) & Chr(10) & _
                             "коду валюты, указанному в Паспорте сделки, и не найден " & Chr(13) & Chr(10) & _
                             "среди кодов валют в предыдущих условиях кредитного договора.", Me.Text)
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                Case 200
                    MsgError("Ошибка при записи даты коррекции в ПС.", Me.Text)
                Case 0
                    ' The form stays open after a success, so another save rewrites the same
                    ' record again.
                    MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, Me.Text)
                    If Priz_138I = False Then
                        FrmPS_Credit.Load_ZADOL(ID_Saved)       'перегружаем грид
                    Else
                        FrmPS_Credit_138I.Load_ZADOL(ID_Saved)       'перегружаем грид
                    End If
                    tbD_IZM.Focus()
                Case Else
                    MsgError("Необработанный код возврата процедуры " & _
                             "U_PS_IZMEN_ZADOL_UPDATE: " & RC.ToString, "Сообщение для программиста")
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры " & _
                      "U_PS_IZMEN_ZADOL_UPDATE: " & Chr(13) & Chr(10) & _
                      ex.Message.ToString, Me.Text)
        Finally
            ' Runs on success, on error and after any returned RC.
            gConString.Close()

        End Try

    End Sub

End Class
End Namespace
