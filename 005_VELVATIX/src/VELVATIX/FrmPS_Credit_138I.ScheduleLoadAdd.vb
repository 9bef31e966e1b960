' Loads the principal and interest payment rows for the record held in RESIDENT_ID_Saved and
' ID_Saved into gridGRAF_VOZVR, and adds new rows through stored procedures. Load_GRAF_VOZVR runs
' U_GRAF_VOZVR_SELECT and rebuilds the grid's table style from the returned columns. It then sets
' the edit and delete buttons and copies the current row into the edit boxes. btnAdd64_Click sends
' those same boxes to U_GRAF_VOZVR_INSERT and, on success, calls Load_GRAF_VOZVR with the new
' GRAF_ID. Both methods use the shared gConString and close it in Finally.
Imports System.Data.SqlClient
Imports VELVATIX.GLOBAL
Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I

    Inherits System.Windows.Forms.Form

#Region " Загрузка и обновление данных в форме "

#Region " Условно-постоянные НСИ и переменные "

#End Region ' Условно-постоянные НСИ и переменные

#Region " Задолженность "

    ''' <summary>
    ''' pID is not part of the query, which is keyed only by RESIDENT_ID_Saved and ID_Saved. It is
    ''' used only as the GRAF_ID value handed to PositionInGrid after the data is bound.
    ''' </summary>
    Private Sub Load_GRAF_VOZVR(ByVal pID As Integer)

        Dim SelectCMD As SqlDataAdapter
        Dim ds As New DataSet

        ' The edit boxes and currency combo are cleared first. When the query returns no rows, or
        ' it fails, they stay empty instead of showing values from the previous load.
        tbD_VOZV.Text = ""
        tbSUM_VOZV.Text = ""
        tbD_PROC.Text = ""
        tbSUM_PROC.Text = ""
        tbOS_USL.Text = ""
        cmbVALK64.SelectedIndex = -1

        Try
            SelectCMD = New SqlDataAdapter("EXECUTE U_GRAF_VOZVR_SELECT @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                           ", @PS_ID       = " & ID_Saved.ToString, gConString)

            SelectCMD.Fill(ds, "U_GRAF_VOZVR")

            ' Old table styles are removed before rebinding, and again before the rebuilt style is
            ' added. This keeps the grid from holding two styles mapped to "U_GRAF_VOZVR".
            gridGRAF_VOZVR.TableStyles.Clear()
            gridGRAF_VOZVR.DataSource = ds
            gridGRAF_VOZVR.DataMember = "U_GRAF_VOZVR"

            ' создание стилей табличного отображения 

            tsgridGRAF_VOZVRColumnsCount = 0
            tsgridGRAF_VOZVR.GridColumnStyles.Clear()
            tsgridGRAF_VOZVR.AllowSorting = True
            tsgridGRAF_VOZVR.ReadOnly = True
            ' Header texts are still set on every column style, but they are not displayed while
            ' this stays False.
            tsgridGRAF_VOZVR.ColumnHeadersVisible = False
            tsgridGRAF_VOZVR.MappingName = "U_GRAF_VOZVR"
            tsgridGRAF_VOZVR.RowHeadersVisible = True
            tsgridGRAF_VOZVR.AlternatingBackColor = Color.LightGray
            tsgridGRAF_VOZVR.BackColor = Color.WhiteSmoke

            tsgridGRAF_VOZVR.PreferredRowHeight = 19

            ' Edit and delete are enabled only when at least one row came back. For example, an
            ' empty schedule leaves both disabled.
            If ds.Tables(0).Rows.Count <= 0 Then
                btnEdit64.Enabled = False
                btnDel64.Enabled = False
            Else
                btnEdit64.Enabled = True
                btnDel64.Enabled = True
            End If

            'Аудитор
            If gUserRole = "AUDIT" Then

                btnEdit64.Enabled = False
                btnDel64.Enabled = False

            End If

            Dim i, c As Integer
            ' Only columns whose trimmed name matches one of the names below get a column style.
            ' With a table style mapped, the DataGrid shows only styled columns, so any other
            ' column the procedure returns stays hidden.
            For c = 0 To ds.Tables(0).Columns.Count - 1
                Dim fld_name As String

                ' Declared As Object, so ReadOnly, width, format and the other members are
                ' resolved late, at run time. A misspelled member name therefore fails only when
                ' this line executes.
                Dim TextCol64 As Object = New DataGridTextBoxColumn
                TextCol64.ReadOnly = True
                TextCol64.NullText = ""
                TextCol64.Alignment = HorizontalAlignment.Left

                fld_name = Trim(ds.Tables(0).Columns(c).ColumnName)

                If fld_name = "GRAF_ID" Then

                    ' GRAF_ID gets width 0. It is invisible to the user but still has a column
                    ' style, so GetColNumberByName and PositionInGrid can find it by name.
                    TextCol64.HeaderText = "GRAF_ID"
                    TextCol64.MappingName = "GRAF_ID"
                    TextCol64.width = 0
                    tsgridGRAF_VOZVR.GridColumnStyles.Add(TextCol64)
                    tsgridGRAF_VOZVRColumnsCount += 1

                ElseIf fld_name = "D_VOZV" Then

                    TextCol64.HeaderText = "Дата погашения основного долга"
                    TextCol64.MappingName = "D_VOZV"
                    TextCol64.width = 150
                    TextCol64.Alignment = HorizontalAlignment.Center
                    TextCol64.format = "dd.MM.yyyy"
                    tsgridGRAF_VOZVR.GridColumnStyles.Add(TextCol64)
                    tsgridGRAF_VOZVRColumnsCount += 1

                ElseIf fld_name = "SUM_VOZV" Then

                    TextCol64.HeaderText = "Сумма погашения основного долга"
                    TextCol64.MappingName = "SUM_VOZV"
                    TextCol64.width = 150
                    TextCol64.Alignment = HorizontalAlignment.Right
                    tsgridGRAF_VOZVR.GridColumnStyles.Add(TextCol64)
                    tsgridGRAF_VOZVRColumnsCount += 1

                ElseIf fld_name = "D_PROC" Then

                    TextCol64.HeaderText = "Дата процентного платежа"
                    TextCol64.MappingName = "D_PROC"
                    TextCol64.width = 150
                    TextCol64.Alignment = HorizontalAlignment.Center
                    TextCol64.format = "dd.MM.yyyy"
                    tsgridGRAF_VOZVR.GridColumnStyles.Add(TextCol64)
                    tsgridGRAF_VOZVRColumnsCount += 1

                ElseIf fld_name = "SUM_PROC" Then

                    TextCol64.HeaderText = "Сумма процентного платежа"
                    TextCol64.MappingName = "SUM_PROC"
                    TextCol64.width = 150
                    TextCol64.Alignment = HorizontalAlignment.Right
                    tsgridGRAF_VOZVR.GridColumnStyles.Add(TextCol64)
                    tsgridGRAF_VOZVRColumnsCount += 1

                ElseIf fld_name = "VALK" Then

                    TextCol64.HeaderText = "Код валюты цены"
                    TextCol64.MappingName = "VALK"
                    TextCol64.width = 100
                    TextCol64.Alignment = HorizontalAlignment.Center
                    tsgridGRAF_VOZVR.GridColumnStyles.Add(TextCol64)
                    tsgridGRAF_VOZVRColumnsCount += 1

                ElseIf fld_name = "OS_USL" Then

                    TextCol64.HeaderText = "Особые условия"
                    TextCol64.MappingName = "OS_USL"
                    TextCol64.width = 100
                    TextCol64.Alignment = HorizontalAlignment.Left
                    tsgridGRAF_VOZVR.GridColumnStyles.Add(TextCol64)
                    tsgridGRAF_VOZVRColumnsCount += 1

                ElseIf fld_name = "D_LOAD" Then

                    TextCol64.HeaderText = "Дата приёма/загрузки из Xml-файла"
                    TextCol64.MappingName = "D_LOAD"
                    TextCol64.width = 120
                    TextCol64.Alignment = HorizontalAlignment.Center
                    TextCol64.format = "dd.MM.yyyy HH:mm"
                    tsgridGRAF_VOZVR.GridColumnStyles.Add(TextCol64)
                    tsgridGRAF_VOZVRColumnsCount += 1

                ElseIf fld_name = "SRC_LOAD" Then

                    TextCol64.HeaderText = "Источник Xml-файла"
                    TextCol64.MappingName = "SRC_LOAD"
                    TextCol64.width = 120
                    TextCol64.Alignment = HorizontalAlignment.Center
                    tsgridGRAF_VOZVR.GridColumnStyles.Add(TextCol64)
                    tsgridGRAF_VOZVRColumnsCount += 1

                End If

            Next

            gridGRAF_VOZVR.TableStyles.Clear()
            gridGRAF_VOZVR.TableStyles.Add(tsgridGRAF_VOZVR)

            ' Fills the edit boxes only when the grid has a current row and the table is not
            ' empty. Otherwise the cleared values from the top of the method remain.
            If gridGRAF_VOZVR.CurrentRowIndex >= 0 And ds.Tables(0).Rows.Count > 0 Then

                gridGRAF_VOZVR.Select(gridGRAF_VOZVR.CurrentRowIndex)

                ' The boxes below read gridGRAF_VOZVR.CurrentRowIndex after this call, so they
                ' reflect whichever row is current once it returns.
                PositionInGrid("FrmPS_Credit_138I(GRAF_VOZVR)", 0, gridGRAF_VOZVR, ds.Tables(0).Rows.Count, _
                    tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "GRAF_ID", pID)

                ' Every field is looked up by column name through the table style rather than by a
                ' fixed index. Reordering the procedure's columns does not shift which box gets
                ' which value. DBNull in any field yields an empty box.
                If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "D_VOZV"))) Then
                    tbD_VOZV.Text = ""
                Else
                    tbD_VOZV.Text = Format(CDate(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "D_VOZV"))), "dd.MM.yyyy")
                End If

                If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "SUM_VOZV"))) Then
                    tbSUM_VOZV.Text = ""
                Else
                    ' The sum is assigned to Text through implicit conversion, so it shows in the
                    ' current culture's default number format and is not formatted like the grid
                    ' cells.
                    tbSUM_VOZV.Text = gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "SUM_VOZV"))
                End If

                If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "D_PROC"))) Then
                    tbD_PROC.Text = ""
                Else
                    tbD_PROC.Text = Format(CDate(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "D_PROC"))), "dd.MM.yyyy")
                End If

                If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "SUM_PROC"))) Then
                    tbSUM_PROC.Text = ""
                Else
                    tbSUM_PROC.Text = gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "SUM_PROC"))
                End If

                If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "VALK"))) Then
                    cmbVALK64.SelectedIndex = -1
                Else
                    ' The value is trimmed before the exact-text match. If no combo item matches,
                    ' FindStringExact returns -1 and the combo shows nothing.
                    cmbVALK64.SelectedIndex = cmbVALK64.FindStringExact(Trim(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "VALK"))))
                End If

                If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "OS_USL"))) Then
                    tbOS_USL.Text = ""
                Else
                    tbOS_USL.Text = gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "OS_USL"))
                End If

            End If

        Catch ex As Exception
            ' Any exception, including one from the grid lookups above, ends up here as a message
            ' naming the procedure. The Finally block closes gConString in every case.
            MsgError("Ошибка при выполнении хранимой процедуры U_GRAF_VOZVR_SELECT: " & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try

    End Sub

    Private Sub btnAdd64_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd64.Click

        Dim SelectCMD As SqlDataAdapter
        Dim ds As New DataSet
        Dim Ret_Code As Integer

        ' Nothing is sent unless Check_GRAF_VOZVR returns True. On False the click has no effect
        ' here.
        If Check_GRAF_VOZVR() = True Then

            Try
                ' Dates and sums go into the command text through FormatDateForSQL and
                ' FormatSumForSQL. OS_USL and VALK become either a literal NULL when blank or a
                ' named parameter. @GRAF_ID and @RC are passed as 0, and their results are read
                ' back from the returned row.
                SelectCMD = New SqlDataAdapter("EXECUTE U_GRAF_VOZVR_INSERT @RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & _
                                               ", @PS_ID         = " & ID_Saved.ToString & _
                                               ", @D_VOZV        = " & FormatDateForSQL(tbD_VOZV.Text) & _
                                               ", @SUM_VOZV      = " & FormatSumForSQL(tbSUM_VOZV.Text.Trim) & _
                                               ", @D_PROC        = " & FormatDateForSQL(tbD_PROC.Text) & _
                                               ", @SUM_PROC      = " & FormatSumForSQL(tbSUM_PROC.Text.Trim) & _
                                               ", @OS_USL        = " & IIf(tbOS_USL.Text.Trim.Length = 0, "NULL", "@pOS_USL") & _
                                               ", @USER_ID	    = @pUSER_ID" & _
                                               ", @VALK          = " & IIf(cmbVALK64.Text.Trim.Length = 0, "NULL", "@pVALK") & _
                                               ",  @GRAF_ID       = 0" & _
                                               ", @RC            = 0", gConString)
                ' Concatenating with "" turns a Nothing user name into an empty string, so the
                ' parameter always has a value.
                SelectCMD.SelectCommand.Parameters.AddWithValue("@pUSER_ID", "" & gAppUserName)
                ' Both optional parameters are added in either case. When the text uses NULL
                ' instead, the batch simply does not refer to them.
                SelectCMD.SelectCommand.Parameters.AddWithValue("@pVALK", cmbVALK64.Text.Trim)
                SelectCMD.SelectCommand.Parameters.AddWithValue("@pOS_USL", tbOS_USL.Text.Trim)

                SelectCMD.Fill(ds)

                ' Reads RC from the first row of the first result table, so the procedure must
                ' return a row with RC and GRAF_ID. An empty result throws here and is reported by
                ' the Catch block.
                Ret_Code = CInt(ds.Tables(0).Rows(0).Item("RC"))

                ' Each known nonzero code shows its own message, and the form's fields are left as
                ' entered. For example, RC = 40 reports that the currency code is not in the
                ' reference list.
                Select Case (Ret_Code)
                    Case (10)
                        MsgError("Ошибка при добавлении возврата.", Me.Text)
                    Case (20)
                        MsgError("Ошибка при вычислении идентификатора.", Me.Text)
                    Case (40)
                        MsgError("Код валюты отсутствует в справочнике.", Me.Text)
                    Case (100)
                        MsgError("Ошибка при регистрации события.", Me.Text)
                    Case (200)
                        MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Case (0)
                        MsgBox("        Возврат добавлен.", MsgBoxStyle.Information, Me.Text)
                        ' On success the grid is reloaded and the new GRAF_ID is passed on for
                        ' positioning. Load_GRAF_VOZVR clears and refills the boxes, so they end
                        ' up showing the stored row, not the typed text. Focus then returns to the
                        ' first date box.
                        Load_GRAF_VOZVR(CInt(ds.Tables(0).Rows(0).Item("GRAF_ID")))
                        tbD_VOZV.Focus()
                    Case Else
                        ' A code not listed above is shown with the procedure name and the raw
                        ' number under a separate caption.
                        MsgError("Необработанный код возврата процедуры U_GRAF_VOZVR_INSERT: " & Ret_Code.ToString, "Сообщение для программиста")
                End Select

            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_GRAF_VOZVR_INSERT: " & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
            Finally
                ' Runs after Load_GRAF_VOZVR has already closed gConString on success. Closing an
                ' already closed connection has no effect.
                gConString.Close()
            End Try

        End If

    End Sub

#End Region ' Задолженность

#End Region ' Загрузка и обновление данных в форме

End Class
End Namespace
