' Loads, shows, checks and updates the permits (разрешения) attached to the ПС record identified
' by RESIDENT_ID_Saved and ID_Saved. Load_Razresh runs U_RAZRESH_SELECT, binds the result to
' gridRAZRESH, rebuilds the tsgridRAZRESH column styles and copies the current row into the edit
' controls. btnEdit_Click first calls Check_Razr, then sends the edited values to
' U_RAZRESH_UPDATE. On success it calls Load_Razresh with the edited RAZR_ID, so the grid is
' refreshed and the same permit is selected again. Every grid cell lookup goes through
' tsgridRAZRESH and tsgridRAZRESHColumnsCount, so the edit handler relies on the styles that
' Load_Razresh built.
Imports System
Imports System.Data
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine

Namespace VELVATIX
Partial Public Class FrmPS_Credit

    Inherits System.Windows.Forms.Form

    'Таблица ПС - разрешения

    Private Sub Load_Razresh(ByVal pID As Integer)

        ' Refills the permit grid and the edit fields; pID is not used in the query, only to
        ' choose which RAZR_ID row becomes current after binding.
        Dim adapter As SqlDataAdapter
        Dim ds As New DataSet

        ' The fields are blanked first, so an empty result or a failed query leaves nothing from
        ' the previously shown permit.
        tbN_RAZR.Text = ""
        tbD_RAZR.Text = ""
        tbSUM_RAZR.Text = ""
        tbDEND.Text = ""
        cmbVALK4.SelectedIndex = -1
        cmbKODS.SelectedIndex = -1

        Try
            ' The two saved ids are concatenated into the EXECUTE text as integers; this overload
            ' takes gConString as the connection object that Finally closes.
            adapter = New SqlDataAdapter("EXECUTE U_RAZRESH_SELECT " & _
                                                        " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                                        ", @PS_ID       = " & ID_Saved.ToString, _
                                                        gConString)

            ' Fill opens a closed connection itself, and the rows land in a table named PS_INFORM;
            ' the table style's MappingName below must match that name.
            adapter.Fill(ds, "PS_INFORM")

            ' The old style is removed before rebinding, because the style is rebuilt from scratch
            ' below and adding a second style with the same MappingName would be rejected.
            gridRAZRESH.TableStyles.Clear()
            gridRAZRESH.DataSource = ds
            gridRAZRESH.DataMember = "PS_INFORM"

            ' The counter and the column styles are reset together, so repeated calls do not stack
            ' duplicate columns and the count always equals the number of styles added below.
            tsgridRAZRESHColumnsCount = 0
            tsgridRAZRESH.GridColumnStyles.Clear()

            tsgridRAZRESH.AllowSorting = True
            tsgridRAZRESH.ReadOnly = True
            tsgridRAZRESH.ColumnHeadersVisible = False
            tsgridRAZRESH.MappingName = "PS_INFORM"
            tsgridRAZRESH.RowHeadersVisible = True
            tsgridRAZRESH.AlternatingBackColor = Color.LightGray
            tsgridRAZRESH.BackColor = Color.WhiteSmoke
            tsgridRAZRESH.PreferredRowHeight = 19

            ' Edit and Delete only make sense when a row exists to act on; the AUDIT check after
            ' this overrides both to disabled whatever the row count.
            If ds.Tables(0).Rows.Count > 0 Then
                btnEdit.Enabled = True
                btnDel.Enabled = True
            Else
                btnEdit.Enabled = False
                btnDel.Enabled = False
            End If

            If gUserRole = "AUDIT" Then
                btnEdit.Enabled = False
                btnDel.Enabled = False
            End If

            Dim colName As String
            For i As Integer = 0 To ds.Tables(0).Columns.Count - 1
                ' Declared As Object, so ReadOnly, width, format and the other properties are
                ' late-bound and resolved at run time on the DataGridTextBoxColumn.
                Dim style As Object = New DataGridTextBoxColumn()

                style.ReadOnly = True
                style.NullText = ""
                style.Alignment = HorizontalAlignment.Left

                colName = Trim(ds.Tables(0).Columns(i).ColumnName)

                ' RAZR_ID gets width 0, which keeps it out of sight but still in the style, so
                ' GetColNumberByName can find it for positioning and for the update's @RAZR_ID. A
                ' result column whose name matches none of these branches gets no style and is not
                ' shown at all.
                If colName = "RAZR_ID" Then
                    style.HeaderText = "RAZR_ID"
                    style.MappingName = "RAZR_ID"
                    style.width = 0
                    tsgridRAZRESH.GridColumnStyles.Add(style)

                    tsgridRAZRESHColumnsCount = tsgridRAZRESHColumnsCount + 1

                ElseIf colName = "N_RAZR" Then
                    style.HeaderText = "Номер"
                    style.MappingName = "N_RAZR"
                    style.width = 250
                    tsgridRAZRESH.GridColumnStyles.Add(style)

                    tsgridRAZRESHColumnsCount = tsgridRAZRESHColumnsCount + 1

                ElseIf colName = "D_RAZR" Then
                    style.HeaderText = "Дата"
                    style.MappingName = "D_RAZR"
                    style.width = 150
                    style.Alignment = HorizontalAlignment.Center
                    ' The grid shows dates only; D_LOAD below also shows hours and minutes.
                    style.format = "dd.MM.yyyy"

                    tsgridRAZRESH.GridColumnStyles.Add(style)

                    tsgridRAZRESHColumnsCount = tsgridRAZRESHColumnsCount + 1

                ElseIf colName = "SUM_RAZR" Then
                    style.HeaderText = "Сумма "
                    style.MappingName = "SUM_RAZR"
                    style.width = 200
                    style.Alignment = HorizontalAlignment.Right
                    tsgridRAZRESH.GridColumnStyles.Add(style)

                    tsgridRAZRESHColumnsCount = tsgridRAZRESHColumnsCount + 1

                ElseIf colName = "KODS" Then
                    style.HeaderText = "Код страны"
                    style.MappingName = "KODS"
                    style.width = 150
                    style.Alignment = HorizontalAlignment.Center
                    tsgridRAZRESH.GridColumnStyles.Add(style)

                    tsgridRAZRESHColumnsCount = tsgridRAZRESHColumnsCount + 1

                ElseIf colName = "D_END" Then
                    style.HeaderText = "Срок окончания действия разрешения"
                    style.MappingName = "D_END"
                    style.width = 150
                    style.Alignment = HorizontalAlignment.Center
                    style.format = "dd.MM.yyyy"
                    tsgridRAZRESH.GridColumnStyles.Add(style)

                    tsgridRAZRESHColumnsCount = tsgridRAZRESHColumnsCount + 1

                ElseIf colName = "VALK" Then
                    style.HeaderText = "Код валюты цены"
                    style.MappingName = "VALK"
                    style.width = 100
                    style.Alignment = HorizontalAlignment.Center
                    tsgridRAZRESH.GridColumnStyles.Add(style)

                    tsgridRAZRESHColumnsCount = tsgridRAZRESHColumnsCount + 1

                ElseIf colName = "D_LOAD" Then
                    style.HeaderText = "Дата приёма/загрузки из Xml-файла"
                    style.MappingName = "D_LOAD"
                    style.width = 120
                    style.Alignment = HorizontalAlignment.Center
                    style.format = "dd.MM.yyyy HH:mm"
                    tsgridRAZRESH.GridColumnStyles.Add(style)

                    tsgridRAZRESHColumnsCount = tsgridRAZRESHColumnsCount + 1

                ElseIf colName = "SRC_LOAD" Then
                    style.HeaderText = "Источник Xml-файла"
                    style.MappingName = "SRC_LOAD"
                    style.width = 120
                    style.Alignment = HorizontalAlignment.Center
                    tsgridRAZRESH.GridColumnStyles.Add(style)

                    tsgridRAZRESHColumnsCount = tsgridRAZRESHColumnsCount + 1

                End If

            Next

            ' The style is attached only after all column styles exist; the column order here sets
            ' the indexes that GetColNumberByName later resolves.
            gridRAZRESH.TableStyles.Clear()
            gridRAZRESH.TableStyles.Add(tsgridRAZRESH)

            ' If there are no rows, the edit fields keep the blanks set at the top of the method.
            If gridRAZRESH.CurrentRowIndex >= 0 And ds.Tables(0).Rows.Count > 0 Then

                gridRAZRESH.Select(gridRAZRESH.CurrentRowIndex)

                ' PositionInGrid receives pID as the RAZR_ID to look for, together with the row
                ' count and the style with its column count; the cells read below come from
                ' whatever row is current after this call.
                PositionInGrid("FrmPS_Credit(RAZRESH)", 0, gridRAZRESH, ds.Tables(0).Rows.Count, tsgridRAZRESH, tsgridRAZRESHColumnsCount, "RAZR_ID", pID)

                ' Each cell is checked for DBNull before it is assigned, because a database null
                ' cannot be placed into a Text property; a null becomes an empty field.
                If IsDBNull(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "N_RAZR"))) Then
                    tbN_RAZR.Text = ""
                Else
                    tbN_RAZR.Text = gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "N_RAZR"))
                End If

                If IsDBNull(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "D_RAZR"))) Then
                    tbD_RAZR.Text = ""
                Else
                    ' Dates are reformatted to dd.MM.yyyy so that the text boxes hold the same
                    ' form that Check_Razr and the CDate calls in btnEdit_Click read back.
                    tbD_RAZR.Text = Format(CDate(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "D_RAZR"))), "dd.MM.yyyy")
                End If

                If IsDBNull(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "SUM_RAZR"))) Then
                    tbSUM_RAZR.Text = ""
                Else
                    tbSUM_RAZR.Text = gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "SUM_RAZR"))
                End If

                If IsDBNull(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "KODS"))) Then
                    cmbKODS.Text = ""
                Else
                    cmbKODS.Text = gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "KODS"))
                End If

                If IsDBNull(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "D_END"))) Then
                    tbDEND.Text = ""
                Else
                    tbDEND.Text = Format(CDate(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "D_END"))), "dd.MM.yyyy")
                End If

                If IsDBNull(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "VALK"))) Then
                    cmbVALK4.SelectedIndex = -1
                Else
                    ' The currency is matched to a list item rather than typed into Text; if
                    ' FindStringExact finds no exact match it returns -1, and the combo is left
                    ' with no selection.
                    cmbVALK4.SelectedIndex = cmbVALK4.FindStringExact(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "VALK")))
                End If

            End If

        Catch objException As System.Exception
            ' Any failure in querying, binding or copying is reported under the procedure's name;
            ' the fields cleared at the top stay blank.
            MsgError("Ошибка при выполнении хранимой процедуры U_RAZRESH_SELECT: " & vbCrLf & objException.Message.ToString, Me.Text)
            Exit Sub
        Finally
            ' Runs on success and on error, so the shared connection is closed whatever Fill left
            ' it in.
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when every check passes. The checks run in a fixed order, and the first
    ''' failure beeps, shows a warning (48 is the exclamation icon) and focuses the offending
    ''' control.
    ''' </summary>
    Private Function Check_Razr() As Boolean

        ' False is the default result; only the final Else branch turns it to True.
        Check_Razr = False

        If Me.cmbVALK4.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты цены.", 48, Me.Text)
            Me.cmbVALK4.Focus()
        ElseIf Me.cmbNameVALK4.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Код валюты цены отсутствует в справочнике.", 48, Me.Text)
            Me.cmbVALK4.Focus()
        ElseIf Me.tbN_RAZR.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует номер разрешения.", 48, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabRazreshenia
            Me.tbN_RAZR.Focus()

        ElseIf Me.tbD_RAZR.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Некорректная дата.", 48, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabRazreshenia
            Me.tbD_RAZR.Focus()

        ElseIf Me.tbSUM_RAZR.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует сумма разрешения.", 48, Me.Text)
            Me.TabPS_Credit.SelectedTab = Me.TabRazreshenia
            Me.tbSUM_RAZR.Focus()

        Else
            Try
                ' Conversion follows the current culture. For example, "0" and "-5" fail the > 0
                ' rule, while text that will not convert throws and goes to the Catch, which warns
                ' but does not move focus.
                If CType(Me.tbSUM_RAZR.Text, Double) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", 48, Me.Text)
                    Me.TabPS_Credit.SelectedTab = Me.TabRazreshenia
                    Me.tbSUM_RAZR.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение суммы.", 48, Me.Text)
                Exit Function
            End Try

            If Me.cmbKODS.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует код страны.", 48, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabRazreshenia
                Me.cmbKODS.Focus()

            ElseIf Me.tbNAMES.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Код страны отсутствует в справочнике.", 48, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabRazreshenia
                Me.cmbKODS.Focus()

            ElseIf Me.tbDEND.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Некорректная дата.", 48, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabRazreshenia
                Me.tbDEND.Focus()

            ElseIf FormatDateForEqual(Me.tbD_RAZR.Text.Trim) >= FormatDateForEqual(Me.tbDEND.Text.Trim) Then
                Beep()
                MsgBox("Дата окончания действия разрешения должна быть больше даты выдачи разрешения.", 48, Me.Text)
                Me.TabPS_Credit.SelectedTab = Me.TabRazreshenia
                Me.tbDEND.Focus()

            Else
                Check_Razr = True
            End If

        End If

    End Function

    ''' <summary>
    ''' The edit runs only after validation. The stored procedure reports its outcome as an RC value
    ''' in a result set, not as an exception.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        Dim adapter As SqlDataAdapter
        Dim ds As New DataSet
        Dim RC As Integer

        ' On a failed check the warning has already been shown, so the handler simply stops and
        ' the database is not touched.
        If Check_Razr() = False Then Exit Sub

        Try
            ' The values are passed as parameters, not spliced into the SQL text; @RC is given a
            ' literal 0, and the procedure's real result comes back as a row.
            Dim cmd As New SqlCommand("EXECUTE U_RAZRESH_UPDATE " & _
                                          "@RESIDENT_ID   = @RESIDENT_ID" & _
                                          ", @PS_ID         = @PS_ID" & _
                                          ", @RAZR_ID       = @RAZR_ID" & _
                                          ", @N_RAZR        = @N_RAZR" & _
                                          ", @D_RAZR        = @D_RAZR" & _
                                          ", @SUM_RAZR      = @SUM_RAZR" & _
                                          ", @KODS          = @KODS" & _
                                          ", @VALK          = @VALK" & _
                                          ", @D_END         = @D_END" & _
                                          ", @USER_ID       = @USER_ID" & _
                                          ", @RC            = 0", _
                                          gConString)

            cmd.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            cmd.Parameters.AddWithValue("@PS_ID", ID_Saved)
            ' The permit id is read from the hidden RAZR_ID column of the current grid row, so the
            ' update targets whichever row Load_Razresh or the user left selected.
            cmd.Parameters.AddWithValue("@RAZR_ID", CInt(Trim(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "RAZR_ID")))))
            cmd.Parameters.AddWithValue("@N_RAZR", Me.tbN_RAZR.Text.Trim)
            ' Date and sum texts are converted here. A text that CDate or the Decimal conversion
            ' cannot parse throws, and the Catch below reports it as a U_RAZRESH_UPDATE failure.
            cmd.Parameters.AddWithValue("@D_RAZR", CDate(Me.tbD_RAZR.Text.Trim))
            cmd.Parameters.AddWithValue("@SUM_RAZR", CType(Me.tbSUM_RAZR.Text.Trim, Decimal))
            cmd.Parameters.AddWithValue("@KODS", Me.cmbKODS.Text.Trim)
            cmd.Parameters.AddWithValue("@VALK", IIf(cmbVALK4.Text.Trim.Length = 0, DBNull.Value, Trim(Me.cmbVALK4.Text)))
            cmd.Parameters.AddWithValue("@D_END", CDate(Me.tbDEND.Text.Trim))
            cmd.Parameters.AddWithValue("@USER_ID", gAppUserName)

            adapter = New SqlDataAdapter(cmd)

            adapter.Fill(ds)
            ' The first row of the first returned table must hold an RC column; if nothing is
            ' returned, the indexing throws and is reported by the Catch.
            RC = ds.Tables(0).Rows(0).Item("RC")

            ' 0 means success. 10, 11, 50, 100 and 200 are the procedure's known failure codes,
            ' and each gets its own message. Any other value goes to Case Else.
            Select Case RC
                Case 10
                    MsgError("Ошибка при редактировании разрешения.", Me.Text)
                    Exit Sub
                Case 11
                    MsgError("Дублирование информации.", Me.Text)
                    Exit Sub
                Case 50
                    MsgError("Код валюты " & Me.cmbVALK4.Text.Trim & " не найден в справочнике.", Me.Text)
                    Exit Sub
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 200
                    MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Разрешение изменено.", 64, Me.Text)

                    ' Reloads with the edited RAZR_ID, so after the refresh the same permit is
                    ' selected again and its saved values fill the fields; the trimmed grid text
                    ' is converted implicitly to the Integer parameter.
                    Load_Razresh(Trim(gridRAZRESH.Item(gridRAZRESH.CurrentRowIndex, GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "RAZR_ID"))))
                    Me.tbN_RAZR.Focus()
                ' Any code not listed above is shown with its number under a caption meant for a
                ' developer, not for the operator.
                Case Else
                    MsgError("Необработанный код возврата процедуры U_RAZRESH_UPDATE: " & RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

        Catch objException As System.Exception
            ' Exceptions from the command, the conversions or the RC read all arrive here; the
            ' Finally still closes the connection.
            MsgError("Ошибка при выполнении хранимой процедуры U_RAZRESH_UPDATE: " & vbCrLf & objException.Message.ToString, Me.Text)
            Exit Sub
        Finally
            gConString.Close()
        End Try

    End Sub

End Class
End Namespace
