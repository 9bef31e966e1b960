' Event handlers and helpers for a credit deal passport form: they move focus between tabs and
' fields on Enter, check the resident's details, look up reference codes, and call stored
' procedures. Picking a bank in cmbBanks refills the bank signatory list and, in add mode, the
' bank registration parts. btnAddBank_Click reloads the bank list and reselects the new bank,
' which fires that same refill. Most lookups read the row of a DataSet table at the combo's
' SelectedIndex, so each combo must list its items in the same order as those table rows. Priz_ADD
' (add mode versus edit mode) decides whether some fields are filled or checked.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

    'Дата паспорта сделки---------------------------------------------------------------------------------
    Private Sub tbD_PS_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS.TextChanged
        ' Each edit of the deal passport date is passed to FiltrInputDate along with the box
        ' itself.
        FiltrInputDate(tbD_PS)
    End Sub

    ''' <summary>
    ''' Every repaint selects the current row again, so the whole row stays highlighted after the
    ''' grid redraws.
    ''' </summary>
    Private Sub gridPS_PEREVOD_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridPS_PEREVOD.Paint
        ' CurrentRowIndex is -1 when there is no current row, and Select must not be called then.
        If gridPS_PEREVOD.CurrentRowIndex >= 0 Then
            gridPS_PEREVOD.Select(gridPS_PEREVOD.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Same row-highlighting as the transfer grid, applied to this grid.
    ''' </summary>
    Private Sub gridGRAF_VOZVR_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridGRAF_VOZVR.Paint
        If gridGRAF_VOZVR.CurrentRowIndex >= 0 Then
            gridGRAF_VOZVR.Select(gridGRAF_VOZVR.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Same row-highlighting as the transfer grid, applied to the loan grid.
    ''' </summary>
    Private Sub gridZAIM_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridZAIM.Paint
        If gridZAIM.CurrentRowIndex >= 0 Then
            gridZAIM.Select(gridZAIM.CurrentRowIndex)
        End If
    End Sub

    'Вид работ (услуг) или результатов интеллектуальной деятельности--------------------------------------------------------------------------------
    Private Sub cmbVID_USLUG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVID_USLUG.KeyDown
        ' On Enter the next step depends on btnTransh. If it is disabled, focus moves to the
        ' modification tab and its number box. Otherwise the transfer tab opens.
        If e.KeyCode = Keys.Enter Then
            If btnTransh.Enabled = False Then
                TabPS_Credit.SelectedTab = TabPS_MOD
                tbN_PS_DR.Focus()
            Else
                TabPS_Credit.SelectedTab = TabPS_PEREVOD
            End If
        End If
    End Sub

    Private Sub cmbVID_USLUG_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVID_USLUG.KeyPress
        'не реагировать на Enter после набора текста для поиска
        If e.KeyChar = Chr(Keys.Enter) Then
            ' Marks the Enter character as handled so it goes no further; KeyDown has already done
            ' the tab change for this key.
            e.Handled = True
        End If
    End Sub

    Private Sub cmbVID_USLUG_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.LostFocus
        If Len(cmbVID_USLUG.Text.Trim) <> 0 Then
            ' The selection is set only when FindStringExact finds a match, so unknown text is kept.
            ' Validated then reports the unknown code.
            If cmbVID_USLUG.FindStringExact(cmbVID_USLUG.Text.Trim) >= 0 Then
                ' FindStringExact runs twice, once to test for a match and once to assign it, so
                ' both calls must use the same trimmed text.
                cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindStringExact(cmbVID_USLUG.Text.Trim)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs after LostFocus. An empty combo passes without a check; any other text must match an
    ''' item exactly.
    ''' </summary>
    Private Sub cmbVID_USLUG_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.Validated
        If cmbVID_USLUG.Text.Trim.Length <> 0 Then
            ' FindStringExact returns -1 for text not in the list, so SelectedIndex becomes -1,
            ' which triggers the check below.
            cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindStringExact(cmbVID_USLUG.Text.Trim)
            If cmbVID_USLUG.SelectedIndex < 0 Then
                MsgError("Код вида работ, услуг, результатов интеллектуальной деятельности отсутствует в справочнике.", "Сообщение")
                ' Brings the contract details tab back to the front, so the focus call can reach
                ' the combo even if another tab was opened meanwhile.
                TabPS_Credit.SelectedTab = TabContractRekvizit
                cmbVID_USLUG.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The tooltip shows the NAME_USLUG column of the DS_VID_USLUG row at the combo's selected
    ''' index, which assumes the items and the rows share one order.
    ''' </summary>
    Private Sub cmbVID_USLUG_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbVID_USLUG.MouseMove
        If cmbVID_USLUG.SelectedIndex >= 0 Then
            TTKodUsl.SetToolTip(cmbVID_USLUG, DS_VID_USLUG.Tables(0).Rows(cmbVID_USLUG.SelectedIndex).Item("NAME_USLUG").ToString)
        End If
    End Sub

    Private Sub cmbVID_USLUG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.TextChanged
        ' Clears the tooltip once the text is emptied, so it does not keep showing the name of an
        ' earlier selection.
        If cmbVID_USLUG.Text.Trim.Length = 0 Then TTKodUsl.SetToolTip(cmbVID_USLUG, "")
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: name, then INN, then OGRN. The first failure beeps, shows a
    ''' warning, opens the resident tab, focuses the bad field and returns False. True comes back
    ''' only when all checks pass. KPP and the address fields are not checked here.
    ''' </summary>
    Private Function CheckResidentRekv() As Boolean
        CheckResidentRekv = False
        If tbNameR.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует наименование Участника ВЭД.", 48, Me.Text)
            TabPS_Credit.SelectedTab = TabResidentRekvizit
            tbNameR.Focus()
            Exit Function
        End If
        ' INN is required. Its trimmed length must be 10 or 12. For example, "12345" has length 5
        ' and is rejected by the ElseIf branch.
        If tbINN.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Идентификационный номер налогоплательщика (ИНН).", 48, Me.Text)
            TabPS_Credit.SelectedTab = TabResidentRekvizit
            tbINN.Focus()
            Exit Function
        ElseIf tbINN.Text.Trim.Length <> 0 And tbINN.Text.Trim.Length <> 10 And tbINN.Text.Trim.Length <> 12 Then
            Beep()
            MsgBox("Идентификационный номер налогоплательщика (ИНН) указан не полностью." & vbCrLf & "ИНН должен быть 10 или 12 символов.", 48, Me.Text)
            TabPS_Credit.SelectedTab = TabResidentRekvizit
            tbINN.Focus()
            Exit Function
        End If
        ' OGRN is optional, because an empty value skips the check. A non-empty OGRN must have 13
        ' or 15 characters, so a 14-character value is rejected.
        If tbOGRN.Text.Trim.Length <> 0 And tbOGRN.Text.Trim.Length <> 13 And tbOGRN.Text.Trim.Length <> 15 Then
            Beep()
            MsgBox("ОГРН Участника ВЭД указан не полностью." & vbCrLf & "ОГРН Участника ВЭД должен быть 13 или 15 символов.", 48, Me.Text)
            TabPS_Credit.SelectedTab = TabResidentRekvizit
            tbOGRN.Focus()
            Exit Function
        End If

        CheckResidentRekv = True
    End Function

    Private Sub tbNameR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNameR.GotFocus
        ' Leaves the text unselected when the box gets focus, so the first key pressed does not
        ' replace the whole value. The GotFocus handlers below do the same for each resident
        ' field.
        tbNameR.SelectionLength = 0
    End Sub
    Private Sub tbSub_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSub.GotFocus
        tbSub.SelectionLength = 0
    End Sub
    Private Sub tbRegion_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbRegion.GotFocus
        tbRegion.SelectionLength = 0
    End Sub
    Private Sub tbCity_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbCity.GotFocus
        tbCity.SelectionLength = 0
    End Sub
    Private Sub tbPunkt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPunkt.GotFocus
        tbPunkt.SelectionLength = 0
    End Sub
    Private Sub tbStreet_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbStreet.GotFocus
        tbStreet.SelectionLength = 0
    End Sub
    Private Sub tbHouse_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbHouse.GotFocus
        tbHouse.SelectionLength = 0
    End Sub
    Private Sub tbKorpus_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKorpus.GotFocus
        tbKorpus.SelectionLength = 0
    End Sub
    Private Sub tbOffice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbOffice.GotFocus
        tbOffice.SelectionLength = 0
    End Sub
    Private Sub tbOGRN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbOGRN.GotFocus
        tbOGRN.SelectionLength = 0
    End Sub

    Private Sub tbOGRN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbOGRN.TextChanged
        ' Each change to OGRN is passed to FiltrInputNumber; INN and KPP below follow the same
        ' pattern.
        FiltrInputNumber(tbOGRN)
    End Sub

    Private Sub tbINN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbINN.GotFocus
        tbINN.SelectionLength = 0
    End Sub

    Private Sub tbINN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbINN.TextChanged
        FiltrInputNumber(tbINN)
    End Sub

    Private Sub tbKPP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKPP.GotFocus
        tbKPP.SelectionLength = 0
    End Sub

    Private Sub tbKPP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKPP.TextChanged
        FiltrInputNumber(tbKPP)
    End Sub

    Private Sub tbNameR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNameR.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter is marked handled and focus moves to the next control in tab order. The
            ' arguments mean: forward, tab stops only, nested controls included, wrapping at the
            ' end. The other resident fields repeat this.
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbSub_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSub.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbRegion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbRegion.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbCity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbCity.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbPunkt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPunkt.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbStreet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbStreet.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbHouse_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbHouse.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbKorpus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKorpus.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbOffice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbOffice.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbOGRN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbOGRN.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbINN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbINN.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other resident fields, Enter on KPP (the last one) jumps to the foreign partner
    ''' tab and its partner list instead of going to the next control.
    ''' </summary>
    Private Sub tbKPP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKPP.KeyDown
        If e.KeyCode = Keys.Enter Then

            TabPS_Credit.SelectedTab = TabIn_PartnerRekvizit
            cmbListInPartner.Focus()

        End If
    End Sub

    Private Sub BtnRekvFromSprav_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnRekvFromSprav.Click
        ' Refills the resident tab from the reference directory; False is passed through to
        ' FillTabResidentRekvizit as given.
        FillTabResidentRekvizit(False)
    End Sub

    Private Sub cmbO_CLOSE_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbO_CLOSE.KeyDown
        If e.KeyCode = Keys.Enter Then

            ' The transfer number box is focused only when it is enabled; otherwise Enter moves on
            ' to the modification tab.
            If tbNPP_PS_PEREVOD.Enabled Then
                tbNPP_PS_PEREVOD.Focus()
            Else
                TabPS_Credit.SelectedTab = TabPS_MOD
                tbN_PS_MOD.Focus()
            End If

        End If
    End Sub

    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        ' The signatory list is rebuilt first, then the registration number parts are updated.
        FillTabPodpisi_FromBank()
        ChangeRegNumB_In_N_PS()
    End Sub

    ''' <summary>
    ''' The signatory fields are cleared first. A bank with no signatories, or no bank selected,
    ''' therefore leaves them empty rather than holding the previous bank's data.
    ''' </summary>
    Private Sub FillTabPodpisi_FromBank()
        tbDOLUpolnomB.Text = ""
        cmbFIOUpolnomB.Items.Clear()
        cmbFIOUpolnomB.Text = ""
        tbDatePodpisiB.Text = ""

        'заполняем список ФИО
        If cmbBanks.SelectedIndex >= 0 Then
            Try

                Dim SqlDataAdapter1 As SqlClient.SqlDataAdapter
                ' BANK_ID comes from the DS_Banks row at the combo's index and is passed as a
                ' parameter. Each FIO in the result becomes one combo item.
                SqlDataAdapter1 = New SqlClient.SqlDataAdapter("EXECUTE U_UPOLNOMB_SELECT @BANK_ID  = @BANK_ID", gConString)
                SqlDataAdapter1.SelectCommand.Parameters.AddWithValue("@BANK_ID", Trim(CStr(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("BANK_ID"))))

                DS_UpolnomBID.Clear()
                SqlDataAdapter1.Fill(DS_UpolnomBID, "U_UPOLNOMB")

                ' Exit Sub inside Try still runs the Finally block, so the connection is closed on
                ' this path too.
                If DS_UpolnomBID.Tables(0).Rows.Count <= 0 Then Exit Sub

                Dim i As Integer
                For i = 0 To DS_UpolnomBID.Tables(0).Rows.Count - 1
                    cmbFIOUpolnomB.Items.Add(DS_UpolnomBID.Tables(0).Rows(i)("FIO"))
                Next
            Catch ex As Exception
                ' A failure is reported to the user and swallowed, so the signatory combo may be
                ' left partly filled.
                MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMB_SELECT: " & ControlChars.CrLf & ex.Message.ToString, Me.Text)
            Finally
                gConString.Close()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Outside add mode the registration number and bank name fields keep their stored values; a
    ''' new bank choice changes only the signatories.
    ''' </summary>
    Private Sub ChangeRegNumB_In_N_PS()
        'Если ввод нового - то присвоим значения из DS_Banks
        If Priz_ADD Then

            If cmbBanks.SelectedIndex >= 0 Then
                ' REGNB is split in two: characters 0 to 3 go to tbRegN1 and characters 5 to 8 go
                ' to tbRegN2, skipping the character at position 4. For example, a REGNB of
                ' 1234-5678 gives 1234 and 5678.
                tbRegN1.Text = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("REGNB").ToString.Substring(0, 4)
                tbRegN2.Text = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("REGNB").ToString.Substring(5, 4)
                tbNAMEB_OFORM.Text = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("NAMEB_F").ToString
            Else
                tbRegN1.Text = ""
                tbRegN2.Text = ""
                tbNAMEB_OFORM.Text = ""
            End If
        End If


    End Sub

    Private Sub btnAddBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddBank.Click

            'Обнуляем глобальную переменную
            gLastAddedID.BANK_ID = 0

            'Вызываем форму ввода нового значения
            Dim FrmBankDV As New FrmBankD
            FrmBankD.Priz_ADD = True
            ' The shown code reads only gLastAddedID.BANK_ID after the dialog closes. A value
            ' above zero means a bank was added; resetting it to zero first keeps an older value
            ' from counting.
            FrmBankDV.ShowDialog()

            If gLastAddedID.BANK_ID > 0 Then
                cmbBanks.Items.Clear()

                'Перечитываем spBANK
                Dim ii As Integer
                ' The list is reloaded from the database. If Read_Banks_DS returns 0, the
                ' selection is cleared before the new row is looked for.
                If Read_Banks_DS(cmbBanks, DS_Banks) = 0 Then
                    cmbBanks.SelectedIndex = -1
                End If

                'Рассчитывает индекс введенной строки и выбираем введенную строку
                For ii = 0 To DS_Banks.Tables(0).Rows.Count - 1
                    ' Selecting the matching row fires SelectedIndexChanged, which reloads the
                    ' signatories and, in add mode, the registration fields. If no row matches,
                    ' the selection stays as the reload left it.
                    If DS_Banks.Tables(0).Rows(ii)("BANK_ID") = gLastAddedID.BANK_ID Then
                        cmbBanks.SelectedIndex = ii
                        Exit For
                    End If
                Next ii
            End If

    End Sub

    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on the bank combo moves straight to the contract code combo.
            cmbKodContract.Focus()
        End If
    End Sub

    Private Sub ChbPriz_Project_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChbPriz_Project.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on the project checkbox opens the resident details tab at the name field.
            TabPS_Credit.SelectedTab = TabResidentRekvizit
            tbNameR.Focus()
        End If
    End Sub

    Private Sub ChbPriz_Project_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChbPriz_Project.CheckedChanged
        ' The project label turns blue when the deal is marked as a project and back to black when
        ' it is not.
        If ChbPriz_Project.Checked = True Then
            LblProjectPS.ForeColor = Color.Blue
        Else
            LblProjectPS.ForeColor = Color.Black
        End If
    End Sub

    Private Sub BtnClrD_UnLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnClrD_UnLoad.Click
        Clear_D_UnLoad()
    End Sub

    Private Sub Clear_D_UnLoad()

        Dim Result As Integer
        Dim SqlDataAdapter1 As SqlClient.SqlDataAdapter
        Dim DsRetCode As New DataSet

        'Признак возврата Процедуры-------------------------------------------------------------
        Dim RC As Integer
        ' DefaultButton2 makes Cancel the default, so a stray Enter does not clear the date; only
        ' Ok goes on.
        Result = MsgBox("Вы действительно хотите очистить дату передачи проекта Паспорта сделки в Банк? ", _
                        MsgBoxStyle.ApplicationModal + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.OkCancel + MsgBoxStyle.Question, _
                        "Очистка даты передачи проекта Паспорта сделки в Банк")

        If Result = MsgBoxResult.Ok Then

            Try
                ' The resident and passport IDs are written straight into the command text, while
                ' the user name is passed as a parameter. @RC is sent as 0, and the procedure's
                ' result code is read from its returned rows.
                SqlDataAdapter1 = New SqlClient.SqlDataAdapter("EXECUTE U_PS_CLEAR_D_UNLOAD " _
                                                                 & " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString _
                                                                 & ", @PS_ID       = " & ID_Saved.ToString _
                                                                 & ", @USER_ID     = @USER_ID" _
                                                                 & ", @RC          = 0" _
                                                                 , gConString)
                SqlDataAdapter1.SelectCommand.Parameters.AddWithValue("@USER_ID", CStr(gAppUserName))
                SqlDataAdapter1.Fill(DsRetCode)
                ' RC is taken from the RC column of the first row of the first result table. If no
                ' row comes back, the access throws and the Catch below reports it.
                RC = Convert.ToInt32(DsRetCode.Tables(0).Rows(0)("RC"))

                ' RC 10 means the procedure failed, and RC 0 means success. Any other value is
                ' shown as an unhandled code, so if the procedure gets a new code, a Case must be
                ' added for it.
                Select Case RC
                    Case 10
                        MsgError("Ошибка при очищении даты передачи проекта Паспорта сделки в Банк.", "Очистка даты передачи проекта Паспорта сделки в Банк")
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", 64, "Очистка даты передачи проекта Паспорта сделки в Банк")
                        ' On success the passport list is reloaded at the current passport. The
                        ' date box is emptied and the button disabled, because there is nothing
                        ' left to clear.
                        FrmListPS.Load_Grid(GetCurPS_ID)
                        tbD_UnLoad.Text = ""
                        BtnClrD_UnLoad.Enabled = False
                    Case Else
                        MsgError("Необработанный код возврата процедуры U_PS_CLEAR_D_UNLOAD: " & RC.ToString, "Сообщение для программиста")
                End Select

            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_PS_CLEAR_D_UNLOAD: " & ControlChars.CrLf & ex.Message.ToString, "Очистка даты передачи проекта Паспорта сделки в Банк")
            Finally
                gConString.Close()
            End Try

        End If
    End Sub

    Private Sub cmbF2_R62_G1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbF2_R62_G1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves on to the next control, as in the resident fields.
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbF2_R62_G1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbF2_R62_G1.SelectedIndexChanged
        ' sNameV is read after the call, so VALW_GetName returns the currency name through that
        ' argument. An empty code clears the name box.
        Dim sNameV As String
        If cmbF2_R62_G1.Text.Trim.Length > 0 Then
            VALW_GetName(cmbF2_R62_G1.Text.Trim, sNameV)
            tbNAMEV.Text = sNameV
        Else
            tbNAMEV.Text = ""
        End If
    End Sub

    Private Sub cmbF2_R62_G1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbF2_R62_G1.TextChanged
        Dim sNameV As String
        'Для того, чтобы начальное заполнение не сбрасывалось на "" (при = 0)
        If Priz_ADD = False Then
            If cmbF2_R62_G1.Text.Trim.Length > 0 Then
                VALW_GetName(cmbF2_R62_G1.Text.Trim, sNameV)
                tbNAMEV.Text = sNameV
            Else
                tbNAMEV.Text = ""
            End If
        End If
    End Sub

    Private Sub cmbF2_R62_G1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbF2_R62_G1.Validated
        Dim sNameV As String
        ' The directory check runs only in edit mode. In add mode an unknown currency code is not
        ' flagged by this handler.
        If Priz_ADD = False Then
            'Проверяем, что код валюты есть в справочнике и наименование валюты-получателя платежа за работы (услуги)
            If cmbF2_R62_G1.Text.Trim.Length > 0 Then
                VALW_GetName(cmbF2_R62_G1.Text.Trim, sNameV)
                tbNAMEV.Text = sNameV
                ' An empty name means the code is not in the currency directory. The error is
                ' shown and focus goes back to the combo.
                If sNameV.Trim.Length = 0 Then
                    MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
                    cmbF2_R62_G1.Focus()
                End If
            Else
                tbNAMEV.Text = ""
            End If
        End If
    End Sub

    Private Sub btnAddZadol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddZadol.Click
        ' The add dialog is opened after Priz_ADD = True, the resident and passport IDs, and
        ' Priz_138I = True are set on FrmZADOLD.
        Dim FormZadolAdd As New FrmZADOLD
        FrmZADOLD.Priz_ADD = True
        FrmZADOLD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmZADOLD.PS_ID_Saved = ID_Saved
        FrmZADOLD.Priz_138I = True
        FormZadolAdd.ShowDialog()
    End Sub

    Private Sub btnEditZadol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditZadol.Click
        Dim FormZadolAdd As New FrmZADOLD
        FrmZADOLD.Priz_ADD = False
        FrmZADOLD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmZADOLD.PS_ID_Saved = ID_Saved
        ' The record ID is read from the IZM_ID column of the grid's current row. The column index
        ' is looked up by name, so reordering the grid's columns does not break this.
        FrmZADOLD.ID_Saved = CInt(gridZADOL.Item(gridZADOL.CurrentRowIndex, GetColNumberByName(tsgridZADOL, tsgridZADOLColumnsCount, "IZM_ID")))
        FrmZADOLD.Priz_138I = True
        FormZadolAdd.ShowDialog()
    End Sub

    ''' <summary>
    ''' Deletion opens no dialog. The same IDs are set on FrmZADOLD and DeleteZadol is called
    ''' directly for the current grid row, with no confirmation in this handler.
    ''' </summary>
    Private Sub btnDelZadol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelZadol.Click

        FrmZADOLD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmZADOLD.PS_ID_Saved = ID_Saved
        FrmZADOLD.ID_Saved = CInt(gridZADOL.Item(gridZADOL.CurrentRowIndex, GetColNumberByName(tsgridZADOL, tsgridZADOLColumnsCount, "IZM_ID")))
        FrmZADOLD.Priz_138I = True
        FrmZADOLD.DeleteZadol()
    End Sub

End Class
End Namespace
