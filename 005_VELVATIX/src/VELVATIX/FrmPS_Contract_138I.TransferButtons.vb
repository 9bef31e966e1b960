' Handlers on the contract form that add, change and delete PS_PEREVOD records and add PS_MOD
' records through stored procedures. The add and edit handlers run only when the matching Check_
' function returns True. Each save builds an EXECUTE batch with the ids RESIDENT_ID_Saved and
' ID_Saved written into the text and the free-text fields passed as parameters. It then fills a
' DataSet and reads a numeric RC from the first returned row to choose a message, and on RC 0 it
' calls the matching Load_ routine with the record id. The shared gConString connection is closed
' in every Finally, and the other handlers keep a tooltip, a numeric box and the PS_MOD edit boxes
' in step with the user's choices.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Math
Imports System.Web


Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

#Region " Объявление переменных "

#End Region

#Region " Перевод ПС "

#Region " Добавление информации "

    ''' <summary>
    ''' Inserts one PS_PEREVOD record for the current PS and, on success, reloads the list with the
    ''' new record's id. The id comes back in the same result row as RC.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Const ProcName As String = "btnAdd_Click"

        Dim adp As SqlDataAdapter
        Dim ds As New DataSet

        ' Nothing is sent unless validation passes, so the values placed in the batch below come
        ' from boxes that Check_PS_PEREVOD has already inspected.
        If Check_PS_PEREVOD() Then
            Try
                ' The ids and the two dates are written into the batch text, and the text fields
                ' go in as @p parameters. @PEREVOD_ID and @RC start at 0 and are read back
                ' afterwards from the first result row under the names PEREVOD_ID and RC.
                adp = New SqlDataAdapter("EXECUTE U_PS_PEREVOD_INSERT " & _
                                         "@RESIDENT_ID      = " & RESIDENT_ID_Saved.ToString & ", " & _
                                         "@PS_ID            = " & ID_Saved.ToString & ", " & _
                                         "@NPP              = @pNPP, " & _
                                         " @REGNB            = @pREGNB, " & _
                                         "@D_OFORM_PEREVOD  = " & FormatDateForSQL(tbD_OFORM_PEREVOD_PS_PEREVOD.Text) & ", " & _
                                         "@D_CLOSE          = " & FormatDateForSQL(tbD_CLOSE_PS_PEREVOD.Text.Trim) & ", " & _
                                         "@O_CLOSE          = @pO_CLOSE, " & _
                                         " @USER_ID	        = @pUSER_ID, " & _
                                         "@PEREVOD_ID       = 0, " & _
                                         "@RC               = 0", gConString)
                ' A box that is blank after trimming is sent as DBNull rather than an empty
                ' string. A box holding only spaces therefore also stores NULL.
                adp.SelectCommand.Parameters.AddWithValue("@pNPP", IIf(tbNPP_PS_PEREVOD.Text.Trim.Length = 0, DBNull.Value, tbNPP_PS_PEREVOD.Text.Trim))
                ' The two halves of the registration number are joined with a slash. For example,
                ' "123" and "45" give "123/45". Two empty boxes give "/" and not NULL.
                adp.SelectCommand.Parameters.AddWithValue("@pREGNB", tbREGNB1_PS_PEREVOD.Text.Trim & "/" & tbREGNB2_PS_PEREVOD.Text.Trim)
                adp.SelectCommand.Parameters.AddWithValue("@pO_CLOSE", IIf(tbO_CLOSE_PS_PEREVOD.Text.Trim.Length = 0, DBNull.Value, tbO_CLOSE_PS_PEREVOD.Text.Trim))
                ' Appending "" turns a Nothing user name into an empty string, so the parameter
                ' always has a string value.
                adp.SelectCommand.Parameters.AddWithValue("@pUSER_ID", gAppUserName & "")
                ' Fill opens the connection if needed and runs the whole batch. Its first result
                ' set must have at least one row with an RC column, or the next line throws and
                ' the Catch shows the exception text.
                adp.Fill(ds)

                ' RC is converted implicitly to Integer. A DBNull or non-numeric value raises an
                ' exception, which the Catch below reports.
                Dim RC As Integer = ds.Tables(0).Rows(0).Item("RC")

                ' Each known nonzero code shows its own message and leaves the form as it is. Code
                ' 40 also moves focus to the number box so the duplicate can be changed. Any code
                ' not listed reaches Case Else, which names the procedure and the raw value.
                Select Case RC
                    Case 10 '-- error insert
                        MsgError("Ошибка при добавлении информации.", Me.Text)
                    Case 20 '-- определен идентификатор записи <=0
                        MsgError("Ошибка при вычислении идентификатора записи.", Me.Text)
                    Case 30 '-- ошибка при определении номера п/п
                        MsgError("Ошибка при вычислении номера п/п.", Me.Text)
                    Case 40 '-- наличие дубля (номер п/п)
                        MsgError("Дублирование номера п/п.", Me.Text)
                        tbNPP_PS_PEREVOD.Focus()
                    Case 100 '-- ошибка при регистрации события
                        MsgError("Ошибка при регистрации события.", Me.Text)
                    Case 200 '-- ошибка при записи даты коррекции ПС
                        MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Case 0 '-- no error
                        MsgBox("Информация добавлена.", MsgBoxStyle.Information, Me.Text)

                        ' The new record's id from the same result row is passed so the reloaded
                        ' list can show the inserted record.
                        Load_PS_PEREVOD(ds.Tables(0).Rows(0).Item("PEREVOD_ID"))
                        tbNPP_PS_PEREVOD.Focus()
                    Case Else
                        MsgError("Необработанный код возврата процедуры U_PS_PEREVOD_INSERT: " & RC.ToString, "Сообщение для программиста")
                End Select
            Catch ex As Exception
                ' Any failure in building, running or reading the batch ends here, so the user
                ' sees the procedure name and the exception message instead of an unhandled error.
                MsgError("Ошибка при выполнении хранимой процедуры U_PS_PEREVOD_INSERT: " & vbCrLf & ex.Message.ToString, Me.Text)
            Finally
                ' This runs whether the call succeeded, returned an error code or threw, so the
                ' shared connection is closed after every attempt.
                gConString.Close()
            End Try
        End If

    End Sub

#End Region

#Region " Обновление информации "

    ''' <summary>
    ''' Updates the PS_PEREVOD record selected in the grid with the current box values, using the
    ''' same parameter scheme as the insert. The result codes are the insert's set without 20.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Const ProcName As String = "btnEdit_Click"

        Dim adp As SqlDataAdapter
        Dim ds As New DataSet

        If Check_PS_PEREVOD() Then
            Try
                ' The record id is taken from the grid's current row, with the column found by
                ' name through TSGrids.GetColNumberByName, so the grid selection decides which
                ' record is changed.
                adp = New SqlDataAdapter("EXECUTE U_PS_PEREVOD_UPDATE " & _
                                         "@RESIDENT_ID       = " & RESIDENT_ID_Saved.ToString & ", " & _
                                         "@PS_ID             = " & ID_Saved.ToString & ", " & _
                                         "@PEREVOD_ID        = " & Trim(gridPS_PEREVOD.Item(gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "PEREVOD_ID"))) & ", " & _
                                         "@NPP               = @pNPP, " & _
                                         " @REGNB             = @pREGNB, " & _
                                         "@D_OFORM_PEREVOD   = " & FormatDateForSQL(tbD_OFORM_PEREVOD_PS_PEREVOD.Text) & ", " & _
                                         "@D_CLOSE           = " & FormatDateForSQL(tbD_CLOSE_PS_PEREVOD.Text.Trim) & ", " & _
                                         "@O_CLOSE           = @pO_CLOSE, " & _
                                         " @USER_ID	        = @pUSER_ID, " & _
                                         "@RC                = 0", gConString)
                adp.SelectCommand.Parameters.AddWithValue("@pNPP", IIf(tbNPP_PS_PEREVOD.Text.Trim.Length = 0, DBNull.Value, tbNPP_PS_PEREVOD.Text.Trim))
                adp.SelectCommand.Parameters.AddWithValue("@pREGNB", tbREGNB1_PS_PEREVOD.Text.Trim & "/" & tbREGNB2_PS_PEREVOD.Text.Trim)
                adp.SelectCommand.Parameters.AddWithValue("@pO_CLOSE", IIf(tbO_CLOSE_PS_PEREVOD.Text.Trim.Length = 0, DBNull.Value, tbO_CLOSE_PS_PEREVOD.Text.Trim))
                adp.SelectCommand.Parameters.AddWithValue("@pUSER_ID", gAppUserName & "")
                adp.Fill(ds)

                Dim RC As Integer = ds.Tables(0).Rows(0).Item("RC")

                ' A nonzero code leaves the boxes as typed, so the user can correct them and press
                ' the button again.
                Select Case RC
                    Case 10 '-- error update
                        MsgError("Ошибка при обновлении информации.", Me.Text)
                    Case 30 '-- ошибка при определении номера п/п
                        MsgError("Ошибка при вычислении номера п/п.", Me.Text)
                    Case 40 '-- наличие дубля (номер п/п)
                        MsgError("Дублирование номера п/п.", Me.Text)
                        tbNPP_PS_PEREVOD.Focus()
                    Case 100 '-- ошибка при регистрации события
                        MsgError("Ошибка при регистрации события.", Me.Text)
                    Case 200 '-- ошибка при записи даты коррекции ПС
                        MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Case 0 '-- no error
                        MsgBox("Информация изменена.", MsgBoxStyle.Information, Me.Text)

                        ' The id argument is read from the grid before Load_PS_PEREVOD runs, so it
                        ' is the id of the row that was just updated.
                        Load_PS_PEREVOD(Trim(gridPS_PEREVOD.Item(gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "PEREVOD_ID"))))
                        tbNPP_PS_PEREVOD.Focus()
                    Case Else
                        MsgError("Необработанный код возврата процедуры U_PS_PEREVOD_UPDATE: " & RC.ToString, "Сообщение для программиста")
                End Select
            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_PS_PEREVOD_UPDATE: " & vbCrLf & ex.Message.ToString, Me.Text)
            Finally
                gConString.Close()
            End Try
        End If

    End Sub

