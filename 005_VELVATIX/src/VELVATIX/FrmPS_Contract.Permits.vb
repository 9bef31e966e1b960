' Loads, shows and adds supply permits for the current contract record on the permits tab of
' FrmPS_Contract. Load_Razresh runs U_RAZRESH_SELECT for the saved resident and record ids, binds
' the result to gridRAZRESH through a rebuilt table style, and copies the current row into the
' edit fields. gridRAZRESH_CurrentCellChanged repeats that copy when the user moves in the grid.
' btnAdd_Click calls CheckRazreshen and then U_RAZRESH_INSERT, and on return code 0 it reloads the
' grid with the new permit id. Every column lookup by name here relies on the shared style
' TSGridRAZRESH and its counter TSGridRAZRESHColumnsCount, and gConString is closed after each
' database call.
Imports System.Security
Imports System.Runtime.InteropServices

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource

Namespace VELVATIX
Partial Public Class FrmPS_Contract
    Inherits System.Windows.Forms.Form



#Region " ========= блок по U_RAZRESH(разрешение на поставки) "

    ''' <summary>
    ''' pID is not part of the query, which uses the saved ids. It is only handed to PositionInGrid
    ''' together with the key column name RAZR_ID, and btnAdd_Click passes the id of the permit it
    ''' just inserted.
    ''' </summary>
    Private Sub Load_Razresh(ByVal pID As Integer)
        Dim SQLDr As SqlClient.SqlDataAdapter
        Dim DSet As New DataSet
        Dim I As Integer
        Dim TSColumn As Object
        Dim strField As String
        ' The fields and the currency selection are cleared first, so an empty result or a failed
        ' query leaves no values from the previous record.
        tbN_RAZR.Text = "" : tbD_RAZR.Text = ""
        tbSUM_RAZR.Text = "" : tbDEND.Text = ""
        cmbVALK4.SelectedIndex = -1
        Try
            ' Only the two saved numeric ids are joined into the command text. Fill opens
            ' gConString if it is closed, and the Finally block closes it in every case.
            SQLDr = New SqlClient.SqlDataAdapter("EXECUTE U_RAZRESH_SELECT " & _
                                                 " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", @PS_ID       = " & ID_Saved.ToString, gConString)

            SQLDr.Fill(DSet, "PS_INFORM")
            ' Table styles are removed before the new data source is bound, and TSGridRAZRESH is
            ' emptied and rebuilt, so repeated loads never stack duplicate column styles.
            gridRAZRESH.TableStyles.Clear()
            gridRAZRESH.DataSource = DSet
            gridRAZRESH.DataMember = "PS_INFORM"
            ' The counter is reset together with GridColumnStyles.Clear. It must equal the number
            ' of styles added below, because GetColNumberByName receives it as the column count.
            TSGridRAZRESHColumnsCount = 0
            TSGridRAZRESH.GridColumnStyles.Clear()
            TSGridRAZRESH.AllowSorting = True
            TSGridRAZRESH.ReadOnly = True
            TSGridRAZRESH.ColumnHeadersVisible = False
            TSGridRAZRESH.MappingName = "PS_INFORM"
            TSGridRAZRESH.RowHeadersVisible = True
            TSGridRAZRESH.AlternatingBackColor = Color.LightGray
            TSGridRAZRESH.BackColor = Color.WhiteSmoke
            TSGridRAZRESH.PreferredRowHeight = 19

            ' An empty result disables Edit and Delete, and the AUDIT role then disables both
            ' regardless of the row count.
            If CType(DSet.Tables(0).Rows.Count, Integer) <= 0 Then
                btnEdit.Enabled = False
                btnDel.Enabled = False
            Else
                btnEdit.Enabled = True
                btnDel.Enabled = True
            End If
            If gUserRole = "AUDIT" Then
                btnEdit.Enabled = False
                btnDel.Enabled = False
            End If

            ' Only result columns whose names match a branch below get a column style. Once the
            ' style is attached, the grid shows only those columns, so any other column the
            ' procedure returns stays in the table but is not displayed.
            For I = 0 To DSet.Tables(0).Columns.Count - 1
                TSColumn = New DataGridTextBoxColumn
                TSColumn.ReadOnly = True
                TSColumn.NullText = ""
                TSColumn.Alignment = HorizontalAlignment.Left
                strField = Trim(DSet.Tables(0).Columns(I).ColumnName)

                ' RAZR_ID gets width 0, so it is invisible but still has a style and can be found
                ' by name when positioning on a permit id.
                If strField = "RAZR_ID" Then
                    TSColumn.HeaderText = "RAZR_ID"
                    TSColumn.MappingName = "RAZR_ID"
                    TSColumn.width = 0
                    TSGridRAZRESH.GridColumnStyles.Add(TSColumn)
                    TSGridRAZRESHColumnsCount = TSGridRAZRESHColumnsCount + 1
                ElseIf strField = "N_RAZR" Then
                    TSColumn.HeaderText = "Номер"
                    TSColumn.MappingName = "N_RAZR"
                    TSColumn.width = 250
                    TSGridRAZRESH.GridColumnStyles.Add(TSColumn)
                    TSGridRAZRESHColumnsCount = TSGridRAZRESHColumnsCount + 1
                ElseIf strField = "D_RAZR" Then
                    TSColumn.HeaderText = "Дата"
                    TSColumn.MappingName = "D_RAZR"
                    TSColumn.width = 150
                    TSColumn.Alignment = HorizontalAlignment.Center
                    ' Dates are shown without time, while D_LOAD below keeps hours and minutes.
                    TSColumn.format = "dd.MM.yyyy"
                    TSGridRAZRESH.GridColumnStyles.Add(TSColumn)
                    TSGridRAZRESHColumnsCount = TSGridRAZRESHColumnsCount + 1
                ElseIf strField = "SUM_RAZR" Then
                    TSColumn.HeaderText = "Сумма "
                    TSColumn.MappingName = "SUM_RAZR"
                    TSColumn.width = 200
                    TSColumn.Alignment = HorizontalAlignment.Right
                    TSGridRAZRESH.GridColumnStyles.Add(TSColumn)
                    TSGridRAZRESHColumnsCount = TSGridRAZRESHColumnsCount + 1
                ElseIf strField = "D_END" Then
                    TSColumn.HeaderText = "Срок окончания действия разрешения"
                    TSColumn.MappingName = "D_END"
                    TSColumn.width = 150
                    TSColumn.Alignment = HorizontalAlignment.Center
                    TSColumn.format = "dd.MM.yyyy"
                    TSGridRAZRESH.GridColumnStyles.Add(TSColumn)
                    TSGridRAZRESHColumnsCount = TSGridRAZRESHColumnsCount + 1

                ElseIf strField = "VALK" Then
                    TSColumn.HeaderText = "Код валюты цены"
                    TSColumn.MappingName = "VALK"
                    TSColumn.width = 100
                    TSColumn.Alignment = HorizontalAlignment.Center
                    TSGridRAZRESH.GridColumnStyles.Add(TSColumn)
                    TSGridRAZRESHColumnsCount = TSGridRAZRESHColumnsCount + 1
                ElseIf strField = "D_LOAD" Then
                    TSColumn.HeaderText = "Дата приёма/загрузки из Xml-файла"
                    TSColumn.MappingName = "D_LOAD"
                    TSColumn.width = 120
                    TSColumn.Alignment = HorizontalAlignment.Center
                    TSColumn.format = "dd.MM.yyyy HH:mm"
                    TSGridRAZRESH.GridColumnStyles.Add(TSColumn)
                    TSGridRAZRESHColumnsCount = TSGridRAZRESHColumnsCount + 1
                ElseIf strField = "SRC_LOAD" Then
                    TSColumn.HeaderText = "Источник Xml-файла"
                    TSColumn.MappingName = "SRC_LOAD"
                    TSColumn.width = 120
                    TSColumn.Alignment = HorizontalAlignment.Center
                    TSGridRAZRESH.GridColumnStyles.Add(TSColumn)
                    TSGridRAZRESHColumnsCount = TSGridRAZRESHColumnsCount + 1

                End If
            Next
            ' The style is attached only after all column styles exist. Clearing again drops any
            ' style left from binding.
            gridRAZRESH.TableStyles.Clear()
            gridRAZRESH.TableStyles.Add(TSGridRAZRESH)

            ' With no rows, all copying is skipped and the fields keep the empty values set at the
            ' start.
            If gridRAZRESH.CurrentRowIndex >= 0 And DSet.Tables(0).Rows.Count > 0 Then
                gridRAZRESH.Select(gridRAZRESH.CurrentRowIndex)
                ' The key column name, the row count, the column count and pID are passed so the
                ' current row can be moved by RAZR_ID before the fields are read from it.
                VELVATIX.REFRESH.PositionInGrid("FrmPS_Contract(RAZRESH)", 0, gridRAZRESH, CType(DSet.Tables(0).Rows.Count, Integer), TSGridRAZRESH, TSGridRAZRESHColumnsCount, "RAZR_ID", pID)

                tbN_RAZR.Text = gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, TSGrids.GetColNumberByName(TSGridRAZRESH, TSGridRAZRESHColumnsCount, "N_RAZR"))
                ' Date cells go through CDate and are formatted as dd.MM.yyyy, so any time part is
                ' dropped from the edit field.
                tbD_RAZR.Text = format(CDate(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, TSGrids.GetColNumberByName(TSGridRAZRESH, TSGridRAZRESHColumnsCount, "D_RAZR"))), "dd.MM.yyyy")
                tbSUM_RAZR.Text = gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, TSGrids.GetColNumberByName(TSGridRAZRESH, TSGridRAZRESHColumnsCount, "SUM_RAZR"))
                tbDEND.Text = format(CDate(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, TSGrids.GetColNumberByName(TSGridRAZRESH, TSGridRAZRESHColumnsCount, "D_END"))), "dd.MM.yyyy")
                ' FindStringExact returns -1 when the code is empty or not in the list, which clears
                ' the selection.
                cmbVALK4.SelectedIndex = cmbVALK4.FindStringExact(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, TSGrids.GetColNumberByName(TSGridRAZRESH, TSGridRAZRESHColumnsCount, "VALK")).ToString)
            End If

        Catch ex As Exception
            ' A failure in the query, the binding or any of the conversions above ends here,
            ' leaving the fields as they were cleared or partly filled.
            MsgError("Ошибка при выполнении хранимой процедуры U_RAZRESH_SELECT: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Inserts a permit from the edit fields. Nothing reaches the database unless CheckRazreshen
    ''' returns True, and that function has already shown the message and focused the field when it
    ''' does not.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim SQLDr As SqlClient.SqlDataAdapter
        Dim DSet As New DataSet
        Dim RC As Integer
        If CheckRazreshen() = True Then
            Try
                ' KODS is sent as NULL and RAZR_ID and RC as 0, and the procedure reports its
                ' outcome in a result row. User-entered values go through the @p parameters rather
                ' than the command text.
                SQLDr = New SqlClient.SqlDataAdapter("EXECUTE U_RAZRESH_INSERT " _
                                                     & "@RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & ", @PS_ID         = " & ID_Saved.ToString _
                                                     & ", @N_RAZR        = @pN_RAZR" _
                                                     & ", @D_RAZR        = @pD_RAZR" _
                                                     & ", @SUM_RAZR      = @pSUM_RAZR" _
                                                      & ", @KODS          = " & "NULL" _
                                                     & ", @VALK          = @pVALK" _
                                                     & ",  @D_END	        = @pD_END" _
                                                     & ", @USER_ID	    = @pUSER_ID" _
                                                          & ", @RAZR_ID       = 0, @RC            = 0", gConString)
                SQLDr.SelectCommand.Parameters.AddWithValue("@pN_RAZR", tbN_RAZR.Text.Trim)
                ' A conversion that throws here stops the call before Fill and is reported by the
                ' Catch below as a procedure error.
                SQLDr.SelectCommand.Parameters.AddWithValue("@pD_RAZR", CDate(tbD_RAZR.Text.Trim))
                SQLDr.SelectCommand.Parameters.AddWithValue("@pSUM_RAZR", CType(tbSUM_RAZR.Text.Trim, Decimal))
                SQLDr.SelectCommand.Parameters.AddWithValue("@pD_END", CDate(tbDEND.Text.Trim))
                ' An empty currency code would be sent as DBNull rather than an empty string.
                SQLDr.SelectCommand.Parameters.AddWithValue("@pVALK", IIf(cmbVALK4.Text.Trim.Length = 0, DBNull.Value, CType(cmbVALK4.Text.Trim, String)))
                ' If substitutes an empty string when gAppUserName is Nothing.
                SQLDr.SelectCommand.Parameters.AddWithValue("@pUSER_ID", If(CType(gAppUserName, String), ""))
                SQLDr.Fill(DSet)
                ' The first result row must carry RC and, on success, RAZR_ID. With no rows the
                ' indexer throws and the Catch reports it.
                RC = CType(DSet.Tables(0).Rows(0).Item("RC"), Integer)
                ' Each known nonzero code shows its own message and leaves the entered values in
                ' the fields. Code 50 echoes the currency text the user typed.
                Select Case RC
                    Case 10
                        MsgError("Ошибка при добавлении разрешения.", Me.Text)
                    Case 11
                        MsgError("Дублирование информации.", Me.Text)
                    Case 20
                        MsgError("Ошибка при вычислении идентификатора разрешения.", Me.Text)
                    Case 50
                        MsgError("Код валюты " & cmbVALK4.Text.Trim & " не найден в справочнике.", Me.Text)
                    Case 100
                        MsgError("Ошибка при регистрации события.", Me.Text)
                    Case 200
                        MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Case 0
                        MsgBox("Разрешение добавлено.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Me.Text)
                        ' On success the grid is reloaded with the new RAZR_ID as pID, so
                        ' Load_Razresh positions on the new permit and refills the fields from it.
                        Load_Razresh(CType(DSet.Tables(0).Rows(0).Item("RAZR_ID"), Integer))
                        tbN_RAZR.Focus()
                    Case Else
                        ' A code not handled above is shown with a developer-facing caption and
                        ' its number.
                        MsgError("Необработанный код возврата процедуры U_RAZRESH_INSERT: " & RC.ToString, "Сообщение для программиста")
                End Select
            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_RAZRESH_INSERT: " & vbCrLf & ex.Message.ToString, Me.Text)
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, which beeps, shows a message,
    ''' focuses the control and returns False; only if all pass is True returned. The two currency
    ''' checks do not switch tabs, while the later ones first select TabRazreshenia.
    ''' </summary>
    Private Function CheckRazreshen() As Boolean
        Dim Ok As Boolean = False
        Dim ex As Exception
        If cmbVALK4.Text.Trim.Length = 0 Then
            Beep() : MsgBox("Отсутствует код валюты цены контракта.", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, MsgBoxStyle), Me.Text)
            cmbVALK4.Focus()
            Return Ok
        End If
        ' An empty name combo is taken to mean that the typed currency code was not found in the
        ' reference list.
        If cmbNameVALK4.Text.Trim.Length = 0 Then
            Beep() : MsgBox("Код валюты цены отсутствует в справочнике.", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, MsgBoxStyle), Me.Text)
            cmbVALK4.Focus()
            Return Ok
        End If
        If tbN_RAZR.Text.Trim.Length = 0 Then
            Beep() : MsgBox("Отсутствует номер разрешения.", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, MsgBoxStyle), Me.Text)
            TabPS_Contract.SelectedTab = TabRazreshenia
            tbN_RAZR.Focus()
            Return Ok
        End If
        If tbD_RAZR.Text.Trim.Length = 0 Then
            Beep() : MsgBox("Некорректная дата.", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, MsgBoxStyle), Me.Text)
            TabPS_Contract.SelectedTab = TabRazreshenia
            tbD_RAZR.Focus()
            Return Ok
        End If
        If tbSUM_RAZR.Text.Trim.Length = 0 Then
            Beep() : MsgBox("Отсутствует сумма разрешения.", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, MsgBoxStyle), Me.Text)
            TabPS_Contract.SelectedTab = TabRazreshenia
            tbSUM_RAZR.Focus()
            Return Ok
        End If
        ' Non-numeric sum text throws in CType, and the Catch shows the same message, focuses the
        ' field and returns False. Zero and negative sums are rejected with a message.
        Try
            ' CType parses the text with the current culture, so the decimal separator must match
            ' it. For example, 0 or -5 is rejected, and 1500 passes.
            If CType(tbSUM_RAZR.Text, Double) <= 0 Then
                Beep() : MsgBox("Некорректное значение суммы.", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, MsgBoxStyle), Me.Text)
                TabPS_Contract.SelectedTab = TabRazreshenia
                tbSUM_RAZR.Focus()
                Return Ok
            End If
        Catch ex
            Beep() : MsgBox("Некорректное значение суммы.", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, MsgBoxStyle), Me.Text)
            TabPS_Contract.SelectedTab = TabRazreshenia
            tbSUM_RAZR.Focus()
            Return Ok
        End Try
        ' For the dates, only non-empty text is checked here; their parsing is left to
        ' FormatDateForEqual below and to CDate in btnAdd_Click.
        If tbDEND.Text.Trim.Length = 0 Then
            Beep() : MsgBox("Некорректная дата.", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, MsgBoxStyle), Me.Text)
            TabPS_Contract.SelectedTab = TabRazreshenia
            tbDEND.Focus()
            Return Ok
        End If

        ' Both dates pass through FormatDateForEqual and are compared with >=, so an end date
        ' equal to the issue date is rejected as well. Only a strictly later end date passes.
        If (FormatDateForEqual(tbD_RAZR.Text.Trim()) >= FormatDateForEqual(tbDEND.Text.Trim())) Then
            Beep() : MsgBox("Дата окончания действия разрешения должна быть больше даты выдачи разрешения.", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, MsgBoxStyle), Me.Text)
            TabPS_Contract.SelectedTab = TabRazreshenia
            tbDEND.Focus()
            Return Ok
        End If
        Ok = True
        Return Ok
    End Function

    ''' <summary>
    ''' Repeats the row-to-field copy from the end of Load_Razresh. It fires on every current-cell
    ''' change, including moves within one row, and the index check skips it when there is no
    ''' current row.
    ''' </summary>
    Private Sub gridRAZRESH_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridRAZRESH.CurrentCellChanged
        If gridRAZRESH.CurrentRowIndex >= 0 Then
            tbN_RAZR.Text = gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, TSGrids.GetColNumberByName(TSGridRAZRESH, TSGridRAZRESHColumnsCount, "N_RAZR"))
            tbD_RAZR.Text = format(CDate(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, TSGrids.GetColNumberByName(TSGridRAZRESH, TSGridRAZRESHColumnsCount, "D_RAZR"))), "dd.MM.yyyy")
            tbSUM_RAZR.Text = gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, TSGrids.GetColNumberByName(TSGridRAZRESH, TSGridRAZRESHColumnsCount, "SUM_RAZR"))
            tbDEND.Text = format(CDate(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, TSGrids.GetColNumberByName(TSGridRAZRESH, TSGridRAZRESHColumnsCount, "D_END"))), "dd.MM.yyyy")
            cmbVALK4.SelectedIndex = cmbVALK4.FindStringExact(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, TSGrids.GetColNumberByName(TSGridRAZRESH, TSGridRAZRESHColumnsCount, "VALK")).ToString)
        End If
    End Sub
#End Region


End Class
End Namespace
