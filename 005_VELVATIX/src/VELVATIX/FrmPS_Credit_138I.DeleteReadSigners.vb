' Deletes a deal passport and loads the names and positions of the resident's and the bank's
' authorised persons into the form's controls, each through a stored procedure. Every call follows
' the same path: build an EXECUTE string with the IDs concatenated in, run it through a
' SqlDataAdapter on the shared gConString connection, read column values from the first row of the
' first result table, and close gConString in Finally. The calls depend on shared state set
' elsewhere: RESIDENT_ID_Saved, ID_Saved, the CurUpolnom*ID fields, DS_Banks and cmbBanks.
Imports System.Data.SqlClient
Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Being Shared, this method reaches RESIDENT_ID_Saved, ID_Saved and the other forms only as
    ''' shared or module-level members, not through a form instance.
    ''' </summary>
    Public Shared Sub DeletePS_Credit()
        Dim DS_Credit As New DataSet
        Dim Q As Integer

        ' DefaultButton2 makes Cancel the default button, so pressing Enter does not delete.
        Q = MsgBox("Вы действительно хотите удалить Паспорт сделки?", MsgBoxStyle.OKCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Удаление Паспорта сделки")
        ' MsgBox returns 1 for OK; Cancel or closing the box returns another value and nothing is
        ' done.
        If Q = 1 Then
            Try
                ' @RC is passed as the literal 0; the procedure's outcome is read back from the RC
                ' column of its result set, not from an output parameter.
                Dim sqlCom1 As New SqlDataAdapter("EXECUTE U_PS_DELETE " _
                            & " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString _
                            & ", @PS_ID       = " & ID_Saved.ToString _
                            & ", @USER_ID     = @USER_ID" _
                            & ", @RC          = 0", gConString)
                ' Only the user name goes in as a real parameter. Prefixing "" turns a Nothing
                ' name into a String before assignment.
                sqlCom1.SelectCommand.Parameters.Add("@USER_ID", SqlDbType.VarChar).Value = "" & gAppUserName

                ' The procedure's first result set lands in Tables(0).
                sqlCom1.Fill(DS_Credit)

                ' If the procedure returns no rows, Rows(0) throws; a DBNull RC makes CType throw.
                ' Either way the Catch below shows the error.
                Dim RC As Integer = CType(DS_Credit.Tables(0).Rows(0).Item("RC"), Integer)

                ' Codes are grouped. 0 is success. Codes 10–168 name the deletion step that
                ' failed. Codes 410–470 refuse deletion because dependent records such as
                ' certificates, payments or documents still exist.
                Select Case RC
                    Case 0
                        ' On success, the passport list grid and the side-panel passport selector
                        ' on the other forms are reloaded so they no longer show the deleted
                        ' passport.
                        FrmListPS.Load_Grid(0)
                        FrmMain.Load_CmbPS(VELVATIX.REFRESH.GetCurPS_ID)   ' Загружаем Наименование ПС на боковой панели
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, "Удаление Паспорта сделки")
                    Case 10
                        MsgError("Ошибка при удалении Паспорта сделки.", "Удаление Паспорта сделки")
                    Case 100
                        MsgError("Ошибка при регистрации события.", "Удаление Паспорта сделки")
                    Case 110
                        MsgError("Ошибка при удалении разрешений.", "Удаление Паспорта сделки")
                    Case 111
                        MsgError("Ошибка при удалении ссылок на графические образы документов.", "Удаление Паспорта сделки")
                    Case 115
                        MsgError("Ошибка при удалении изменений задолженности.", "Удаление Паспорта сделки")
                    Case 120
                        MsgError("Ошибка при удалении графиков платежей.", "Удаление Паспорта сделки")
                    Case 130
                        MsgError("Ошибка при удалении графиков возвратов.", "Удаление Паспорта сделки")
                    Case 140
                        MsgError("Ошибка при удалении займов.", "Удаление Паспорта сделки")
                    Case 150
                        MsgError("Ошибка при удалении транша.", "Удаление Паспорта сделки")
                    Case 160
                        MsgError("Ошибка при удалении обеспечения.", "Удаление Паспорта сделки")
                    Case 161
                        MsgError("Ошибка при удалении кредита.", "Удаление Паспорта сделки")
                    Case 162
                        MsgError("Ошибка при удалении исполнения.", "Удаление Паспорта сделки")
                    Case 163
                        MsgError("Ошибка при удалении информации о переводах ПС.", "Удаление Паспорта сделки")
                    Case 164
                        MsgError("Ошибка при удалении информации о переоформлении ПС.", "Удаление Паспорта сделки")
                    Case 165
                        MsgError("Ошибка при удалении информации Раздела IV.I ВБК.", "Удаление Паспорта сделки")
                    Case 166
                        MsgError("Ошибка при удалении информации Раздела IV.II ВБК.", "Удаление Паспорта сделки")
                    Case 167
                        MsgError("Ошибка при удалении информации других банков Раздела IV.I ВБК для переводного ПС.", "Удаление Паспорта сделки")
                    Case 168
                        MsgError("Ошибка при удалении информации других банков Раздела IV.II ВБК для переводного ПС.", "Удаление Паспорта сделки")
                    Case 410
                        MsgError("ПС удалить нельзя, так как существуют справки о подтверждающих документах.", "Удаление Паспорта сделки")
                    Case 420
                        MsgError("ПС удалить нельзя, так как существуют справки о валютных операциях.", "Удаление Паспорта сделки")
                    Case 430
                        MsgError("ПС удалить нельзя, так как существуют справки о поступлении валюты РФ.", "Удаление Паспорта сделки")
                    Case 450
                        MsgError("ПС удалить нельзя, так как существуют платежи.", "Удаление Паспорта сделки")
                    Case 460
                        MsgError("ПС удалить нельзя, так как существуют платежи ВБК (переводной ПС).", "Удаление Паспорта сделки")
                    Case 470
                        MsgError("ПС удалить нельзя, так как существуют подтверждающие документы ВБК (переводной ПС).", "Удаление Паспорта сделки")
                    Case Else
                        ' Any code without its own Case, such as one added to the procedure later,
                        ' is reported with its number under a programmer-facing caption.
                        MsgError("Необработанный код возврата процедуры U_PS_DELETE: " & RC.ToString, "Сообщение для программиста")
                End Select

            Catch ex As Exception
                ' Chr(13) + Chr(10) puts the exception text on its own line under the message.
                MsgError("Ошибка при выполнении хранимой процедуры U_PS_DELETE: " + Chr(13) + Chr(10) + ex.Message.ToString, "Удаление Паспорта сделки")
            Finally
                ' соединение с БД закрывается  всегда
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills the two resident-side authorised-person slots. Each slot is read only when its ID is
    ''' above 0. With an ID of 0 or less, that slot's controls keep whatever text they already have.
    ''' </summary>
    Private Sub Read_UpolnomR()
        Dim sqlComUpolnomR As SqlDataAdapter
        Dim DS_UpolnomR As New DataSet
        '
        If CurUpolnomR1ID > 0 Then
            ' из таблицы UpolnomR
            Try
                ' чтение данных об Уполномоченном лице в таблице UpolnomR
                sqlComUpolnomR = New SqlClient.SqlDataAdapter("EXECUTE U_UPOLNOMR_SELECT_BY_ID " _
                                                               & " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString _
                                                               & ", @UPOLNOMR_ID = " & CurUpolnomR1ID.ToString, gConString)
                ' заполняем DataSet
                sqlComUpolnomR.Fill(DS_UpolnomR)
                ' переносим данные для уполномоченного лица 1
                ' ФИО
                If IsDBNull(DS_UpolnomR.Tables(0).Rows(0).Item("FIO")) = True Then
                    ' A NULL FIO in the database blanks the field; otherwise the value is trimmed
                    ' of surrounding spaces.
                    cmbFIOUpolnomR1.Text = ""
                Else
                    ' Trim on the Object value converts it to String before assigning.
                    cmbFIOUpolnomR1.Text = Trim(DS_UpolnomR.Tables(0).Rows(0).Item("FIO"))
                End If
                ' Должность
                If IsDBNull(DS_UpolnomR.Tables(0).Rows(0).Item("DOL")) = True Then
                    tbDOLUpolnomR1.Text = ""
                Else
                    tbDOLUpolnomR1.Text = Trim(DS_UpolnomR.Tables(0).Rows(0).Item("DOL"))
                End If
            Catch ex As Exception
                ' Обработка ошибок при выполнении хранимой процедуры
                MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_SELECT_BY_ID: " + Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)
                ' A failure on the first person skips the second read entirely; Finally still runs
                ' first, so the connection is closed.
                Exit Sub
            Finally
                ' соединение с БД закрывается  всегда
                gConString.Close()
            End Try
        End If
        '
        If CurUpolnomR2ID > 0 Then
            ' из таблицы UpolnomR
            Try
                ' чтение данных об Уполномоченном лице в таблице UpolnomR
                sqlComUpolnomR = New SqlClient.SqlDataAdapter("EXECUTE U_UPOLNOMR_SELECT_BY_ID " _
                                                               & " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString _
                                                               & ", @UPOLNOMR_ID = " & CurUpolnomR2ID.ToString, gConString)
                ' The DataSet is reused. Fill would append the second person's row to the existing
                ' table, so Rows(0) would still be person 1. Clear empties the rows first so
                ' Rows(0) is person 2.
                DS_UpolnomR.Clear()
                ' заполняем DataSet
                sqlComUpolnomR.Fill(DS_UpolnomR)
                ' переносим данные для уполномоченного лица 2
                ' ФИО
                If IsDBNull(DS_UpolnomR.Tables(0).Rows(0).Item("FIO")) = True Then
                    cmbFIOUpolnomR2.Text = ""
                Else
                    ' The same NULL-to-blank and trim rule as for person 1 applies here.
                    cmbFIOUpolnomR2.Text = Trim(DS_UpolnomR.Tables(0).Rows(0).Item("FIO"))
                End If
                ' Должность 
                If IsDBNull(DS_UpolnomR.Tables(0).Rows(0).Item("DOL")) = True Then
                    tbDOLUpolnomR2.Text = ""
                Else
                    tbDOLUpolnomR2.Text = Trim(DS_UpolnomR.Tables(0).Rows(0).Item("DOL"))
                End If
            Catch ex As Exception
                ' Обработка ошибок при выполнении хранимой процедуры
                MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_SELECT_BY_ID: " + Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)
            Finally
                ' соединение с БД закрывается  всегда
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills the bank-side authorised person only when CurUpolnomBID is above 0. The bank is taken
    ''' from the DS_Banks row at cmbBanks.SelectedIndex, so the combo must have a selection and its
    ''' items must line up row for row with DS_Banks. With a SelectedIndex of -1, Rows(-1) throws
    ''' and the Catch reports it.
    ''' </summary>
    Private Sub Read_UpolnomB()
        Dim sqlComUpolnomB As SqlDataAdapter
        Dim DS_UpolnomB As New DataSet
        '
        If CurUpolnomBID > 0 Then
            ' из таблицы UpolnomB
            Try
                ' Полномочие даннного Банка, указанное в ПС
                sqlComUpolnomB = New SqlClient.SqlDataAdapter("EXECUTE U_UPOLNOMB_SEL_BY_ID " _
                                    & " @BANK_ID     = " & Trim(CStr(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID"))) _
                                    & ", @UPOLNOMB_ID = " & CurUpolnomBID.ToString, gConString)

                ' заполняем DataSet
                sqlComUpolnomB.Fill(DS_UpolnomB)

                ' переносим данные для таблицы UpolnomB
                ' ФИО
                If IsDBNull(DS_UpolnomB.Tables(0).Rows(0).Item("FIO")) = True Then
                    ' A NULL FIO clears the combo's text rather than leaving a previous bank
                    ' person's name.
                    cmbFIOUpolnomB.Text = ""
                Else
                    cmbFIOUpolnomB.Text = Trim(DS_UpolnomB.Tables(0).Rows(0).Item("FIO"))
                End If
                ' Должность
                If IsDBNull(DS_UpolnomB.Tables(0).Rows(0).Item("DOL")) = True Then
                    ' A NULL DOL gives an empty position; otherwise the trimmed value is shown.
                    tbDOLUpolnomB.Text = ""
                Else
                    tbDOLUpolnomB.Text = Trim(DS_UpolnomB.Tables(0).Rows(0).Item("DOL"))
                End If
            Catch ex As Exception
                ' Обработка ошибок при выполнении хранимой процедуры
                MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMB_SEL_BY_ID: " + Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)
            Finally
                ' соединение с БД закрывается  всегда
                gConString.Close()
            End Try
        End If
    End Sub

End Class
End Namespace
