' Fetches official exchange rates day by day from the central bank's DailyInfo web service, shows
' them in a grid and writes the rows into the database through stored procedures. On load, the
' form reads the latest date the bank has published. It also reads the latest rate date already
' stored, taken from FrmVALUTA's grid. Together these two dates become the default range. The show
' button validates the range and can narrow it and filter currencies using U_VALUTA_USED_KOD; it
' then calls the service once per day and merges the days into one table named Curs, which the
' grid style is mapped to. The load button walks the grid's view, inserts each row with
' U_VALUTA_INSERT, tallies the return codes and refreshes the stored-date label.
Imports nsi.DailyInfo

Public Class FrmLoadKursFromCB

    ''' <summary>
    ''' Stays empty if the service call in the Load handler fails; Check then skips its upper-bound
    ''' test against this date.
    ''' </summary>
    Private LatestCursDate As String = "" 'максимальная дата курсов валют на сайте ЦБ России
    ''' <summary>
    ''' Row count of the rate table currently shown; FillGridKurs sets it and the "current / total"
    ''' counter label reads it.
    ''' </summary>
    Private Count As Integer = 0
    ''' <summary>
    ''' Filled by LimitCurCours: table 0 holds the used currency codes in column VAL, and table 1
    ''' holds one row with MIN_DATE_DOC and MAX_DATE_DOC. It is kept between shows and cleared
    ''' before each refill.
    ''' </summary>
    Private DS_KOD_Used As DataSet = New DataSet 'диапазон дат курсов для заявленных в БД ВК УЦЭД валют

    Private DFirstVO, DLastVO As Date 'даты первой и последней операции в базе данных ВК УВЭД

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Sets up the default range: the start is the latest rate date already stored and the end is
    ''' the bank's latest date. If the start would come after the end, it is pulled back to the end.
    ''' btnLoad stays disabled until rates have been shown.
    ''' </summary>
    Private Sub FrmLoadKursFromCB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Целесообразно предотвратить (см. MSDN)
        System.Net.ServicePointManager.Expect100Continue = False

        ' The proxy settings from [GLOBAL] are applied to each service client the form creates,
        ' here and in GetCurs, so both calls take the same route.
        Try
            Dim DI As DailyInfo.DailyInfo = New DailyInfo.DailyInfo
            ''''''''''''''''''''''' Настройка прокси-сервера '''''''''''''''''''''''
            If [GLOBAL].Proxy.Type <> [GLOBAL].ProxyTuner.ProxyType.WithoutProxy Then
                DI.AllowAutoRedirect = True
                DI.PreAuthenticate = True
                DI.Proxy = [GLOBAL].Proxy.GetProxy()
            End If
            ' The date is kept as dd.MM.yyyy text so it can be compared with the text boxes
            ' through Common.FormatDateForEqual.
            LatestCursDate = Format(DI.GetLatestDateTime, "dd.MM.yyyy")
            lbDateCB.Text = LatestCursDate
        Catch ex As Exception
            Common.MsgError("Ошибка при получении курсов валют с сайта ЦБ России." & vbNewLine + _
            "Возможно на компьютере отсутствует интернет-соединение." & vbNewLine + vbNewLine + ex.Message.ToString, Me.Text)
        End Try

        SetLbDateVK_UVED() 'Устанавливаем дату последней загрузки и количество записей  курсов
        'Заполнение с/уч установок по умолчанию
        tbDateBEG.Text = lbDateVK_UVED.Text
        ' If the service call failed, this leaves the end box empty, which Check then reports when
        ' the user presses show.
        tbDateEND.Text = LatestCursDate
        'Проверка введённых дат
        If StrComp(Common.FormatDateForEqual(tbDateBEG.Text), Common.FormatDateForEqual(tbDateEND.Text)) > 0 Then _
            tbDateBEG.Text = tbDateEND.Text
        btnLoad.Enabled = False
    End Sub

    ''' <summary>
    ''' Takes the latest DATEK from the table behind FrmVALUTA's grid by sorting its default view in
    ''' descending order and reading the first row. When that table is empty, the label keeps its
    ''' previous text.
    ''' </summary>
    Private Sub SetLbDateVK_UVED()
        Dim DV As DataView = CType(FrmVALUTA.FGrid.DataSource.Tables(0).DefaultView, DataView)
        DV.Sort = "DATEK DESC"
        If DV.Count > 0 Then
            lbDateVK_UVED.Text = Format(DV.Item(0).Item("DATEK"), "dd.MM.yyyy")
        End If
    End Sub

    ''' <summary>
    ''' Check runs first. The Finally block re-enables the form and hides the progress picture even
    ''' when validation fails, the user declines the long-range prompt, or the service throws.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Try
            If Check() Then
                SetFormEnabled(False)
                picShow.Visible = True
                Call GetCurs() : End If
        Catch ex As Exception
            Common.MsgError("Ошибка при получении курсов валют с сайта ЦБ России." & vbNewLine + _
            "Возможно на компьютере отсутствует интернет-соединение." & vbNewLine + vbNewLine + ex.Message.ToString, Me.Text)
        Finally
            SetFormEnabled(True)
            picShow.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when every test passes. Each failure beeps, explains the problem, focuses
    ''' the offending box and leaves the False set at the start. Dates are compared with StrComp as
    ''' the strings produced by Common.FormatDateForEqual, so these tests depend on that format
    ''' sorting in date order.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False
        If tbDateBEG.Text.Length = 0 Then
            Beep() : MsgBox("Не указана дата начала диапазона.", MsgBoxStyle.Exclamation, Me.Text) : tbDateBEG.Focus() : Exit Function : End If
        If tbDateEND.Text.Length = 0 Then
            Beep() : MsgBox("Не указана дата окончания диапазона.", MsgBoxStyle.Exclamation, Me.Text) : tbDateEND.Focus() : Exit Function : End If
        If StrComp(Common.FormatDateForEqual(tbDateBEG.Text), Common.FormatDateForEqual(tbDateEND.Text)) > 0 Then
            Beep() : MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Me.Text) : tbDateBEG.Focus() : Exit Function : End If
        ' Rates before 01.07.1992 are rejected. A start equal to that day passes, since only a
        ' negative StrComp result fails.
        If StrComp(Common.FormatDateForEqual(tbDateBEG.Text), Common.FormatDateForEqual("01.07.1992")) < 0 Then
            Beep() : MsgBox("Дата начала диапазона должна быть больше  01.07.1992.", MsgBoxStyle.Exclamation, Me.Text) : tbDateBEG.Focus() : Exit Function : End If
        ' The upper bound against the bank's latest date applies only when that date was obtained
        ' on load.
        If LatestCursDate.Trim.Length > 0 AndAlso _
        StrComp(Common.FormatDateForEqual(tbDateEND.Text), Common.FormatDateForEqual(LatestCursDate)) > 0 Then
            Beep() : MsgBox("Дата окончания диапазона не должна превышать последнюю дату публикации курсов валют на сайте ЦБ России.", MsgBoxStyle.Exclamation, Me.Text) : tbDateEND.Focus() : Exit Function : End If
        Return True
    End Function

    ''' <summary>
    ''' Builds the rate table for the chosen range with one service call per day, then hands it to
    ''' FillGridKurs. The grid, counter and load button are reset first, so a run that stops early
    ''' leaves nothing loadable.
    ''' </summary>
    Private Sub GetCurs()

        Dim DBEG As Date = Common.Convert_DDdotMMdotYYYY_To_Date(tbDateBEG.Text)
        Dim DEND As Date = Common.Convert_DDdotMMdotYYYY_To_Date(tbDateEND.Text)

        GridKurs.DataSource = Nothing
        Count = 0
        LbCount.Text = ""
        btnLoad.Enabled = False

        '''''''''''''''''''''''''' Подтверждение запроса: БОЛЬШОЙ период дат '''''''''''''''''''''''''''
        Dim Words() As String = {"день", "дня", "дней"}
        ' The span counts both ends: 01.01 to 31.01 gives 31 days and asks for confirmation, while
        ' 01.01 to 30.01 gives 30 and does not. Declining exits with the grid already cleared.
        If ((DEND - DBEG).Days + 1) > 30 Then
            If Common.MsgQuestion("Вы собираетесь отобрать данные о курсах валют за " + _
                ((DEND - DBEG).Days + 1).ToString + " " + Common.GetCorrectDeclension((DEND - DBEG).Days + 1, Words) _
                + "." & vbCrLf & "Это может занять продолжительное время." & vbCrLf & "Продолжить выполнение операции?", Me.Text) = MsgBoxResult.No Then Exit Sub
        End If

        Dim DI As DailyInfo.DailyInfo = New DailyInfo.DailyInfo
        ''''''''''''''''''''''' Настройка прокси-сервера '''''''''''''''''''''''
        If [GLOBAL].Proxy.Type <> [GLOBAL].ProxyTuner.ProxyType.WithoutProxy Then
            DI.AllowAutoRedirect = True
            DI.PreAuthenticate = True
            DI.Proxy = [GLOBAL].Proxy.GetProxy()
        End If

        Dim DS, DS_n As DataSet : DS = New DataSet

        ' Both options need the stored-procedure data, so it is refreshed once per show before the
        ' range clipping and the code filter use it.
        If chkLoadMinMaxDates.Checked Or chkLoadExistKOD.Checked Then LimitCurCours()
        If chkLoadMinMaxDates.Checked Then
            ' Table 1 holds the span of operations stored in the database. If there is no overlap,
            ' nothing is fetched. Otherwise the range is clipped to that span; for example,
            ' 01.01–31.03 against 15.02–10.04 becomes 15.02–31.03.
            If DS_KOD_Used.Tables(1).Rows.Count > 0 Then
                If DS_KOD_Used.Tables(1).Rows(0).Item("MIN_DATE_DOC") > DEND Or _
                    DS_KOD_Used.Tables(1).Rows(0).Item("MAX_DATE_DOC") < DBEG Then
                    MsgBox("По заданным условиям отбора информация курсов валют не найдена.", MsgBoxStyle.Information, Me.Text)
                    Exit Sub
                Else
                    If DS_KOD_Used.Tables(1).Rows(0).Item("MIN_DATE_DOC") > DBEG Then _
                        DBEG = DS_KOD_Used.Tables(1).Rows(0).Item("MIN_DATE_DOC")
                    If DS_KOD_Used.Tables(1).Rows(0).Item("MAX_DATE_DOC") < DEND Then _
                        DEND = DS_KOD_Used.Tables(1).Rows(0).Item("MAX_DATE_DOC")
                End If
            End If
        End If

        ' ToLocalTime treats a date of unspecified kind as UTC and shifts it by the machine's
        ' offset; for example, at UTC+3 midnight becomes 03:00 of the same day. That time is sent
        ' to the service and stored in DateCurs, and the grid's date format hides it.
        DBEG = DBEG.ToLocalTime
        DEND = DEND.ToLocalTime

        ' The first day creates DS and later days are merged into it, so DS must exist before the
        ' loop starts.
        DS = DI.GetCursOnDate(DBEG)
        ' Naming the table Curs matches the grid style's MappingName. It also lets Merge append
        ' later days into this same table instead of adding new tables.
        DS.Tables(0).TableName = "Curs"

        Dim Col As DataColumn
        ' KOD and DateCurs are not in the service result. They are added for each day so that
        ' every merged table has the same schema.
        Col = New DataColumn("KOD", Type.GetType("System.String"))
        DS.Tables(0).Columns.Add(Col)
        Dim DCol As DataColumn
        DCol = New DataColumn("DateCurs", Type.GetType("System.DateTime"))
        DS.Tables(0).Columns.Add(DCol)

        ' Rows without Vcode are dropped, and the rest are stamped with the request date and a
        ' three-digit KOD. With chkLoadExistKOD checked, codes not returned by U_VALUTA_USED_KOD
        ' are dropped too. Delete only marks rows; AcceptChanges after the loop removes them.
        For Each DRow As DataRow In DS.Tables(0).Rows
            '''''''''''' Удаление NULL-строк если таковые есть '''''''''''''
            If IsDBNull(DRow.Item("Vcode")) Then DRow.Delete() : Continue For
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            DRow.Item("DateCurs") = DBEG
            DRow.Item("KOD") = GetKOD(DRow.Item("Vcode"))
            '****************************************************************
            If chkLoadExistKOD.Checked Then _
                If Not CheckKODisUsed(DRow.Item("KOD").ToString) Then DRow.Delete()
        Next : DS.Tables(0).AcceptChanges()

        ' DBEG now serves as the loop cursor and the loop stops once it passes DEND, so a one-day
        ' range makes no further calls.
        DBEG = DBEG.AddDays(1)
        Do While DBEG <= DEND
            DS_n = DI.GetCursOnDate(DBEG)
            DS_n.Tables(0).TableName = "Curs"

            Col = New DataColumn("KOD", Type.GetType("System.String"))
            DS_n.Tables(0).Columns.Add(Col)
            DCol = New DataColumn("DateCurs", Type.GetType("System.DateTime"))
            DS_n.Tables(0).Columns.Add(DCol)

            For Each DRow As DataRow In DS_n.Tables(0).Rows
                '''''''''''' Удаление NULL-строк если таковые есть '''''''''''''
                If IsDBNull(DRow.Item("Vcode")) Then DRow.Delete() : Continue For
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                DRow.Item("DateCurs") = DBEG
                DRow.Item("KOD") = GetKOD(DRow.Item("Vcode"))
                '****************************************************************
                If chkLoadExistKOD.Checked Then _
                    If Not CheckKODisUsed(DRow.Item("KOD").ToString) Then DRow.Delete()
            Next : DS_n.Tables(0).AcceptChanges()
            ' Merge appends into table Curs of DS because the table names and columns match.
            DS.Merge(DS_n)
            DBEG = DBEG.AddDays(1)
        Loop

        Call FillGridKurs(DS)

    End Sub

    ''' <summary>
    ''' Returns True when the used-code list is empty, so no filtering happens in that case.
    ''' Otherwise it returns True only if some VAL equals pKOD exactly, leading zeros included.
    ''' </summary>
    Private Function CheckKODisUsed(ByVal pKOD As String) As Boolean
        If DS_KOD_Used.Tables(0).Rows.Count > 0 Then _
            CheckKODisUsed = False Else CheckKODisUsed = True : Exit Function
        For I As Integer = 0 To DS_KOD_Used.Tables(0).Rows.Count - 1
            If DS_KOD_Used.Tables(0).Rows(I).Item("VAL").ToString = pKOD Then _
                CheckKODisUsed = True : Exit For
        Next
    End Function

    Private Function GetDate(ByVal DateCurs As String) As Date
        GetDate = Nothing
        Try : Dim D As Date = New Date(Mid(DateCurs, 1, 4), Mid(DateCurs, 5, 2), Mid(DateCurs, 7, 2))
            GetDate = D
            GetDate = Format(GetDate, "dd.MM.yyyy")
        Catch ex As Exception
            GetDate = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Left-pads the numeric currency code with zeros to three digits: 36 becomes "036" and 840
    ''' stays "840". Codes longer than three digits are returned unchanged, because the loop bound
    ''' is then below 1.
    ''' </summary>
    Private Function GetKOD(ByVal Vcode As Integer) As String
        GetKOD = Vcode.ToString
        If GetKOD.Length <> 3 Then
            For I As Integer = 1 To 3 - GetKOD.Length : GetKOD = "0" + GetKOD : Next
        End If
    End Function

    ''' <summary>
    ''' Binds the table to the grid and builds a style that shows only the columns listed in the
    ''' Select Case; any other column is left out of the style.
    ''' </summary>
    Private Sub FillGridKurs(ByRef DS As DataSet)

        ' btnLoad_Click walks this same default view, so rows are written in the order the grid
        ' shows them.
        DS.Tables(0).DefaultView.Sort = "Vname, DateCurs"

        GridKurs.TableStyles.Clear()

        GridKurs.DataSource = DS.Tables(0)
        Count = DS.Tables(0).Rows.Count

        '-----------------------------------------
        'форматирование таблицы и заголовка
        '-----------------------------------------
        Dim TableStyle As DataGridTableStyle = New DataGridTableStyle()
        TableStyle.AllowSorting = True
        TableStyle.ReadOnly = True
        TableStyle.ColumnHeadersVisible = True
        ' Must equal the table name set in GetCurs; otherwise the DataGrid ignores this style and
        ' shows its default columns.
        TableStyle.MappingName = "Curs"
        TableStyle.RowHeadersVisible = True
        TableStyle.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TableStyle.AlternatingBackColor = Color.LightGray
        TableStyle.BackColor = Color.WhiteSmoke
        TableStyle.PreferredRowHeight = 19

        For I As Integer = 0 To DS.Tables(0).Columns.Count - 1
            Dim DGridT As Object = New DataGridTextBoxColumn()
            DGridT.ReadOnly = True
            DGridT.NullText = ""
            DGridT.Alignment = HorizontalAlignment.Left
            Select Case Trim(DS.Tables(0).Columns(I).ColumnName)
                Case "Vname"
                    DGridT.HeaderText = "Наименование валюты"
                    DGridT.MappingName = "Vname"
                    DGridT.width = 208
                    TableStyle.GridColumnStyles.Add(DGridT)
                Case "Vnom"
                    DGridT.HeaderText = "Количество"
                    DGridT.MappingName = "Vnom"
                    DGridT.width = 103
                    TableStyle.GridColumnStyles.Add(DGridT)
                Case "Vcurs"
                    DGridT.HeaderText = "Курс (расчётный)"
                    DGridT.MappingName = "Vcurs"
                    DGridT.width = 123
                    TableStyle.GridColumnStyles.Add(DGridT)
                ' Vcode and VchCode get zero width, so they are part of the style but not visible.
                Case "Vcode"
                    DGridT.HeaderText = ""
                    DGridT.MappingName = "Vcode"
                    DGridT.width = 0
                    DGridT.Alignment = HorizontalAlignment.Center
                    TableStyle.GridColumnStyles.Add(DGridT)
                Case "VchCode"
                    DGridT.HeaderText = ""
                    DGridT.MappingName = "VchCode"
                    DGridT.width = 0
                    DGridT.Alignment = HorizontalAlignment.Center
                    TableStyle.GridColumnStyles.Add(DGridT)
                Case "DateCurs"
                    DGridT.HeaderText = "Дата" + ControlChars.NewLine + "обновления курса"
                    DGridT.MappingName = "DateCurs"
                    DGridT.width = 148
                    DGridT.format = "dd.MM.yyyy"
                    DGridT.Alignment = HorizontalAlignment.Center
                    TableStyle.GridColumnStyles.Add(DGridT)
                Case "KOD"
                    DGridT.HeaderText = "Код" + ControlChars.NewLine + "валюты"
                    DGridT.MappingName = "KOD"
                    DGridT.width = 75
                    DGridT.Alignment = HorizontalAlignment.Center
                    TableStyle.GridColumnStyles.Add(DGridT)
            End Select
        Next

        GridKurs.TableStyles.Clear()
        GridKurs.TableStyles.Add(TableStyle)

        ' The counter reads as current row over total, for example "1 / 34". With no rows it shows
        ' "0 / 0".
        LbCount.Text = _
            IIf(Count = 0, "0", (GridKurs.CurrentCell.RowNumber + 1).ToString).ToString _
            + " / " + Count.ToString

        ' Loading is allowed only when there is at least one row.
        If Count > 0 Then
            btnLoad.Enabled = True
        Else
            btnLoad.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs U_VALUTA_USED_KOD into DS_KOD_Used. On failure it shows the error and carries on, and
    ''' the shared connection is closed in either case.
    ''' </summary>
    Private Sub LimitCurCours() 'Ограничение диапазона дат курсов валют используемых валют
        Dim MonthBalances As DataSet
        Dim DA As SqlClient.SqlDataAdapter
        MonthBalances = New DataSet
        Try
            DA = New SqlClient.SqlDataAdapter("EXECUTE U_VALUTA_USED_KOD ", Common.gConString)
            DS_KOD_Used.Clear()
            DA.Fill(DS_KOD_Used)
        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_VALUTA_USED_KOD." + ControlChars.NewLine + _
                            ex.Message.ToString, "Сообщение об ошибке")
        Finally
            Common.gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts or updates one rate via U_VALUTA_INSERT and returns the RC value from the first row
    ''' of its result. Any error shows a message and returns 10, which btnLoad_Click counts as a
    ''' load failure. The code is passed as a parameter, while the date and amount are formatted
    ''' into the command text by Common helpers.
    ''' </summary>
    Public Function Load_kurs_to_DB(ByVal KOD As String, _
                                    ByVal DATEK As Date, ByVal KOL As Integer, ByVal OKURS As Decimal) As Integer

        Dim DA As SqlClient.SqlDataAdapter, DS As DataSet : DS = New DataSet
        Try
            DA = New SqlClient.SqlDataAdapter("EXECUTE U_VALUTA_INSERT  @KOD      =  @pKOD" + _
                                              ", @DATEK    =  '" + Common.FormatDateToSting(DATEK) + _
                                              "', @KOL      = " & KOL & _
                                              ", @OKURS    = " + Common.FormatSumForSQL(OKURS) + _
                                              ", @RC       =  NULL " _
                                               , Common.gConString)
            DA.SelectCommand.Parameters.AddWithValue("@pKOD", Trim(KOD))

            DA.Fill(DS) : Load_kurs_to_DB = CInt(DS.Tables(0).Rows(0).Item("RC"))
        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_VALUTA_INSERT." & ControlChars.NewLine + _
                            ex.Message.ToString, "Сообщение об ошибке")
            Load_kurs_to_DB = 10
        Finally
            Common.gConString.Close()
        End Try
    End Function

    Private Sub tbDateBEG_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDateBEG.LostFocus
        Common.FormatInputDate(tbDateBEG)
    End Sub

    Private Sub tbDateBEG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDateBEG.TextChanged
        Common.FiltrInputDate(tbDateBEG)
    End Sub

    Private Sub tbDateEND_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDateEND.LostFocus
        Common.FormatInputDate(tbDateEND)
    End Sub

    Private Sub tbDateEND_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDateEND.TextChanged
        Common.FiltrInputDate(tbDateEND)
    End Sub

    ''' <summary>
    ''' Re-selects the current row on each repaint so the whole row stays highlighted; a negative
    ''' index means there is no current row.
    ''' </summary>
    Private Sub GridKurs_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridKurs.Paint
        If Not GridKurs.CurrentRowIndex < 0 Then
            GridKurs.Select(GridKurs.CurrentRowIndex)
        End If
    End Sub

    Private Sub GridKurs_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridKurs.CurrentCellChanged
        LbCount.Text = _
            IIf(Count = 0, "0", (GridKurs.CurrentCell.RowNumber + 1).ToString).ToString _
            + " / " + Count.ToString
    End Sub

    ''' <summary>
    ''' Enter moves focus to the next control instead of being handled by the text box.
    ''' </summary>
    Private Sub tbDateBEG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDateBEG.KeyDown
        If e.KeyCode = Keys.Enter Then e.Handled = True : Me.SelectNextControl(sender, True, True, True, True)
    End Sub

    Private Sub tbDateEND_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDateEND.KeyDown
        If e.KeyCode = Keys.Enter Then e.Handled = True : Me.SelectNextControl(sender, True, True, True, True)
    End Sub

    Private Sub btnProxyTuner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProxyTuner.Click
        Dim F As FrmProxyTuner = New FrmProxyTuner
        F.ShowDialog()
        F.Dispose()
    End Sub

    ''' <summary>
    ''' Writes each row of the grid's view to the database and tallies the RC codes: 0 added, 30
    ''' updated, 10 failed, and 20 currency missing from the reference table. A code of 40, or any
    ''' other value, goes into no tally. DoEvents keeps the window repainting during the loop.
    ''' </summary>
    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        SetFormEnabled(False) : btnLoad.Enabled = False : picLoad.Visible = True

        Dim DV As DataView = CType(GridKurs.DataSource, DataTable).DefaultView
        Dim A As Integer = 0, F As Integer

        Dim ErrLoadCurs As Integer = 0, ErrCurIsNotExist As Integer = 0, OkUpdate As Integer = 0

        For I As Integer = 0 To DV.Count - 1
            F = Load_kurs_to_DB(DV.Item(I).Item("KOD"), DV.Item(I).Item("DateCurs"), _
                                DV.Item(I).Item("Vnom"), DV.Item(I).Item("Vcurs"))
            Select Case F
                Case 0  '1 успешно
                    A += 1
                Case 10 '2 Ошибка при загрузке информации
                    ErrLoadCurs += 1
                Case 20 '3 Ошибка - валюта  отсутствует в справочнике
                    ErrCurIsNotExist += 1
                Case 30
                    OkUpdate += 1
                Case 40
                    'Ошибки не будет. Это просто ЗАЩИТА - если что-то упустили или нехватает тут пометка 
            End Select
            Application.DoEvents()
        Next

        ' FrmVALUTA is refreshed only when something changed, and only if it was the last MDI
        ' form. The stored-date label is then recomputed from its data.
        If A > 0 Or OkUpdate > 0 Then
            If [GLOBAL].strLastMDIForm.ToUpper = "FRMVALUTA" Then FrmVALUTA.FillGridVALUTA()
            SetLbDateVK_UVED()
        End If
        MsgBox("Загрузка курсов валют завершена." + ControlChars.CrLf + _
               "Всего записей курсов: " + DV.Count.ToString + ControlChars.CrLf + _
               "Добавлено записей курсов: " + A.ToString + ControlChars.CrLf + _
               "Обновлено записей курсов: " + OkUpdate.ToString + ControlChars.CrLf + _
               "Отвергнуто записей курсов (ошибка при загрузке информации): " + ErrLoadCurs.ToString + ControlChars.CrLf + _
               "Отвергнуто записей курсов (валюта  отсутствует в справочнике): " + ErrCurIsNotExist.ToString, MsgBoxStyle.Information, Me.Text)
        SetFormEnabled(True) : btnLoad.Enabled = True : picLoad.Visible = False
    End Sub

    ''' <summary>
    ''' Toggles the controls that must not be used while a request or load runs. btnLoad is left to
    ''' the callers, except that the AUDIT role turns it off here every time.
    ''' </summary>
    Private Sub SetFormEnabled(ByVal pBool As Boolean)
        lbDateLastCurs.Enabled = pBool : lbDateCB.Enabled = pBool
        lbDateLastDownload.Enabled = pBool : lbDateVK_UVED.Enabled = pBool
        btnProxyTuner.Enabled = pBool : GbUsl.Enabled = pBool : GbGridKurs.Enabled = pBool
        btnShow.Enabled = pBool : BtnExit.Enabled = pBool
        If Common.gUserRole = "AUDIT" Then btnLoad.Enabled = False
    End Sub

    ''' <summary>
    ''' Enter on this last option wraps focus back to the start-date box.
    ''' </summary>
    Private Sub chkLoadExistKOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkLoadExistKOD.KeyDown
        If e.KeyCode = Keys.Enter Then e.Handled = True : Me.tbDateBEG.Focus()
    End Sub

    Private Sub chkLoadMinMaxDates_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkLoadMinMaxDates.KeyDown
        If e.KeyCode = Keys.Enter Then e.Handled = True : Me.SelectNextControl(sender, True, True, True, True)
    End Sub

End Class
