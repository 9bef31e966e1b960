Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the repayment schedule for the saved resident and passport ids into a grid, builds the
    ''' grid's column styles by hand, and copies the grid's current row into the edit boxes below
    ''' it. The add and edit handlers check the input with Check_GRAF_VOZVR and run a stored
    ''' procedure. They read its return code from the first result row, and on code 0 call the
    ''' loader again with a GRAF_ID so the grid is repositioned on that row. The style
    ''' tsgridGRAF_VOZVR and its counter tsgridGRAF_VOZVRColumnsCount are shared by all three
    ''' methods, which pass them to GetColNumberByName to find cells by column name. Each method
    ''' closes gConString in its Finally block.
    ''' </summary>
    Private Sub Load_GRAF_VOZVR(ByVal pID As Integer)
        Dim ds As New DataSet
        Dim da As SqlClient.SqlDataAdapter

        Const thisFormName As String = "FrmPS_Credit(GRAF_VOZVR)"

        ' The boxes are cleared before the query, so they stay empty when the schedule has no rows
        ' or the query throws.
        tbD_VOZV.Text = ""
        tbSUM_VOZV.Text = ""
        tbD_PROC.Text = ""
        tbSUM_PROC.Text = ""
        cmbVALK64.SelectedIndex = -1

        Try
            da = New SqlClient.SqlDataAdapter("EXECUTE U_GRAF_VOZVR_SELECT @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                            ", @PS_ID       = " & ID_Saved.ToString, gConString)

            ' The table is filled under the name U_GRAF_VOZVR. DataMember and the table style's
            ' MappingName use that same name, and a DataGrid applies a table style only when its
            ' MappingName matches the table being shown.
            da.Fill(ds, "U_GRAF_VOZVR")
            gridGRAF_VOZVR.TableStyles.Clear()
            gridGRAF_VOZVR.DataSource = ds
            gridGRAF_VOZVR.DataMember = "U_GRAF_VOZVR"

            'создаём гриду стили, в ручную адаптируем
            tsgridGRAF_VOZVRColumnsCount = 0
            ' The counter is reset together with the styles because it must equal the number of
            ' column styles added below. That number is passed with the style to
            ' GetColNumberByName and PositionInGrid.
            tsgridGRAF_VOZVR.GridColumnStyles.Clear()

            tsgridGRAF_VOZVR.AllowSorting = True
            tsgridGRAF_VOZVR.ReadOnly = True
            tsgridGRAF_VOZVR.ColumnHeadersVisible = False
            tsgridGRAF_VOZVR.MappingName = "U_GRAF_VOZVR"
            tsgridGRAF_VOZVR.RowHeadersVisible = True
            tsgridGRAF_VOZVR.AlternatingBackColor = Color.LightGray
            tsgridGRAF_VOZVR.BackColor = Color.WhiteSmoke
            tsgridGRAF_VOZVR.PreferredRowHeight = 19

            ' Edit and delete are enabled only when at least one row came back.
            If ds.Tables(0).Rows.Count <= 0 Then
                btnEdit64.Enabled = False
                btnDel64.Enabled = False
            Else
                btnEdit64.Enabled = True
                btnDel64.Enabled = True
            End If

            ' This check runs after the row-count check, so on this path the AUDIT role leaves
            ' edit and delete disabled even when rows exist.
            If gUserRole = "AUDIT" Then
                btnEdit64.Enabled = False
                btnDel64.Enabled = False
            End If

            'настраиваем ширину и заголовки колонок
            Dim tsCol As Object

            ' tsCol is declared As Object, so members such as width and format are bound at run
            ' time rather than checked when compiling.
            For c = 0 To ds.Tables(0).Columns.Count - 1
                tsCol = New DataGridTextBoxColumn
                tsCol.ReadOnly = True
                tsCol.NullText = ""
                tsCol.Alignment = HorizontalAlignment.Left
                Dim strField As String = Trim(ds.Tables(0).Columns(c).ColumnName)

                ' A result column not named in these cases gets no style and is not shown. Styles
                ' are added in the order the columns arrive in the result set, not in the order of
                ' these cases.
                Select Case strField
                    Case "GRAF_ID"
                        tsCol.HeaderText = "GRAF_ID"
                        tsCol.MappingName = "GRAF_ID"
                        ' Width 0 hides the id while keeping it among the styles, so the handlers
                        ' can still read GRAF_ID from the current row by column name.
                        tsCol.width = 0
                        tsgridGRAF_VOZVR.GridColumnStyles.Add(tsCol)
                        tsgridGRAF_VOZVRColumnsCount += 1
                    Case "D_VOZV"
                        tsCol.HeaderText = "Дата погашения основного долга"
                        tsCol.MappingName = "D_VOZV"
                        tsCol.width = 150
                        tsCol.Alignment = HorizontalAlignment.Center
                        tsCol.format = "dd.MM.yyyy"
                        tsgridGRAF_VOZVR.GridColumnStyles.Add(tsCol)
                        tsgridGRAF_VOZVRColumnsCount += 1
                    Case "SUM_VOZV"
                        tsCol.HeaderText = "Сумма погашения основного долга"
                        tsCol.MappingName = "SUM_VOZV"
                        tsCol.width = 150
                        tsCol.Alignment = HorizontalAlignment.Right
                        tsgridGRAF_VOZVR.GridColumnStyles.Add(tsCol)
                        tsgridGRAF_VOZVRColumnsCount += 1
                    Case "D_PROC"
                        tsCol.HeaderText = "Дата процентного платежа"
                        tsCol.MappingName = "D_PROC"
                        tsCol.width = 150
                        tsCol.Alignment = HorizontalAlignment.Center
                        tsCol.format = "dd.MM.yyyy"
                        tsgridGRAF_VOZVR.GridColumnStyles.Add(tsCol)
                        tsgridGRAF_VOZVRColumnsCount += 1
                    Case "SUM_PROC"
                        tsCol.HeaderText = "Сумма процентного платежа"
                        tsCol.MappingName = "SUM_PROC"
                        tsCol.width = 150
                        tsCol.Alignment = HorizontalAlignment.Right
                        tsgridGRAF_VOZVR.GridColumnStyles.Add(tsCol)
                        tsgridGRAF_VOZVRColumnsCount += 1
                    Case "VALK"
                        tsCol.HeaderText = "Код валюты цены"
                        tsCol.MappingName = "VALK"
                        tsCol.width = 100
                        tsCol.Alignment = HorizontalAlignment.Center
                        tsgridGRAF_VOZVR.GridColumnStyles.Add(tsCol)
                        tsgridGRAF_VOZVRColumnsCount += 1
                    Case "D_LOAD"
                        tsCol.HeaderText = "Дата приёма/загрузки из Xml-файла"
                        tsCol.MappingName = "D_LOAD"
                        tsCol.width = 120
                        tsCol.Alignment = HorizontalAlignment.Center
                        ' Only the load date keeps hours and minutes; the payment dates show the
                        ' day alone.
                        tsCol.format = "dd.MM.yyyy HH:mm"
                        tsgridGRAF_VOZVR.GridColumnStyles.Add(tsCol)
                        tsgridGRAF_VOZVRColumnsCount += 1
                    Case "SRC_LOAD"
                        tsCol.HeaderText = "Источник Xml-файла"
                        tsCol.MappingName = "SRC_LOAD"
                        tsCol.width = 120
                        tsCol.Alignment = HorizontalAlignment.Center
                        tsgridGRAF_VOZVR.GridColumnStyles.Add(tsCol)
                        tsgridGRAF_VOZVRColumnsCount += 1
                End Select
            Next

            ' Clearing again just before adding leaves the grid with exactly one table style, the
            ' rebuilt one.
            gridGRAF_VOZVR.TableStyles.Clear()           'чистим все старые стили у грида
            gridGRAF_VOZVR.TableStyles.Add(tsgridGRAF_VOZVR)

            ' Boxes are filled only when a current row exists and the table is not empty. With
            ' And, both sides are always evaluated.
            If gridGRAF_VOZVR.CurrentRowIndex >= 0 And ds.Tables(0).Rows.Count > 0 Then 'проверка есть ли у нас записи в грид
                ' The call after this passes pID and the GRAF_ID column name to PositionInGrid,
                ' and the boxes below are then filled from whatever row is current once it
                ' returns.
                gridGRAF_VOZVR.Select(gridGRAF_VOZVR.CurrentRowIndex)
                'Позиционируемся на сохраненный ID
                VELVATIX.REFRESH.PositionInGrid(thisFormName, 0, gridGRAF_VOZVR, ds.Tables(0).Rows.Count, tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "GRAF_ID", pID)

                ' Each cell is looked up by column name through the style and its count, not by a
                ' fixed index.
                If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "D_VOZV"))) Then
                    tbD_VOZV.Text = ""
                Else
                    tbD_VOZV.Text = Format(CType(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "D_VOZV")), DateTime), "dd.MM.yyyy")
                End If

                If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "SUM_VOZV"))) Then
                    tbSUM_VOZV.Text = ""
                Else
                    ' Sums are copied as their plain string form, with no number format, unlike
                    ' the dates above.
                    tbSUM_VOZV.Text = CType(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "SUM_VOZV")), String)
                End If

                If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "D_PROC"))) Then
                    tbD_PROC.Text = ""
                Else
                    tbD_PROC.Text = Format(CType(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "D_PROC")), DateTime), "dd.MM.yyyy")
                End If

                If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "SUM_PROC"))) Then
                    tbSUM_PROC.Text = ""
                Else
                    tbSUM_PROC.Text = CType(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "SUM_PROC")), String)
                End If

                If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "VALK"))) Then
                    cmbVALK64.SelectedIndex = -1
                Else
                    ' FindStringExact returns -1 for a currency missing from the list, which
                    ' clears the selection just as a null value does.
                    cmbVALK64.SelectedIndex = cmbVALK64.FindStringExact(Trim(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "VALK"))))
                End If
            End If
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_GRAF_VOZVR_SELECT: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Adds one schedule row. On return code 0 it reloads the grid on the new row's GRAF_ID, taken
    ''' from the procedure's result.
    ''' </summary>
    Private Sub btnAdd64_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd64.Click
        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim rc As Integer

        ' A failed check exits before the Try, so nothing is sent and the Finally block does not
        ' run.
        If Not Check_GRAF_VOZVR() Then Exit Sub

        Try
            ' Dates and sums are written into the command text through FormatDateForSQL and
            ' FormatSumForSQL, while the user name and currency go as parameters. GRAF_ID and RC
            ' are passed as 0, and the values used afterwards are read back from the result row.
            da = New SqlClient.SqlDataAdapter(("EXECUTE U_GRAF_VOZVR_INSERT @RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & _
                                            ", @PS_ID         = " & ID_Saved.ToString & _
                                            ", @D_VOZV        = " & FormatDateForSQL(tbD_VOZV.Text) & _
                                            ", @SUM_VOZV      = " & FormatSumForSQL(tbSUM_VOZV.Text.Trim) & _
                                            ", @D_PROC        = " & FormatDateForSQL(tbD_PROC.Text) & _
                                            ", @SUM_PROC      = " & FormatSumForSQL(tbSUM_PROC.Text.Trim) & _
                                            ", @USER_ID" & vbTab & "    = @pUSER_ID" & _
                                            ", @VALK          = @pVALK" & _
                                            ",  @GRAF_ID       = 0" & _
                                            ", @RC            = 0"), gConString)
            ' A null gAppUserName is sent as an empty string.
            da.SelectCommand.Parameters.AddWithValue("@pUSER_ID", If(gAppUserName, ""))
            ' A blank currency box sends DBNull, so the procedure gets NULL rather than an empty
            ' string.
            da.SelectCommand.Parameters.Add("@pVALK", SqlDbType.NVarChar).Value = IIf(cmbVALK64.Text.Trim.Length = 0, DBNull.Value, cmbVALK64.Text.Trim)
            da.Fill(ds)

            ' RC is read from the first row of the first result table. An empty result throws here
            ' and is reported by the Catch.
            rc = ds.Tables(0).Rows(0).Item("RC")

            ' Each listed nonzero code shows its own message. Any other code is shown with its
            ' number under a separate caption, and in both cases the grid is not reloaded.
            Select Case rc
                Case 10
                    MsgError("Ошибка при добавлении возврата.", Me.Text)
                Case 20
                    MsgError("Ошибка при вычислении идентификатора.", Me.Text)
                Case 40
                    MsgError("Код валюты отсутствует в справочнике.", Me.Text)
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                Case 200
                    MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                Case 0
                    MsgBox("        Возврат добавлен.", MsgBoxStyle.Information, Me.Text)
                    ' The new id from the result row drives repositioning. For example, if the
                    ' procedure returns GRAF_ID 57, the loader makes the row with GRAF_ID 57
                    ' current and fills the boxes from it.
                    Load_GRAF_VOZVR(ds.Tables(0).Rows(0).Item("GRAF_ID"))
                    tbD_VOZV.Focus()
                Case Else
                    MsgError("Необработанный код возврата процедуры U_GRAF_VOZVR_INSERT: " & rc.ToString, "Сообщение для программиста")
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_GRAF_VOZVR_INSERT: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Updates the grid's current schedule row with the values in the edit boxes.
    ''' </summary>
    Private Sub btnEdit64_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit64.Click
        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim rc As Integer

        ' The same validation as for adding runs first; on failure the method exits before any
        ' database work.
        Dim fl As Boolean = Check_GRAF_VOZVR()

        If fl = False Then
            Exit Sub
        End If

        Try
            ' The row updated is the grid's current row, identified by its hidden GRAF_ID cell.
            ' The trimmed cell text is placed directly into the command.
            da = New SqlClient.SqlDataAdapter(("EXECUTE U_GRAF_VOZVR_UPDATE @RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & _
                                                  ", @PS_ID         = " & ID_Saved.ToString & _
                                                  ", @GRAF_ID       = " & Trim(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "GRAF_ID"))) & _
                                                  ", @D_VOZV        = " & FormatDateForSQL(tbD_VOZV.Text) & _
                                                  ", @SUM_VOZV      = " & FormatSumForSQL(tbSUM_VOZV.Text.Trim) & _
                                                  ", @D_PROC        = " & FormatDateForSQL(tbD_PROC.Text) & _
                                                  ", @SUM_PROC      = " & FormatSumForSQL(tbSUM_PROC.Text.Trim) & _
                                                  ", @VALK          = @pVALK" & _
                                                  ",  @USER_ID" & vbTab & "    = @pUSER_ID" & _
                                                  ", @RC            = 0"), gConString)
            da.SelectCommand.Parameters.Add("@pVALK", SqlDbType.NVarChar).Value = IIf(cmbVALK64.Text.Trim.Length = 0, DBNull.Value, cmbVALK64.Text.Trim)
            da.SelectCommand.Parameters.AddWithValue("@pUSER_ID", If(gAppUserName, ""))
            da.Fill(ds)
            ' As with adding, an empty result throws here and the Catch reports it.
            rc = ds.Tables(0).Rows(0).Item("RC")
            Select Case rc
                Case 10
                    MsgError("Ошибка при редактировании возврата.", Me.Text)
                Case 40
                    MsgError("Код валюты отсутствует в справочнике.", Me.Text)
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                Case 200
                    MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                Case 0
                    MsgBox("Возврат изменён.", MsgBoxStyle.Information, Me.Text)
                    ' GRAF_ID is read again from the current row before reloading, so after
                    ' Load_GRAF_VOZVR rebuilds the grid the edited row is made current again and
                    ' its saved values refill the boxes.
                    Load_GRAF_VOZVR(CInt(Trim(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "GRAF_ID")))))
                    tbD_VOZV.Focus()

                Case Else
                    MsgError("Необработанный код возврата процедуры U_GRAF_VOZVR_UPDATE: " & rc.ToString, "Сообщение для программиста")
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_GRAF_VOZVR_UPDATE: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            ' The reload inside the Try closes the connection in its own Finally, and this Close
            ' runs again afterwards.
            gConString.Close()
        End Try
    End Sub


#Region " Windows Form Designer generated code "

#End Region

End Class
End Namespace
