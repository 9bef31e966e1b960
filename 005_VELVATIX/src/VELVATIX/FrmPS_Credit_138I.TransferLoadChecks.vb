' Validates the loan and PS-transfer sections of the form and loads the PS-transfer grid.
' Check_ZAIM and Check_PS_PEREVOD test fields in a fixed order and stop at the first failure: they
' beep, show a message, usually move focus to the bad field, and return False. Load_PS_PEREVOD
' clears the transfer detail boxes, runs a stored procedure for the saved resident and PS ids,
' rebuilds the grid's table style, and sets the button states. It then positions the grid on pID
' and copies that row into the detail boxes. The table style and its column counter are shared
' state that the column-by-name lookups depend on.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

    'Проверка в  Займе
    Private Function Check_ZAIM() As Boolean
        ' The result starts as False, so every early Exit Function and every failing branch
        ' returns False; only the final Else sets True.
        Check_ZAIM = False
        If Me.cmbInPartner.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Иностранный контрагент не выбран.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.cmbInPartner.Focus()
        ElseIf Me.tbSUMPZaim.Text.Trim.Length = 0 And Me.tbSUM_PROCZaim.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствуют сумма займа или доля в общей сумме кредита (займа).", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.tbSUMPZaim.Focus()
        ElseIf Me.tbSUMPZaim.Text.Trim.Length > 0 And Me.tbSUM_PROCZaim.Text.Trim.Length > 0 Then
            Beep()
            MsgBox("Доля в общей сумме кредита (займа) (графа 6 пункта 6.8) заполняется в случае отсутствия в кредитном договоре информации о сумме займа (графа 5 пункта 6.8).", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.tbSUM_PROCZaim.Focus()
        Else
            ' Only a filled field is parsed. Non-numeric text such as "abc" makes CDbl throw and
            ' lands in the Catch; "0" or "-5" parses but fails the <= 0 test.
            If Me.tbSUMPZaim.Text.Trim.Length > 0 Then
                Try
                    If CDbl(Me.tbSUMPZaim.Text) <= 0 Then
                        Beep()
                        MsgBox("Некорректное значение суммы займа.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                        Me.tbSUMPZaim.Focus()
                        Exit Function
                    End If
                Catch ex As Exception
                    Beep()
                    MsgBox("Некорректное значение суммы займа.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Exit Function
                End Try
            End If
            ' The share must lie in the range (0, 100]: 0 fails the test below, 100 passes, and
            ' 100.5 is stopped by the later > 100 check.
            If Me.tbSUM_PROCZaim.Text.Trim.Length > 0 Then
                Try
                    If CDbl(Me.tbSUM_PROCZaim.Text) <= 0 Then
                        Beep()
                        MsgBox("Некорректное значение доли в общей сумме кредита (займа).", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                        Me.tbSUM_PROCZaim.Focus()
                        Exit Function
                    End If
                Catch ex As Exception
                    Beep()
                    MsgBox("Некорректное значение доли в общей сумме кредита (займа).", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Exit Function
                End Try
                ' This second CDbl cannot throw, because the Try block above has already parsed
                ' the same text successfully.
                If CDbl(Me.tbSUM_PROCZaim.Text) > 100 Then
                    Beep()
                    MsgBox("Доля в общей сумме кредита (займа) не может быть больше 100.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Me.tbSUM_PROCZaim.Focus()
                    Exit Function
                End If
            End If
            ' Both the currency code and its name combo must be non-empty. An empty name is
            ' reported as a code that is not in the directory.
            If Me.cmbVALK68.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует код валюты цены контракта.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.cmbVALK68.Focus()
            ElseIf Me.cmbNameVALK68.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Код валюты документа отсутствует в справочнике.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.cmbVALK68.Focus()
            Else
                ' This is reached only when the partner is set, exactly one of amount or share is
                ' valid, and both currency fields are filled.
                Check_ZAIM = True
            End If
        End If
    End Function

    'Обновление грида  Переводов  ПС
    Private Sub Load_PS_PEREVOD(ByVal pID As Integer)
        Dim dbAdapter As SqlDataAdapter
        Dim dbSet As New DataSet
        ' The detail boxes are cleared first, so a failed query or an empty result leaves them
        ' blank instead of showing the previously selected transfer.
        Me.tbNPP_PS_PEREVOD.Text = ""
        Me.tbREGNB1_PS_PEREVOD.Text = ""
        Me.tbREGNB2_PS_PEREVOD.Text = ""
        Me.tbD_OFORM_PEREVOD_PS_PEREVOD.Text = ""
        Me.tbD_CLOSE_PS_PEREVOD.Text = ""
        Me.tbO_CLOSE_PS_PEREVOD.Text = ""
        Try
            ' The rows are filtered by RESIDENT_ID_Saved and ID_Saved, not by pID. pID is used
            ' only later, to choose the row to position on.
            dbAdapter = New SqlDataAdapter("EXECUTE U_PS_PEREVOD_SELECT  @RESIDENT_ID = @RESIDENT_ID, @PS_ID       = @PS_ID", gConString)
            dbAdapter.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            dbAdapter.SelectCommand.Parameters.AddWithValue("@PS_ID", ID_Saved)
            ' SqlDataAdapter.Fill opens the connection if it is closed and fills a table named
            ' U_PS_PEREVOD, the name used by DataMember and MappingName below.
            dbAdapter.Fill(dbSet, "U_PS_PEREVOD")
            ' Old styles are removed before the new DataSource is bound. The rebuilt style is
            ' added back after the column loop, so the grid never keeps styles from a previous
            ' load.
            gridPS_PEREVOD.TableStyles.Clear()
            gridPS_PEREVOD.DataSource = dbSet
            gridPS_PEREVOD.DataMember = "U_PS_PEREVOD"
            ' The counter is reset here and incremented once per style added. It is passed to
            ' GetColNumberByName and PositionInGrid, so it must stay equal to the number of column
            ' styles.
            tsgridPS_PEREVODColumnsCount = 0
            tsgridPS_PEREVOD.GridColumnStyles.Clear()
            tsgridPS_PEREVOD.AllowSorting = True                     ' Разрешить сортировку
            tsgridPS_PEREVOD.ReadOnly = True                         ' Только чтение
            tsgridPS_PEREVOD.ColumnHeadersVisible = False            ' Не показывать заголовок
            tsgridPS_PEREVOD.MappingName = "U_PS_PEREVOD"
            tsgridPS_PEREVOD.RowHeadersVisible = True
            tsgridPS_PEREVOD.AlternatingBackColor = Color.LightGray   ' Чередующийся цвет строк
            tsgridPS_PEREVOD.BackColor = Color.WhiteSmoke            ' Цвет фона
            tsgridPS_PEREVOD.PreferredRowHeight = 19
            ' Edit and Delete are available only when at least one transfer row exists.
            If dbSet.Tables(0).Rows.Count <= 0 Then
                Me.btnEdit.Enabled = False
                Me.btnDel.Enabled = False
            Else
                Me.btnEdit.Enabled = True
                Me.btnDel.Enabled = True
            End If
            ' The AUDIT role overrides the row-count rule and disables all three buttons. Add is
            ' not changed anywhere else in this method.
            If gUserRole = "AUDIT" Then
                'Button Добавить неактивен
                Me.btnAdd.Enabled = False
                'Button Изменить неактивен
                Me.btnEdit.Enabled = False
                'Button Удалить неактивен
                Me.btnDel.Enabled = False
            End If

            ' Only the column names listed below get a style, so any other column returned by the
            ' procedure stays hidden.
            For i As Integer = 0 To dbSet.Tables(0).Columns.Count - 1
                Dim dbCol = New DataGridTextBoxColumn
                dbCol.ReadOnly = True
                dbCol.NullText = ""
                dbCol.Alignment = HorizontalAlignment.Left
                Select Case Trim(dbSet.Tables(0).Columns(i).ColumnName)
                    Case "PEREVOD_ID"
                        dbCol.HeaderText = "PEREVOD_ID"
                        dbCol.MappingName = "PEREVOD_ID"
                        ' PEREVOD_ID has width 0, so it is invisible. It still needs a style so
                        ' that PositionInGrid can look up rows by this id.
                        dbCol.width = 0
                        tsgridPS_PEREVOD.GridColumnStyles.Add(dbCol)
                        tsgridPS_PEREVODColumnsCount += 1
                    Case "NPP"
                        dbCol.HeaderText = "№ п/п"
                        dbCol.MappingName = "NPP"
                        dbCol.width = 250
                        dbCol.Alignment = HorizontalAlignment.Center
                        tsgridPS_PEREVOD.GridColumnStyles.Add(dbCol)
                        tsgridPS_PEREVODColumnsCount += 1
                    Case "REGNB"
                        dbCol.HeaderText = "Рег.номер банка ПС"
                        dbCol.MappingName = "REGNB"
                        dbCol.width = 150
                        dbCol.Alignment = HorizontalAlignment.Center
                        tsgridPS_PEREVOD.GridColumnStyles.Add(dbCol)
                        tsgridPS_PEREVODColumnsCount += 1
                    Case "D_OFORM_PEREVOD"
                        dbCol.HeaderText = "Дата принятия ПС при его переводе"
                        dbCol.MappingName = "D_OFORM_PEREVOD"
                        dbCol.width = 150
                        dbCol.Alignment = HorizontalAlignment.Center
                        dbCol.format = "dd.MM.yyyy"
                        tsgridPS_PEREVOD.GridColumnStyles.Add(dbCol)
                        tsgridPS_PEREVODColumnsCount += 1
                    Case "D_CLOSE"
                        dbCol.HeaderText = "Дата закрытия ПС"
                        dbCol.MappingName = "D_CLOSE"
                        dbCol.width = 150
                        dbCol.Alignment = HorizontalAlignment.Center
                        dbCol.format = "dd.MM.yyyy"
                        tsgridPS_PEREVOD.GridColumnStyles.Add(dbCol)
                        tsgridPS_PEREVODColumnsCount += 1
                    Case "O_CLOSE"
                        dbCol.HeaderText = "Основание закрытия ПС"
                        dbCol.MappingName = "O_CLOSE"
                        dbCol.width = 100
                        dbCol.Alignment = HorizontalAlignment.Left
                        tsgridPS_PEREVOD.GridColumnStyles.Add(dbCol)
                        tsgridPS_PEREVODColumnsCount += 1
                    Case "D_LOAD"
                        dbCol.HeaderText = "Дата приёма/загрузки из Xml-файла"
                        dbCol.MappingName = "D_LOAD"
                        dbCol.width = 120
                        dbCol.Alignment = HorizontalAlignment.Center
                        dbCol.format = "dd.MM.yyyy HH:mm"
                        tsgridPS_PEREVOD.GridColumnStyles.Add(dbCol)
                        tsgridPS_PEREVODColumnsCount += 1
                    Case "SRC_LOAD"
                        dbCol.HeaderText = "Источник Xml-файла"
                        dbCol.MappingName = "SRC_LOAD"
                        dbCol.width = 120
                        dbCol.Alignment = HorizontalAlignment.Center
                        tsgridPS_PEREVOD.GridColumnStyles.Add(dbCol)
                        tsgridPS_PEREVODColumnsCount += 1
                End Select
            Next
            gridPS_PEREVOD.TableStyles.Clear()
            gridPS_PEREVOD.TableStyles.Add(tsgridPS_PEREVOD)
            ' The detail boxes are filled only when the table has rows and the grid reports a
            ' valid current row; otherwise they stay cleared.
            If gridPS_PEREVOD.CurrentRowIndex >= 0 And dbSet.Tables(0).Rows.Count > 0 Then
                ' PositionInGrid receives the style and column count built above and pID as the
                ' PEREVOD_ID to find. The reads below then use whatever row is current after the
                ' call.
                gridPS_PEREVOD.Select(Me.gridPS_PEREVOD.CurrentRowIndex)
                'Позиционирование на заданной строке   pID
                VELVATIX.REFRESH.PositionInGrid("FrmPS_Credit_138I(PS_PEREVOD)", 0, Me.gridPS_PEREVOD, dbSet.Tables(0).Rows.Count, _
                tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, _
                "PEREVOD_ID", pID)
                ' Each field is read from the current row by looking up its column position by
                ' name, and a DBNull value becomes an empty box.
                If IsDBNull(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "NPP"))) Then
                    Me.tbNPP_PS_PEREVOD.Text = ""
                Else
                    Me.tbNPP_PS_PEREVOD.Text = Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "NPP"))
                End If
                If IsDBNull(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "REGNB"))) Then
                    Me.tbREGNB1_PS_PEREVOD.Text = ""
                Else
                    ' REGNB is split into two boxes. Characters 1–4 go here and characters 6–9 go
                    ' to the second box, with character 5 skipped. For a 9-character value this
                    ' yields two 4-character parts, which Check_PS_PEREVOD requires.
                    Me.tbREGNB1_PS_PEREVOD.Text = Mid(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "REGNB")), 1, 4)
                End If
                If IsDBNull(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "REGNB"))) Then
                    Me.tbREGNB2_PS_PEREVOD.Text = ""
                Else
                    Me.tbREGNB2_PS_PEREVOD.Text = Mid(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "REGNB")), 6, 4)
                End If
                If IsDBNull(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "D_OFORM_PEREVOD"))) Then
                    Me.tbD_OFORM_PEREVOD_PS_PEREVOD.Text = ""
                Else
                    ' Dates are shown as dd.MM.yyyy, the same format as their grid columns.
                    Me.tbD_OFORM_PEREVOD_PS_PEREVOD.Text = Format(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "D_OFORM_PEREVOD")), "dd.MM.yyyy")
                End If
                If IsDBNull(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "D_CLOSE"))) Then
                    Me.tbD_CLOSE_PS_PEREVOD.Text = ""
                Else
                    Me.tbD_CLOSE_PS_PEREVOD.Text = Format(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "D_CLOSE")), "dd.MM.yyyy")
                End If
                If IsDBNull(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "O_CLOSE"))) Then
                    Me.tbO_CLOSE_PS_PEREVOD.Text = ""
                Else
                    Me.tbO_CLOSE_PS_PEREVOD.Text = Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "O_CLOSE"))
                End If
            End If
        Catch ex As Exception
            ' Any failure in the query, binding or styling is reported through Common.MsgError.
            ' The boxes and buttons keep whatever state was reached before the exception.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_RAZRESH_SELECT: " & vbNewLine & ex.Message.ToString, Me.Text)
        Finally
            ' The connection is closed whether or not the load succeeded.
            gConString.Close()
        End Try
    End Sub

    'Проверка Перевода ПС
    'Возврат
    '   True - проверка прошла успешно
    '  False - проверка не пройдена
    Private Function Check_PS_PEREVOD() As Boolean
        ' The result starts as False. Fields are checked in screen order and only the first
        ' problem is reported.
        Check_PS_PEREVOD = False
        If Me.tbREGNB1_PS_PEREVOD.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Регистрационный номер банка ПС.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.tbREGNB1_PS_PEREVOD.Focus()
        ElseIf Me.tbREGNB1_PS_PEREVOD.Text.Trim.Length <> 4 Then
            Beep()
            MsgBox("Неверный Регистрационный номер банка ПС.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.tbREGNB1_PS_PEREVOD.Focus()
        ElseIf Me.tbREGNB2_PS_PEREVOD.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Регистрационный номер банка ПС.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.tbREGNB2_PS_PEREVOD.Focus()
        ElseIf Me.tbREGNB2_PS_PEREVOD.Text.Trim.Length <> 4 Then
            Beep()
            MsgBox("Неверный Регистрационный номер банка ПС.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.tbREGNB2_PS_PEREVOD.Focus()
        ElseIf Me.tbD_CLOSE_PS_PEREVOD.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Дата закрытия ПС.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.tbD_CLOSE_PS_PEREVOD.Focus()
        ElseIf Me.tbO_CLOSE_PS_PEREVOD.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Основание закрытия ПС.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.tbO_CLOSE_PS_PEREVOD.Focus()
        Else
            ' True means both REGNB parts are 4 characters long and the close date and close
            ' reason are filled.
            Check_PS_PEREVOD = True
        End If
    End Function

End Class
End Namespace
