' Fills the second signer's position from a loaded data set, moves focus on Enter through the
' signer, bank and general-tab fields, recomputes the remaining amount and clears the
' certificate's bank-transfer date through a stored procedure. CheckControlMsg runs the date and
' sum checks in the CHECK_ functions, and CheckControlDouble asks the server for duplicates; each
' check runs only when CheckParamForControl accepts the mode and a setting flag. Every server call
' builds an EXECUTE string from the saved keys and form values, reads RC from the first result
' row, and closes gConString in Finally.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmSPR_CONFIRMD
    Inherits System.Windows.Forms.Form

    'Переменные для сохранения ключей

    REM Заполнение доверенности
    Private Sub cmbFIOUpolnomR2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomR2.SelectedIndexChanged
        Dim NumRow As Integer

        ' Cleared first so that when nothing is selected (SelectedIndex is -1) the box ends up
        ' empty instead of keeping the previous signer's position.
        Me.tbDOLUpolnomR2.Text = ""

        NumRow = cmbFIOUpolnomR2.SelectedIndex
        If (NumRow >= 0) Then
            ' The combo position is used directly as a row index into table 0 of DS_UpolnomRID, so
            ' the combo items must follow that table's row order; a DBNull DOL gives an empty box,
            ' any other value is trimmed.
            If (IsDBNull(DS_UpolnomRID.Tables(0).Rows(NumRow).Item("DOL"))) Then
                Me.tbDOLUpolnomR2.Text = ""
            Else
                Me.tbDOLUpolnomR2.Text = Trim(CType(DS_UpolnomRID.Tables(0).Rows(NumRow).Item("DOL"), String))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter after the second signer goes to the certificate number while it is editable; otherwise
    ''' the general tab is selected first so that tbNPP is on the visible page when it takes focus.
    ''' </summary>
    Private Sub cmbFIOUpolnomR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomR2.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Me.tbNumberSpravki.Enabled Then
                Me.tbNumberSpravki.Focus()
            Else
                ' В режиме "Исправление" - связь из расшир. зоны в осн. окно
                TabControl1.SelectedTab = TabPageGeneral ' Переключение закладок
                tbNPP.Focus()
            End If
        End If
    End Sub

    Private Sub tbDOLUpolnomB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomB.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Handled marks Enter as consumed so the box does not process it itself;
            ' SelectNextControl then moves forward in tab order, only to tab stops, into nested
            ' containers, and wraps after the last control.
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Same Enter-to-next-field behaviour as tbDOLUpolnomB_KeyDown.
    ''' </summary>
    Private Sub tbDOLUpolnomR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomR1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Same Enter-to-next-field behaviour as tbDOLUpolnomB_KeyDown.
    ''' </summary>
    Private Sub tbDOLUpolnomR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomR2.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Same Enter-to-next-field behaviour as tbDOLUpolnomB_KeyDown, here for the combo itself.
    ''' </summary>
    Private Sub cmbFIOUpolnomB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomB.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Same Enter-to-next-field behaviour as tbDOLUpolnomB_KeyDown.
    ''' </summary>
    Private Sub cmbFIOUpolnomR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomR1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' With no date in tbD_PRED_BANK the next stop is the ready-for-bank check box; once
            ' that date is filled, Enter skips the check box and returns to tbNPP on
            ' TabPageGeneral.
            If Me.tbD_PRED_BANK.Text.Trim.Length = 0 Then
                Me.ChbFlagReadyToBank.Focus()
            Else
                TabControl1.SelectedTab = TabPageGeneral
                Me.tbNPP.Focus()
            End If
        End If
    End Sub

    REM Определение формы
    'SetDisFieldsForRaspred - задание недоступности полей
    Private Sub SetDisFieldsForRaspred()
        ' Locks the six combos that identify the bank, passport, currencies, document code and
        ' direction, so these values cannot be changed on this form.
        cmbBanks.Enabled = False
        cmbPS.Enabled = False
        cmbVALK.Enabled = False
        cmbNameVALK.Enabled = False
        cmbKODD.Enabled = False
        cmbDIRECTION.Enabled = False
    End Sub

    'RecalcOstatok - пересчет остатков по сумме подтверждения контракта
    Private Sub RecalcOstatok()
        Dim SummaRaspred As Double
        Dim SummaKontrakta As Double

        ' Runs only when a distributed sum is entered; both texts go through CDbl, so tbSUMK must
        ' also hold a number. For example 1000 in tbSUMK and 250 distributed give 750 in
        ' TxtSUMK_Ostatok, which FormatInputSum then reformats.
        If (TxtSUMK_Raspred.Text.Trim.Length > 0) Then
            SummaKontrakta = CDbl(tbSUMK.Text.Trim)
            SummaRaspred = CDbl(TxtSUMK_Raspred.Text.Trim)
            TxtSUMK_Ostatok.Text = (SummaKontrakta - SummaRaspred).ToString
            Common.FormatInputSum(TxtSUMK_Ostatok)
        End If
    End Sub

    Private Sub TxtSUMK_Raspred_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSUMK_Raspred.TextChanged
        Common.FiltrInputSum(Me.TxtSUMK_Raspred)
    End Sub

    Private Sub TxtSUMK_Ostatok_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSUMK_Ostatok.TextChanged
        ' Setting the remainder text in RecalcOstatok raises this handler, so the computed value
        ' passes through FiltrInputSum before FormatInputSum runs on it.
        Common.FiltrInputSum(Me.TxtSUMK_Ostatok)
    End Sub

    ''' <summary>
    ''' Enter on the check box ends the bank fields and returns to tbNPP on the general tab.
    ''' </summary>
    Private Sub ChbFlagReadyToBank_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChbFlagReadyToBank.KeyDown
        If e.KeyCode = Keys.Enter Then
            TabControl1.SelectedTab = TabPageGeneral 'Переключение закладок
            Me.tbNPP.Focus()
        End If
    End Sub

    ' Очистка Даты передачи Справки в Банк 
    Private Sub BtnClrD_UnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClrD_UnLoad.Click
        Clear_D_UnLoad()
    End Sub

    Private Sub Clear_D_UnLoad()
        Dim DA As SqlDataAdapter
        Dim DS As New DataSet
        Dim RC As Integer

        Dim Choice As Integer

        'Проверка: действительно очистка - сообщение и ответ пользователя
        Choice = MsgBox("Вы действительно хотите очистить дату передачи Справки в Банк? ", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Очистка даты передачи Справки в Банк")

        ' MsgBox returns 1 only for OK; Cancel, which is the default button, or closing the box
        ' returns without touching the database.
        If Choice <> 1 Then Exit Sub

        Try

            'Загрузка данных в DA
            DA = New SqlDataAdapter( _
                                    "EXECUTE U_SPR_CONFIRM_CLEAR_D_UNLOAD " _
                                    & " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString _
                                    & ", @SPR_ID      = " & SPR_ID_Saved.ToString _
                                    & ", @PS_ID       = " & PS_ID_Saved.ToString _
                                    & ", @USER_ID     = '" & CStr(gAppUserName).Replace("'", "''") & "'" _
                                    & ", @RC          = 0" _
                                    , gConString)

            'Заполнение DS данными из DA
            DA.Fill(DS)
            ' The procedure must return a result set whose first row carries RC; the user name has
            ' its apostrophes doubled so that it stays one valid SQL string literal inside the
            ' EXECUTE text.
            RC = Convert.ToInt32(DS.Tables(0).Rows(0).Item("RC"))

            'Чтение возвращаемого процедурой кода ошибки
            Select Case RC
                ' 10 means the server could not clear the date; only the error is shown and the
                ' form keeps its values.
                Case 10
                    MsgError("Ошибка при очищении даты передачи Справки в Банк.", "Очистка даты передачи Справки в Банк")
                    Exit Sub

                Case 0
                    MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Очистка даты передачи Справки в Банк")

                    'Перезаполнение грида данными из БД
                    FrmSPR_CONFIRM.Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID())

                    ' After the grid on FrmSPR_CONFIRM is reloaded, the date box is emptied and
                    ' its clear button disabled so the screen matches the cleared value.
                    tbD_UnLoad.Text = ""
                    BtnClrD_UnLoad.Enabled = False

                ' Any other code is reported with its number and changes nothing on the form.
                Case Else
                    MsgError("Необработанный код возврата: " & RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

        Catch exp As Exception
            ' An exception, including an empty result with no RC row, lands here with the server
            ' message appended.
            MsgError("Ошибка при очищении даты передачи Справки в Банк." & vbCrLf & exp.Message.ToString, "Очистка даты передачи Справки в Банк")
        Finally
            ' Runs on every path, including the Exit Sub branches inside Try, so the shared
            ' connection is left closed for the next call.
            gConString.Close()
        End Try
    End Sub

    REM Проверка контролей 
    Private Sub btnTuner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTuner.Click
        ' Shows the check settings form and blocks until the user closes it.
        Dim FrmTuner As New FrmTunerSPR_CONFIRMD
        FrmTuner.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs up to four warning checks in a fixed order and returns False as soon as the user
    ''' cancels one, after switching to the general tab and focusing the field to correct. Each
    ''' check runs only when CheckParamForControl accepts Mode with that check's flag. Returns True
    ''' when every enabled check passes, is skipped or is accepted with OK.
    ''' </summary>
    Private Function CheckControlMsg(ByVal Mode As String) As Boolean
        Dim RetCode As Boolean
        Dim Msg As Integer
        Dim D_END As String
        Dim D_CLOSE As String
        Dim D_PS As String
        Dim SUMK_PS As String
        Dim SUM_CONFIRM_PLUS As String
        Dim SUM_CONFIRM_MINUS As String

        RetCode = False

        'Проверка по Дате окончания исполнения обязательств по Контракту
        If CheckParamForControl(Mode, blnTunerSPR_CONFIRMDViewMsgCHECK_D_END_PS) Then
            ' Needs both a passport and a document date; a failed check that returned no D_END
            ' date shows no warning, and the next check runs.
            If (cmbPS.Text.Length > 0) And (tbD_DOC.Text.Trim.Length > 0) Then
                D_END = ""
                If Not CHECK_D_END_PS(D_END) Then
                    If D_END.Trim.Length > 0 Then
                        ' D_END comes back as the DataRow text of the date, so CDate parses it
                        ' again and Format prints it as day.month.year.
                        Msg = MsgBox("Дата подтверждающего документа: " & tbD_DOC.Text & vbCrLf & _
                                     "превышает дату завершения исполнения" & vbCrLf & _
                                     "обязательств по контракту: " & _
                                     Format(CDate(D_END.Trim), "dd.MM.yyyy") & "." & vbCrLf & vbCrLf & _
                                     "Продолжить выполнение операции?" & vbCrLf _
                                     , MsgBoxStyle.OkCancel Or MsgBoxStyle.Information _
                                     , "Предупреждающее сообщение")
                        ' Anything but OK stops here with False and puts the cursor on the
                        ' document date.
                        If Msg <> 1 Then
                            TabControl1.SelectedTab = TabPageGeneral ' Переключение закладок
                            tbD_DOC.Focus()
                            Exit Function
                        End If
                    End If
                End If
            End If
        End If

        'Проверка по Дате закрытия паспорта сделки
        If CheckParamForControl(Mode, blnTunerSPR_CONFIRMDViewMsgCHECK_D_CLOSE_PS) Then
            ' Same pattern as the end-date check, compared against the passport's closing date
            ' returned in D_CLOSE.
            If (cmbPS.Text.Length > 0) And (tbD_DOC.Text.Trim.Length > 0) Then
                D_CLOSE = ""
                If Not CHECK_D_CLOSE_PS(D_CLOSE) Then
                    If D_CLOSE.Trim.Length > 0 Then
                        Msg = MsgBox("Дата подтверждающего документа: " & tbD_DOC.Text & vbCrLf & _
                                     "превышает дату закрытия паспорта сделки: " & _
                                     Format(CDate(D_CLOSE.Trim), "dd.MM.yyyy") & "." & vbCrLf & vbCrLf & _
                                     "Продолжить выполнение операции?" & vbCrLf _
                                     , MsgBoxStyle.OkCancel Or MsgBoxStyle.Information _
                                     , "Предупреждающее сообщение")
                        If Msg <> 1 Then
                            TabControl1.SelectedTab = TabPageGeneral ' Переключение закладок
                            tbD_DOC.Focus()
                            Exit Function
                        End If
                    End If
                End If
            End If
        End If

        'Проверка по Дате подписания ПС
        If CheckParamForControl(Mode, blnTunerSPR_CONFIRMDViewMsgCHECK_D_PS) Then
            ' Same pattern again; here the warning means the document date is earlier than the
            ' passport signing date returned in D_PS.
            If (cmbPS.Text.Length > 0) And (tbD_DOC.Text.Trim.Length > 0) Then
                D_PS = ""
                If Not CHECK_D_PS(D_PS) Then
                    If D_PS.Trim.Length > 0 Then
                        Msg = MsgBox("Дата подтверждающего документа: " & tbD_DOC.Text & vbCrLf & _
                                     "меньше даты подписания  ПС: " & _
                                     Format(CDate(D_PS.Trim), "dd.MM.yyyy") & "." & vbCrLf & vbCrLf & _
                                     "Продолжить выполнение операции?" & vbCrLf _
                                     , MsgBoxStyle.OkCancel Or MsgBoxStyle.Information _
                                     , "Предупреждающее сообщение")
                        If Msg <> 1 Then
                            TabControl1.SelectedTab = TabPageGeneral ' Переключение закладок
                            tbD_DOC.Focus()
                            Exit Function
                        End If
                    End If
                End If
            End If
        End If

        'Проверка: Общая сумма по ПС меньше, чем сумма с учетом данного документа.
        If CheckParamForControl(Mode, blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS) Then
            ' All four fields are required because CHECK_SUMK_PS puts the currency, code and
            ' amount into its call without testing them for emptiness.
            If (cmbPS.Text.Length > 0) And _
              (cmbKODD.Text.Trim.Length > 0) And _
              (cmbVALK.Text.Trim.Length > 0) And _
              (tbSUMK.Text.Trim.Length > 0) _
            Then
                SUMK_PS = ""
                SUM_CONFIRM_PLUS = ""
                SUM_CONFIRM_MINUS = ""
                If Not CHECK_SUMK_PS(Mode, SUMK_PS, SUM_CONFIRM_PLUS, SUM_CONFIRM_MINUS) Then
                    If SUMK_PS.Trim.Length > 0 Then
                        Msg = MsgBox("Общая сумма подтверждающих документов, " & vbCrLf & _
                                     "с учётом данного подтверждающего документа, " & vbCrLf & _
                                     "превышает сумму контракта по Паспорту сделки." & vbCrLf & vbCrLf _
                                     & "Cумма контракта по Паспорту сделки: " & _
                                     SUMK_PS & vbCrLf & _
                                     "Общая сумма предыдущих подтверждающиих документов, " & vbCrLf & _
                                     "с учётом детализации со знаком плюс : " & _
                                     SUM_CONFIRM_PLUS & vbCrLf & _
                                     "Общая сумма предыдущих подтверждающиих документов, " & vbCrLf & _
                                     "с учётом детализации со знаком минус: " & _
                                     SUM_CONFIRM_MINUS & vbCrLf & vbCrLf & vbCrLf & _
                                     "Продолжить выполнение операции?" & vbCrLf _
                                     , MsgBoxStyle.OkCancel Or MsgBoxStyle.Information _
                                     , "Предупреждающее сообщение")
                        If Msg <> 1 Then
                            TabControl1.SelectedTab = TabPageGeneral ' Переключение закладок
                            tbSUMK.Focus()
                            Exit Function
                        End If
                    Else
                        ' A failed check that returned no passport sum aborts without asking and
                        ' focuses the contract currency; for RC 10 CHECK_SUMK_PS has already shown
                        ' an error naming the currency.
                        TabControl1.SelectedTab = TabPageGeneral ' Переключение закладок
                        cmbVALK.Focus()
                        Exit Function
                    End If
                End If
            End If
        End If

        ' Reached only when no enabled check was cancelled or aborted.
        RetCode = True
        Return RetCode
    End Function

    ''' <summary>
    ''' Builds one duplicate-search call from the fields whose duplicate flag CheckParamForControl
    ''' accepts for Mode, and asks the user to confirm when the server reports a match. Returns
    ''' False only when the user cancels that warning; no enabled flag, RC 0, any other RC, or an
    ''' exception after its message all leave the result True.
    ''' </summary>
    Private Function CheckControlDouble(ByVal Mode As String) As Boolean
        Dim DA As SqlDataAdapter
        Dim DS As DataSet
        Dim SomeControlChecking As Boolean
        Dim RC As Integer
        Dim Msg As Integer

        ' A field whose flag is off stays as the literal NULL in the call; an enabled field
        ' becomes quoted or formatted SQL text.
        Dim PS_ID As String = "NULL"
        Dim D_DOC As String = "NULL"
        Dim KODD As String = "NULL"
        Dim DIRECTION As String = "NULL"
        Dim N_GTD As String = "NULL"
        ' Collects one line per enabled field for the duplicate warning.
        Dim SrcText As String = ""

        Dim PS_ID_Without_Insert As String
        Dim SPR_ID_Without_Insert As String
        Dim NPP_Without_Insert As String
        Dim VALP As String = "NULL"
        Dim SUMP As String = "NULL"
        Dim VALK As String = "NULL"
        Dim SUMK As String = "NULL"

        DS = New DataSet
        SrcText = ""
        SomeControlChecking = False
        CheckControlDouble = True

        'Поля для незаполненной записи
        If Mode = "ADD" Then
            ' A new record has no stored keys yet, so the original-key parameters are NULL; in
            ' edit mode the saved keys of the record being edited are sent as @PS_ID_ORIGINAL,
            ' @SPR_ID_ORIGINAL and @NPP_ORIGINAL.
            PS_ID_Without_Insert = "NULL"
            SPR_ID_Without_Insert = "NULL"
            NPP_Without_Insert = "NULL"
        Else
            PS_ID_Without_Insert = PS_ID_Saved.ToString
            SPR_ID_Without_Insert = SPR_ID_Saved.ToString
            NPP_Without_Insert = NPP_Saved.ToString
        End If

        ' SomeControlChecking records that at least one flag is on; if none is, the procedure is
        ' never called and the result stays True.
        If CheckParamForControl(Mode, blnTunerSPR_CONFIRMDDoublePS) Then
            SomeControlChecking = True
            If cmbPS.Text.Trim.Length > 0 Then
                ' The passport is compared by its saved key, not by the combo text, which is only
                ' used in the warning.
                PS_ID = PS_ID_Saved.ToString
                SrcText = SrcText & "Паспорт сделки: " & cmbPS.Text & vbCrLf
            Else
                PS_ID = "NULL"
            End If
        End If

        If CheckParamForControl(Mode, blnTunerSPR_CONFIRMDDoubleD_DOC) Then
            SomeControlChecking = True
            If tbD_DOC.Text.Trim.Length > 0 Then
                ' The result of FormatDateForSQL is inserted unquoted, so it must already be a
                ' complete SQL value.
                D_DOC = FormatDateForSQL(tbD_DOC.Text.Trim)
                SrcText = SrcText & "Дата подтверждающего документа: " & tbD_DOC.Text.Trim & vbCrLf
            Else
                D_DOC = "NULL"
            End If
        End If

        If CheckParamForControl(Mode, blnTunerSPR_CONFIRMDDoubleKODD) Then
            SomeControlChecking = True
            If cmbKODD.Text.Trim.Length > 0 Then
                ' Text values are wrapped in apostrophes with inner apostrophes doubled; for
                ' example a code typed as A'B is sent as 'A''B'.
                KODD = "'" & cmbKODD.Text.Trim.Replace("'", "''") & "'"
                SrcText = SrcText & "Код вида документа: " & cmbKODD.Text.Trim & vbCrLf
            Else
                KODD = "NULL"
            End If
        End If

        If CheckParamForControl(Mode, blnTunerSPR_CONFIRMDDoubleDIRECTION) Then
            SomeControlChecking = True
            If cmbDIRECTION.Text.Trim.Length > 0 Then
                ' Only the first character of the direction text is sent, so an item starting with
                ' 1 is sent as '1', while the warning shows the full text.
                DIRECTION = "'" & cmbDIRECTION.Text.Trim.Substring(0, 1).Replace("'", "''") & "'"
                SrcText = SrcText & "Детализация кода вида документа: " & cmbDIRECTION.Text.Trim & vbCrLf
            Else
                'Так как PS_ID+D_DOC+KODD+N_GTD уникальный в Справках
                '  и при отсутствии D_DOC.SPR_CONFIRM_DIRECTION='', необходимо задать '' при поиске
                '  на дублирование, т.к. в этом случае dbo.FU_DOC_SPR_CONFIRM_CHECK_DOUBLE попадёт
                '  на существующую запись Справки
                DIRECTION = "''"
                SrcText = SrcText & "Детализация кода вида документа: не указана"
            End If
        End If

        If CheckParamForControl(Mode, blnTunerSPR_CONFIRMDDoubleN_GTD) Then
            SomeControlChecking = True
            If tbN_GTD.Text.Trim.Length > 0 Then
                N_GTD = "'" & tbN_GTD.Text.Trim.Replace("'", "''") & "'"
                SrcText = SrcText & "Номер таможенной декларации: " & tbN_GTD.Text.Trim & vbCrLf
            Else
                ' As with DIRECTION, an empty declaration number is sent as an empty string rather
                ' than NULL.
                N_GTD = "''"
                SrcText = SrcText & "Номер таможенной декларации: не указан"
            End If
        End If

        If CheckParamForControl(Mode, blnTunerSPR_CONFIRMDDoubleVALP) Then
            SomeControlChecking = True
            If (cmbVALP.Text.Trim.Length > 0) Then
                VALP = "'" & cmbVALP.Text.Trim.Replace("'", "''") & "'"
                SrcText = SrcText & "Валюта документа: " & cmbVALP.Text.Trim & vbCrLf
            Else
                VALP = "NULL"
            End If
        End If

        If CheckParamForControl(Mode, blnTunerSPR_CONFIRMDDoubleSUMP) Then
            SomeControlChecking = True
            If tbSUMP.Text.Trim.Length > 0 Then
                ' Sums go through FormatSumForSQL and are inserted unquoted, like the date.
                SUMP = FormatSumForSQL(tbSUMP.Text.Trim)
                SrcText = SrcText & "Сумма документа: " & tbSUMP.Text.Trim & vbCrLf
            Else
                SUMP = "NULL"
            End If
        End If

        If CheckParamForControl(Mode, blnTunerSPR_CONFIRMDDoubleVALK) Then
            SomeControlChecking = True
            If cmbVALK.Text.Trim.Length > 0 Then
                VALK = "'" & cmbVALK.Text.Trim.Replace("'", "''") & "'"
                SrcText = SrcText & "Валюта цены контракта: " & cmbVALK.Text.Trim & vbCrLf
            Else
                VALK = "NULL"
            End If
        End If

        If CheckParamForControl(Mode, blnTunerSPR_CONFIRMDDoubleSUMK) Then
            SomeControlChecking = True
            If tbSUMK.Text.Trim.Length > 0 Then
                SUMK = FormatSumForSQL(tbSUMK.Text.Trim)
                SrcText = SrcText & "Сумма в валюте цены контракта: " & tbSUMK.Text.Trim & vbCrLf
            Else
                SUMK = "NULL"
            End If
        End If

        If SomeControlChecking Then
            Try
                'Загрузка данных в DA
                DA = New SqlDataAdapter( _
                                          "EXECUTE U_SPR_CONFIRM_CHECK_DOUBLE " _
                                          & " @RESIDENT_ID     = " & RESIDENT_ID_Saved.ToString _
                                          & ",  @PS_ID_ORIGINAL  = " & PS_ID_Without_Insert _
                                          & ",  @SPR_ID_ORIGINAL = " & SPR_ID_Without_Insert _
                                          & ",  @NPP_ORIGINAL    = " & NPP_Without_Insert _
                                          & ",  @PS_ID           = " & PS_ID _
                                          & ",  @D_DOC           = " & D_DOC _
                                          & ",  @KODD            = " & KODD _
                                          & ",  @DIRECTION       = " & DIRECTION _
                                          & ",  @N_GTD           = " & N_GTD _
                                          & ",  @VALP            = " & VALP _
                                          & ",  @SUMP            = " & SUMP _
                                          & ", @VALK            = " & VALK _
                                          & ",  @SUMK            = " & SUMK _
                                          & ", @RC              = 0" _
                                          , gConString)

                'Заполнение DS данными из DA
                DA.Fill(DS)
                ' RC is read from the first row of the first result table; a missing table or row
                ' raises an exception that the Catch below reports.
                RC = CType(DS.Tables(0).Rows(0).Item("RC"), Integer)

                'Чтение возвращаемого процедурой кода ошибки
                Select Case RC
                    ' 100 means a duplicate was found: the warning lists every enabled field, and
                    ' only OK lets the operation continue.
                    Case 100
                        Msg = MsgBox("Выявлено дублирование информации по реквизитам: " & vbCrLf & _
                                     SrcText & vbCrLf & _
                                     "Продолжить выполнение операции?" & vbCrLf _
                                     , MsgBoxStyle.OkCancel Or MsgBoxStyle.Information _
                                     , "Предупреждающее сообщение")
                        If Msg <> 1 Then
                            CheckControlDouble = False
                            Exit Function
                        End If

                    Case 0
                        CheckControlDouble = True

                End Select

            Catch exp As Exception
                ' After this message the function still returns True, the value set before the
                ' checks.
                MsgError("Ошибка при выполнении процедуры U_SPR_CONFIRM_CHECK_DOUBLE." & vbCrLf & exp.Message.ToString, Me.Text)

            Finally
                gConString.Close()
            End Try

        End If
    End Function

    'Проверка по Дате окончания исполнения обязательств по Контракту
    Private Function CHECK_D_END_PS(ByRef D_END As String) As Boolean
        Dim DA_AP As SqlDataAdapter
        Dim DS_AP As New DataSet
        Dim RC As Integer

        ' Starts False, so any RC other than 0, and any exception, makes the function return
        ' False.
        CHECK_D_END_PS = False

        Try
            'Загрузка данных в DA
            DA_AP = New SqlDataAdapter( _
                                    "EXECUTE U_CHECK_D_END " _
                                    & " @RESIDENT_ID  = " & RESIDENT_ID_Saved.ToString _
                                    & ",  @PS_ID        = " & PS_ID_Saved.ToString _
                                    & ", @D_OPER       = " & FormatDateForSQL(tbD_DOC.Text.Trim) _
                                    & ",  @D_END        = NULL " _
                                    & ",  @RC           = 0" _
                                    , gConString)

            'Заполнение DS_AP данными из DA_AP
            DA_AP.Fill(DS_AP)

            ' D_END is returned through the ByRef argument before RC is tested, so the caller can
            ' name the date in its warning even on failure; DBNull becomes an empty string.
            If IsDBNull(DS_AP.Tables(0).Rows(0).Item("D_END")) Then
                D_END = ""
            Else
                D_END = DS_AP.Tables(0).Rows(0).Item("D_END").ToString
            End If

            RC = CType(DS_AP.Tables(0).Rows(0).Item("RC"), Integer)

            'Чтение возвращаемого процедурой кода ошибки
            Select Case RC
                ' 10 means the passport was not found; the error is shown here, and the caller's
                ' own test of D_END decides whether a second message follows.
                Case 10
                    MsgError("Паспорт сделки не найден в базе данных.", Me.Text)
                    CHECK_D_END_PS = False
                    Exit Function

                ' 100 is a failed check without a message of its own; the caller builds the
                ' warning from D_END.
                Case 100
                    CHECK_D_END_PS = False
                    Exit Function

                Case 0
                    CHECK_D_END_PS = True
                    Exit Function
            End Select

        Catch exp As Exception
            MsgError("Ошибка при выполнении процедуры U_CHECK_D_END." & vbCrLf & exp.Message.ToString, Me.Text)

        Finally
            ' Runs on every path, including the Exit Function branches inside Try, leaving the
            ' shared connection closed.
            gConString.Close()
        End Try

    End Function

    'Проверка по Дате закрытия паспорта сделки
    Private Function CHECK_D_CLOSE_PS(ByRef D_CLOSE As String) As Boolean
        Dim DA_AP As SqlDataAdapter
        Dim DS_AP As New DataSet
        Dim RC As Integer

        ' Works like CHECK_D_END_PS, calling U_CHECK_D_CLOSE with the same resident, passport and
        ' document date and returning the closing date in D_CLOSE.
        CHECK_D_CLOSE_PS = False

        Try
            'Загрузка данных в DA
            DA_AP = New SqlDataAdapter( _
                                    "EXECUTE U_CHECK_D_CLOSE " _
                                    & " @RESIDENT_ID  = " & RESIDENT_ID_Saved.ToString _
                                    & ",  @PS_ID        = " & PS_ID_Saved.ToString _
                                    & ", @D_OPER       = " & FormatDateForSQL(tbD_DOC.Text.Trim) _
                                    & ",  @D_CLOSE      = NULL " _
                                    & ",  @RC           = 0" _
                                    , gConString)

            'Заполнение DS_AP данными из DA_AP
            DA_AP.Fill(DS_AP)

            If IsDBNull(DS_AP.Tables(0).Rows(0).Item("D_CLOSE")) Then
                D_CLOSE = ""
            Else
                D_CLOSE = DS_AP.Tables(0).Rows(0).Item("D_CLOSE").ToString
            End If

            RC = CType(DS_AP.Tables(0).Rows(0).Item("RC"), Integer)

            'Чтение возвращаемого процедурой кода ошибки
            Select Case RC
                Case 10
                    MsgError("Паспорт сделки не найден в базе данных.", Me.Text)
                    CHECK_D_CLOSE_PS = False
                    Exit Function

                Case 100
                    CHECK_D_CLOSE_PS = False
                    Exit Function

                Case 0
                    CHECK_D_CLOSE_PS = True
                    Exit Function
            End Select

        Catch exp As Exception
            MsgError("Ошибка при выполнении процедуры U_CHECK_D_CLOSE." & vbCrLf & exp.Message.ToString, Me.Text)

        Finally
            gConString.Close()
        End Try

    End Function

    'Проверка по Дате подписания ПС
    Private Function CHECK_D_PS(ByRef D_PS As String) As Boolean
        Dim DA_AP As SqlDataAdapter
        Dim DS_AP As New DataSet
        Dim RC As Integer

        ' Same flow as CHECK_D_END_PS with U_CHECK_D_PS; D_PS returns the passport signing date,
        ' which the caller shows when the document date is earlier.
        CHECK_D_PS = False

        Try
            'Загрузка данных в DA
            DA_AP = New SqlDataAdapter( _
                                    "EXECUTE U_CHECK_D_PS " _
                                    & " @RESIDENT_ID  = " & RESIDENT_ID_Saved.ToString _
                                    & ",  @PS_ID        = " & PS_ID_Saved.ToString _
                                    & ", @D_OPER       = " & FormatDateForSQL(tbD_DOC.Text.Trim) _
                                    & ",  @D_PS         = NULL " _
                                    & ",  @RC           = 0" _
                                    , gConString)

            'Заполнение DS_AP данными из DA_AP
            DA_AP.Fill(DS_AP)

            If IsDBNull(DS_AP.Tables(0).Rows(0).Item("D_PS")) Then
                D_PS = ""
            Else
                D_PS = DS_AP.Tables(0).Rows(0).Item("D_PS").ToString
            End If

            RC = CType(DS_AP.Tables(0).Rows(0).Item("RC"), Integer)

            'Чтение возвращаемого процедурой кода ошибки
            Select Case RC
                Case 10
                    MsgError("Паспорт сделки не найден в базе данных.", Me.Text)
                    CHECK_D_PS = False
                    Exit Function

                Case 100
                    CHECK_D_PS = False
                    Exit Function

                Case 0
                    CHECK_D_PS = True
                    Exit Function
            End Select

        Catch exp As Exception
            MsgError("Ошибка при выполнении процедуры U_CHECK_D_PS." & vbCrLf & exp.Message.ToString, Me.Text)

        Finally
            gConString.Close()
        End Try

    End Function

    'Проверка: Общая сумма по ПС меньше, чем сумма с учетом данного документа.
    Private Function CHECK_SUMK_PS(ByVal Mode As String,
                                   ByRef SUMK_PS As String,
                                   ByRef SUM_CONFIRM_PLUS As String,
                                   ByRef SUM_CONFIRM_MINUS As String) As Boolean

        Dim DA_AP As SqlDataAdapter
        Dim DS_AP As New DataSet
        Dim RC As Integer

        Dim NPP As String
        Dim SPR_ID As String
        Dim DIRECTION As String
        Dim [TYPE] As String

        ' Returns True only for RC 0; the three ByRef sums are filled from the result row before
        ' RC is tested, so the caller can show them in its warning after RC 100.
        CHECK_SUMK_PS = False

        Try
            'Задание значений полей для незаполненной записи
            If Mode = "ADD" Then
                ' A new record has no stored SPR_ID or NPP, so NULL is sent; otherwise the saved
                ' keys of the record being edited go in.
                SPR_ID = "NULL"
                NPP = "NULL"
            Else
                SPR_ID = SPR_ID_Saved.ToString
                NPP = NPP_Saved.ToString
            End If

            'Задание DIRECTION 
            If cmbDIRECTION.Text.Trim.Length = 0 Then
                ' Unlike CheckControlDouble, an empty direction is sent here as NULL, not as an
                ' empty string.
                DIRECTION = "NULL"
            Else
                DIRECTION = "'" & cmbDIRECTION.Text.Trim.Substring(0, 1).Replace("'", "''") & "'"
            End If

            'Задание TYPE
            If cmbTYPE.Text.Trim.Length = 0 Then
                [TYPE] = "NULL"
            Else
                ' Only the first character of the type text is sent, quoted, in the same way as
                ' DIRECTION.
                [TYPE] = "'" & cmbTYPE.Text.Trim.Substring(0, 1).Replace("'", "''") & "'"
            End If

            'Загрузка данных в DA
            DA_AP = New SqlDataAdapter( _
                                        "EXECUTE U_SPR_CONFIRM_CHECK_SUMK " _
                                        & " @RESIDENT_ID           = " & RESIDENT_ID_Saved.ToString _
                                        & ",  @PS_ID                 = " & PS_ID_Saved.ToString _
                                        & ", @VALK_SPR_CONFIRM      = '" & cmbVALK.Text.Trim.Replace("'", "''") & "'" _
                                        & ",  @SUMK_SPR_CONFIRM      = " & FormatSumForSQL(tbSUMK.Text.Trim) _
                                        & ", @KODD_SPR_CONFIRM      = '" & cmbKODD.Text.Trim.Replace("'", "''") & "'" _
                                        & ",  @DIRECTION_SPR_CONFIRM = " & DIRECTION _
                                        & ",  @TYPE_SPR_CONFIRM      = " & [TYPE] _
                                        & ",  @SPR_ID                = " & SPR_ID _
                                        & ",  @NPP                   = " & NPP _
                                        & ",  @SUMK_PS               = NULL " _
                                        & ",  @SUM_CONFIRM_PLUS      = NULL " _
                                        & ",  @SUM_CONFIRM_MINUS     = NULL " _
                                        & ",  @RC                    = 0" _
                                        , gConString)

            'Заполнение DS_AP данными из DA_AP
            DA_AP.Fill(DS_AP)

            ' Each sum is the DataRow text of the value and is shown to the user as is; DBNull
            ' becomes an empty string, and an empty SUMK_PS makes the caller abort without a
            ' warning.
            If IsDBNull(DS_AP.Tables(0).Rows(0).Item("SUMK_PS")) Then
                SUMK_PS = ""
            Else
                SUMK_PS = DS_AP.Tables(0).Rows(0).Item("SUMK_PS").ToString
            End If

            If IsDBNull(DS_AP.Tables(0).Rows(0).Item("SUM_CONFIRM_PLUS")) Then
                SUM_CONFIRM_PLUS = ""
            Else
                SUM_CONFIRM_PLUS = DS_AP.Tables(0).Rows(0).Item("SUM_CONFIRM_PLUS").ToString
            End If

            If IsDBNull(DS_AP.Tables(0).Rows(0).Item("SUM_CONFIRM_MINUS")) Then
                SUM_CONFIRM_MINUS = ""
            Else
                SUM_CONFIRM_MINUS = DS_AP.Tables(0).Rows(0).Item("SUM_CONFIRM_MINUS").ToString
            End If

            RC = CType(DS_AP.Tables(0).Rows(0).Item("RC"), Integer)

            'Чтение возвращаемого процедурой кода ошибки
            Select Case RC
                ' 10 means the passport or an earlier contract condition with this currency was
                ' not found; the error is shown here before returning False.
                Case 10
                    MsgError("Паспорт сделки или предыдущее условие контракта" & vbCrLf & _
                             "c указанным кодом валюты не найдены в базе данных.", Me.Text)
                    CHECK_SUMK_PS = False
                    Exit Function

                ' 100 returns False without a message; the caller builds its warning from the
                ' returned sums.
                Case 100
                    CHECK_SUMK_PS = False
                    Exit Function

                Case 0
                    CHECK_SUMK_PS = True
                    Exit Function
            End Select

        Catch exp As Exception
            MsgError("Ошибка при выполнении процедуры U_SPR_CONFIRM_CHECK_SUMK." & vbCrLf & exp.Message.ToString, Me.Text)
        Finally
            ' Closes the shared connection on every path, including the Exit Function branches
            ' inside Try.
            gConString.Close()
        End Try

    End Function

End Class
End Namespace
