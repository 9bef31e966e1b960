Imports VELVATIX.TSGrids
Imports VELVATIX.Common
Imports VELVATIX.CalcPercent
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic

Namespace VELVATIX
Partial Public Class FrmPS_Contract
    Inherits System.Windows.Forms.Form


#Region "Поля формы"

#End Region 'Поля формы

#Region "Разрешения"

    ''' <summary>
    ''' Saves changes to the selected permission row by running U_RAZRESH_UPDATE for the saved
    ''' resident and record ids, then reacts to the return code the procedure sends back in its
    ''' result set.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        Dim ds As New DataSet
        Dim da As SqlDataAdapter
        Dim RC As Integer

        ' The handler stops before any command is built when CheckRazreshen returns False, so
        ' whatever it tests must pass first.
        If Not CheckRazreshen() Then
            Exit Sub
        End If

        Try

            ' The command text mixes two kinds of values: the ids, the dates and the sum are
            ' spliced in as text through FormatDateForSQL and FormatSumForSQL, while the number,
            ' the currency and the user name are bound below as named parameters. @KODS is always
            ' sent as NULL and @RC as 0. RAZR_ID is read from the grid's current row, with its
            ' column found by name and trimmed.
            da = New SqlDataAdapter("EXECUTE U_RAZRESH_UPDATE @RESIDENT_ID   = " & _
                                                                    RESIDENT_ID_Saved.ToString & ", @PS_ID         = " & _
                                                                    ID_Saved.ToString & ", @RAZR_ID       = " & Trim(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, _
                                                                    GetColNumberByName(TSGridRAZRESH, TSGridRAZRESHColumnsCount, "RAZR_ID"))) & ", @N_RAZR        = " & _
                                                                                "@P_N_RAZR" & ", @D_RAZR        = " & _
                                                                                FormatDateForSQL(tbD_RAZR.Text.Trim) & ", @SUM_RAZR      = " & _
                                                                                FormatSumForSQL(tbSUM_RAZR.Text.Trim) & ", @KODS          = NULL, @VALK          = " & _
                                                                                "@P_VALK" & ",  @D_END	        = " & _
                                                                                FormatDateForSQL(tbDEND.Text.Trim) & ", @USER_ID	    = " & "@P_USER_ID" & _
                                                                                ", @RC            = 0", GLOBAL.gConString)
            da.SelectCommand.Parameters.AddWithValue("@P_N_RAZR", tbN_RAZR.Text.Trim)
            ' An empty currency box becomes DBNull, so the procedure gets NULL rather than an
            ' empty string. For example, a box holding only spaces trims to length 0 and sends
            ' NULL.
            da.SelectCommand.Parameters.AddWithValue("@P_VALK", IIf(cmbVALK4.Text.Trim.Length = 0, DBNull.Value, cmbVALK4.Text.Trim))
            ' Appending an empty string turns a Nothing user name into an empty string, so the
            ' parameter always has a value.
            da.SelectCommand.Parameters.AddWithValue("@P_USER_ID", GLOBAL.gAppUserName & "")
            da.Fill(ds)

            ' The procedure reports its outcome in an RC column in the first row of its first
            ' result set. A missing table or row, or an RC that cannot convert to Integer, raises
            ' an exception that the Catch block handles.
            RC = CInt(ds.Tables(0).Rows(0).Item("RC"))
            ' Each nonzero code shows its own message and leaves the grid unchanged. Only 0 counts
            ' as success, and unknown codes are reported together with their number.
            Select Case RC
                Case 10
                    MsgError("Ошибка при редактировании разрешения.", Me.Text)
                    Exit Sub

                Case 11
                    MsgError("Дублирование информации.", Me.Text)
                    Exit Sub

                Case 50
                    MsgError("Код валюты " & cmbVALK4.Text.Trim & " не найден в справочнике.", Me.Text)
                    Exit Sub

                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub

                Case 200
                    MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Exit Sub

                Case 0
                    ' On success, the grid is reloaded with the RAZR_ID of the row just edited.
                    ' That id is read from the grid again before the reload replaces the grid's
                    ' contents.
                    MsgBox("Разрешение изменено.", MsgBoxStyle.Information, Me.Text)

                    'Обновление грида разрешений
                    Load_Razresh(CInt(Trim(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, _
                    GetColNumberByName(TSGridRAZRESH, TSGridRAZRESHColumnsCount, "RAZR_ID")))))

                    tbN_RAZR.Focus()
                    Exit Sub

                Case Else
                    MsgError("Необработанный код возврата процедуры U_RAZRESH_UPDATE: " & RC.ToString, _
                            "Сообщение для программиста")
                    Exit Sub
            End Select

        Catch oErr As Exception
            ' Any exception, including a failed Fill or a bad RC read, ends here with the
            ' procedure name and the exception text. The Finally block still runs after this Exit
            ' Sub.
            MsgError("Ошибка при выполнении хранимой процедуры U_RAZRESH_UPDATE: " & vbNewLine & _
                        oErr.Message.ToString, Me.Text)
            Exit Sub
        Finally
            ' The shared connection is closed on every way out of the Try: success, an error code,
            ' or an exception.
            GLOBAL.gConString.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Deletes the selected permission through U_RAZRESH_DELETE after the user confirms, using the
    ''' same RC convention as the edit handler.
    ''' </summary>
    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click

        Dim ds As New DataSet
        Dim da As SqlDataAdapter
        Dim RC As Integer

        ' CurrentRowIndex is negative when no grid row is selected, so nothing is sent to the
        ' database.
        If gridRAZRESH.CurrentRowIndex < 0 Then
            MsgBox("Разрешение не выбрано.", MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If

        ' DefaultButton2 makes Cancel the default, so pressing Enter aborts. Any result other than
        ' OK exits without deleting.
        If MsgBox("Вы действительно хотите удалить разрешение ?", _
                            MsgBoxStyle.Question + MsgBoxStyle.OKCancel + MsgBoxStyle.DefaultButton2, Me.Text) <> MsgBoxResult.Ok Then
            Exit Sub
        End If

        Try
            ' Only the user name is bound as a parameter here. The resident, record and RAZR_ID
            ' values go into the command text directly.
            da = New SqlDataAdapter("EXECUTE U_RAZRESH_DELETE " & _
                " @RESIDENT_ID = " & _
                RESIDENT_ID_Saved.ToString & ", @PS_ID       = " & _
                ID_Saved.ToString & ", @RAZR_ID     = " & _
                gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, GetColNumberByName(TSGridRAZRESH, TSGridRAZRESHColumnsCount, "RAZR_ID")) & _
                ", @USER_ID     = " & "@P_USER_ID" & ", @RC          = 0", GLOBAL.gConString)
            da.SelectCommand.Parameters.AddWithValue("@P_USER_ID", GLOBAL.gAppUserName & "")
            da.Fill(ds)

            RC = CInt(ds.Tables(0).Rows(0).Item("RC"))
            Select Case RC
                Case 10
                    MsgError("Ошибка при удалении разрешения.", Me.Text)
                    Exit Sub

                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub

                Case 200
                    MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Exit Sub

                ' After a delete, the grid is reloaded with 0 instead of the id of the removed
                ' row.
                Case 0
                    MsgBox("Разрешение удалено.", _
                            MsgBoxStyle.Information, Me.Text)

                    'Обновление грида разрешений
                    Load_Razresh(0)

                    tbN_RAZR.Focus()

                    Exit Sub
                Case Else
                    MsgError("Необработанный код возврата процедуры U_RAZRESH_DELETE: " & RC.ToString, _
                                          "Сообщение для программиста")
                    Exit Sub
            End Select

        Catch oErr As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_RAZRESH_DELETE: " & vbNewLine & _
                        oErr.Message.ToString, Me.Text)
            Exit Sub
        Finally
            GLOBAL.gConString.Close()
        End Try

    End Sub

#End Region 'Разрешения

#Region "Кнопки"

    ''' <summary>
    ''' The Priz_ADD flag decides whether Save creates a new record through AddPS or updates the
    ''' open one through EditPS.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If Priz_ADD Then
            AddPS()
        Else
            EditPS()
        End If

    End Sub

#End Region 'Кнопки

End Class
End Namespace
