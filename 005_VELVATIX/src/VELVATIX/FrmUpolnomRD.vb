' Maintains the authorised persons of one foreign-trade participant through stored procedures: the
' form either adds a new person or corrects an existing one, and a shared routine deletes one
' after confirmation. Callers set the shared fields before the form opens. RESIDENT_ID_Saved must
' be positive or the form closes on load, Priz_ADD picks add or edit mode, and ID_Saved names the
' person to load, update or delete. In edit mode Load fills the text boxes first; BtnAdd then
' routes to the insert or update path, which validates through Check, runs its procedure, reads a
' return code RC from the first result row and, on success, calls FrmUpolnomR.Load_Grid. Each
' database path closes [GLOBAL].gConString in its Finally block.
Imports System.Data.SqlClient

Namespace VELVATIX
Public Class FrmUpolnomRD

    ' Очищать поля ввода на форме после записи информации
    Public Shared Priz_Clear_Fields As Boolean = False

    ' Признак добавления записи 
    Public Shared Priz_ADD As Boolean = False

    ' Сохраняемый код
    Public Shared ID_Saved As Integer = 0

    ' Сохраняемый код Участника ВЭД
    Public Shared RESIDENT_ID_Saved As Integer = 0

    Private Sub FrmUpolnomRD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Если не определился код Участника ВЭД
        If RESIDENT_ID_Saved <= 0 Then
            Common.MsgError("Не выбран Участник ВЭД.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        ' для Audit все кнопки недоступны
        If [GLOBAL].gUserRole = "AUDIT" Then
            BtnAdd.Enabled = False
        End If

        ' In edit mode the caption and button text are set before FillFields, so the form already
        ' shows edit mode if FillFields reports a missing record and closes it.
        If Priz_ADD Then
            ' добавление
            Me.Text = "Добавление Уполномоченного лица Участника ВЭД"
            BtnAdd.Text = "Добавить"
        Else
            ' коррекция
            Me.Text = "Коррекция реквизитов Уполномоченного лица Участника ВЭД"
            BtnAdd.Text = "Записать"

            ' Заполнить поля
            FillFields()

        End If

    End Sub

    'Заполнить поля
    Private Sub FillFields()

        ' Reads one person by participant id and person id and copies FIO, DOL and PRIM into the
        ' text boxes, trimmed, with a database NULL shown as an empty string.
        Dim objAdapter As SqlDataAdapter
        Dim objDS As New DataSet()

        Try

            '  Рефрешим таблицу UPOLNOMR
            objAdapter = New SqlDataAdapter("EXECUTE U_UPOLNOMR_SELECT_BY_ID  @RESIDENT_ID     = " + RESIDENT_ID_Saved.ToString() + _
                                            ", @UPOLNOMR_ID     = " + ID_Saved.ToString(), [GLOBAL].gConString)
            objAdapter.Fill(objDS)

            ' An empty result means no such person for this participant, so the form reports it
            ' and closes rather than editing a record that is not there.
            If objDS.Tables(0).Rows.Count <= 0 Then
                Common.MsgError("Уполномоченное лицо Участника ВЭД не найдено. Обновите список Уполномоченных лиц Участника ВЭД.", Me.Text)
                Me.Close()
                Exit Sub
            End If

            ' Ф.И.О.
            If IsDBNull(objDS.Tables(0).Rows(0).Item("FIO")) Then
                TxtFIO.Text = ""
            Else
                TxtFIO.Text = Trim(objDS.Tables(0).Rows(0).Item("FIO"))
            End If

            ' Должность
            If IsDBNull(objDS.Tables(0).Rows(0).Item("DOL")) Then
                TxtDOL.Text = ""
            Else
                TxtDOL.Text = Trim(objDS.Tables(0).Rows(0).Item("DOL"))
            End If

            ' Примечание
            If IsDBNull(objDS.Tables(0).Rows(0).Item("PRIM")) Then
                TxtPRIM.Text = ""
            Else
                TxtPRIM.Text = Trim(objDS.Tables(0).Rows(0).Item("PRIM"))
            End If

        Catch ex As Exception
            ' Any failure in the query or while reading fields is only reported; the form stays
            ' open with whatever boxes were already filled.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_SELECT_BY_ID: " + ControlChars.NewLine + ex.Message.ToString, Me.Text)
        Finally
            [GLOBAL].gConString.Close()
        End Try

    End Sub

    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click

        ' The mode is read at click time, so a single button serves both insert and update.
        If Priz_Add Then
            ' добавление
            AddUpolnomR()
        Else
            ' коррекция
            EditUpolnomR()
        End If

    End Sub

    ' Добавить Уполномоченное лицо Участника ВЭД
    Private Sub AddUpolnomR()

        ' Inserts a new person for RESIDENT_ID_Saved from the three text boxes and hands the new
        ' id to the list form.
        Dim objAdapter As SqlDataAdapter
        Dim objDS As New DataSet()
        Dim RC As Integer

        ' проверяем заполнение полей
        If Not Check() Then Exit Sub

        ' The ids and output placeholders are literals in the command text, while FIO, DOL and
        ' PRIM go in as command parameters bound to @FIO, @DOL and @PRIM; an empty PRIM is sent as
        ' NULL, not as an empty string.
        Try

            '  Добавляем новое Уполномоченное лицо Участника ВЭД
            objAdapter = New SqlDataAdapter("EXECUTE U_UPOLNOMR_INSERT @RESIDENT_ID = " + RESIDENT_ID_Saved.ToString() + _
                                            ", @FIO	       = @FIO" + _
                                            ", @DOL	       = @DOL" + _
                                            ", @PRIM        = @PRIM" + _
                                            ", @UPOLNOMR_ID = 0" + _
                                            ", @RC          = 0", [GLOBAL].gConString)
            objAdapter.SelectCommand.Parameters.AddWithValue("@FIO", TxtFIO.Text.Trim())
            objAdapter.SelectCommand.Parameters.AddWithValue("@DOL", TxtDOL.Text.Trim())
            objAdapter.SelectCommand.Parameters.AddWithValue("@PRIM", IIf(TxtPRIM.Text.Trim.Length = 0, DBNull.Value, TxtPRIM.Text.Trim()))
            objAdapter.Fill(objDS)
            ' The procedure must return a result set whose first row has RC; with no rows the
            ' indexing throws and the Catch reports the error.
            RC = Convert.ToInt32(objDS.Tables(0).Rows(0).Item("RC"))

            ' 0 means success, 10 and 20 are failures with their own messages, and any other value
            ' is reported as a code this form does not handle.
            Select Case RC

                Case 10
                    ' Другая ошибка
                    Common.MsgError("Ошибка при добавлении Уполномоченного лица Участника ВЭД.", Me.Text)
                    Exit Sub

                Case 20
                    ' Ошибка при формировании кода Уполномоченного лица Участника ВЭД
                    Common.MsgError("Ошибка при вычислении идентификатора Уполномоченного лица Участника ВЭД.", Me.Text)
                    Exit Sub

                ' MsgBox style 64 is the information icon. On success the grid is reloaded with
                ' UPOLNOMR_ID from the same result row, then the boxes are cleared only if
                ' Priz_Clear_Fields is set, so the next person can be entered without reopening
                ' the form.
                Case 0
                    ' OK, запись добавлена
                    MsgBox("Уполномоченное лицо Участника ВЭД добавлено в базу данных.", 64, Me.Text)

                    '  Рефрешим  форму
                    FrmUpolnomR.Load_Grid(objDS.Tables(0).Rows(0).Item("UPOLNOMR_ID"))
                    '  Очищаем некоторые поля на форме
                    Clear_Window()

                Case Else
                    ' Про такой код возврата не договаривались
                    Common.MsgError("Необработанный код возврата процедуры U_UPOLNOMR_INSERT: " + RC.ToString, "Сообщение для программиста")
                    Exit Sub

            End Select
            ' Reached only after RC 0, since every other branch exits first; the Finally block
            ' still runs on those exits.
            TxtFIO.Focus()

        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_INSERT: " + ControlChars.NewLine + ex.Message.ToString, Me.Text)
        Finally
            [GLOBAL].gConString.Close()
        End Try

    End Sub

    ' Обновить информацию об Уполномоченном лице Участника ВЭД
    Private Sub EditUpolnomR()

        ' Same flow as AddUpolnomR, except the existing ID_Saved is passed and there is no code 20
        ' branch.
        Dim objAdapter As SqlDataAdapter
        Dim objDS As New DataSet()
        Dim RC As Integer

        ' проверяем заполнение полей
        If Not Check() Then Exit Sub

        Try

            '  Обновляем информацию об Уполномоченном лице Участника ВЭД
            objAdapter = New SqlDataAdapter("EXECUTE U_UPOLNOMR_UPDATE  @RESIDENT_ID   = " + RESIDENT_ID_Saved.ToString() + _
                                            ", @UPOLNOMR_ID   = " + ID_Saved.ToString() + _
                                            ", @FIO	         = @FIO" + _
                                            ", @DOL	         = @DOL" + _
                                            ", @PRIM          = @PRIM" + _
                                            ", @RC            = 0", [GLOBAL].gConString)
            objAdapter.SelectCommand.Parameters.AddWithValue("@FIO", TxtFIO.Text.Trim())
            objAdapter.SelectCommand.Parameters.AddWithValue("@DOL", TxtDOL.Text.Trim())
            objAdapter.SelectCommand.Parameters.AddWithValue("@PRIM", IIf(TxtPRIM.Text.Trim.Length = 0, DBNull.Value, TxtPRIM.Text.Trim()))
            objAdapter.Fill(objDS)
            RC = Convert.ToInt32(objDS.Tables(0).Rows(0).Item("RC"))

            Select Case RC

                Case 10
                    ' Другая ошибка
                    Common.MsgError("Ошибка при обновлении информации.", Me.Text)
                    Exit Sub

                ' On success the grid is reloaded with ID_Saved, and the boxes keep what was
                ' entered so further corrections can follow.
                Case 0
                    ' OK, запись обновлена
                    MsgBox("Изменения внесены в базу данных.", 64, Me.Text)

                    '  Рефрешим  форму
                    FrmUpolnomR.Load_Grid(ID_Saved)

                Case Else
                    ' Про такой код возврата не договаривались
                    Common.MsgError("Необработанный код возврата процедуры U_UPOLNOMR_UPDATE: " + RC.ToString, "Сообщение для программиста")
                    Exit Sub

            End Select
            TxtFIO.Focus()

        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_UPDATE: " + ControlChars.NewLine + ex.Message.ToString, Me.Text)
        Finally
            [GLOBAL].gConString.Close()
        End Try

    End Sub

    ' Удалить Уполномоченное лицо Участника ВЭД
    Public Shared Sub DeleteUpolnomR()

        ' Shared, so it can be called without an open instance of this form; it uses only
        ' RESIDENT_ID_Saved and ID_Saved, which the caller must set first.
        Dim objAdapter As SqlDataAdapter
        Dim objDS As New DataSet()
        Dim RC As Integer
        Dim ANSWER As Integer

        ' Style 289 is OKCancel with the question icon and the second button as default, so Enter
        ' chooses Cancel; only result 1 (OK) deletes, and any other answer does nothing.
        ANSWER = MsgBox("Вы действительно хотите удалить Уполномоченное лицо Участника ВЭД?", 289, "Удаление информации об Уполномоченном лице Участника ВЭД")

        If ANSWER = 1 Then

            Try

                '  Удаляем ненужное Уполномоченное лицо Участника ВЭД
                objAdapter = New SqlDataAdapter("EXECUTE U_UPOLNOMR_DELETE  @RESIDENT_ID = " + RESIDENT_ID_Saved.ToString() + _
                                                ", @UPOLNOMR_ID = " + ID_Saved.ToString() + _
                                                ", @RC          = 0", [GLOBAL].gConString)
                objAdapter.Fill(objDS)
                RC = Convert.ToInt32(objDS.Tables(0).Rows(0).Item("RC"))

                Select Case RC

                    Case 10
                        ' Другая ошибка
                        Common.MsgError("Ошибка при удалении Уполномоченного лица Участника ВЭД.", "Удаление информации об Уполномоченном лице Участника ВЭД")
                        Exit Sub

                    ' Codes 300, 310, 320 and 330 each mean the person is still referenced from a
                    ' different kind of document, and the person is kept.
                    Case 300
                        ' Уполномоченное лицо на кого-то ссылается
                        Common.MsgError("Удаление запрещено, так как в ПС существуют ссылки на данное Уполномоченное лицо.", "Удаление информации об Уполномоченном лице Участника ВЭД")
                        Exit Sub

                    Case 310
                        ' Уполномоченное лицо на кого-то ссылается
                        Common.MsgError("Удаление запрещено, так как в Справках о валютных операциях существуют ссылки на данное Уполномоченное лицо.", "Удаление информации об Уполномоченном лице Участника ВЭД")
                        Exit Sub

                    Case 320
                        ' Уполномоченное лицо на кого-то ссылается
                        Common.MsgError("Удаление запрещено, так как в Справках о поступлении валюты РФ существуют ссылки на данное Уполномоченное лицо.", "Удаление информации об Уполномоченном лице Участника ВЭД")
                        Exit Sub

                    Case 330
                        ' Уполномоченное лицо на кого-то ссылается
                        Common.MsgError("Удаление запрещено, так как в Справках о подтверждающих документах существуют ссылки на данное Уполномоченное лицо.", "Удаление информации об Уполномоченном лице Участника ВЭД")
                        Exit Sub

                    ' The grid is reloaded with 0 because the deleted id no longer exists; the
                    ' confirmation appears after the reload.
                    Case 0
                        ' OK, запись удалена
                        '  Рефрешим таблицу
                        FrmUpolnomR.Load_Grid(0)
                        MsgBox("Уполномоченное лицо Участника ВЭД удалено.", 64, "Удаление информации об Уполномоченном лице Участника ВЭД")

                    Case Else
                        ' Про такой код возврата не договаривались
                        Common.MsgError("Необработанный код возврата процедуры U_UPOLNOMR_DELETE: " + RC.ToString, "Сообщение для программиста")
                        Exit Sub

                End Select

            Catch ex As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_DELETE: " + ControlChars.NewLine + ex.Message.ToString, "Удаление информации об Уполномоченном лице Участника ВЭД")
            Finally
                [GLOBAL].gConString.Close()
            End Try

        End If

    End Sub

    ' Проверка полей на правильность ввода
    Private Function Check() As Boolean

        ' Only FIO is required, while DOL may be empty and an empty PRIM is saved as NULL. A blank
        ' FIO beeps, shows a warning with style 48 (exclamation), moves focus there and returns
        ' False.
        Check = False

        ' *** Проверяем, чтобы все необходимые поля заполнились

        If TxtFIO.Text.Trim().Length = 0 Then
            Beep()
            MsgBox("Отсутствует Ф.И.О. Уполномоченного лица.", 48, Me.Text)
            TxtFIO.Focus()
            Exit Function
        Else
            Check = True
        End If

    End Function

    ' Закрыть форму
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ' Очищать поля ввода на форме после записи информации
    Private Sub Clear_Window()

        ' Clears all three boxes, not only FIO, so the next entry starts blank.
        If Priz_Clear_Fields Then
            TxtFIO.Text = ""
            TxtDOL.Text = ""
            TxtPRIM.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Key code 13 is Enter; Enter moves focus FIO to DOL, DOL to PRIM and PRIM back to FIO, so the
    ''' boxes can be filled without Tab.
    ''' </summary>
    Private Sub TxtFIO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtFIO.KeyDown
        If e.KeyCode = 13 Then TxtDOL.Focus()
    End Sub

    ''' <summary>
    ''' Setting the selection length to zero on focus stops the box's text from staying highlighted
    ''' when focus arrives, so the next keystroke does not replace it; the same holds for DOL and
    ''' PRIM.
    ''' </summary>
    Private Sub TxtFIO_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFIO.GotFocus
        TxtFIO.SelectionLength = 0
    End Sub

    Private Sub TxtDOL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtDOL.KeyDown
        If e.KeyCode = 13 Then TxtPRIM.Focus()
    End Sub

    Private Sub TxtDOL_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDOL.GotFocus
        TxtDOL.SelectionLength = 0
    End Sub

    Private Sub TxtPRIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtPRIM.KeyDown
        If e.KeyCode = 13 Then TxtFIO.Focus()
    End Sub

    Private Sub TxtPRIM_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPRIM.GotFocus
        TxtPRIM.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Marks the Enter character as handled on the form, alongside the KeyDown handlers that use
    ''' Enter only to move focus.
    ''' </summary>
    Private Sub FrmUpolnomRD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

End Class
End Namespace
