' Deletes a deal passport after the user confirms, and loads the names and positions of authorised
' persons into the form's fields. Each database call runs a stored procedure through a
' SqlDataAdapter on the shared GLOBAL.gConString connection. Deletion reads a numeric code from
' column RC of the procedure's first result row. It maps that code either to an error message or,
' on zero, to reloading the passport list and the main selector. The read methods query only when
' the matching current ID is positive, copy FIO and DOL into the fields, and blank a field whose
' value is NULL. Every block closes the shared connection in Finally and shows any exception as a
' message naming the procedure.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

    '---- Для справочника - данные выбранной строки

    ' Для Выписка Получение заемщиком Кредита - лицо, выдавшее доверенность
    ' при открытии ПС

    Public Shared Sub DeletePS_Credit()
        Dim DS As New System.Data.DataSet
        Dim Ret_Code As Integer
        ' Holds the MsgBox result as an Integer, which relies on the implicit enum conversion
        ' allowed by Option Strict Off.
        Dim MyAnswer As Integer

        ' Подтверждение Удаления записи
        MyAnswer = MsgBox("Вы действительно хотите удалить Паспорт сделки?", MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question Or MsgBoxStyle.OKCancel, "Удаление Паспорта сделки")
        ' Cancel is the default button (DefaultButton2), so pressing Enter or closing the dialog
        ' gives a non-OK result and nothing is deleted.
        If MyAnswer <> MsgBoxResult.OK Then
            Exit Sub
        End If

        Try
            ' Удаление записи в базе данных
            Dim DA_Delete_Row As New _
               SqlDataAdapter("EXECUTE U_PS_DELETE " & _
                              " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString() & _
                              ", @PS_ID       = " & ID_Saved.ToString() & _
                              ", @USER_ID     = @USER_ID" & _
                              ", @RC          = 0", GLOBAL.gConString)
            ' The resident and passport IDs are concatenated into the command text as numbers,
            ' while the user name goes through the @USER_ID parameter; appending an empty string
            ' turns a Nothing user name into an empty string.
            DA_Delete_Row.SelectCommand.Parameters.AddWithValue("@USER_ID", GLOBAL.gAppUserName & "")
            ' Fill opens the connection itself if it is closed, runs the procedure and places its
            ' result set in DS.Tables(0).
            DA_Delete_Row.Fill(DS)

            ' Проверка кода возврата процедуры
            Ret_Code = DS.Tables(0).Rows(0).Item("RC")
            ' Codes 10 to 168 name the deletion step that failed, and 410 to 470 name records that
            ' prevent deletion; for example RC = 450 reports existing payments and returns without
            ' refreshing anything. Only 0 counts as success.
            Select Case Ret_Code
                Case 10
                    Common.MsgError("Ошибка при удалении Паспорта сделки.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 100
                    Common.MsgError("Ошибка при регистрации события.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 110
                    Common.MsgError("Ошибка при удалении разрешений.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 111
                    Common.MsgError("Ошибка при удалении ссылок на графические образы документов.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 115
                    Common.MsgError("Ошибка при удалении изменений задолженности.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 120
                    Common.MsgError("Ошибка при удалении графиков платежей.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 130
                    Common.MsgError("Ошибка при удалении графиков возвратов.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 140
                    Common.MsgError("Ошибка при удалении займов.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 150
                    Common.MsgError("Ошибка при удалении транша.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 160
                    Common.MsgError("Ошибка при удалении обеспечения.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 161
                    Common.MsgError("Ошибка при удалении кредита.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 162
                    Common.MsgError("Ошибка при удалении исполнения.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 163
                    Common.MsgError("Ошибка при удалении информации о переводах ПС.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 164
                    Common.MsgError("Ошибка при удалении информации о переоформлении ПС.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 165
                    Common.MsgError("Ошибка при удалении информации Раздела IV.I ВБК.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 166
                    Common.MsgError("Ошибка при удалении информации Раздела IV.II ВБК.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 167
                    Common.MsgError("Ошибка при удалении информации других банков Раздела IV.I ВБК для переводного ПС.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 168
                    Common.MsgError("Ошибка при удалении информации других банков Раздела IV.II ВБК для переводного ПС.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 410
                    Common.MsgError("ПС удалить нельзя, так как существуют справки о подтверждающих документах.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 420
                    Common.MsgError("ПС удалить нельзя, так как существуют справки о валютных операциях.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 430
                    Common.MsgError("ПС удалить нельзя, так как существуют справки о поступлении валюты РФ.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 450
                    Common.MsgError("ПС удалить нельзя, так как существуют платежи.", "Удаление Паспорта сделки")
                    Exit Sub

                Case 460
                    Common.MsgError("ПС удалить нельзя, так как существуют платежи ВБК (переводной ПС).", "Удаление Паспорта сделки")
                    Exit Sub

                Case 470
                    Common.MsgError("ПС удалить нельзя, так как существуют подтверждающие документы ВБК (переводной ПС).", "Удаление Паспорта сделки")
                    Exit Sub

                Case 0
                    ' Обновление в списке
                    FrmListPS.Load_Grid(0)
                    ' The main form's passport selector is reloaded with the ID returned by
                    ' VELVATIX.REFRESH.GetCurPS_ID, read after the list grid has been reloaded.
                    FrmMain.Load_CmbPS(VELVATIX.REFRESH.GetCurPS_ID)
                    MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, "Удаление Паспорта сделки")
                    Exit Sub

                ' Any code not listed above, including codes later added to U_PS_DELETE, is shown
                ' with its number under a programmer-facing title.
                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_PS_DELETE: " & Ret_Code.ToString(), "Сообщение для программиста")
                    Exit Sub
            End Select

        Catch exc As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_PS_DELETE: " & Chr(13) & Chr(10) & exc.Message.ToString(), "Удаление Паспорта сделки")
            Exit Sub
        Finally
            ' Finally runs after every Exit Sub in Try and Catch, so the shared connection ends
            ' closed on success, on each error code and on exceptions.
            GLOBAL.gConString.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Fills the FIO and DOL fields for two persons, R1 and R2, from the same procedure scoped by
    ''' RESIDENT_ID_Saved; an ID of zero or less leaves that pair of fields unchanged.
    ''' </summary>
    Private Sub Read_UpolnomR()
        Dim DS_UpolnomR As New System.Data.DataSet
        Dim DA_UpolnomR As System.Data.SqlClient.SqlDataAdapter

        ' Получение Лица, получающего Кредит
        If CurUpolnomR1ID > 0 Then
            Try
                ' Получаем
                DA_UpolnomR = New SqlDataAdapter("EXECUTE U_UPOLNOMR_SELECT_BY_ID " & _
                                                 " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                                 ", @UPOLNOMR_ID = " & CurUpolnomR1ID.ToString(), GLOBAL.gConString)
                ' Rows(0) below assumes at least one row came back; an empty result throws and
                ' ends up in Catch.
                DA_UpolnomR.Fill(DS_UpolnomR)

                ' Выводим информацию
                If IsDBNull(DS_UpolnomR.Tables(0).Rows(0).Item("FIO")) Then
                    cmbFIOUpolnomR1.Text = ""
                Else
                    cmbFIOUpolnomR1.Text = Trim(DS_UpolnomR.Tables(0).Rows(0).Item("FIO"))
                End If

                If IsDBNull(DS_UpolnomR.Tables(0).Rows(0).Item("DOL")) Then
                    tbDOLUpolnomR1.Text = ""
                Else
                    tbDOLUpolnomR1.Text = Trim(DS_UpolnomR.Tables(0).Rows(0).Item("DOL"))
                End If

            Catch exc As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_SELECT_BY_ID: " & Chr(13) & Chr(10) & exc.Message.ToString(), Me.Text)
                ' Leaving the method here means a failure for the first person also skips the
                ' second lookup.
                Exit Sub
            Finally
                GLOBAL.gConString.Close()
            End Try
        End If

        ' Получение Лица, предоставляющего обеспечение
        If CurUpolnomR2ID > 0 Then
            Try
                ' Получаем
                DA_UpolnomR = New SqlDataAdapter("EXECUTE U_UPOLNOMR_SELECT_BY_ID " & _
                                                 " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                                 ", @UPOLNOMR_ID = " & CurUpolnomR2ID.ToString(), GLOBAL.gConString)
                ' The DataSet is reused, so it must be cleared: otherwise Fill appends the second
                ' person's row after the first, and Rows(0) would still return the first person.
                DS_UpolnomR.Clear()
                DA_UpolnomR.Fill(DS_UpolnomR)

                ' Выводим информацию
                If IsDBNull(DS_UpolnomR.Tables(0).Rows(0).Item("FIO")) Then
                    cmbFIOUpolnomR2.Text = ""
                Else
                    cmbFIOUpolnomR2.Text = Trim(DS_UpolnomR.Tables(0).Rows(0).Item("FIO"))
                End If

                If IsDBNull(DS_UpolnomR.Tables(0).Rows(0).Item("DOL")) Then
                    tbDOLUpolnomR2.Text = ""
                Else
                    tbDOLUpolnomR2.Text = Trim(DS_UpolnomR.Tables(0).Rows(0).Item("DOL"))
                End If

            Catch exc As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_SELECT_BY_ID: " & Chr(13) & Chr(10) & exc.Message.ToString(), Me.Text)
                Exit Sub
            Finally
                ' Closes the connection again, since the first block's Finally closed it and this
                ' Fill reopened it.
                GLOBAL.gConString.Close()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Fills the fields of the person who opened the account, looked up by CurUpolnomBID within the
    ''' bank selected in cmbBanks.
    ''' </summary>
    Private Sub Read_UpolnomB()
        Dim DS_UpolnomB As New System.Data.DataSet
        Dim DA_UpolnomB As System.Data.SqlClient.SqlDataAdapter

        ' Получение Лица, открывшего Счет
        If CurUpolnomBID > 0 Then
            Try
                DA_UpolnomB = New SqlDataAdapter("EXECUTE U_UPOLNOMB_SEL_BY_ID " & _
                                                " @BANK_ID     = @BANK_ID" & _
                                                ", @UPOLNOMB_ID = " & CurUpolnomBID.ToString(), GLOBAL.gConString)
                ' The bank ID is taken from the DS_Banks row at cmbBanks.SelectedIndex, so the
                ' combo items must follow the row order of DS_Banks.Tables(0); with nothing
                ' selected the index is -1, the lookup throws and Catch reports it as a procedure
                ' error.
                DA_UpolnomB.SelectCommand.Parameters.AddWithValue("@BANK_ID", Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")))
                DA_UpolnomB.Fill(DS_UpolnomB)

                ' Выводим информацию
                If IsDBNull(DS_UpolnomB.Tables(0).Rows(0).Item("FIO")) Then
                    cmbFIOUpolnomB.Text = ""
                Else
                    cmbFIOUpolnomB.Text = Trim(DS_UpolnomB.Tables(0).Rows(0).Item("FIO"))
                End If

                ' A NULL position clears the text box rather than keeping the previous person's
                ' value.
                If IsDBNull(DS_UpolnomB.Tables(0).Rows(0).Item("DOL")) Then
                    tbDOLUpolnomB.Text = ""
                Else
                    tbDOLUpolnomB.Text = Trim(DS_UpolnomB.Tables(0).Rows(0).Item("DOL"))
                End If

            Catch exc As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMB_SEL_BY_ID: " & Chr(13) & Chr(10) & exc.Message.ToString(), Me.Text)
                Exit Sub
            Finally
                ' Closes the shared connection whether the lookup succeeded or failed.
                GLOBAL.gConString.Close()
            End Try
        End If
    End Sub


End Class
End Namespace
