' Loads the reissue records for the resident and passport held in RESIDENT_ID_Saved and ID_Saved
' into gridPS_MOD, moves to the record with the requested key and copies its fields into the edit
' text boxes. Check_PS_MOD validates those same text boxes and stops at the first problem.
' tsgridPS_MODColumnsCount is shared state: Load_PS_MOD rebuilds it with the column styles, and
' the column lookups depend on it. Styles therefore have to be built and attached before any value
' is read from the grid by column name.
Imports System.Data.SqlClient
Imports System.Math

Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

#Region "Переоформление ПС"

    ' Вызов основной процедуры для грида
    Private Sub Load_PS_MOD(ByVal pID As Integer)
        ' Инициируем объект SqlDataSet
        Dim mySqlDataAdapter As SqlDataAdapter
        ' The DataSet is local, so each call binds the grid to a fresh result set rather than
        ' adding to an earlier one.
        Dim myDataSet As New DataSet()

        ' The boxes are cleared first, so they stay empty if the query fails or returns no rows,
        ' instead of still showing the previous record.
        tbN_PS_MOD.Text = ""
        tbD_PS_MOD.Text = ""
        tbN_DOC_PEREOF.Text = ""
        tbD_SIGN_PEREOF.Text = ""
        tbD_PRED_PEREOF.Text = ""
        tbPRIM_PS_MOD.Text = ""


        Try
            ' Both key values come from form fields and must be set before this call; the
            ' procedure's result becomes table "U_PS_MOD", which the DataMember and style
            ' MappingName below must match.
            mySqlDataAdapter = New SqlDataAdapter("EXECUTE U_PS_MOD_SELECT_FOR_GRID " & " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", @PS_ID       = " & ID_Saved.ToString, gConString)
            mySqlDataAdapter.Fill(myDataSet, "U_PS_MOD")
            gridPS_MOD.TableStyles.Clear()
            gridPS_MOD.DataSource = myDataSet
            gridPS_MOD.DataMember = "U_PS_MOD"

            ' Устанавливаем таблицу, колонки, размеры и пр.
            Dim Col As Object
            Dim i As Integer
            Dim ColName As String

            ' The counter and the styles are reset together, so repeated loads do not pile up
            ' duplicate columns. The counter must equal the number of styles actually added,
            ' because it is passed to the column lookups.
            tsgridPS_MODColumnsCount = 0
            tsgridPS_MOD.GridColumnStyles.Clear()
            tsgridPS_MOD.AllowSorting = True
            tsgridPS_MOD.ReadOnly = True
            tsgridPS_MOD.ColumnHeadersVisible = True
            tsgridPS_MOD.MappingName = "U_PS_MOD"
            tsgridPS_MOD.RowHeadersVisible = True

            ' Расцвечиваем строки грида через одну
            tsgridPS_MOD.AlternatingBackColor = Color.LightGray
            tsgridPS_MOD.BackColor = Color.WhiteSmoke
            tsgridPS_MOD.PreferredRowHeight = 19

            ' Edit and Delete need a row to act on, so they are disabled when the result is empty;
            ' Add is not touched here.
            If myDataSet.Tables(0).Rows.Count <= 0 Then
                btnEditPS_MOD.Enabled = False
                btnDelPS_MOD.Enabled = False
            Else
                btnEditPS_MOD.Enabled = True
                btnDelPS_MOD.Enabled = True
            End If

            ' Placed after the row-count check so the AUDIT role wins: all three buttons end up
            ' disabled even when rows exist.
            If gUserRole = "AUDIT" Then
                btnAddPS_MOD.Enabled = False
                btnEditPS_MOD.Enabled = False
                btnDelPS_MOD.Enabled = False
            End If

            ' Проходим по всем столбцам
            For i = 0 To myDataSet.Tables(0).Columns.Count - 1
                ' Col is declared as Object, so property sets such as format are late-bound. Only
                ' columns whose names match a branch below are added; any other returned column
                ' gets no style.
                Col = New System.Windows.Forms.DataGridTextBoxColumn
                Col.ReadOnly = True
                Col.NullText = ""
                Col.Alignment = HorizontalAlignment.Left

                ' Делаем заголовки столбцов
                ColName = Trim(myDataSet.Tables(0).Columns(i).ColumnName)

                ' Width 0 hides MOD_ID but keeps it among the styles, so PositionInGrid can find
                ' the row by this key column.
                If ColName = "MOD_ID" Then
                    Col.HeaderText = "MOD_ID"
                    Col.MappingName = "MOD_ID"
                    Col.Width = 0
                    tsgridPS_MOD.GridColumnStyles.Add(Col)
                    tsgridPS_MODColumnsCount = tsgridPS_MODColumnsCount + 1

                ElseIf ColName = "N_PS_MOD" Then
                    Col.HeaderText = "Номер переоформления ПС"
                    Col.MappingName = "N_PS_MOD"
                    Col.Width = 100
                    Col.Alignment = HorizontalAlignment.Center
                    tsgridPS_MOD.GridColumnStyles.Add(Col)
                    tsgridPS_MODColumnsCount = tsgridPS_MODColumnsCount + 1

                ElseIf ColName = "D_PS_MOD" Then
                    Col.HeaderText = "Дата переоформления"
                    Col.MappingName = "D_PS_MOD"
                    Col.Width = 150
                    Col.Alignment = HorizontalAlignment.Center
                    ' Dates are shown as day.month.year, the same pattern used when copying them
                    ' into the text boxes.
                    Col.format = "dd.MM.yyyy"
                    tsgridPS_MOD.GridColumnStyles.Add(Col)
                    tsgridPS_MODColumnsCount = tsgridPS_MODColumnsCount + 1

                ElseIf ColName = "N_DOC_PEREOF" Then
                    Col.HeaderText = "Номер документа-основания для переоформления"
                    Col.MappingName = "N_DOC_PEREOF"
                    Col.Width = 100
                    Col.Alignment = HorizontalAlignment.Left
                    tsgridPS_MOD.GridColumnStyles.Add(Col)
                    tsgridPS_MODColumnsCount = tsgridPS_MODColumnsCount + 1

                ElseIf ColName = "D_SIGN_PEREOF" Then
                    Col.HeaderText = "Дата документа-основания для переоформления"
                    Col.MappingName = "D_SIGN_PEREOF"
                    Col.Width = 150
                    Col.Alignment = HorizontalAlignment.Center
                    Col.format = "dd.MM.yyyy"
                    tsgridPS_MOD.GridColumnStyles.Add(Col)
                    tsgridPS_MODColumnsCount = tsgridPS_MODColumnsCount + 1

                ElseIf ColName = "D_PRED_PEREOF" Then
                    Col.HeaderText = "Дата представления документов для переоформления ПС"
                    Col.MappingName = "D_PRED_PEREOF"
                    Col.Width = 150
                    Col.Alignment = HorizontalAlignment.Center
                    Col.format = "dd.MM.yyyy"
                    tsgridPS_MOD.GridColumnStyles.Add(Col)
                    tsgridPS_MODColumnsCount = tsgridPS_MODColumnsCount + 1

                ElseIf ColName = "PRIM" Then
                    Col.HeaderText = "Примечание"
                    Col.MappingName = "PRIM"
                    Col.Width = 150
                    Col.Alignment = HorizontalAlignment.Left
                    tsgridPS_MOD.GridColumnStyles.Add(Col)
                    tsgridPS_MODColumnsCount = tsgridPS_MODColumnsCount + 1

                ElseIf ColName = "D_LOAD" Then
                    Col.HeaderText = "Дата приёма/загрузки из Xml-файла"
                    Col.MappingName = "D_LOAD"
                    Col.Width = 120
                    Col.Alignment = HorizontalAlignment.Center
                    ' D_LOAD is the only column that also shows hours and minutes.
                    Col.format = "dd.MM.yyyy HH:mm"
                    tsgridPS_MOD.GridColumnStyles.Add(Col)
                    tsgridPS_MODColumnsCount = tsgridPS_MODColumnsCount + 1

                ElseIf ColName = "SRC_LOAD" Then
                    Col.HeaderText = "Источник Xml-файла"
                    Col.MappingName = "SRC_LOAD"
                    Col.Width = 120
                    Col.Alignment = HorizontalAlignment.Center
                    tsgridPS_MOD.GridColumnStyles.Add(Col)
                    tsgridPS_MODColumnsCount = tsgridPS_MODColumnsCount + 1

                End If

            Next
            ' The style is attached only after every column has been added; its MappingName
            ' "U_PS_MOD" ties it to the bound table.
            gridPS_MOD.TableStyles.Clear()
            gridPS_MOD.TableStyles.Add(tsgridPS_MOD)

            ' Non-short-circuit And evaluates both sides; the block runs only when the grid has a
            ' current row and the table has rows.
            If gridPS_MOD.CurrentRowIndex >= 0 And myDataSet.Tables(0).Rows.Count > 0 Then
                ' Точка входа
                ' Делаем текущей строку с указанным кодом
                gridPS_MOD.Select(gridPS_MOD.CurrentRowIndex)
                ' Moves to the row whose MOD_ID equals pID, using the style count built above for
                ' the column lookup.
                PositionInGrid("FrmPS_Credit_138I(PS_MOD)", 0, gridPS_MOD, myDataSet.Tables(0).Rows.Count, tsgridPS_MOD, tsgridPS_MODColumnsCount, "MOD_ID", pID)

                ' Each value is fetched by the column index that GetColNumberByName returns from
                ' the styles. A DBNull becomes an empty box, so a record with no number shows ""
                ' rather than failing on conversion.
                If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "N_PS_MOD"))) Then
                    tbN_PS_MOD.Text = ""
                Else
                    tbN_PS_MOD.Text = gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "N_PS_MOD"))
                End If

                If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_PS_MOD"))) Then
                    tbD_PS_MOD.Text = ""
                Else
                    ' Format turns the date into text such as 05.03.2024, the form that
                    ' Check_PS_MOD later passes to FormatDateForEqual.
                    tbD_PS_MOD.Text = Format(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_PS_MOD")), "dd.MM.yyyy")
                End If

                If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "N_DOC_PEREOF"))) Then
                    tbN_DOC_PEREOF.Text = ""
                Else
                    tbN_DOC_PEREOF.Text = gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "N_DOC_PEREOF"))
                End If

                If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_SIGN_PEREOF"))) Then
                    tbD_SIGN_PEREOF.Text = ""
                Else
                    tbD_SIGN_PEREOF.Text = Format(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_SIGN_PEREOF")), "dd.MM.yyyy")
                End If

                If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_PRED_PEREOF"))) Then
                    tbD_PRED_PEREOF.Text = ""
                Else
                    tbD_PRED_PEREOF.Text = Format(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_PRED_PEREOF")), "dd.MM.yyyy")
                End If

                If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "PRIM"))) Then
                    tbPRIM_PS_MOD.Text = ""
                Else
                    tbPRIM_PS_MOD.Text = gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "PRIM"))
                End If

            End If

        Catch e As Exception
            ' On any failure the text boxes stay cleared from the start of the method and the
            ' procedure name is reported with the message.
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_MOD_SELECT_FOR_GRID: " & vbCrLf & e.Message.ToString, Me.Text)
        Finally
            ' Runs whether the load succeeded or not.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when every check passes. The first failing check beeps, shows a message,
    ''' switches to TabPS_MOD and focuses the offending box; later checks are not run.
    ''' </summary>
    Private Function Check_PS_MOD() As Boolean
        Dim Res As Boolean = False

        If tbN_PS_MOD.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует номер переоформления ПС", MsgBoxStyle.Exclamation, Me.Text)
            TabPS_Credit.SelectedTab = TabPS_MOD
            tbN_PS_MOD.Focus()

        ElseIf tbD_PS_MOD.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует дата переоформления ПС", MsgBoxStyle.Exclamation, Me.Text)
            TabPS_Credit.SelectedTab = TabPS_MOD
            tbD_PS_MOD.Focus()

        ElseIf tbD_PS_MOD.Text.Trim.Length <> 0 AndAlso FormatDateForEqual(tbD_PS_MOD.Text.Trim) > FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
            Beep()
            MsgBox("Дата переоформления Паспорта сделки должна быть не больше текущей даты.", MsgBoxStyle.Exclamation, Me.Text)
            TabPS_Credit.SelectedTab = TabPS_MOD
            tbD_PS_MOD.Focus()

        ElseIf tbD_PS_MOD.Text.Trim.Length <> 0 And tbD_CLOSE.Text.Trim.Length <> 0 AndAlso FormatDateForEqual(tbD_PS_MOD.Text.Trim) > FormatDateForEqual(tbD_CLOSE.Text.Trim) Then
            Beep()
            MsgBox("Дата переоформления Паспорта сделки больше Даты закрытия Паспорта сделки.", MsgBoxStyle.Exclamation, Me.Text)
            TabPS_Credit.SelectedTab = TabPS_MOD
            tbD_PS_MOD.Focus()

        Else
            ' Reached only when no earlier branch matched, meaning the number and date are present
            ' and the date is within both limits.
            Res = True
        End If

        Return Res
    End Function

#End Region

End Class
End Namespace
