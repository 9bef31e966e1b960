' Lets the user cancel payment distributions in bulk for one resident or all, one contract or all,
' and optionally only those last distributed within a date-time range, by running the stored
' procedure U_CANCEL_RASPRED_ALL. btnRun_Click validates through Check, asks for two
' confirmations, and stores the chosen IDs in shared fields. It then calls Cancel_Raspred, which
' runs the procedure and adds to MsgFinal and cntAll, and finally reloads the grids of
' FrmSPR_CONFIRM, FrmPD and FrmOplata when needed. Both combos keep a "< все >" entry at index 0,
' so a dataset row is found at SelectedIndex - 1.
Imports System.Data.SqlClient
Imports System.Globalization

Namespace VELVATIX
Public Class FrmAllRASPREDCancel

    ''' <summary>
    ''' Set by btnRun_Click just before Cancel_Raspred reads them; 0 is the value sent when the
    ''' "&lt; все &gt;" entry is selected.
    ''' </summary>
    Public Shared RESIDENT_ID As Integer = 0
    Public Shared DOG_ID As Integer = 0

    Public Shared DBEG As String = ""
    Public Shared DEND As String = ""

    Public Shared OST_NOTRASPRED As Integer = 0

    ''' <summary>
    ''' Filled by the VK readers; row order matches the combo items after the placeholder, so combo
    ''' index n maps to row n - 1.
    ''' </summary>
    Dim DS_Residents As New DataSet
    Dim DS_DOG As New DataSet


    ''' <summary>
    ''' Reset in btnRun_Click and completed by Cancel_Raspred with the cancelled count, so the final
    ''' message and the grid-reload decision depend on that order.
    ''' </summary>
    Dim MsgFinal As String = ""
    Dim cntAll As Integer = 0
    ''' <summary>
    ''' Shown permanently in TxtWarning and reused as the first of the two confirmation prompts.
    ''' </summary>
    Dim MsgWarning1 As String = "Внимание!" + vbNewLine + "Не рекомендуется использовать массовую отмену распределения, если Вы выполняете распределение вручную!" + vbNewLine + "Ранее выполненное распределение будет безвозвратно утеряно без возможности восстановления!"

    ''' <summary>
    ''' The placeholder is added before Read_Residents so it stays at index 0. On a nonzero return
    ''' code the combo is emptied and setup stops. Setting SelectedIndex to 0 fires
    ''' cmbResidents_SelectedIndexChanged, which already rebuilds cmbDOGOVOR.
    ''' </summary>
    Private Sub FrmAllRASPREDCancel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TxtWarning.Text = MsgWarning1

        Dim RC As Integer
        cmbResidents.Items.Clear()
        cmbResidents.Items.Add("< все >")

        DS_Residents.Clear()

        RC = VK.Read_Residents(cmbResidents, DS_Residents)

        If RC <> 0 Then
            cmbResidents.Items.Clear()
            Exit Sub
        End If
        cmbResidents.SelectedIndex = 0
        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Items.Add("< все >")
        cmbDOGOVOR.SelectedIndex = 0

        ' Time pickers stay disabled until a date is typed; the tbBEG/tbEND handlers switch them
        ' on.
        dtpBEG.Enabled = False
        dtpEND.Enabled = False

        ' Users in the AUDIT role may open the form but cannot run the cancellation.
        If gUserRole = "AUDIT" Then
            btnRun.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Toggles the input controls around a run. GbDate is enabled only when enabling and ChkCancel
    ''' is checked, matching ChkCancel_CheckedChanged.
    ''' </summary>
    Private Sub SetFormEnabled(ByVal pBool As Boolean)
        GbResidents.Enabled = pBool
        GbDogovor.Enabled = pBool
        ChkCancel.Enabled = pBool
        If pBool = True And ChkCancel.Checked = True Then
            GbDate.Enabled = True
        Else
            GbDate.Enabled = False
        End If
        TxtWarning.Enabled = pBool
        btnRun.Enabled = pBool
        btnClear.Enabled = pBool
        btnClose.Enabled = pBool

        ' Reapplied here so that re-enabling after a run does not give AUDIT users a working
        ' btnRun.
        If gUserRole = "AUDIT" Then
            btnRun.Enabled = False
        End If
    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click

        ' Builds the scope message from the selections. For example, a chosen resident with
        ' contract index 0 gives the "all contracts" wording, and the date clause is added only
        ' when ChkCancel is checked.
        Dim MsgConfirmRun As String = "Внимание!" + vbNewLine + vbNewLine
        If cmbResidents.SelectedIndex > 0 Then
            MsgConfirmRun = MsgConfirmRun + "Массовая отмена распределения будет выполнена для Участника ВЭД: " + " " + cmbResidents.Text.Trim + "," + vbNewLine + vbNewLine
            If cmbDOGOVOR.SelectedIndex > 0 Then
                MsgConfirmRun = MsgConfirmRun + "по Договору (контракту): " + " " + cmbDOGOVOR.Text.Trim
            Else
                MsgConfirmRun = MsgConfirmRun + "по всем Договорам (контрактам)"
            End If
        Else
            MsgConfirmRun = MsgConfirmRun + "Массовая отмена распределения будет выполнена для всех Участников ВЭД," + vbNewLine + vbNewLine + "по всем Договорам (контрактам)"
        End If
        If ChkCancel.Checked = True Then
            MsgConfirmRun = MsgConfirmRun + "," + vbNewLine + vbNewLine + "c ограничением по дате и времени последнего распределения ПД на Платежи"
        End If
        MsgConfirmRun = MsgConfirmRun + "." + vbNewLine + vbNewLine + vbNewLine + "Подтвердите выполнение операции массовой отмены распределения ПД на Платежи."

        Dim MsgConfirmCancel As String = MsgWarning1 + vbNewLine + vbNewLine + vbNewLine + "Подтвердите выполнение операции массовой отмены распределения ПД на Платежи."

        ' Order is validation, general warning, then scope confirmation. DefaultButton2 makes
        ' Cancel the default answer in both prompts.
        If Check() = False Then Exit Sub
        If MsgBox(MsgConfirmCancel, MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.OkCancel, Me.Text) <> MsgBoxResult.Ok Then
            Exit Sub
        End If
        If MsgBox(MsgConfirmRun, MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.OkCancel, Me.Text) <> MsgBoxResult.Ok Then
            Exit Sub
        End If

        ' Controls are disabled and repainted before the procedure call, which runs synchronously
        ' on the UI thread.
        SetFormEnabled(False)
        Me.Refresh()

        RESIDENT_ID = 0
        If cmbResidents.Text.Trim.Length <> 0 Then
            If cmbResidents.SelectedIndex > 0 Then RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1)("RESIDENT_ID")
        End If

        DOG_ID = 0
        If cmbDOGOVOR.SelectedIndex > 0 Then DOG_ID = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1)("DOG_ID")

        ' Holds the text "NULL" when no date is entered; Cancel_Raspred builds its date parameters
        ' through GetDateTimeValue.
        DBEG = "NULL"
        If tbBEG.Text.Length > 0 Then DBEG = FormatDateForSQL2(tbBEG.Text.Trim + " " + dtpBEG.Text.Trim)

        DEND = "NULL"
        If tbEND.Text.Length > 0 Then DEND = FormatDateForSQL2(tbEND.Text.Trim + " " + dtpEND.Text.Trim)

        cntAll = 0

        MsgFinal = "Отмена распределения ПД на Платежи завершена." + vbNewLine + vbNewLine + "Всего отменено распределений: "
        Cancel_Raspred()
        MsgBox(MsgFinal, MsgBoxStyle.Information, Me.Text)

        ' Grids are reloaded only if something was cancelled and the run covered the current
        ' resident, either all residents (0) or the one GetCurRESIDENT_ID returns.
        If cntAll > 0 And (RESIDENT_ID = 0 Or RESIDENT_ID = GetCurRESIDENT_ID()) Then
            FrmSPR_CONFIRM.Load_Grid(GetCurSPR_CONFIRM_PD_ID)

            FrmPD.Load_Grid(GetCurPD_ID)

            FrmOplata.Load_Grid(GetCurOPL_ID)

        End If

        SetFormEnabled(True)
        Me.Refresh()


    End Sub

    ''' <summary>
    ''' Returns False after showing a message, and for date rules focusing the offending box, on the
    ''' first rule that fails. A contract list is required; the date rules apply only when ChkCancel
    ''' is checked.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False

        ' cmbDOGOVOR is emptied when loading residents or contracts fails, so this blocks a run
        ' with no data.
        If cmbDOGOVOR.Items.Count < 1 Then
            Beep()
            MsgBox("Отсутствует информация для отмены распределения.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            Exit Function
        End If

        If ChkCancel.Checked = True Then
            ' At least one bound is required; either bound alone is accepted.
            If tbBEG.Text.Trim.Length = 0 And tbEND.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Укажите Диапазон даты и времени выполнения последнего распределения ПД на Платежи.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                tbBEG.Focus()
                Exit Function
            End If
            ' Each entered date is compared, via FormatDateForEqual, against the fixed limit shown
            ' in the message.
            If tbBEG.Text.Trim.Length > 0 And FormatDateForEqual(tbBEG.Text) > FormatDateForEqual("06.06.2079") Then
                Beep()
                MsgBox("Значение даты не должно превышать 06.06.2079.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                tbBEG.Focus()
                Exit Function
            End If
            If tbEND.Text.Trim.Length > 0 And FormatDateForEqual(tbEND.Text) > FormatDateForEqual("06.06.2079") Then
                Beep()
                MsgBox("Значение даты не должно превышать 06.06.2079.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                tbEND.Focus()
                Exit Function
            End If

            ' With both bounds set, the FormatDateForSQL2 values of date plus time must not put
            ' the start after the end.
            If tbBEG.Text.Trim.Length > 0 And tbEND.Text.Trim.Length > 0 Then
                If FormatDateForSQL2(tbBEG.Text + " " + dtpBEG.Text.Trim) > FormatDateForSQL2(tbEND.Text + " " + dtpEND.Text.Trim) Then
                    Beep()
                    MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                    tbBEG.Focus()
                    Exit Function
                End If
            End If
        End If

        Check = True

    End Function

    ''' <summary>
    ''' Runs U_CANCEL_RASPRED_ALL with the IDs written into the command text and the dates and user
    ''' name sent as parameters. It reads RC and CNT_ALL from the first row of the last result
    ''' table. Any exception, including a missing table or row, shows an error and leaves cntAll at
    ''' 0, so no grids are reloaded.
    ''' </summary>
    Private Sub Cancel_Raspred()
        Dim da As SqlDataAdapter
        Dim ds_Conf As New DataSet
        Dim RC As Integer = 0

        Try
            da = New SqlDataAdapter("EXECUTE U_CANCEL_RASPRED_ALL  @RESIDENT_ID      = " + RESIDENT_ID.ToString() + ",  " +
                                                                  "@DOG_ID           = " + DOG_ID.ToString() + ",  " +
                                                                  "@DATE_BEGIN       = @DATE_BEGIN,  " +
                                                                  "@DATE_END         = @DATE_END,  " +
                                                                  "@USER_ID          = @USER_NAME,  " +
                                                                  "@RC               = 0", gConString)
            da.SelectCommand.Parameters.Add("@DATE_BEGIN", SqlDbType.DateTime).Value = GetDateTimeValue(tbBEG, dtpBEG)
            da.SelectCommand.Parameters.Add("@DATE_END", SqlDbType.DateTime).Value = GetDateTimeValue(tbEND, dtpEND)
            ' A missing gAppUserName is sent as an empty string instead of Nothing.
            da.SelectCommand.Parameters.AddWithValue("@USER_NAME", If(gAppUserName, ""))

            ds_Conf.Clear()

            ' 300-second timeout, since the procedure may cancel many distributions at once.
            da.SelectCommand.CommandTimeout = 300

            da.Fill(ds_Conf)

            RC = Convert.ToInt32(ds_Conf.Tables(ds_Conf.Tables.Count - 1).Rows(0)("RC"))

            ' Codes 10 and 0 both continue to the count lines below; any other code exits before
            ' MsgFinal receives a count.
            Select Case RC
                Case 10
                    MsgError("Ошибка при выполнении массовой отмены распределения ПД на Платежи." + vbNewLine + "Отмена распределения не выполнена.", Me.Text)
                Case 0
                Case Else
                    MsgError("Необработанный код возврата процедуры U_CANCEL_RASPRED_ALL: " + RC.ToString(), "Сообщение для программиста")
                    Exit Sub
            End Select

            'Количество отмененных распределений
            MsgFinal = MsgFinal + ds_Conf.Tables(ds_Conf.Tables.Count - 1).Rows(0)("CNT_ALL").ToString + vbNewLine
            cntAll = cntAll + ds_Conf.Tables(ds_Conf.Tables.Count - 1).Rows(0)("CNT_ALL")


        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_CANCEL_RASPRED_ALL:" + vbNewLine + ex.Message.ToString, "Сообщение об ошибке")

        Finally
            ' Runs on every path, including the early Exit Sub for unknown codes.
            gConString.Close()

        End Try
    End Sub

    ''' <summary>
    ''' An empty date box gives DBNull, sent to SQL as NULL. Otherwise the date and picker time are
    ''' parsed as "d.M.yyyy HH:mm": day and month may lack leading zeros, the year has four digits,
    ''' and the hour is 24-hour. Text that does not match throws, and Cancel_Raspred reports it.
    ''' </summary>
    Private Function GetDateTimeValue(ByVal pDate As TextBox, ByVal pTime As DateTimePicker) As Object
        If pDate.Text.Length = 0 Then Return DBNull.Value
        Return Date.ParseExact(pDate.Text.Trim + " " + pTime.Text.Trim, "d.M.yyyy HH:mm", CultureInfo.InvariantCulture)
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub FrmAllRASPREDCancel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter key presses are marked handled at form level; the KeyDown handlers below do the
        ' field-to-field moves.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        FindInCmb(Me.cmbResidents, True)
    End Sub

    ''' <summary>
    ''' Enter moves focus through residents, contracts, ChkCancel, the date boxes, and back to
    ''' residents.
    ''' </summary>
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbDOGOVOR.Focus()
        End If
    End Sub

    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        Fill_DOGOVOR_For_AllRASPREDCancel()
    End Sub

    ''' <summary>
    ''' Rebuilds the contract list for the selected resident. It first resets to the single
    ''' placeholder and loads contracts only for a real resident, keeping the loaded rows in DS_DOG
    ''' for btnRun_Click. A failed load empties the combo, which then fails Check.
    ''' </summary>
    Private Sub Fill_DOGOVOR_For_AllRASPREDCancel()


        Dim RESID As Integer = 0
        Dim RC As Integer
        Dim MODE_CASH_ID As String = "12349"

        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Items.Add("< все >")
        cmbDOGOVOR.SelectedIndex = 0

        If cmbResidents.SelectedIndex > 0 Then

            If cmbResidents.SelectedIndex > 0 Then RESID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1)("RESIDENT_ID")

            RC = VK.Read_DOGOVOR_For_Reports(cmbDOGOVOR, DS_DOG, RESID, 0, MODE_CASH_ID)
            If RC = 0 Then
                cmbDOGOVOR.SelectedIndex = 0
            Else
                cmbDOGOVOR.Items.Clear()
            End If
        End If

        ' Search is useful only when real contracts exist beyond the placeholder.
        If cmbDOGOVOR.Items.Count > 1 Then
            btnFindDOGOVOR.Enabled = True
        Else
            btnFindDOGOVOR.Enabled = False
        End If

    End Sub


    Private Sub cmbDOGOVOR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDOGOVOR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ChkCancel.Focus()
        End If
    End Sub

    Private Sub btnFindDOGOVOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDOGOVOR.Click
        FindInCmb(Me.cmbDOGOVOR, False)
    End Sub


    ''' <summary>
    ''' FiltrInputDate runs on every edit, and the time picker is enabled exactly while date text is
    ''' present.
    ''' </summary>
    Private Sub tbBEG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBEG.TextChanged
        FiltrInputDate(Me.tbBEG)
        If tbBEG.Text.Trim.Length = 0 Then
            dtpBEG.Enabled = False
        Else
            dtpBEG.Enabled = True
        End If

    End Sub

    Private Sub tbBEG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbBEG.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbEND_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbEND.TextChanged

        FiltrInputDate(Me.tbEND)
        If tbEND.Text.Trim.Length = 0 Then
            dtpEND.Enabled = False
        Else
            dtpEND.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' With no end date the time picker is skipped and Enter wraps focus to the residents combo.
    ''' </summary>
    Private Sub tbEND_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbEND.KeyDown
        If dtpEND.Enabled Then
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                SelectNextControl(CType(sender, Control), True, True, True, True)
            End If
        Else
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                cmbResidents.Focus()
            End If
        End If
    End Sub

    Private Sub dtpBEG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpBEG.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub dtpEND_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpEND.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    ''' <summary>
    ''' On leaving an empty date box its time resets to 00:00 and locks, so a stale time is not
    ''' combined with a later date.
    ''' </summary>
    Private Sub tbBEG_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBEG.LostFocus
        FormatInputDate(Me.tbBEG)
        If tbBEG.Text.Length > 0 Then
            dtpBEG.Enabled = True
        Else
            dtpBEG.Text = "00:00"
            dtpBEG.Enabled = False
        End If
    End Sub

    Private Sub tbEND_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbEND.LostFocus
        FormatInputDate(Me.tbEND)
        If tbEND.Text.Length > 0 Then
            dtpEND.Enabled = True
        Else
            dtpEND.Text = "00:00"
            dtpEND.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Setting the resident index to 0 reloads the contract placeholder through the change handler.
    ''' The explicit date resets cover the case where ChkCancel was already unchecked and its
    ''' handler does not fire.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        cmbResidents.SelectedIndex = 0
        cmbDOGOVOR.SelectedIndex = 0
        ChkCancel.Checked = False

        tbBEG.Text = ""
        tbEND.Text = ""
        dtpBEG.Text = "00:00"
        dtpEND.Text = "00:00"
    End Sub

    ''' <summary>
    ''' Unchecking wipes the range, because GetDateTimeValue reads the text boxes whether or not
    ''' ChkCancel is checked.
    ''' </summary>
    Private Sub ChkCancel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkCancel.CheckedChanged
        GbDate.Enabled = ChkCancel.Checked
        If ChkCancel.Checked = False Then
            tbBEG.Text = ""
            tbEND.Text = ""
            dtpBEG.Text = "00:00"
            dtpEND.Text = "00:00"
        End If
    End Sub

    ''' <summary>
    ''' When tbBEG is enabled, Enter goes on to it; otherwise focus wraps to the residents combo.
    ''' </summary>
    Private Sub ChkCancel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkCancel.KeyDown
        If tbBEG.Enabled Then
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                SelectNextControl(CType(sender, Control), True, True, True, True)
            End If
        Else
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                cmbResidents.Focus()
            End If
        End If
    End Sub
End Class
End Namespace