#End Region

#Region " Удаление информации "

    ''' <summary>
    ''' Deletes the PS_PEREVOD record selected in the grid after a confirmation, then reloads the
    ''' list with id 0.
    ''' </summary>
    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Const ProcName As String = "btnDel_Click"

        Dim adp As SqlDataAdapter
        Dim ds As New DataSet

        Dim RetVal As Integer
        Dim RC As Integer

        ' A negative CurrentRowIndex means no row is selected. In that case only an information
        ' message is shown and nothing is sent.
        If gridPS_PEREVOD.CurrentRowIndex < 0 Then
            MsgBox("Запись с информацией о переводе ПС не выбрана.", MsgBoxStyle.Information, Me.Text)
        Else
            ' DefaultButton2 makes Cancel the default, so pressing Enter does not delete. Only an
            ' OK answer continues.
            RetVal = MsgBox("Вы действительно хотите удалить информацию о переводе ПС ?", MsgBoxStyle.Question + MsgBoxStyle.OKCancel + MsgBoxStyle.DefaultButton2, Me.Text)
            If RetVal = vbOK Then
                Try
                    ' Unlike the edit handler, the id from the grid is put into the batch without
                    ' Trim.
                    adp = New SqlDataAdapter("EXECUTE U_PS_PEREVOD_DELETE " & _
                                             " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", " & _
                                             "@PS_ID       = " & ID_Saved.ToString & ", " & _
                                             "@PEREVOD_ID  = " & gridPS_PEREVOD.Item(gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "PEREVOD_ID")) & ", " & _
                                             "@USER_ID     = @pUSER_ID, " & _
                                             "@RC          = 0", gConString)
                    adp.SelectCommand.Parameters.AddWithValue("@pUSER_ID", gAppUserName & "")
                    adp.Fill(ds)
                    ' The delete result codes are 10, 100, 200 and 0. Any other value falls to
                    ' Case Else.
                    RC = ds.Tables(0).Rows(0).Item("RC")

                    Select Case RC
                        Case 10 '-- error delete
                            MsgError("Ошибка при удалении информации.", Me.Text)
                        Case 100 '-- ошибка при регистрации события
                            MsgError("Ошибка при регистрации события.", Me.Text)
                        Case 200 '-- ошибка при записи даты коррекции ПС
                            MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                        Case 0 '-- no error
                            MsgBox("Информация удалена.", MsgBoxStyle.Information, Me.Text)
                            ' No record remains to point at after a deletion, so 0 is passed
                            ' instead of an id.
                            Load_PS_PEREVOD(0)
                            tbNPP_PS_PEREVOD.Focus()
                        Case Else
                            MsgError("Необработанный код возврата процедуры U_PS_PEREVOD_DELETE: " & RC.ToString, "Сообщение для программиста")
                    End Select
                Catch ex As Exception
                    MsgError("Ошибка при выполнении хранимой процедуры U_PS_PEREVOD_DELETE: " & vbCrLf & ex.Message.ToString, Me.Text)
                Finally
                    gConString.Close()
                End Try
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Clears the combo's tooltip once its text is blank after trimming. Non-blank text is handled
    ''' in the MouseMove handler.
    ''' </summary>
    Private Sub cmbO_CLOSE_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbO_CLOSE.TextChanged
        Const ProcName As String = "cmbO_CLOSE_TextChanged"

        If cmbO_CLOSE.Text.Trim.Length = 0 Then
            TTKodUsl.SetToolTip(cmbO_CLOSE, "")
        End If

    End Sub

    ''' <summary>
    ''' Sets the combo's tooltip to a long description chosen by looking for a code inside the
    ''' current text. The tooltip is rebuilt on every mouse move over the combo.
    ''' </summary>
    Private Sub cmbO_CLOSE_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbO_CLOSE.MouseMove
        Const ProcName As String = "cmbO_CLOSE_MouseMove"

        If cmbO_CLOSE.Text.Trim.Length > 0 Then
            Dim strtt As String = ""
            ' The checks are separate If blocks, not ElseIf. If the text contains several codes,
            ' the last matching block wins. Text that contains none of them leaves strtt empty.
            If cmbO_CLOSE.Text.IndexOf("7.1.1") >= 0 Then
                strtt = "7.1.1 - Перевод ПС из банка ПС в связи с переводом контракта (кредитного договора) на обслуживание в другой УБ " & _
                        "(в другой филиал этого УБ, из ГО в филиал этого УБ, из филиала в ГО этого УБ), а также закрытие"
            End If
            If cmbO_CLOSE.Text.IndexOf("7.1.2") >= 0 Then
                strtt = "7.1.2 - Исполнение сторонами всех обязательств по контракту (кредитному договору), включая исполнение обязательств третьим лицом - резидентом (другим лицом - резидентом)"
            End If
            If cmbO_CLOSE.Text.IndexOf("7.1.3") >= 0 Then
                strtt = "7.1.3 - Уступка резидентом требования по контракту (кредитному договору) другому лицу - резиденту или перевод долга резидентом по контракту (кредитному договору) на другое лицо - резидента"
            End If
            If cmbO_CLOSE.Text.IndexOf("7.1.4") >= 0 Then
                strtt = "7.1.4 - Уступка резидентом требования по контракту (кредитному договору) нерезиденту"
            End If
            If cmbO_CLOSE.Text.IndexOf("7.1.5") >= 0 Then
                strtt = "7.1.5 - Исполнение (прекращение) обязательств по контракту (кредитному договору) по иным, не указанным в подпунктах 7.1.2 - 7.1.4, основаниям, предусмотренным законодательством РФ"
            End If
            If cmbO_CLOSE.Text.IndexOf("7.1.6") >= 0 Then
                strtt = "7.1.6 - Прекращение или отсутствие оснований в контракте (кредитном договоре), требующих оформления ПС"
            End If
            If cmbO_CLOSE.Text.IndexOf("7.9") >= 0 Then
                strtt = "7.9 - Истечение 180 календарных дней, следующих за датой завершения исполнения всех обязательств по контракту (кредитному договору)"
            End If
            If cmbO_CLOSE.Text.IndexOf("15.1") >= 0 Then
                strtt = "15.1 - Перевод ПС в случае реорганизации банка ПС или закрытия филиала уполномоченного банка, являющегося банком ПС"
            End If
            If cmbO_CLOSE.Text.IndexOf("20.4") >= 0 Then
                strtt = "20.4 - Общая сумма обязательств кредитного договора не превышает в эквиваленте 50 тыс. долларов США или ПС оформлен физическим лицом - резидентом"
            End If

            ' When strtt is still empty, this call sets an empty tooltip.
            TTKodUsl.SetToolTip(cmbO_CLOSE, strtt)
        End If

    End Sub

