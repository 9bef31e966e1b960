' Adds or edits one counterparty row through the U_IN_PART_INSERT, U_IN_PART_UPDATE and
' U_IN_PART_SELECT_BY_ID stored procedures, and deletes one through U_IN_PART_DELETE. The caller
' sets the shared Priz_ADD and ID_Saved before showing the form. Load fills the two country combos
' and, in edit mode, copies the stored row into the controls. The action button then goes to the
' insert or the update routine; each runs Check, reads the RC code from the procedure's result row
' and, on success, refreshes FrmIn_Partner and FrmIn_Part_Banks. The code and name combos are kept
' on the same item index by paired handlers.
Option Explicit On

Imports System.Data.SqlClient

Namespace LANMERIA
Public Class FrmIn_PartnerD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read only by Clear_Window, which runs only after a successful insert, so it decides whether
    ''' the inputs reset for the next record or keep the values just saved.
    ''' </summary>
    Public Shared Priz_Clear_Fields As Boolean = False  'False - Не очищать поля формы при запуске формы в режиме "ДОБАВИТЬ"
    ''' <summary>
    ''' Shared mode switch read in Load and again on every button click, so it must be set before
    ''' the form is shown and applies to every instance of the form.
    ''' </summary>
    Public Shared Priz_ADD As Boolean = False
    ''' <summary>
    ''' Record key used by FillFields, EditInPart and the shared DeleteIn_Partner. It is
    ''' concatenated into the EXECUTE text as an integer, so the default 0 is sent as PARTNER_ID =
    ''' 0.
    ''' </summary>
    Public Shared ID_Saved As Integer = 0

    Private Sub FrmIn_PartnerD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The AUDIT role only disables the action button; the fields stay editable, but nothing
        ' can be saved from this form.
        If gUserRole = "AUDIT" Then
            '----НЕТ полных прав (Права на редактирование)
            '===================
            BtnAdd.Enabled = False
        End If

        '----ЗАПОЛНЕНИЕ КОМБО-БОКСА КОД-СТРАНА и НАИМЕНОВАНИЕ СТРАНЫ
        '===========================================================
        CmbCountry.Items.Clear()
        CmbNameCountry.Items.Clear()
        ' A non-zero result ends Load at once, leaving the title, the button text and the
        ' edit-mode fields unset. Index 0 in both combos makes the first country the default for a
        ' new record; the two lists are matched by position throughout the form.
        If VK.CountryRead(CmbNameCountry, CmbCountry) <> 0 Then Exit Sub
        CmbCountry.SelectedIndex = 0
        CmbNameCountry.SelectedIndex = 0
        '===========================================================

        '--ФОРМА ЗАПУЩЕНА В РЕЖИМЕ "ДОБАВИТЬ" или в режиме "КОРРЕКТИРОВАТЬ"
        '==================================================================
        If Priz_ADD = True Then

            Me.Text = "Добавление Иностранного контрагента"
            BtnAdd.Text = "Добавить"
        Else

            Me.Text = "Коррекция информации об Иностранном контрагенте"
            BtnAdd.Text = "Записать"

            FillFields()
        End If


    End Sub

    ''' <summary>
    ''' Reads the row for ID_Saved and copies its columns into the controls, trimming strings and
    ''' mapping NULL to an empty field, an unselected country or an unchecked box.
    ''' </summary>
    Private Sub FillFields()
        '==================================
        'ЗАПОЛНИТЬ ПОЛЯ ФОРМЫ ДАННЫМИ ОБ ИНОСТРАНОМ КОНТРАГЕНТЕ
        '==================================

        Dim MyDataAdapter As SqlDataAdapter
        Dim MyDataSet As New DataSet

        Try
            MyDataAdapter = New SqlDataAdapter _
            ("EXECUTE U_IN_PART_SELECT_BY_ID " & _
             " @PARTNER_ID     = " & ID_Saved.ToString _
            , gConString)

            MyDataAdapter.Fill(MyDataSet)

            ' No row means the record is gone, so the dialog is closed once Load has finished.
            If (MyDataSet.Tables(0).Rows.Count) <= 0 Then
                Common.MsgError("Иностранный контрагент не найден. Обновите список Иностранных контрагентов.", Me.Text)
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                Exit Sub
            End If

            If IsDBNull(MyDataSet.Tables(0).Rows(0).Item("NAMEP")) Then
                TxtName.Text = ""
            Else
                TxtName.Text = Trim(CStr(MyDataSet.Tables(0).Rows(0).Item("NAMEP")))
            End If

            If IsDBNull(MyDataSet.Tables(0).Rows(0).Item("KODS")) Then
                CmbCountry.SelectedIndex = -1
                CmbNameCountry.SelectedIndex = -1
            Else
                ' When the stored code matches an item, the selection change raises
                ' CmbCountry_SelectedIndexChanged, which moves the name combo to the same index.
                CmbCountry.Text = Trim(CStr(MyDataSet.Tables(0).Rows(0).Item("KODS")))
            End If

            If IsDBNull(MyDataSet.Tables(0).Rows(0).Item("INN")) Then
                tbINN.Text = ""
            Else
                tbINN.Text = Trim(CStr(MyDataSet.Tables(0).Rows(0).Item("INN")))
            End If

            If IsDBNull(MyDataSet.Tables(0).Rows(0).Item("ADRES")) Then
                tbAdres.Text = ""
            Else
                tbAdres.Text = Trim(CStr(MyDataSet.Tables(0).Rows(0).Item("ADRES")))
            End If

            ' Any non-NULL TYPE checks the box, whatever its value; both writers store only "F" or
            ' NULL.
            If IsDBNull(MyDataSet.Tables(0).Rows(0).Item("TYPE")) Then
                ChkFIZFACE_FLAG.Checked = False
            Else
                ChkFIZFACE_FLAG.Checked = True
            End If

            Exit Sub

        Catch ex As Exception
            ' On failure the form stays open, holding whatever fields were filled before the
            ' exception.
            Common.MsgError("Ошибка чтения информации из таблицы U_IN_PART." _
                          & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            ' Finally also runs on the early Exit Sub paths above, including the not-found branch.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The mode is tested on each click rather than once at Load.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        '----ПРОВЕРКА и ДОБАВЛЕНИЕ в ТАБЛИЦУ U_IN_PART
        '================================================
        If Priz_ADD = True Then
            Call AddInPart()
        Else
            Call EditInPart()
        End If
    End Sub

    Private Sub AddInPart()
        '----ПРОВЕРКА и ДОБАВЛЕНИЕ в ТАБЛИЦУ U_IN_PART
        '-----------------------------------------------------------------------------------------
        Dim MyDataAdapter As SqlDataAdapter
        Dim MyDataSet As New DataSet

        '-----Проверка введенной информации
        '---------------------------------
        If Check() = False Then Exit Sub

        Try

            ' PARTNER_ID and RC are sent as literal zeros; the code reads the new key and the
            ' result code from the first row of the returned result set, not from output
            ' parameters.
            MyDataAdapter = New SqlDataAdapter _
            ("EXECUTE U_IN_PART_INSERT " _
            & "@NAMEP        = @NAMEP" _
            & ", @KODS         = @KODS" _
            & ", @INN          = @INN" _
            & ",  @ADRES        = @ADRES" _
            & ",  @TYPE         = @TYPE" _
            & ", @PARTNER_ID   = 0" _
            & ", @RC           = 0" _
                , gConString)
            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@NAMEP", TxtName.Text.Trim)
            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@KODS", CmbCountry.Text.Trim)
            ' A blank INN or address is stored as NULL rather than an empty string. TYPE is "F"
            ' when the box is checked and NULL otherwise, which is the pair FillFields reads back.
            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@INN", IIf(tbINN.Text.Trim.Length = 0, DBNull.Value, tbINN.Text.Trim))
            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@ADRES", IIf(tbAdres.Text.Trim.Length = 0, DBNull.Value, tbAdres.Text.Trim))
            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@TYPE", IIf(ChkFIZFACE_FLAG.Checked = False, DBNull.Value, "F"))

            MyDataAdapter.Fill(MyDataSet)

            ' If the procedure returns no row or no RC column, this line throws and the Catch
            ' below reports it as an insert error.
            Dim RC As Integer = CInt(MyDataSet.Tables(0).Rows(0).Item("RC"))
            Select Case RC
                Case 10
                    Common.MsgError("Ошибка при добавлении Иностранного контрагента.", Me.Text)
                    Exit Sub
                Case 20
                    Common.MsgError("Ошибка при вычислении идентификатора.", Me.Text)
                    Exit Sub
                Case 90
                    Common.MsgError("Код страны отсутствует в справочнике.", Me.Text)
                    Exit Sub
                Case 30
                    Common.MsgError("Дублирование информации.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Иностранный контрагент добавлен в базу данных.", MsgBoxStyle.Information, Me.Text)
                    ' On RC = 0 the new key is kept in gLastAddedID and passed to both refreshes.
                    ' The extra parentheses make each argument an expression, so it is passed by
                    ' value even to a ByRef parameter and the callee cannot change the stored
                    ' field.
                    gLastAddedID.PARTNER_ID = CInt(MyDataSet.Tables(0).Rows(0).Item("PARTNER_ID"))
                    Call FrmIn_Partner.Load_Grid((gLastAddedID.PARTNER_ID))
                    Call FrmIn_Part_Banks.Load_Cmb((gLastAddedID.PARTNER_ID))
                    ' The form stays open after an insert; Clear_Window decides whether the inputs
                    ' are emptied for the next entry.
                    Call Clear_Window()

                Case Else
                    Common.MsgError("Необработанный код возврата: " + RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

            ' Focus returns to the name field only after success, because every other branch has
            ' already exited.
            TxtName.Focus()
            Exit Sub

        Catch ex As Exception

            Common.MsgError("Ошибка при добавлении Иностранного контрагента в таблицу U_IN_PART." _
                          & vbCrLf & ex.Message.ToString, Me.Text)
            Exit Sub

        Finally

            gConString.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Same flow as AddInPart, with these differences: the key comes from ID_Saved, RC 15 means the
    ''' row no longer exists, there is no code 20, and success leaves the fields as they are.
    ''' </summary>
    Private Sub EditInPart()
        '----ИЗМЕНЕНИЕ в ТАБЛИЦЕ U_IN_PART
        '---------------------------------------------
        Dim MyDataAdapter As SqlDataAdapter
        Dim MyDataSet As New DataSet

        '-----Проверка введенной информации
        '---------------------------------
        If Check() = False Then Exit Sub

        Try

            MyDataAdapter = New SqlDataAdapter _
            ("EXECUTE U_IN_PART_UPDATE " _
            & "  @PARTNER_ID     = " & ID_Saved.ToString _
            & ", @NAMEP          = @NAMEP" _
            & ", @KODS           = @KODS" _
            & ", @INN            = @INN" _
            & ",  @ADRES          = @ADRES" _
            & ",  @TYPE           = @TYPE" _
            & ", @RC             = 0" _
                , gConString)
            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@NAMEP", Trim(TxtName.Text))
            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@KODS", CmbCountry.Text.Trim)
            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@INN", IIf(tbINN.Text.Trim.Length = 0, DBNull.Value, tbINN.Text.Trim))
            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@ADRES", IIf(tbAdres.Text.Trim.Length = 0, DBNull.Value, tbAdres.Text.Trim))
            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@TYPE", IIf(ChkFIZFACE_FLAG.Checked = False, DBNull.Value, "F"))
            MyDataSet.Clear()
            MyDataAdapter.Fill(MyDataSet)

            Dim RC As Integer = CInt(MyDataSet.Tables(0).Rows(0).Item("RC"))
            Select Case RC
                Case 10
                    Common.MsgError("Ошибка при коррекции информации.", Me.Text)
                    Exit Sub
                Case 15
                    Common.MsgError("Иностранный Контрагент не найден. Обновите списочную форму.", Me.Text)
                    Exit Sub
                Case 30
                    Common.MsgError("Дублирование информации.", Me.Text)
                    Exit Sub
                Case 90
                    Common.MsgError("Код страны отсутствует в справочнике.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, Me.Text)
                    ' The grid is repositioned on the edited record, while the banks combo is
                    ' reloaded with the ID from REFRESH.GetCurPARTNER_ID_From_Cmb rather than
                    ' ID_Saved.
                    FrmIn_Partner.Load_Grid(ID_Saved)
                    FrmIn_Part_Banks.Load_Cmb(REFRESH.GetCurPARTNER_ID_From_Cmb)

                Case Else
                    Common.MsgError("Необработанный код возврата: " + RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

            TxtName.Focus()
            Exit Sub

        Catch ex As Exception

            Common.MsgError("Ошибка при коррекции информации об Иностранном контрагенте." _
                          & vbCrLf & ex.Message.ToString, Me.Text)
            Exit Sub

        Finally

            gConString.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Stops at the first failing field, in the order name, country name, country code, and puts
    ''' focus there. With both the name and the country empty, only the name message appears.
    ''' </summary>
    Private Function Check() As Boolean
        '##### ПРОВЕРИТЬ ЗАПОЛНЕНЫ ЛИ ПОЛЯ
        '--------------------------------------
        Check = False

        If TxtName.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует наименование Иностранного контрагента.", MsgBoxStyle.Exclamation, Me.Text)
            TxtName.Focus()
            Exit Function
        ElseIf CmbNameCountry.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует наименование страны.", MsgBoxStyle.Exclamation, Me.Text)
            CmbNameCountry.Focus()
            Exit Function
        ElseIf CmbCountry.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Неверный код страны.", MsgBoxStyle.Exclamation, Me.Text)
            CmbCountry.Focus()
            Exit Function
        End If

        Check = True
    End Function

    ''' <summary>
    ''' Shared so that other forms can call it without an instance; it deletes the partner held in
    ''' ID_Saved. The confirmation defaults to Cancel through DefaultButton2.
    ''' </summary>
    Public Shared Sub DeleteIn_Partner()
        '--------------------------------------------------
        '----УДАЛЕНИЕ ИНОСТРАННОГО КОНТРАГЕНТА ЗАДАННОГО ID
        '==================================================
        Dim MyDataAdapter As SqlDataAdapter
        Dim MyDataSet As New DataSet

        ' Any answer other than OK, including closing the message box, exits without calling the
        ' procedure.
        If MsgBox("Вы действительно хотите удалить Иностранного контрагента ?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, _
               "Удаление информации об Иностранном контрагенте") <> MsgBoxResult.Ok Then Exit Sub
        Try
            MyDataAdapter = New SqlDataAdapter _
          ("EXECUTE U_IN_PART_DELETE " _
            & " @PARTNER_ID  = " & ID_Saved.ToString _
            & ", @RC          = 0" _
         , gConString)
            MyDataAdapter.Fill(MyDataSet)

            ' Codes 20, 30 and 40 mean the partner is still referenced from deal passports,
            ' payments or contracts, and 11 means its bank rows could not be removed; each leaves
            ' the row in place.
            Dim RC As Integer = CInt(MyDataSet.Tables(0).Rows(0).Item("RC"))
            Select Case RC
                Case 10
                    Common.MsgError("Ошибка при удалении информации об Иностранном контрагенте.", _
                                "Удаление информации об Иностранном контрагенте")
                    Exit Sub
                Case 11
                    Common.MsgError("Ошибка при удалении Банков Иностранного контрагента.", _
                                "Удаление информации об Иностранном контрагенте")
                    Exit Sub
                Case 20
                    Common.MsgError("Иностранный контрагент не может быть удалён, так как на него есть ссылки в Паспортах сделок.", _
                                "Удаление информации об Иностранном контрагенте")
                    Exit Sub
                Case 30
                    Common.MsgError("Иностранный контрагент не может быть удалён, так как на него есть ссылки в Платежах.", _
                                "Удаление информации об Иностранном контрагенте")
                    Exit Sub
                Case 40
                    Common.MsgError("Иностранный контрагент не может быть удалён, так как на него есть ссылки в Договорах.", _
                                "Удаление информации об Иностранном контрагенте")
                    Exit Sub
                Case 0
                    '=============================================================================
                    MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, "Удаление информации об Иностранном контрагенте")
                    ' After deletion, both forms are reloaded with the partner ID from
                    ' VK.DefPARTNER_ID_For_PS for the PS currently chosen through
                    ' REFRESH.GetCurPS_ID_From_Cmb, so the deleted ID_Saved is not used. That
                    ' chain is evaluated separately for each call.
                    Call FrmIn_Partner.Load_Grid(VK.DefPARTNER_ID_For_PS(REFRESH.GetCurPS_ID_From_Cmb))
                    Call FrmIn_Part_Banks.Load_Cmb(VK.DefPARTNER_ID_For_PS(REFRESH.GetCurPS_ID_From_Cmb))
                Case Else
                    Common.MsgError("Необработанный код возврата: " + RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

        Catch ex As Exception

            Common.MsgError("Ошибка при удалении информации об Иностранном контрагенте из таблицы U_IN_PART." _
                         & vbCrLf & ex.Message.ToString, "Удаление информации об Иностранном контрагенте")
        Finally
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Setting the name combo to -1 raises its SelectedIndexChanged handler, which already sets the
    ''' code combo to -1; the next line sets it again.
    ''' </summary>
    Private Sub Clear_Window()
        If Priz_Clear_Fields = True Then
            Me.TxtName.Text = ""
            Me.CmbNameCountry.SelectedIndex = -1
            Me.CmbCountry.SelectedIndex = -1
            Me.tbINN.Text = ""
            Me.tbAdres.Text = ""
            Me.ChkFIZFACE_FLAG.Checked = False
        End If
    End Sub

    'КНОПКА ВЫХОД
    '****************************************************************************
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        '----ВЫХОД ИЗ ФОРМЫ БЕЗ ИЗМЕНЕНИЙ
        '===================================================
        Me.Close()
    End Sub
    '***************************************************************************
    '---Обработчики установки фокуса
    '===============================================================================
    'Обработчик нажатия кнопок в поле Наименование иностранного контрагента
    Private Sub TxtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtName.KeyDown
        ' Enter moves the focus in a cycle: name, country name, country code, INN, address,
        ' checkbox, then back to name.
        If e.KeyCode = Keys.Enter Then CmbNameCountry.Focus()
    End Sub
    'Обработчик получения фокуса в поле Наименование иностранного контрагента
    Private Sub TxtName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtName.GotFocus
        ' Clears any selection when the field gains focus, so the next keystroke does not replace
        ' the whole text.
        TxtName.SelectionLength = 0
    End Sub
    Private Sub СmbNameCountry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbNameCountry.SelectedIndexChanged
        ' This handler and CmbCountry_SelectedIndexChanged mirror each other. The loop ends
        ' because setting SelectedIndex to the value it already has raises no further change
        ' event.
        CmbCountry.SelectedIndex = CmbNameCountry.SelectedIndex
    End Sub
    Private Sub CmbNameCountry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CmbNameCountry.KeyDown
        If e.KeyCode = Keys.Enter Then CmbCountry.Focus()
    End Sub
    'Обработчики нажатий в поле КОД СТРАНЫ
    Private Sub CmbCountry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CmbCountry.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' FindStringExact does a case-insensitive exact match on the typed code and returns -1
            ' when none is found. For example, an unknown code such as "ZZ" blanks the name combo,
            ' and Check then rejects the form.
            CmbNameCountry.SelectedIndex = CmbCountry.FindStringExact(CmbCountry.Text, 0)
            tbINN.Focus()
        End If
    End Sub
    Private Sub CmbCountry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbCountry.SelectedIndexChanged
        CmbNameCountry.SelectedIndex = CmbCountry.SelectedIndex
    End Sub
    Private Sub CmbCountry_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbCountry.LostFocus
        ' Repeats the Enter-key match when the field is left by mouse or Tab, so a typed code
        ' always updates the name before Check runs.
        CmbNameCountry.SelectedIndex = CmbCountry.FindStringExact(CmbCountry.Text, 0)
    End Sub
    'Обработчик нажатия в форме и в поле с кодом страны
    Private Sub FrmIn_PartnerD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marking the carriage-return key press handled stops it from being processed further once
        ' KeyDown has moved the focus; the two combo handlers below do the same for their own
        ' controls.
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub
    Private Sub CmbNameCountry_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbNameCountry.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub
    Private Sub CmbCountry_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbCountry.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub
    Private Sub tbINN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbINN.GotFocus
        tbINN.SelectionLength = 0
    End Sub
    Private Sub tbINN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbINN.KeyDown
        If e.KeyCode = Keys.Enter Then tbAdres.Focus()
    End Sub
    Private Sub tbINN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbINN.TextChanged
        ' Runs on every change to the text, including changes made by FillFields and Clear_Window.
        Call Common.FiltrInputNumber(tbINN)
    End Sub
    Private Sub tbAdres_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbAdres.KeyDown
        If e.KeyCode = Keys.Enter Then ChkFIZFACE_FLAG.Focus()
    End Sub
    Private Sub tbAdres_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbAdres.GotFocus
        tbAdres.SelectionLength = 0
    End Sub
    Private Sub ChkFIZFACE_FLAG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkFIZFACE_FLAG.KeyDown
        ' Enter on the checkbox goes back to the name field, which closes the focus cycle.
        If e.KeyCode = Keys.Enter Then TxtName.Focus()
    End Sub

End Class
End Namespace
