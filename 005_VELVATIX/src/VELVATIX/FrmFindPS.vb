Namespace VELVATIX
Partial Class FrmFindPS

    ''' <summary>
    ''' Parallel to aFindPS_ID: element k of both arrays is one match. Only indexes 0 to UBound-1
    ''' hold matches, and the last slot stays unused. For example, three matches give UBound = 3 and
    ''' indexes 0..2.
    ''' </summary>
    Private aFindRESIDENT_ID() As Integer 'массив для хранения ID резидентов, содержащих нужные ПС
    Private aFindPS_ID() As Integer 'массив для хранения ID ПС, соответствующих критерию поиска
    ''' <summary>
    ''' Index of the current match. It must stay within 0..UBound(aFindPS_ID)-1 whenever
    ''' PositionOnFound is called.
    ''' </summary>
    Private intCurFindINDX As Integer

    Private Sub FrmFindPS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'переходим на поле "Номер Паспорта"
        tbN_PS.Focus()
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        'процедура выполнения поиска


        Dim daFind As SqlClient.SqlDataAdapter 'адаптер
        Dim ds As New DataSet
        Dim i As Integer, iUBound As Integer

        'делаем неактивными кнопки Вниз и Вверх
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False

        ' Reset before Check runs, so a rejected search leaves no earlier matches to step through.
        intCurFindINDX = 0 'обнуляем указатель

        ' ReDim(0) leaves one unused slot, and UBound = 0 means no matches.
        ReDim aFindRESIDENT_ID(0)
        ReDim aFindPS_ID(0)

        'проверяем ввод контекста
        If Not Check() Then Return

        Try

            'выполняем процедуру поиска ПС
            Dim cmdFind As New SqlClient.SqlCommand("EXECUTE U_PS_FIND @N_PS	         = @N_PS, @N_KONTR	     = @N_KONTR, @KVALK         = @KVALK, @D_KONTR_BEG   = " & FormatDateForSQL(tbD_KONTR_BEG.Text) & ", @D_KONTR_END   = " & FormatDateForSQL(tbD_KONTR_END.Text) & ", @D_END_BEG     = " & FormatDateForSQL(tbD_END_BEG.Text) & ", @D_END_END     = " & FormatDateForSQL(tbD_END_END.Text) & ", @D_CLOSE_BEG   = " & FormatDateForSQL(tbD_CLOSE_BEG.Text) & ", @D_CLOSE_END   = " & FormatDateForSQL(tbD_CLOSE_END.Text) & ", @USER_ID      = @USER_ID ", gConString)
            ' A blank or whitespace-only box is sent as NULL, not as an empty string.
            cmdFind.Parameters.AddWithValue("@N_PS", IIf(tbN_PS.Text.Trim.Length = 0, DBNull.Value, tbN_PS.Text.Trim))
            cmdFind.Parameters.AddWithValue("@N_KONTR", IIf(tbN_KONTR.Text.Trim.Length = 0, DBNull.Value, tbN_KONTR.Text.Trim))
            cmdFind.Parameters.AddWithValue("@KVALK", IIf(tbKVALK.Text.Trim.Length = 0, DBNull.Value, tbKVALK.Text.Trim))
            cmdFind.Parameters.AddWithValue("@USER_ID", gAppUserName.Trim)
            daFind = New SqlClient.SqlDataAdapter(cmdFind)
            daFind.Fill(ds)

            ' Only the first result table is read.
            If ds.Tables(0).Rows.Count = 0 Then
                'ни один Паспорт не найден
                MsgBox("Паспорт сделки не найден. Уточните контекст поиска.", MsgBoxStyle.Information, Me.Text)
                tbN_PS.Focus()
            Else
                ReDim aFindRESIDENT_ID(0)
                ReDim aFindPS_ID(0)

                'проход по найденным ПС
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    ' Only rows whose resident is in the main window's resident list are kept. So
                    ' the match count can be lower than the row count, or zero with no message
                    ' shown.
                    If FrmMain.FCmbRESIDENT_ID.FindStringExact(ds.Tables(0).Rows(i).Item("RESIDENT_ID").ToString.Trim) >= 0 Then 'ищем резидента в комбобоксе
                        ' Grow both arrays by one, then fill the former last slot. After the first
                        ' match UBound is 1 and index 0 is filled.
                        ReDim Preserve aFindRESIDENT_ID(UBound(aFindRESIDENT_ID) + 1)
                        ReDim Preserve aFindPS_ID(UBound(aFindPS_ID) + 1)
                        aFindRESIDENT_ID(UBound(aFindRESIDENT_ID) - 1) = CInt(ds.Tables(0).Rows(i).Item("RESIDENT_ID"))
                        aFindPS_ID(UBound(aFindPS_ID) - 1) = CInt(ds.Tables(0).Rows(i).Item("PS_ID"))
                    End If
                Next

            End If

        Catch exc As Exception
            ' Return skips positioning and the button update. Both buttons stay disabled from the
            ' start of the search, and the Finally block still runs.
            MsgError("Ошибка при поиске Паспорта сделки: " & vbNewLine & exc.Message.ToString, Me.Text)
            Return
        Finally
            ' Runs on both the normal path and the error Return.
            gConString.Close()
        End Try

        'позиционируемся на первом найденном значении
        If (UBound(aFindRESIDENT_ID) > 0) And (FrmMain.FCmbResidents.Items.Count > 0) Then
            'добавляем открытие формы FrmListPS()
            '1. проверяем на доступность пункт меню "Просмотр списка сделок резидента"
            If VK.FFrmMain.ToolBarPD.Enabled Then
                '2. грузим форму + ялавляется дочерней формой
                With FrmMain.FFrmListPS
                    ' The list form is shown as an MDI child of the main window, restored if it is
                    ' not in the normal state, and switched to the all-types filter when a
                    ' different filter is set.
                    .MdiParent = FrmMain.FMain
                    .Show()
                    .Activate()
                    '3. проверяем свернута она или нет, если да - восстанавливаем
                    If FrmListPS.intStateFrm <> FormWindowState.Normal Then .WindowState = FormWindowState.Normal
                    '4. пытаемся преобразовать форму по типу фильтра
                    If FrmListPS.intFiltr <> FiltrTypePS.FiltrPS_AllType Then
                        'отфильтруем ее
                        FrmListPS.SetFiltrPS_All()
                    End If

                End With
            End If

            ' Stepping always starts from the first match.
            intCurFindINDX = 0
            Call Me.PositionOnFound()
        End If

        'делаем неактивными кнопки Вниз и Вверх в соответствии найденным
        Select Case UBound(aFindPS_ID)
            Case Is = 0
                'ни один Договор не найден
                btnFindDown.Enabled = False
                btnFindUp.Enabled = False
            Case Is = 1
                'найден 1 Договор
                btnFindDown.Enabled = False
                btnFindUp.Enabled = False
            Case Is > 1
                'найдено несколько Договоров
                btnFindDown.Enabled = True
                btnFindUp.Enabled = False
        End Select

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' KeyPreview is on, so the form sees Enter before the focused box. Marking it handled
    ''' suppresses the beep.
    ''' </summary>
    Private Sub FrmFindPS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        'убираем звук при нажатии клавиши Enter
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Enter moves focus in the order: passport number, contract number, currency code, contract
    ''' dates, obligation end dates, closing dates, then back to passport number.
    ''' </summary>
    Private Sub tbN_PS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PS.KeyDown
        'переводим фокус при нажатии Enter
        If e.KeyCode = Keys.Enter Then tbN_KONTR.Focus()
    End Sub

    Private Sub tbN_KONTR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_KONTR.KeyDown
        'переводим фокус при нажатии Enter
        If e.KeyCode = Keys.Enter Then tbKVALK.Focus()
    End Sub

    Private Sub tbKVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKVALK.KeyDown
        'переводим фокус при нажатии Enter
        If e.KeyCode = Keys.Enter Then tbD_KONTR_BEG.Focus()
    End Sub

    ''' <summary>
    ''' Any edit to a criterion disables stepping, so stale matches can't be walked after the
    ''' context changes.
    ''' </summary>
    Private Sub tbD_KONTR_BEG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR_BEG.TextChanged
        'процедура проверки ввода даты
        FiltrInputDate(tbD_KONTR_BEG)
        'делаем неактивными кнопки Вниз и Вверх
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
    End Sub

    Private Sub tbD_KONTR_BEG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_KONTR_BEG.KeyDown
        'переводим фокус при нажатии Enter
        If e.KeyCode = Keys.Enter Then tbD_KONTR_END.Focus()
    End Sub

    Private Sub tbD_KONTR_END_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR_END.TextChanged
        'процедура проверки ввода даты
        FiltrInputDate(tbD_KONTR_END)
        'делаем неактивными кнопки Вниз и Вверх
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
    End Sub

    Private Sub tbD_KONTR_END_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_KONTR_END.KeyDown
        'переводим фокус при нажатии Enter
        If e.KeyCode = Keys.Enter Then tbD_END_BEG.Focus()
    End Sub

    Private Sub tbD_END_BEG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END_BEG.TextChanged
        'процедура проверки ввода даты
        FiltrInputDate(tbD_END_BEG)
        'делаем неактивными кнопки Вниз и Вверх
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
    End Sub

    Private Sub tbD_END_BEG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_END_BEG.KeyDown
        'переводим фокус при нажатии Enter
        If e.KeyCode = Keys.Enter Then tbD_END_END.Focus()
    End Sub

    Private Sub tbD_CLOSE_BEG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE_BEG.TextChanged
        'процедура проверки ввода даты
        FiltrInputDate(tbD_CLOSE_BEG)
        'делаем неактивными кнопки Вниз и Вверх
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
    End Sub

    Private Sub tbD_CLOSE_BEG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_CLOSE_BEG.KeyDown
        'переводим фокус при нажатии Enter
        If e.KeyCode = Keys.Enter Then tbD_CLOSE_END.Focus()
    End Sub

    Private Sub tbD_END_END_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END_END.TextChanged
        'процедура проверки ввода даты
        FiltrInputDate(tbD_END_END)
        'делаем неактивными кнопки Вниз и Вверх
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
    End Sub

    Private Sub tbD_END_END_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_END_END.KeyDown
        'переводим фокус при нажатии Enter
        If e.KeyCode = Keys.Enter Then tbD_CLOSE_BEG.Focus()
    End Sub

    Private Sub tbD_CLOSE_END_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE_END.TextChanged
        'процедура проверки ввода даты
        FiltrInputDate(tbD_CLOSE_END)
        'делаем неактивными кнопки Вниз и Вверх
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
    End Sub

    Private Sub tbD_CLOSE_END_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_CLOSE_END.KeyDown
        'переводим фокус при нажатии Enter
        If e.KeyCode = Keys.Enter Then tbN_PS.Focus()
    End Sub

    ''' <summary>
    ''' Each date box is reformatted on leaving it. Check compares the boxes only through
    ''' FormatDateForEqual.
    ''' </summary>
    Private Sub tbD_KONTR_BEG_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR_BEG.LostFocus
        'процедура форматирования даты
        FormatInputDate(tbD_KONTR_BEG)
    End Sub

    Private Sub tbD_KONTR_END_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR_END.LostFocus
        'процедура форматирования даты
        FormatInputDate(tbD_KONTR_END)
    End Sub

    Private Sub tbD_END_BEG_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END_BEG.LostFocus
        'процедура форматирования даты
        FormatInputDate(tbD_END_BEG)
    End Sub

    Private Sub tbD_END_END_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END_END.LostFocus
        'процедура форматирования даты
        FormatInputDate(tbD_END_END)
    End Sub

    Private Sub tbD_CLOSE_BEG_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE_BEG.LostFocus
        'процедура форматирования даты
        FormatInputDate(tbD_CLOSE_BEG)
    End Sub

    Private Sub tbD_CLOSE_END_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE_END.LostFocus
        'процедура форматирования даты
        FormatInputDate(tbD_CLOSE_END)
    End Sub

    ''' <summary>
    ''' Returns False at the first failed rule and focuses the offending box. A range may have only
    ''' one bound, and such a range is not checked.
    ''' </summary>
    Private Function Check() As Boolean
        'процедура проверки введенного контекста поиска
        Check = False

        ' At least one of the nine boxes must be non-blank after trimming.
        If tbN_PS.Text.Trim.Length = 0 And tbN_KONTR.Text.Trim.Length = 0 And tbKVALK.Text.Trim.Length = 0 And tbD_KONTR_BEG.Text.Trim.Length = 0 And tbD_KONTR_END.Text.Trim.Length = 0 And tbD_END_BEG.Text.Trim.Length = 0 And tbD_END_END.Text.Trim.Length = 0 And tbD_CLOSE_BEG.Text.Trim.Length = 0 And tbD_CLOSE_END.Text.Trim.Length = 0 Then
            MsgBox("Контекст поиска не указан.", MsgBoxStyle.Information, Me.Text)
            tbN_PS.Focus() : Exit Function
        End If

        If (tbD_KONTR_BEG.Text.Trim.Length <> 0) And (tbD_KONTR_END.Text.Trim.Length <> 0) Then
            ' Rejects a range whose start is after its end. Equal dates pass.
            If FormatDateForEqual(tbD_KONTR_BEG.Text) > FormatDateForEqual(tbD_KONTR_END.Text) Then
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Information, Me.Text)
                tbD_KONTR_BEG.Focus() : Exit Function
            End If
        End If

        If (tbD_END_BEG.Text.Trim.Length <> 0) And (tbD_END_END.Text.Trim.Length <> 0) Then
            If FormatDateForEqual(tbD_END_BEG.Text) > FormatDateForEqual(tbD_END_END.Text) Then
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Information, Me.Text)
                tbD_END_BEG.Focus() : Exit Function
            End If
        End If

        If (tbD_CLOSE_BEG.Text.Trim.Length <> 0) And (tbD_CLOSE_END.Text.Trim.Length <> 0) Then
            If FormatDateForEqual(tbD_CLOSE_BEG.Text) > FormatDateForEqual(tbD_CLOSE_END.Text) Then
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Information, Me.Text)
                tbD_CLOSE_BEG.Focus() : Exit Function
            End If
        End If

        Return True
    End Function

    Private Sub btnFindDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDown.Click
        'увеличение индекса
        intCurFindINDX += 1
        ' Clamp to the last match. With three matches the index stops at 2.
        If intCurFindINDX > UBound(aFindPS_ID) - 1 Then intCurFindINDX = UBound(aFindPS_ID) - 1
        If intCurFindINDX = UBound(aFindPS_ID) - 1 Then
            'найдена последняя запись
            btnFindDown.Enabled = False
        End If
        ' With more than one match, a forward step always leaves a previous match.
        If UBound(aFindPS_ID) > 1 Then
            'есть куда возвращатьсяы
            btnFindUp.Enabled = True
        End If
        Call PositionOnFound()
    End Sub

    ''' <summary>
    ''' The caller must ensure a search kept at least one match. With UBound = 0 this would read the
    ''' unused slot.
    ''' </summary>
    Private Sub PositionOnFound()
        'позиционируемся на найденной записи по номеру, полученного при поиске и указанному в intCurFindINDX
        Call PositionInCmb("FrmMain", 0, FrmMain.FCmbResidents, FrmMain.FCmbRESIDENT_ID, aFindRESIDENT_ID(intCurFindINDX))
        Call PositionInCmb("FrmMain", 0, FrmMain.FCmbPS, FrmMain.FCmbPS_ID, aFindPS_ID(intCurFindINDX))
    End Sub

    Private Sub btnFindUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindUp.Click
        'уменьшение индекса
        intCurFindINDX -= 1
        ' Clamp to the first match.
        If intCurFindINDX < 0 Then intCurFindINDX = 0
        If intCurFindINDX = 0 Then
            'найдена первая запись
            btnFindUp.Enabled = False
        End If
        If UBound(aFindPS_ID) > 1 Then
            'есть куда возвращатьсяы
            btnFindDown.Enabled = True
        End If
        Call PositionOnFound()
    End Sub

    ''' <summary>
    ''' Fires each time the dialog regains focus. Navigation is then disabled until a new search
    ''' runs, though the arrays are kept.
    ''' </summary>
    Private Sub FrmFindPS_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'делаем неактивными кнопки Вниз и Вверх
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
        intCurFindINDX = 0
    End Sub

    Private Sub tbN_PS_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS.TextChanged
        'делаем неактивными кнопки Вниз и Вверх
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
    End Sub

    Private Sub tbN_KONTR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_KONTR.TextChanged
        'делаем неактивными кнопки Вниз и Вверх
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
    End Sub

    Private Sub tbKVALK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKVALK.TextChanged
        'делаем неактивными кнопки Вниз и Вверх
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
    End Sub

End Class
End Namespace