#End Region

#Region " Коды видов корректировок "

    ''' <summary>
    ''' Passes the box to FiltrInputNumber on each text change.
    ''' </summary>
    Private Sub tbRezerv_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbRezerv.TextChanged
        Const ProcName As String = "tbRezerv_TextChanged"

        FiltrInputNumber(tbRezerv)

    End Sub

#End Region

#Region " Вспомогательные модули "

    ''' <summary>
    ''' Copies the selected PS_MOD grid row into the edit boxes, so the add button can start from an
    ''' existing row's values.
    ''' </summary>
    Private Sub gridPS_MOD_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridPS_MOD.CurrentCellChanged
        Const ProcName As String = "gridPS_MOD_CurrentCellChanged"

        ' When no row is current, the boxes keep whatever they last showed.
        If gridPS_MOD.CurrentRowIndex >= 0 Then
            ' Each column is found by name, and DBNull becomes an empty box, so a row with missing
            ' values clears the matching fields instead of throwing.
            If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "N_PS_MOD"))) Then
                tbN_PS_MOD.Text = ""
            Else
                tbN_PS_MOD.Text = gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "N_PS_MOD"))
            End If

            If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_PS_MOD"))) Then
                tbD_PS_MOD.Text = ""
            Else
                ' Dates are shown as two-digit day, two-digit month and four-digit year, separated
                ' by dots.
                tbD_PS_MOD.Text = Format(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_PS_MOD")), "dd.MM.yyyy")
            End If

            If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "N_DOC_PEREOF"))) Then
                tbN_DOC_PEREOF.Text = ""
            Else
                tbN_DOC_PEREOF.Text = gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "N_DOC_PEREOF"))
            End If

            If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_SIGN_PEREOF"))) Then
                tbD_SIGN_PEREOF.Text = ""
            Else
                tbD_SIGN_PEREOF.Text = Format(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_SIGN_PEREOF")), "dd.MM.yyyy")
            End If

            If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_PRED_PEREOF"))) Then
                tbD_PRED_PEREOF.Text = ""
            Else
                tbD_PRED_PEREOF.Text = Format(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_PRED_PEREOF")), "dd.MM.yyyy")
            End If

            If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "PRIM"))) Then
                tbPRIM_PS_MOD.Text = ""
            Else
                tbPRIM_PS_MOD.Text = gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "PRIM"))
            End If
        End If

    End Sub

#End Region

#Region " Добавление информации "

    ''' <summary>
    ''' Inserts one PS_MOD record for the current PS after Check_PS_MOD passes and, on success,
    ''' reloads the PS_MOD list with the returned MOD_ID. It follows the same RC and connection
    ''' handling as the PS_PEREVOD insert.
    ''' </summary>
    Private Sub btnAddPS_MOD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPS_MOD.Click
        Const ProcName As String = "btnAddPS_MOD_Click"

        Dim adp As SqlDataAdapter
        Dim ds As New DataSet

        If Check_PS_MOD() Then
            Try
                ' @MOD_ID and @RC start at 0 and are read back from the first result row. The
                ' three dates are written into the text through FormatDateForSQL, and the three
                ' text fields are passed as parameters.
                adp = New SqlDataAdapter("EXECUTE U_PS_MOD_INSERT " & _
                                         "@RESIDENT_ID      = " & RESIDENT_ID_Saved.ToString & ", " & _
                                         "@PS_ID            = " & ID_Saved.ToString & ", " & _
                                         "@N_PS_MOD         = @pN_PS_MOD, " & _
                                         " @D_PS_MOD         = " & FormatDateForSQL(tbD_PS_MOD.Text) & ", " & _
                                         "@N_DOC_PEREOF     = @pN_DOC_PEREOF, " & _
                                         " @D_SIGN_PEREOF    = " & FormatDateForSQL(tbD_SIGN_PEREOF.Text.Trim) & ", " & _
                                         "@D_PRED_PEREOF    = " & FormatDateForSQL(tbD_PRED_PEREOF.Text.Trim) & ", " & _
                                         "@PRIM             = @pPRIM, " & _
                                         " @USER_ID	        = @pUSER_ID, " & _
                                         "@MOD_ID           = 0, " & _
                                         "@RC               = 0", gConString)
                ' Each of the three text boxes becomes DBNull when it is blank after trimming.
                adp.SelectCommand.Parameters.AddWithValue("@pN_PS_MOD", IIf(tbN_PS_MOD.Text.Trim.Length = 0, DBNull.Value, tbN_PS_MOD.Text.Trim))
                adp.SelectCommand.Parameters.AddWithValue("@pN_DOC_PEREOF", IIf(tbN_DOC_PEREOF.Text.Trim.Length = 0, DBNull.Value, tbN_DOC_PEREOF.Text.Trim))
                adp.SelectCommand.Parameters.AddWithValue("@pPRIM", IIf(tbPRIM_PS_MOD.Text.Trim.Length = 0, DBNull.Value, tbPRIM_PS_MOD.Text.Trim))
                adp.SelectCommand.Parameters.AddWithValue("@pUSER_ID", gAppUserName & "")
                adp.Fill(ds)

                Dim RC As Integer = ds.Tables(0).Rows(0).Item("RC")

                ' This handler has no code 30. Code 40 here reports a duplicate modification
                ' number and moves focus to its box.
                Select Case RC
                    Case 10 '-- error insert
                        MsgError("Ошибка при добавлении информации.", Me.Text)
                    Case 20 '-- определен идентификатор записи <=0
                        MsgError("Ошибка при вычислении идентификатора записи.", Me.Text)
                    Case 40 '-- наличие дубля (номер переоформления)
                        MsgError("Дублирование номера переоформления.", Me.Text)
                        tbN_PS_MOD.Focus()
                    Case 100 '-- ошибка при регистрации события
                        MsgError("Ошибка при регистрации события.", Me.Text)
                    Case 200 '-- ошибка при записи даты коррекции ПС
                        MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Case 0 '-- no error
                        MsgBox("Информация добавлена.", MsgBoxStyle.Information, Me.Text)

                        ' The returned MOD_ID lets the reloaded list show the inserted record.
                        Load_PS_MOD(ds.Tables(0).Rows(0).Item("MOD_ID"))
                        tbN_PS_MOD.Focus()
                    Case Else
                        MsgError("Необработанный код возврата процедуры U_PS_MOD_INSERT: " & RC.ToString, "Сообщение для программиста")
                End Select
            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_PS_MOD_INSERT: " & vbCrLf & ex.Message.ToString, Me.Text)
            Finally
                ' The shared connection is closed in every outcome, as in the other save handlers.
                gConString.Close()
            End Try
        End If

    End Sub

#End Region

End Class
End Namespace
