' Adds or edits one record identified by RESIDENT_ID and UPOLNOMR_ID, with the text fields FIO,
' DOL and PRIM, and can delete one, all through stored procedures. Before the form is shown, the
' caller sets the shared fields that choose the mode and the record. In edit mode, Load fills the
' fields from the database. The button then dispatches to an add or an edit routine: each
' validates with Check, runs a procedure, reads its RC code and refreshes the FrmUpolnomR grid.
' Every database routine closes the shared gConString in its Finally block, whatever the outcome.
Namespace LANMERIA
Public Class FrmUpolnomRD

    ''' <summary>
    ''' Read only by Clear_Window, which runs after a successful add, so edits never clear the
    ''' fields regardless of this flag.
    ''' </summary>
    Public Shared Priz_Clear_Fields As Boolean = False  'признак того, что надо очистить поля формы после записи
    ''' <summary>
    ''' Must be set before the form loads: it chooses the title, the button caption, whether
    ''' FillFields runs and which procedure BtnAdd_Click calls.
    ''' </summary>
    Public Shared Priz_ADD As Boolean = False           'признак добавления новой записи
    ''' <summary>
    ''' Used by FillFields, EditUpolnomR and DeleteUpolnomR; the insert ignores it and passes 0
    ''' instead.
    ''' </summary>
    Public Shared ID_Saved As Integer = 0              'идентификатор Уполномоченного лица
    ''' <summary>
    ''' Concatenated into every procedure call in this class; a value of 0 or less makes Load block
    ''' saving.
    ''' </summary>
    Public Shared RESIDENT_ID_Saved As Integer = 0              'идентификатор Участника ВЭД

    Private Sub FrmUpolnomRD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Without a participant the handler disables BtnAdd and returns before setting the title
        ' or loading fields, yet the form stays open. The audit-role lock on BtnAdd is applied only on the other branch.
        If RESIDENT_ID_Saved <= 0 Then
            MsgError("Не выбран Участник ВЭД.", Me.Text)
            BtnAdd.Enabled = False
            Exit Sub
        Else
            If gUserRole = "AUDIT" Then BtnAdd.Enabled = False
        End If

        ' Add mode leaves the fields as designed, so nothing is read from the database.
        If Priz_ADD Then
            Me.Text = "Добавление Уполномоченного лица Участника ВЭД"
            BtnAdd.Text = "Добавить"
        Else
            Me.Text = "Коррекция реквизитов Уполномоченного лица Участника ВЭД"
            BtnAdd.Text = "Записать"
            FillFields()
        End If
    End Sub

    Private Sub FillFields()
        'заполнение полей реквизитов
        Dim adapter As SqlClient.SqlDataAdapter
        Dim ds As New DataSet

        Try
            ' Both IDs go into the command text as decimal integers, e.g. RESIDENT_ID_Saved 7 and
            ' ID_Saved 12 give "@RESIDENT_ID = 7, @UPOLNOMR_ID = 12".
            adapter = New SqlClient.SqlDataAdapter("EXECUTE U_UPOLNOMR_SELECT_BY_ID " & _
                    " @RESIDENT_ID     = " & RESIDENT_ID_Saved.ToString & _
                    ", @UPOLNOMR_ID     = " & ID_Saved.ToString, gConString)
            adapter.Fill(ds)

            ' BeginInvoke posts Close to run after the Load handler has returned, rather than
            ' closing the form in the middle of loading it.
            If ds.Tables(0).Rows.Count <= 0 Then
                'выходим
                MsgError("Уполномоченное лицо Участника ВЭД не найдено. Обновите список Уполномоченных лиц Участника ВЭД.", Me.Text)
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                Exit Sub
            End If

            'отображаем содержимое записи
            If IsDBNull(ds.Tables(0).Rows(0).Item("FIO")) Then
                TxtFIO.Text = ""
            Else
                TxtFIO.Text = Trim(ds.Tables(0).Rows(0).Item("FIO"))
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("DOL")) Then
                TxtDOL.Text = ""
            Else
                TxtDOL.Text = Trim(ds.Tables(0).Rows(0).Item("DOL"))
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("PRIM")) Then
                TxtPRIM.Text = ""
            Else
                TxtPRIM.Text = Trim(ds.Tables(0).Rows(0).Item("PRIM"))
            End If

        Catch ex As Exception
            ' On failure the form stays open, showing whichever fields were filled before the
            ' exception.
            MsgError("Ошибка чтения информации из таблицы U_UPOLNOMR." & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        If Priz_ADD Then
            AddUpolnomR()
        Else
            EditUpolnomR()
        End If
    End Sub

    Private Sub AddUpolnomR()
        'добавление информации
        Dim adapter As SqlClient.SqlDataAdapter
        Dim ds As New DataSet

        ' Check runs before the Try, so an empty FIO leads to no database call and the Finally
        ' block does not run.
        If Check() = False Then Exit Sub
        Try
            ' Only the resident ID is concatenated; the text fields are bound as parameters.
            ' @UPOLNOMR_ID and @RC are passed as 0, and the procedure reports the outcome in a
            ' result row read below.
            adapter = New SqlClient.SqlDataAdapter("EXECUTE U_UPOLNOMR_INSERT " & _
                        "@RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                        ", @FIO	       = @FIO" & _
                        ", @DOL	       = @DOL" & _
                        ", @PRIM        = @PRIM" & _
                        ", @UPOLNOMR_ID = 0" & _
                        ", @RC          = 0", gConString)
            adapter.SelectCommand.Parameters.AddWithValue("@FIO", TxtFIO.Text.Trim)
            adapter.SelectCommand.Parameters.AddWithValue("@DOL", TxtDOL.Text.Trim)
            ' A blank PRIM is stored as NULL, while a blank DOL is sent as an empty string. IIf
            ' returns Object, so either branch fits AddWithValue.
            adapter.SelectCommand.Parameters.AddWithValue("@PRIM", IIf(TxtPRIM.Text.Trim.Length = 0, DBNull.Value, TxtPRIM.Text.Trim))
            adapter.Fill(ds)

            ' Reads the first row of the first result set; if the procedure returns no rows,
            ' Rows(0) throws and control passes to the Catch.
            Dim rc As Integer = Convert.ToInt32(ds.Tables(0).Rows(0).Item("RC"))
            ' Code 0 is success, and 10 and 20 are known failures. Any other code is shown as
            ' unhandled. Each early Exit Sub still runs the Finally block.
            Select Case rc
                Case 10
                    MsgError("Ошибка при добавлении Уполномоченного лица Участника ВЭД.", Me.Text)
                    Exit Sub

                Case 20
                    MsgError("Ошибка при вычислении идентификатора Уполномоченного лица Участника ВЭД.", Me.Text)
                    Exit Sub

                Case 0
                    MsgBox("Уполномоченное лицо Участника ВЭД добавлено в базу данных.", MsgBoxStyle.Information, Me.Text)
                    ' Passes the UPOLNOMR_ID returned by the procedure to the grid reload, then
                    ' clears the fields only if Priz_Clear_Fields is set.
                    FrmUpolnomR.Load_Grid(CInt(ds.Tables(0).Rows(0).Item("UPOLNOMR_ID")))
                    Clear_Window()

                Case Else
                    MsgError("Необработанный код возврата: " & rc.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

            ' Reached only on code 0, so the user can start the next entry at once.
            TxtFIO.Focus()

        Catch ex As Exception
            MsgError("Ошибка при добавлении Уполномоченного лица в таблицу U_UPOLNOMR." & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    Private Sub EditUpolnomR()
        'коррекция информации
        Dim adapter As SqlClient.SqlDataAdapter
        Dim ds As New DataSet

        If Check() = False Then Exit Sub
        Try
            ' The update identifies the row by both shared IDs; the text fields are bound exactly
            ' as in AddUpolnomR.
            adapter = New SqlClient.SqlDataAdapter("EXECUTE U_UPOLNOMR_UPDATE " & _
                        " @RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & _
                        ", @UPOLNOMR_ID   = " & ID_Saved.ToString & _
                        ", @FIO	         = @FIO" & _
                        ", @DOL	         = @DOL" & _
                        ", @PRIM          = @PRIM" & _
                        ", @RC            = 0", gConString)
            adapter.SelectCommand.Parameters.AddWithValue("@FIO", TxtFIO.Text.Trim)
            adapter.SelectCommand.Parameters.AddWithValue("@DOL", TxtDOL.Text.Trim)
            adapter.SelectCommand.Parameters.AddWithValue("@PRIM", IIf(TxtPRIM.Text.Trim.Length = 0, DBNull.Value, TxtPRIM.Text.Trim))
            adapter.Fill(ds)

            Dim rc As Integer = Convert.ToInt32(ds.Tables(0).Rows(0).Item("RC"))
            ' The update has only one known failure code, 10; success is 0.
            Select Case rc
                Case 10
                    MsgError("Ошибка при обновлении информации.", Me.Text)
                    Exit Sub

                Case 0
                    MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, Me.Text)
                    ' The grid is reloaded with the edited record's ID. The fields are not
                    ' cleared, so the same record can be corrected again.
                    FrmUpolnomR.Load_Grid(ID_Saved)

                Case Else
                    MsgError("Необработанный код возврата: " & rc.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

            TxtFIO.Focus()

        Catch ex As Exception
            MsgError("Ошибка при коррекции реквизитов Уполномоченного лица Участника ВЭД." & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Shared, so it can be called without an instance of this form; it relies entirely on the
    ''' caller having set ID_Saved and RESIDENT_ID_Saved.
    ''' </summary>
    Public Shared Sub DeleteUpolnomR()
        'удаление записи
        Dim adapter As SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim rc As Integer

        ' DefaultButton2 makes Cancel the default button, so pressing Enter by reflex does not
        ' delete.
        Dim iResult As Integer = MsgBox("Вы действительно хотите удалить Уполномоченное лицо Участника ВЭД?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, "Удаление информации об Уполномоченном лице Участника ВЭД")
        If iResult = MsgBoxResult.Ok Then
            Try
                adapter = New SqlClient.SqlDataAdapter("EXECUTE U_UPOLNOMR_DELETE " & _
                                " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                ", @UPOLNOMR_ID = " & ID_Saved.ToString & _
                                ", @RC          = 0", gConString)
                adapter.Fill(ds)

                rc = Convert.ToInt32(ds.Tables(0).Rows(0).Item("RC"))
                ' Codes 300 to 330 each mean the record is still referenced by another kind of
                ' document, so the delete is refused with a specific message.
                Select Case rc
                    Case 10
                        MsgError("Ошибка при удалении Уполномоченного лица Участника ВЭД.", "Удаление информации об Уполномоченном лице Участника ВЭД")
                        Exit Sub

                    Case 300
                        MsgError("Удаление запрещено, так как в ПС существуют ссылки на данное Уполномоченное лицо.", "Удаление информации об Уполномоченном лице Участника ВЭД")
                        Exit Sub

                    Case 310
                        MsgError("Удаление запрещено, так как в Справках о валютных операциях существуют ссылки на данное Уполномоченное лицо.", "Удаление информации об Уполномоченном лице Участника ВЭД")
                        Exit Sub

                    Case 320
                        MsgError("Удаление запрещено, так как в Справках о поступлении валюты РФ существуют ссылки на данное Уполномоченное лицо.", "Удаление информации об Уполномоченном лице Участника ВЭД")
                        Exit Sub

                    Case 330
                        MsgError("Удаление запрещено, так как в Справках о подтверждающих документах существуют ссылки на данное Уполномоченное лицо.", "Удаление информации об Уполномоченном лице Участника ВЭД")
                        Exit Sub

                    Case 0
                        MsgBox("Уполномоченное лицо Участника ВЭД удалено.", MsgBoxStyle.Information, "Удаление информации об Уполномоченном лице Участника ВЭД")

                        ' Passes 0 because the deleted ID no longer exists in the grid.
                        FrmUpolnomR.Load_Grid(0)

                    Case Else
                        MsgError("Необработанный код возврата: " & rc.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select

            Catch ex As Exception
                MsgError("Ошибка при удалении Уполномоченного лица Участника ВЭД из таблицы U_UPOLNOMR." & Chr(13) & Chr(10) & ex.Message.ToString, "Удаление информации об Уполномоченном лице Участника ВЭД")
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Only FIO is required; DOL and PRIM may be left empty.
    ''' </summary>
    Private Function Check() As Boolean
        'проверка корректности заполнения полей
        Check = False

        'Заполнение Ф.И.О.
        If TxtFIO.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Ф.И.О. Уполномоченного лица.", MsgBoxStyle.Exclamation, Me.Text)
            TxtFIO.Focus()
            Exit Function

        Else
            Check = True
        End If
    End Function

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub Clear_Window()
        'очистка реквизитов
        If Priz_Clear_Fields Then
            TxtFIO.Text = ""
            TxtDOL.Text = ""
            TxtPRIM.Text = ""
        End If
    End Sub

    Private Sub TxtFIO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtFIO.KeyDown
        ' Enter cycles focus FIO → DOL → PRIM → FIO, so the form can be filled without the mouse.
        If e.KeyCode = Keys.Enter Then
            TxtDOL.Focus()
        End If
    End Sub

    Private Sub TxtFIO_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFIO.GotFocus
        ' Clears any selection when the box gains focus, so typing does not replace its whole
        ' content.
        TxtFIO.SelectionLength = 0
    End Sub

    Private Sub TxtDOL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtDOL.KeyDown
        If e.KeyCode = Keys.Enter Then
            TxtPRIM.Focus()
        End If
    End Sub

    Private Sub TxtDOL_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDOL.GotFocus
        TxtDOL.SelectionLength = 0
    End Sub

    Private Sub TxtPRIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtPRIM.KeyDown
        If e.KeyCode = Keys.Enter Then
            TxtFIO.Focus()
        End If
    End Sub

    Private Sub TxtPRIM_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPRIM.GotFocus
        TxtPRIM.SelectionLength = 0
    End Sub

    Private Sub FrmUpolnomRD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        'выключаем звук при нажатии клавиш
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub
End Class

End Namespace
