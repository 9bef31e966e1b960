Imports System.Data.SqlClient
Imports System.Globalization.CultureInfo
Imports System.Resources


Partial Public Class frmQuery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the conditions being edited for the previously selected column, then rebuilds the
    ''' whole filter into Query2 from every column's stored conditions. It adds the current-user
    ''' restriction, puts Query1 in front, refills the sort combos when needed, and switches the
    ''' form to the sort step.
    ''' </summary>
    Private Sub ClickNextPanel2()

        Dim i, J As Integer
        Dim blnOpened As Boolean
        ' This first instance is never used, because each pass of the loop below replaces value
        ' with a new Info.
        Dim value As New Info

        ' Holds the entry from Types for the current column, and is compared against type names
        ' such as "String" and "Int32".
        Dim ItemSelectType As Object

        'Отредактируем коллекцию колонок предыдущего Элемента
        If CurrentIndexInListColumnsPanel2 <> -1 Then 'Был выделен Элемент для редактирования условия

            ' Arrays runs parallel to the column list, and each entry is an ArrayList of Info. The
            ' entry is cleared before it is refilled, so revisiting a column replaces its
            ' conditions instead of adding them a second time.
            CType(Arrays.Item(CurrentIndexInListColumnsPanel2), ArrayList).Clear() 'Очистим коллекцию перед заполнением
            ' PanelPanel2 holds three controls per condition row: a container whose first child is
            ' a radio button (index i*3), the condition combo (i*3+1) and the value control
            ' (i*3+2). Nine controls give rows 0 to 2, and an empty panel gives a limit of -1, so
            ' no row is read.
            For i = 0 To (PanelPanel2.Controls.Count / 3 - 1)
                value = New Info
                value.cmbConditionForColumn = PanelPanel2.Controls.Item(i * 3 + 1).Text
                value.cmbDataColumn = PanelPanel2.Controls.Item(i * 3 + 2).Text

                ' Only the container's first radio button is checked here. rbAnd is True when it
                ' is checked and False otherwise, which is read later as OR.
                If CType(PanelPanel2.Controls.Item(i * 3).Controls(0), RadioButton).Checked Then
                    value.rbAnd = True
                Else
                    value.rbAnd = False
                End If

                ' A row is stored only when it has a condition and either has a value or has its
                ' value control disabled. For example, a condition with a blank value is dropped
                ' while its value control is enabled, but kept once that control is disabled.
                If Trim(value.cmbConditionForColumn) <> "" And (PanelPanel2.Controls.Item(i * 3 + 2).Enabled = False Or Trim(value.cmbDataColumn) <> "") Then

                    CType(Arrays.Item(CurrentIndexInListColumnsPanel2), ArrayList).Add(value)


                End If
            Next
        End If


        'Обновим значение порядкового номера
        CurrentIndexInListColumnsPanel2 = ListColumnsPanel2.SelectedIndex

        ' Built from scratch on every call, so Query2 reflects only what is now in Arrays.
        Query2 = ""

        ' Each column's conditions go into one parenthesised group, and groups are joined with
        ' AND. Example: column A with c1 and then c2 marked OR, and column B with c3, give " ( c1
        ' OR c2 ) AND ( c3 ) ".
        If Arrays.Count > 0 Then

            'Выведем все записи из всех коллекций
            For i = 0 To Arrays.Count - 1 'Количество элементов
                'Выведем поля отбора из коллекции отбираемых полей
                blnOpened = False
                ' blnOpened is reset for each column, so every column can open at most one group.
                For J = 0 To CType(Arrays.Item(i), ArrayList).Count - 1 'Количество Условий отбора в i-м Элементе
                    ' Entries whose trimmed condition is empty, "True" or "False" produce no text
                    ' and do not open a group.
                    If CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbConditionForColumn.Trim.Length > 0 And CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbConditionForColumn.Trim <> "False" And CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbConditionForColumn.Trim <> "True" Then

                        ' The first accepted condition opens the group, using AND only when an
                        ' earlier group exists. Because of this, the first condition's own rbAnd
                        ' is never read; only later conditions use theirs to choose AND or OR.
                        If Not blnOpened Then
                            blnOpened = True
                            If Query2.Length = 0 Then
                                Query2 = " ( " 'Сформируем начало запроса
                            Else
                                Query2 &= " AND ( " 'Сформируем начало запроса
                            End If

                        Else
                            If CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).rbAnd = True Then
                                Query2 &= " AND "
                            Else
                                Query2 &= " OR "
                            End If
                        End If

                        ' Matches the condition text exactly, without trimming. Every comparison
                        ' operator then branches on the column type, and a type other than the
                        ' four listed adds no comparison.
                        Select Case CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbConditionForColumn
                            Case "Равно"
                                ' Types is indexed like AllItemsInListColumnsPanel2 and Arrays, so
                                ' position i describes the same column in all three lists.
                                ItemSelectType = Types.Item(i)
                                Select Case ItemSelectType
                                    Case "String"
                                        ' Quotes inside the text are doubled. With table T, column
                                        ' Name and value O'Brien this adds [T].[Name] = 'O''Brien'
                                        ' .
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] = '" & Replace(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn, "'", "''") & "' "

                                    Case "Int32"
                                        ' Int32 and Decimal values are both passed through
                                        ' FormatSumForSQL and written unquoted.
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] = " & FormatSumForSQL(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn) & " "

                                    Case "DateTime"
                                        ' Dates are written exactly as FormatDateForSQL returns
                                        ' them, with no quotes added here.
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] = " & FormatDateForSQL(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn) & " "

                                    Case "Decimal"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] = " & FormatSumForSQL(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn) & " "

                                End Select


                            ' This and the other comparison cases repeat the equality pattern and
                            ' differ only in the operator.
                            Case "Не равно"
                                ItemSelectType = Types.Item(i)
                                Select Case ItemSelectType

                                    Case "String"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] <> '" & Replace(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn, "'", "''") & "' "

                                    Case "Int32"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] <> " & FormatSumForSQL(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn) & " "

                                    Case "DateTime"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] <> " & FormatDateForSQL(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn) & " "

                                    Case "Decimal"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] <> " & FormatSumForSQL(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn) & " "

                                End Select

                            Case "Больше"
                                ItemSelectType = Types.Item(i)
                                Select Case ItemSelectType
                                    Case "String"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] > '" & Replace(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn, "'", "''") & "' "

                                    Case "Int32"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] > " & FormatSumForSQL(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn) & " "

                                    Case "DateTime"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] > " & FormatDateForSQL(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn) & " "

                                    Case "Decimal"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] > " & FormatSumForSQL(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn) & " "

                                End Select

                            Case "Больше или равно"
                                ItemSelectType = Types.Item(i)
                                Select Case ItemSelectType
                                    Case "String"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] >= '" & Replace(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn, "'", "''") & "' "

                                    Case "Int32"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] >= " & FormatSumForSQL(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn) & " "

                                    Case "DateTime"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] >= " & FormatDateForSQL(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn) & " "

                                    Case "Decimal"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] >= " & FormatSumForSQL(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn) & " "

                                End Select


                            Case "Меньше"
                                ItemSelectType = Types.Item(i)
                                Select Case ItemSelectType
                                    Case "String"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] < '" & Replace(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn, "'", "''") & "' "

                                    Case "Int32"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] < " & FormatSumForSQL(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn) & " "

                                    Case "DateTime"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] < " & FormatDateForSQL(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn) & " "

                                    Case "Decimal"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] < " & FormatSumForSQL(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn) & " "

                                End Select

                            Case "Меньше или равно"
                                ItemSelectType = Types.Item(i)
                                Select Case ItemSelectType
                                    Case "String"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] <= '" & Replace(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn, "'", "''") & "' "

                                    Case "Int32"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] <= " & FormatSumForSQL(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn) & " "

                                    Case "DateTime"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] <= " & FormatDateForSQL(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn) & " "

                                    Case "Decimal"
                                        Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] <= " & FormatSumForSQL(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn) & " "

                                End Select

                            ' The pattern cases ignore the column type and always quote the value.
                            ' Here % goes after the value, so Ab becomes LIKE 'Ab%'. No trailing
                            ' space is added, and the text appended next starts with its own
                            ' space.
                            Case "Начинается с"
                                Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] LIKE '" & Replace(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn, "'", "''") & "%'"

                            Case "Не начинается с"
                                Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] NOT LIKE '" & Replace(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn, "'", "''") & "%'"

                            ' Here % goes before the value, so ab becomes LIKE '%ab'.
                            Case "Заканчивается на"
                                Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] LIKE '%" & Replace(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn, "'", "''") & "'"

                            Case "Не заканчивается на"
                                Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] NOT LIKE '%" & Replace(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn, "'", "''") & "'"

                            ' % on both sides matches the value anywhere in the column.
                            Case "Содержит"
                                Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] LIKE '%" & Replace(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn, "'", "''") & "%'"

                            Case "Не содержит"
                                Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] NOT LIKE '%" & Replace(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn, "'", "''") & "%'"

                            ' Builds the same pattern as the contains case.
                            Case "Похоже на"
                                Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] LIKE '%" & Replace(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn, "'", "''") & "%'"

                            Case "Не похоже на"
                                Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] NOT LIKE '%" & Replace(CType(CType(Arrays.Item(i), ArrayList).Item(J), Info).cmbDataColumn, "'", "''") & "%'"

                            ' The NULL tests take no value from the row.
                            Case "NULL"
                                Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] IS NULL"

                            Case "Не NULL"
                                Query2 = Query2 & "[" & TableName & "].[" & AllItemsInListColumnsPanel2.Item(i) & "] IS NOT NULL"
                        End Select


                    End If 'If Value.cmbConditionForColumn.Trim.Length > 0
                Next

                ' The group is closed only if it was opened, so a column without usable conditions
                ' adds nothing.
                If blnOpened Then
                    Query2 &= " ) " 'Сформируем конец запроса
                End If
            Next
        End If


        ' If the table has a column named "Пользователь", rows are limited to gAppUserName. The
        ' table named "ЖУРНАЛ СОБЫТИЙ" (matched after trimming, ignoring case) is the exception
        ' and gets no such filter. Exit For stops at the first match.
        For i = 0 To AllItemsInListColumnsPanel2.Count - 1
            If AllItemsInListColumnsPanel2.Item(i) = "Пользователь" Then
                ' AND is added only when earlier conditions exist. An empty Query2 instead gets
                ' the user test alone.
                If Query2.Trim.Length = 0 Then
                    If TableName.Trim.ToUpper = "ЖУРНАЛ СОБЫТИЙ".Trim.ToUpper Then

                    Else
                        Query2 = Query2 & " [" & TableName & "].[Пользователь] = '" & Replace(gAppUserName, "'", "''") & "' "
                    End If

                Else

                    If TableName.Trim.ToUpper = "ЖУРНАЛ СОБЫТИЙ".Trim.ToUpper Then

                    Else
                        Query2 = Query2 & " AND [" & TableName & "].[Пользователь] = '" & Replace(gAppUserName, "'", "''") & "' "

                    End If

                End If
                Exit For
            End If
        Next

        ' Query2 so far holds only conditions. It is placed after Query1 and " WHERE " only when
        ' there are conditions. With no conditions the query is Query1 unchanged.
        If Query2.Length <> 0 Then
            Query2 = Query1 & " WHERE " & Query2
        Else
            Query2 = Query1
        End If

        ' Removes the outer spaces that the fragments leave, such as the space after a closing " )
        ' ".
        Query2 = Query2.Trim()

        ' The sort combos are rebuilt on the first visit, or when the table differs from
        ' PrevTableName and PrevTableName is not "0". Otherwise the user's earlier sort choices
        ' are kept.
        If cmbOrder1.Items.Count = 0 Or (PrevTableName <> TableName And PrevTableName <> "0") Then

            cmbOrder1.Items.Clear()
            cmbOrder2.Items.Clear()
            cmbOrder3.Items.Clear()

            ' The blank first entry lets a sort level be left unused.
            cmbOrder1.Items.Add("")
            cmbOrder2.Items.Add("")
            cmbOrder3.Items.Add("")

            'Сформируем список выбранных элементов - по результатам Панели вывода информации
            For i = 0 To SelectedItemsInListColumnsPanel2.Count - 1
                cmbOrder1.Items.Add(SelectedItemsInListColumnsPanel2.Item(i))
                cmbOrder2.Items.Add(SelectedItemsInListColumnsPanel2.Item(i))
                cmbOrder3.Items.Add(SelectedItemsInListColumnsPanel2.Item(i))
            Next

            'Сформируем список невыбранных элементов - по результатам Панели вывода информации
            For i = 0 To NotSelectedItemsInListColumnsPanel2.Count - 1
                cmbOrder1.Items.Add(NotSelectedItemsInListColumnsPanel2.Item(i))
                cmbOrder2.Items.Add(NotSelectedItemsInListColumnsPanel2.Item(i))
                cmbOrder3.Items.Add(NotSelectedItemsInListColumnsPanel2.Item(i))

            Next

            ' After a rebuild only the first sort level is available. It starts as ascending,
            ' while the second and third levels and their direction buttons stay disabled.
            cmbOrder2.Enabled = False
            cmbOrder3.Enabled = False

            rbASC1.Checked = True
            rbASC2.Enabled = False
            rbDESC2.Enabled = False
            rbASC3.Enabled = False
            rbDESC3.Enabled = False
        End If


        ' Only the sort panel stays visible, and it is moved to where the conditions panel was.
        PanelQuery.Visible = False
        PanelUsl.Visible = False
        PanelOrd.Visible = True

        PanelOrd.Location = PanelUsl.Location
        ' An unsaved query is titled "[Безымянный]"; otherwise the title uses the query file name.
        If blnFlagNewQuery = True Then
            Me.Text = "[Безымянный]   Шаг 3 из 3 - Выбор порядка сортировки информации"
        Else
            Me.Text = "[" & gQueryFileName & "]   Шаг 3 из 3 - Выбор порядка сортировки информации"
        End If


        ' Set every time this step is shown, so earlier changes to this box are overwritten.
        ChkShowCaptionColumns.Checked = True
    End Sub

End Class
