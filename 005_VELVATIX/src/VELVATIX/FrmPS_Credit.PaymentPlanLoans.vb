Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the payment schedule grid (editing and deleting the selected payment) and loads the
    ''' loan grid with its detail fields on the same credit form. Edit and delete each call a stored
    ''' procedure keyed by the shared FrmPS_Credit.RESIDENT_ID_Saved and ID_Saved values plus the
    ''' GRAF_ID of the current grid row. Each then reads a numeric RC from the first result row and
    ''' turns it into a message, reloading the schedule only when RC is 0. Editing runs only after
    ''' Check_GRAF_PLAT passes. Load_ZAIM clears the loan inputs, fills the grid, rebuilds its
    ''' column styles and copies the current row into those inputs. Every database path closes
    ''' gConString in a Finally block.
    ''' </summary>
    Private Sub btnEdit63_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit63.Click


        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        Dim RC As Integer

        'Проверка заполнения обязательных данных
        If Check_GRAF_PLAT() = False Then
            ' Validation failed; Check_GRAF_PLAT has already shown its message and moved focus, so
            ' nothing is sent to the database.
            Exit Sub
        End If

        ' Resident, deal and GRAF_ID values are concatenated into the command text, while date,
        ' sum, currency and user go as parameters. @RC is passed as a literal 0, so the return
        ' code is read from the result set rather than from an output parameter.
        Try
            ' Выполнение хранимой процедуры U_GRAF_PLAT_UPDATE
            da = New SqlDataAdapter("EXECUTE U_GRAF_PLAT_UPDATE" & _
                                    " @RESIDENT_ID   = " & FrmPS_Credit.RESIDENT_ID_Saved.ToString & _
                                    ", @PS_ID         = " & FrmPS_Credit.ID_Saved.ToString & _
                                    ", @GRAF_ID       = " & Trim(gridGRAF_PLAT.Item(gridGRAF_PLAT.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_PLAT, tsgridGRAF_PLATColumnsCount, "GRAF_ID"))) & _
                                    ", @D_PLAT        = @D_PLAT" & _
                                    ", @SUMP          = @SUMP" & _
                                    ", @VALP          = @VALP" & _
                                    ",  @USER_ID" & vbTab & "    = @USER_ID" & _
                                    ", @RC            = 0", gConString)
            ' If the date or sum text cannot be converted, CDate or CDec throws here, and the
            ' Catch below reports it as a procedure error.
            da.SelectCommand.Parameters.Add(New SqlParameter("@D_PLAT", SqlDbType.DateTime)).Value = CDate(tbD_PLAT.Text.Trim)
            da.SelectCommand.Parameters.Add(New SqlParameter("@SUMP", SqlDbType.Decimal)).Value = CDec(tbSUMP.Text.Trim)
            ' An empty currency text is sent as DBNull; otherwise the parameter type is inferred
            ' from the string value.
            da.SelectCommand.Parameters.Add(New SqlParameter("@VALP", IIf(CmbVALK63.Text.Trim.Length = 0, DBNull.Value, CmbVALK63.Text.Trim)))
            ' Appending an empty string turns a Nothing user name into an empty string.
            da.SelectCommand.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName & ""))
            da.Fill(ds)
            ' If the procedure returns no rows or no RC column, the exception lands in the Catch
            ' below.
            RC = ds.Tables(0).Rows(0).Item("RC")
            ' 0 means success, and 10, 40, 100 and 200 have their own user messages. Any other
            ' code is reported under a programmer caption so that new codes are noticed.
            Select Case RC
                Case 10
                    Common.MsgError("Ошибка при редактировании платежа.", Me.Text)
                    Exit Sub
                Case 40
                    Common.MsgError("Код валюты отсутствует в справочнике.", Me.Text)
                    Exit Sub
                Case 100
                    Common.MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 200
                    Common.MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("        Платёж изменён.", vbOKOnly + vbInformation, Me.Text)
                    ' The edited row's GRAF_ID is read again from the current row and passed to
                    ' the reload.
                    Load_GRAF_PLAT(CType(Trim(gridGRAF_PLAT.Item(gridGRAF_PLAT.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_PLAT, tsgridGRAF_PLATColumnsCount, "GRAF_ID"))), Integer))
                    'Перевод фокуса на первый реквизит
                    tbD_PLAT.Focus()
                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_GRAF_PLAT_UPDATE: " & RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select
        Catch Exp As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_GRAF_PLAT_UPDATE: " & vbCrLf & Exp.Message.ToString, Me.Text)
            Exit Sub
        Finally
            ' Finally runs on every exit from the Try block, including the Exit Sub branches
            ' inside the Select, so the connection is closed in each outcome.
            gConString.Close()
        End Try

    End Sub
    ' btnEdit63_Click

    Private Sub btnDel63_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel63.Click

        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        Dim RC As Integer

        ' CurrentRowIndex is negative when the grid has no current row, and reading a cell then
        ' would fail.
        If gridGRAF_PLAT.CurrentRowIndex < 0 Then
            MsgBox("Платёж не выбран.", vbOKOnly + vbInformation, Me.Text)
            Exit Sub
        End If

        ' vbDefaultButton2 makes Cancel the default button, so pressing Enter does not delete.
        Dim ButtonPressed As Integer = MsgBox("Вы действительно хотите удалить платёж ?", vbOKCancel + vbQuestion + vbDefaultButton2, Me.Text)
        If ButtonPressed = vbOK Then
            Try
                ' Apart from the confirmation, the flow mirrors btnEdit63_Click: concatenated
                ' keys, a parameter for the user, and RC read from the first result row.
                da = New SqlDataAdapter("EXECUTE U_GRAF_PLAT_DELETE " & _
                                    " @RESIDENT_ID = " & FrmPS_Credit.RESIDENT_ID_Saved.ToString & _
                                        ", @PS_ID       = " & FrmPS_Credit.ID_Saved.ToString & _
                                        ", @GRAF_ID     = " & gridGRAF_PLAT.Item(gridGRAF_PLAT.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_PLAT, tsgridGRAF_PLATColumnsCount, "GRAF_ID")) & _
                                        ", @USER_ID     = @USER_ID" & _
                                        ", @RC          = 0", gConString)
                da.SelectCommand.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName & ""))
                da.Fill(ds)
                RC = ds.Tables(0).Rows(0).Item("RC")
                Select Case RC
                    Case 10
                        Common.MsgError("Ошибка при удалении платежа.", Me.Text)
                        Exit Sub
                    Case 100
                        Common.MsgError("Ошибка при регистрации события.", Me.Text)
                        Exit Sub
                    Case 200
                        Common.MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                        Exit Sub
                    Case 0
                        MsgBox("        Платёж удалён.", vbOKOnly + vbInformation, Me.Text)
                        ' The deleted row no longer exists, so 0 is passed instead of its GRAF_ID.
                        Load_GRAF_PLAT(0)
                        tbD_PLAT.Focus()
                    Case Else
                        ' Code 40 has no case here, so it also falls into this programmer message.
                        Common.MsgError("Необработанный код возврата процедуры U_GRAF_PLAT_DELETE: " & RC.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select
            Catch Exp As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_GRAF_PLAT_DELETE: " & vbCrLf & Exp.Message.ToString, Me.Text)
                Exit Sub
            Finally
                gConString.Close()
            End Try
        End If

    End Sub
    ' btnDel63_Click

    Private Function Check_GRAF_PLAT() As Boolean

        ' The result stays False at every early Exit Function; only reaching the end sets True.
        Check_GRAF_PLAT = False

        ' Код валюты
        If CmbVALK63.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты цены контракта.", vbOKOnly + vbExclamation, Me.Text)
            CmbVALK63.Focus()
            Exit Function
        End If

        ' Наименование валюты документа NAMEK
        If cmbNameVALK63.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Код валюты документа отсутствует в справочнике.", vbOKOnly + vbExclamation, Me.Text)
            CmbVALK63.Focus()
            Exit Function
        End If

        ' Дата платежа
        If tbD_PLAT.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Некорректная дата.", vbOKOnly + vbExclamation, Me.Text)
            ' Switching to the payment tab first makes the focused control visible when the check
            ' runs from another tab.
            TabPS_Credit.SelectedTab = TabGrafPayment
            tbD_PLAT.Focus()
            Exit Function
        End If

        ' Сумма платежа
        If tbSUMP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует сумма платежа.", vbOKOnly + vbExclamation, Me.Text)
            TabPS_Credit.SelectedTab = TabGrafPayment
            tbSUMP.Focus()
            Exit Function
        End If

        ' Сумма платежа
        Try
            ' CDbl uses the current culture on the untrimmed text. "0" and "-5" fail the
            ' comparison, while "abc" throws and is caught below with the same message.
            If CDbl(tbSUMP.Text) <= 0 Then
                Beep()
                MsgBox("Некорректное значение суммы.", vbOKOnly + vbExclamation, Me.Text)
                TabPS_Credit.SelectedTab = TabGrafPayment
                tbSUMP.Focus()
                Exit Function
            End If
        Catch Exp As Exception
            Beep()
            MsgBox("Некорректное значение суммы.", vbOKOnly + vbExclamation, Me.Text)
            TabPS_Credit.SelectedTab = TabGrafPayment
            tbSUMP.Focus()
            Exit Function
        End Try

        ' Lower bound for the payment date: tbD_PRED if filled, otherwise tbD_PS if filled,
        ' otherwise no bound. The comparison uses < on the values returned by
        ' Common.FormatDateForEqual.
        If tbD_PRED.Text.Trim.Length > 0 Then
            If Common.FormatDateForEqual(tbD_PLAT.Text.Trim) < Common.FormatDateForEqual(tbD_PRED.Text.Trim) Then
                Beep()
                MsgBox("Дата платежа должна быть не меньше Даты представления документов для оформления ПС (" & tbD_PRED.Text.Trim & ").", vbOKOnly + vbExclamation, Me.Text)
                TabPS_Credit.SelectedTab = TabGrafPayment
                tbD_PLAT.Focus()
                Exit Function
            End If
        Else
            If tbD_PS.Text.Trim.Length > 0 Then
                If Common.FormatDateForEqual(tbD_PLAT.Text.Trim) < Common.FormatDateForEqual(tbD_PS.Text.Trim) Then
                    Beep()
                    MsgBox("Дата платежа должна быть не меньше Даты подписания ПС.", vbOKOnly + vbExclamation, Me.Text)
                    TabPS_Credit.SelectedTab = TabGrafPayment
                    tbD_PLAT.Focus()
                    Exit Function
                End If
            End If
        End If

        ' Reached only when every check above passed.
        Check_GRAF_PLAT = True

    End Function
    'Check_GRAF_PLAT

    Private Sub Load_ZAIM(ByVal pID As Integer)

        ' pID is passed, together with the "ZAIM_ID" column name, to the grid positioning call
        ' below.
        Dim da As SqlDataAdapter
        Dim ds As New DataSet


        ' The detail fields are cleared first, so they stay empty when the result has no rows or
        ' the procedure fails.
        tbSUMPZaim.Text = ""
        tbSUM_PROCZaim.Text = ""
        cmbInPartner.SelectedIndex = -1
        tbKODSTR.Text = ""
        tbNameSTRZaim.Text = ""

        cmbVALK68.SelectedIndex = -1

        Try
            ' Выполнение хранимой процедуры U_ZAIM_SELECT
            da = New SqlDataAdapter("EXECUTE U_ZAIM_SELECT" & _
                                    " @RESIDENT_ID = " & FrmPS_Credit.RESIDENT_ID_Saved.ToString & _
                                    ", @PS_ID       = " & FrmPS_Credit.ID_Saved.ToString _
                                    , gConString)
            ' Naming the table "U_ZAIM" lets DataMember and the style's MappingName refer to it.
            da.Fill(ds, "U_ZAIM")

            gridZAIM.TableStyles.Clear()
            gridZAIM.DataSource = ds
            gridZAIM.DataMember = "U_ZAIM"
            ' Для возможности подмены свойств таблицы, очищаем предыдущее содержимое
            tsgridZAIMColumnsCount = 0
            tsgridZAIM.GridColumnStyles.Clear()
            ' С помощью свойства. можно временно запртить сортировку 
            tsgridZAIM.AllowSorting = True
            tsgridZAIM.ReadOnly = True
            tsgridZAIM.ColumnHeadersVisible = False
            tsgridZAIM.MappingName = "U_ZAIM"
            tsgridZAIM.RowHeadersVisible = True
            tsgridZAIM.AlternatingBackColor = Color.LightGray
            tsgridZAIM.BackColor = Color.WhiteSmoke
            tsgridZAIM.PreferredRowHeight = 19


            ' Edit and delete are enabled only when at least one loan row exists.
            If ds.Tables(0).Rows.Count <= 0 Then
                btnEdit68.Enabled = False
                btnDel68.Enabled = False
            Else
                btnEdit68.Enabled = True
                btnDel68.Enabled = True
            End If

            ' The AUDIT role check runs after the row-count check, so it overrides that check and
            ' leaves all three buttons disabled.
            If gUserRole = "AUDIT" Then
                btnAdd68.Enabled = False
                btnEdit68.Enabled = False
                btnDel68.Enabled = False
            End If

            ' Only columns with one of the eight listed names get a style, in the order the
            ' procedure returns them. Any other result column gets no style.
            For i As Integer = 0 To ds.Tables(0).Columns.Count - 1
                ' ts1 is declared As Object, so members such as width and format are resolved late
                ' at run time.
                Dim ts1 As Object = New System.Windows.Forms.DataGridTextBoxColumn
                ts1.ReadOnly = True
                ts1.NullText = ""
                ts1.Alignment = HorizontalAlignment.Left
                Select Case Trim(ds.Tables(0).Columns(i).ColumnName)
                    Case "NAMEP"
                        ts1.HeaderText = "Наименование иностранного контрагента"
                        ts1.MappingName = "NAMEP"
                        ts1.width = 200
                        tsgridZAIM.GridColumnStyles.Add(ts1)
                        tsgridZAIMColumnsCount += 1
                    Case "ZAIM_ID"
                        ts1.HeaderText = "ZAIM_ID"
                        ts1.MappingName = "ZAIM_ID"
                        ' Width 0 hides the column while keeping it in the styles, so its value
                        ' can still be read by name.
                        ts1.width = 0
                        tsgridZAIM.GridColumnStyles.Add(ts1)
                        tsgridZAIMColumnsCount += 1
                    Case "PARTNER_ID"
                        ts1.HeaderText = "PARTNER_ID"
                        ts1.MappingName = "PARTNER_ID"
                        ts1.width = 0
                        tsgridZAIM.GridColumnStyles.Add(ts1)
                        tsgridZAIMColumnsCount += 1
                    Case "SUMP"
                        ts1.HeaderText = "Сумма займа"
                        ts1.MappingName = "SUMP"
                        ts1.width = 150
                        ts1.Alignment = HorizontalAlignment.Right
                        tsgridZAIM.GridColumnStyles.Add(ts1)
                        tsgridZAIMColumnsCount += 1
                    Case "SUM_PROC"
                        ts1.HeaderText = "Доля в общей сумме кредита (займа)"
                        ts1.MappingName = "SUM_PROC"
                        ts1.width = 150
                        ts1.Alignment = HorizontalAlignment.Right
                        tsgridZAIM.GridColumnStyles.Add(ts1)
                        tsgridZAIMColumnsCount += 1
                    Case "VALK"
                        ts1.HeaderText = "Код валюты цены"
                        ts1.MappingName = "VALK"
                        ts1.width = 100
                        ts1.Alignment = HorizontalAlignment.Center
                        tsgridZAIM.GridColumnStyles.Add(ts1)
                        tsgridZAIMColumnsCount += 1
                    Case "D_LOAD"
                        ts1.HeaderText = "Дата приёма/загрузки из Xml-файла"
                        ts1.MappingName = "D_LOAD"
                        ts1.width = 120
                        ts1.Alignment = HorizontalAlignment.Center
                        ts1.format = "dd.MM.yyyy HH:mm"
                        tsgridZAIM.GridColumnStyles.Add(ts1)
                        tsgridZAIMColumnsCount += 1
                    Case "SRC_LOAD"
                        ts1.HeaderText = "Источник Xml-файла"
                        ts1.MappingName = "SRC_LOAD"
                        ts1.width = 120
                        ts1.Alignment = HorizontalAlignment.Center
                        tsgridZAIM.GridColumnStyles.Add(ts1)
                        tsgridZAIMColumnsCount += 1
                End Select
            Next
            ' The table style is added after all column styles are built.
            gridZAIM.TableStyles.Clear()
            gridZAIM.TableStyles.Add(tsgridZAIM)

            ' Detail fields are filled only when the grid has a current row and the result is not
            ' empty.
            If gridZAIM.CurrentRowIndex >= 0 And ds.Tables(0).Rows.Count > 0 Then
                gridZAIM.Select(gridZAIM.CurrentRowIndex)
                VELVATIX.REFRESH.PositionInGrid("FrmPS_Credit(ZAIM)", 0, gridZAIM, ds.Tables(0).Rows.Count, _
                 tsgridZAIM, tsgridZAIMColumnsCount, "ZAIM_ID", pID)
                ' The partner ID combo is matched exactly, and the partner name combo is set to
                ' the same index. The two lists must therefore hold their items in the same order.
                cmbInPartner_ID.SelectedIndex = cmbInPartner_ID.FindStringExact(Trim(gridZAIM.Item(gridZAIM.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridZAIM, tsgridZAIMColumnsCount, "PARTNER_ID"))))
                cmbInPartner.SelectedIndex = cmbInPartner_ID.SelectedIndex

                ' The DBNull check keeps DBNull from being assigned to Text and leaves the box
                ' empty instead.
                If IsDBNull(gridZAIM.Item(gridZAIM.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridZAIM, tsgridZAIMColumnsCount, "SUMP"))) Then
                    tbSUMPZaim.Text = ""
                Else
                    tbSUMPZaim.Text = gridZAIM.Item(gridZAIM.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridZAIM, tsgridZAIMColumnsCount, "SUMP"))
                End If

                If IsDBNull(gridZAIM.Item(gridZAIM.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridZAIM, tsgridZAIMColumnsCount, "SUM_PROC"))) Then
                    tbSUM_PROCZaim.Text = ""
                Else
                    tbSUM_PROCZaim.Text = gridZAIM.Item(gridZAIM.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridZAIM, tsgridZAIMColumnsCount, "SUM_PROC"))
                End If

                ' FindString matches by prefix, unlike FindStringExact above. With no match it
                ' returns -1 and leaves no currency selected.
                cmbVALK68.SelectedIndex = cmbVALK68.FindString(Trim(gridZAIM.Item(gridZAIM.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridZAIM, tsgridZAIMColumnsCount, "VALK"))))
            End If

        Catch Exp As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_ZAIM_SELECT: " & vbCrLf & Exp.Message.ToString, Me.Text)
            Exit Sub
        Finally
            ' The connection is closed after both a successful load and a reported failure.
            gConString.Close()
        End Try
    End Sub
    ' Load_ZAIM


End Class
' FrmPS_Credit
End Namespace
