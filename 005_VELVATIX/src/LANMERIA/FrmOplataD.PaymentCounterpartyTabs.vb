' Prepares a payment entry dialog for the next payment, deletes a stored payment through a stored
' procedure, and keeps the counterparty, bank, currency, country and amount controls consistent
' while the user edits them. The counterparty and bank combos are filled from DS_IN_PARTNER and
' DS_IN_PART_BANKS with a blank first item, so combo index n refers to dataset row n - 1. Picking
' a counterparty reloads its banks, and picking a bank copies its country into the country combos.
' The currency and country code combos are paired with name combos through mirrored SelectedIndex
' values. The database routines close the shared gConString connection in Finally blocks whether
' or not the query succeeded.
Namespace LANMERIA
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gets the form ready for the next payment. The payment-order number is stepped on every call,
    ''' while the other inputs are reset only when Priz_Clear_Fields is set.
    ''' </summary>
    Private Sub Clear_Window()
        'добавить 1 в номер ПП
        Try
            ' For example, "17" becomes "18". Text that CInt cannot convert, such as an empty box,
            ' raises an error, and the number is left blank instead.
            tbNPP.Text = CStr(CInt(tbNPP.Text) + 1)
        Catch ex As Exception
            tbNPP.Text = ""
        End Try

        ' Setting SelectedIndex to -1 removes the selection. The editable combos cmbPS and
        ' cmbKODOP also get their Text cleared, so no typed value survives.
        If Priz_Clear_Fields Then
            '===========================================
            ' поля ввода 
            '===========================================
            tbSUMP.Text = ""
            tbSUMK.Text = ""
            tbKKURS.Text = ""
            tbD_REFER.Text = ""
            tbN_REFER.Text = ""
            tbD_PLAT.Text = ""
            tbN_PLAT.Text = ""
            tbN_PS_OLD.Text = ""
            tbN_KONTR.Text = ""
            tbPRIM.Text = ""
            cmbPS.Text = ""                 'Выбранный номер паспорта сделки
            cmbPS.SelectedIndex = -1        'Индекс выбранного номера паспорта сделки
            cmbDIRECTION.SelectedIndex = -1 'Индекс выбранного направления движения средств на счетах в др.банках
            cmbBanks.SelectedIndex = -1 'Индекс в списке "Наименование банков" 
            cmbNumSchet.SelectedIndex = -1  'Индекс выбранного номер счета
            cmbKODOP.Text = ""                      'Код операции 
            cmbKODOP.SelectedIndex = -1             'Индекс в списке "Код операции"
            ' Clearing a currency or country code combo also clears its name partner through the
            ' SelectedIndexChanged handlers below; both are still reset here explicitly.
            cmbVALP.SelectedIndex = -1      'Выбранный код валюты вал.контр
            cmbNameVALP.SelectedIndex = -1  'Выбранное наименование валюты
            cmbVALK.SelectedIndex = -1      'Выбранный код валюты вал.кред
            cmbNameVALK.SelectedIndex = -1  'Выбранное наименование валюты
            cmbCountry.SelectedIndex = -1   'Выбранный код страны
            CmbNameCountry.SelectedIndex = -1   'Выбранное наименование страны
            cmbTYPE.SelectedIndex = -1          'Выбранный код по структуре документа
            cmbTYPE_99010.SelectedIndex = -1    'Выбранный код по номеру пункта Указания Банка России №99010-У
            ChkPRIZ_OUT.Checked = False         'Признак нерезиденты, маскирующие вывоз наличности за рубеж (НМВ)
            cmbListInPartner.SelectedIndex = -1     'Выбранный получатель\плательщик средств
            cmbIN_PART_BANKS.SelectedIndex = -1     'Выбранный корреспондент
            tbD_VAL.Text = ""                       'Дата последнего пересмотра сумм обязательств (прав) в ин.валюте
            cmbKOD_VAL.SelectedIndex = -1           'Выбранный код валюты последнего пересмотра сумм обязательств (прав) в ин.валюте
            cmbNameKOD_VAL.SelectedIndex = -1       'Выбранное наименование валюты последнего пересмотра сумм обязательств (прав) в ин.валюте
            tbSUM_VAL.Text = ""                     'Сумма последнего пересмотра сумм обязательств (прав) в ин.валюте
            cmbVID_USLUG.SelectedIndex = -1     'вид услуги
            cmbVID_DIRECTION.SelectedIndex = -1 'направление движения средств
            tbPRIM_USL.Text = ""                'примечание на платеж
            tbPRIM_BANK.Text = ""               'примечание для банков корреспондентов

        End If
    End Sub
    ''' <summary>
    ''' Deletes the payment identified by RESIDENT_ID_Saved and ID_Saved once the user confirms.
    ''' U_OPLATA_DELETE reports its outcome in an RC column, which is turned into a message, and
    ''' only RC 0 refreshes the payment list.
    ''' </summary>
    Public Shared Sub DeleteOplata()
        Dim RC As Integer 'Возврат
        Dim dsU_OPLATA As New DataSet 'Таблица с ключ. полем
        Dim daU_OPLATA As SqlClient.SqlDataAdapter
        Dim mes As Integer
        Dim exe As Exception

        ' Only OK continues. DefaultButton2 makes Cancel the default, so pressing Enter alone
        ' aborts the deletion.
        mes = MsgBox("Вы действительно хотите удалить Платёж ?", MsgBoxStyle.OKCancel + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, "Удаление Платежа")
        If mes <> MsgBoxResult.Ok Then Exit Sub
        Try
            Try
                ' Values are bound as parameters, not pasted into the command text. @RC is passed
                ' as 0, and the outcome is read back from the returned row.
                daU_OPLATA = New SqlClient.SqlDataAdapter("EXECUTE U_OPLATA_DELETE " & _
                                " @RESIDENT_ID = @RESIDENT_ID" & _
                                ", @OPL_ID      = @OPL_ID" & _
                                ", @USER_ID	    = @USER_ID" & _
                                ",  @RC          = 0", gConString)
                daU_OPLATA.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
                daU_OPLATA.SelectCommand.Parameters.AddWithValue("@OPL_ID", ID_Saved)
                daU_OPLATA.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName.ToString)

                daU_OPLATA.Fill(dsU_OPLATA)
                'Возврат
                RC = dsU_OPLATA.Tables(0).Rows(0)("RC")
                ' Codes 300 and 310 block the deletion because the payment is already distributed.
                ' Codes 10, 50 and 100 report a failed deletion, a failed removal of
                ' graphic-document links, or a failed event registration. Any other code is shown
                ' with its value.
                Select Case RC
                    Case 10
                        MsgError("Ошибка при удалении Платежа.", "Удаление Платежа")
                    Case 50
                        MsgError("Ошибка при удалении ссылок на графические документы.", "Удаление Платежа")
                    Case 100
                        MsgError("Ошибка при регистрации события.", "Удаление Платежа")
                    Case 300
                        MsgError("Удалять Платёж нельзя, так как есть распределение на ПД.", "Удаление Платежа")
                    Case 310
                        MsgError("Удалять Платёж нельзя, так как есть распределение на Возврат.", "Удаление Платежа")
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, "Удаление Платежа")
                        ' Reloads the grid of FrmOplata with argument 0 so the removed payment no
                        ' longer appears.
                        FrmOplata.Load_Grid(0)
                    Case Else
                        MsgError("Необработанный код возврата: " & RC.ToString, "Сообщение для программиста")
                End Select
            Catch exe
                MsgError("Ошибка при удалении Платежа." & vbCrLf & exe.Message.ToString, "Удаление Платежа")
            End Try
        Finally
            ' Runs after both success and failure. The Cancel path exits before the Try, so it
            ' never reaches this line.
            gConString.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Reads the deal-passport record with id intPS_IS through U_PS_SELECT_BY_ID and copies its
    ''' N_KONTR and N_PS_OLD columns into the two given text boxes, turning database nulls into
    ''' empty text. Both boxes change even though one is passed ByVal, because a TextBox argument is
    ''' a reference to the control.
    ''' </summary>
    Private Sub ReadPS_NKONTR_NPSOLD(ByVal intPS_IS As Integer, ByRef N_KONTR As TextBox, ByVal N_PS_OLD As TextBox)
        Dim dsU_PS As New DataSet 'Таблица с ключ. полями
        Dim daU_PS As SqlClient.SqlDataAdapter
        Dim myexe As Exception

        Try
            daU_PS = New SqlClient.SqlDataAdapter("EXECUTE U_PS_SELECT_BY_ID " & _
                                                  " @RESIDENT_ID = @RESIDENT_ID" & _
                                                  ", @PS_ID       = @PS_ID", gConString)
            daU_PS.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            daU_PS.SelectCommand.Parameters.AddWithValue("@PS_ID", intPS_IS)
            daU_PS.Fill(dsU_PS)

            ' Exactly one row counts as found. Zero rows or several rows clear both boxes and show
            ' a not-found message.
            If dsU_PS.Tables(0).Rows.Count = 1 Then
                If IsDBNull(dsU_PS.Tables(0).Rows(0)("N_KONTR")) Then
                    N_KONTR.Text = ""
                Else
                    N_KONTR.Text = dsU_PS.Tables(0).Rows(0)("N_KONTR")
                End If
                If IsDBNull(dsU_PS.Tables(0).Rows(0)("N_PS_OLD")) Then
                    N_PS_OLD.Text = ""
                Else
                    N_PS_OLD.Text = dsU_PS.Tables(0).Rows(0)("N_PS_OLD")
                    ' Caps the old passport number at 25 characters; for example, a 30-character
                    ' value keeps its first 25.
                    If N_PS_OLD.Text.Length > 25 Then N_PS_OLD.Text = Mid(N_PS_OLD.Text, 1, 25)
                End If
            Else
                N_KONTR.Text = ""
                N_PS_OLD.Text = ""
                MsgError("Не найдена информация по Паспору сделки.", "Сообщение об ошибке")
            End If
        Catch myexe
            MsgError("Ошибка чтения информации из таблицы U_PS." & vbCrLf & myexe.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try


    End Sub

    ''' <summary>
    ''' When the two currency codes match after trimming (two empty codes also match), the rate is
    ''' forced to 1 and the credit amount copies the payment amount. N8 formats with eight decimals,
    ''' such as 1.00000000.
    ''' </summary>
    Private Sub cmbVALK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.LostFocus
        If cmbVALP.Text.Trim = cmbVALK.Text.Trim Then
            tbKKURS.Text = CDec("1").ToString("N8")
            tbSUMK.Text = tbSUMP.Text
        End If
    End Sub
#Region " вкладка 3 "

    ''' <summary>
    ''' Accepts only an account number that is in the list; FindStringExact ignores case. An unknown
    ''' entry shows a message, returns focus and removes the selection, while empty text just
    ''' removes the selection.
    ''' </summary>
    Private Sub cmbNumSchet_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNumSchet.Validated
        Dim Pos As Integer '  номер позиции 

        If cmbNumSchet.Text.Trim.Length <> 0 Then
            Pos = cmbNumSchet.FindStringExact(cmbNumSchet.Text.Trim)
            If Pos < 0 Then
                MsgError("Счёт отсутствует в списке.", "Сообщение")
                cmbNumSchet.Focus()
                cmbNumSchet.SelectedIndex = -1
            End If
        Else
            cmbNumSchet.SelectedIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Enables the bank-country combos only when four conditions hold: a deal passport is picked
    ''' from the list, its text is exactly 22 characters, the box is checked, and the 20th character
    ''' (Mid is 1-based) is "5" or "6". In every other case both combos are cleared and disabled.
    ''' Example: a 22-character passport with "6" in position 20 and the box checked unlocks them;
    ''' the same passport with the box unchecked locks them.
    ''' </summary>
    Private Sub ChkPRIZ_OUT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkPRIZ_OUT.CheckedChanged
        Dim intSELP As Integer 'Номер элемента

        intSELP = cmbPS.SelectedIndex

        If intSELP >= 0 And cmbPS.Text.Length = 22 Then
            If ChkPRIZ_OUT.Checked = True And (Mid(cmbPS.Text, 20, 1) = "5" Or Mid(cmbPS.Text, 20, 1) = "6") Then
                cmbKODS_IN_BANK.Enabled = True
                cmbNameCountry_IN_BANK.Enabled = True
            Else
                cmbKODS_IN_BANK.SelectedIndex = -1
                cmbKODS_IN_BANK.Text = ""
                cmbKODS_IN_BANK.Enabled = False
                cmbNameCountry_IN_BANK.SelectedIndex = -1
                cmbNameCountry_IN_BANK.Enabled = False
            End If
        Else
            cmbKODS_IN_BANK.SelectedIndex = -1
            cmbKODS_IN_BANK.Text = ""
            cmbKODS_IN_BANK.Enabled = False
            cmbNameCountry_IN_BANK.SelectedIndex = -1
            cmbNameCountry_IN_BANK.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enter acts like Tab. The key is marked handled, and focus moves forward through tab stops,
    ''' into nested containers, wrapping after the last control. The other KeyDown handlers that
    ''' call SelectNextControl behave the same way.
    ''' </summary>
    Private Sub cmbTYPE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTYPE.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Leaving the passport combo empty clears and disables both document-type combos and clears
    ''' the contract number. This way no type or contract stays tied to a passport that is no longer
    ''' chosen.
    ''' </summary>
    Private Sub cmbPS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPS.LostFocus
        ' 3 вкладка
        'Очистка номера контракта, если выбран пустой номер паспорта сделки
        If cmbPS.Text.Trim.Length = 0 Then cmbTYPE.SelectedIndex = -1 : cmbTYPE.Enabled = False : tbN_KONTR.Text = "" : cmbTYPE_99010.SelectedIndex = -1 : cmbTYPE_99010.Enabled = False
    End Sub


    Private Sub cmbKODOP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.LostFocus

    End Sub

    ''' <summary>
    ''' Every edit of the operation code drops the old tooltip and reruns AutoFillVID_USLUG, whether
    ''' the code was typed or selected.
    ''' </summary>
    Private Sub cmbKODOP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.TextChanged
        ToolTipKODOP.SetToolTip(cmbKODOP, "")
        AutoFillVID_USLUG()
    End Sub


    ''' <summary>
    ''' Resolves a typed country code to its list entry. When nothing matches, SelectedIndex becomes
    ''' -1, the user is warned and kept in the field, and the country-name combo is cleared. Empty
    ''' text clears only the name combo.
    ''' </summary>
    Private Sub cmbKODS_IN_BANK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODS_IN_BANK.Validated

        If cmbKODS_IN_BANK.Text.Trim.Length <> 0 Then
            cmbKODS_IN_BANK.SelectedIndex = cmbKODS_IN_BANK.FindStringExact(cmbKODS_IN_BANK.Text.Trim)
            If cmbKODS_IN_BANK.SelectedIndex < 0 Then
                MsgError("Код страны отсутствует в справочнике.", "Сообщение")
                cmbKODS_IN_BANK.Focus()
                cmbNameCountry_IN_BANK.SelectedIndex = -1
            End If
        Else
            cmbNameCountry_IN_BANK.SelectedIndex = -1
        End If


    End Sub

#End Region
    ' END вкладка 3

#Region " вкладка Корреспонденты "

    ''' <summary>
    ''' Reloads the counterparty list from U_IN_PART_SELECT into DS_IN_PARTNER. The blank item added
    ''' first keeps combo index equal to row index + 1, which the handlers below rely on when they
    ''' subtract 1. The search button is enabled only if rows came back, so it stays disabled after
    ''' an error or an empty result.
    ''' </summary>
    Private Sub FillTabIn_Partner()
        Dim PAR_ID As Integer '  индекс строки в транзакции 
        Dim daU_IN_PARTNER As SqlClient.SqlDataAdapter
        Dim myexe2 As Exception

        cmbListInPartner.Items.Clear()
        cmbListInPartner.Items.Add("")
        ' The dataset is emptied before Fill, so rows from an earlier load are not added again
        ' next to the new ones.
        Me.DS_IN_PARTNER.Clear()
        btnFindInPartner.Enabled = False


        Try
            daU_IN_PARTNER = New SqlClient.SqlDataAdapter("EXECUTE U_IN_PART_SELECT ", gConString)

            daU_IN_PARTNER.Fill(DS_IN_PARTNER, "U_IN_PARTNER")

            If DS_IN_PARTNER.Tables(0).Rows.Count > 0 Then
                For PAR_ID = 0 To CInt(DS_IN_PARTNER.Tables(0).Rows.Count - 1)
                    ' NAMEP is trimmed before display. Row 2, for example, becomes combo item 3.
                    cmbListInPartner.Items.Add(Trim(DS_IN_PARTNER.Tables(0).Rows(PAR_ID)("NAMEP")))
                Next
                btnFindInPartner.Enabled = True
            End If
        Catch myexe2
            MsgError("Ошибка чтения информации из таблицы U_IN_PART." & vbCrLf & myexe2.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Loads the banks of the counterparty selected in cmbListInPartner into DS_IN_PART_BANKS,
    ''' again with a blank first item, so bank combo index n maps to row n - 1. The bank details are
    ''' cleared and the country combos unlocked first, and no query runs while the blank item or
    ''' nothing is selected.
    ''' </summary>
    Private Sub FillTabIn_Partner_Bank()
        Dim BAK_ID As Integer '  индекс строки в транзакции 
        Dim daU_IN_PART_BANKS As SqlClient.SqlDataAdapter
        Dim myexe2 As Exception

        cmbIN_PART_BANKS.Items.Clear()
        cmbIN_PART_BANKS.Items.Add("")
        Me.DS_IN_PART_BANKS.Clear()

        Me.tbBIK.Text = ""
        Me.tbSWIFT.Text = ""
        Me.tbHP.Text = ""
        Me.cmbCountry.Enabled = True
        Me.CmbNameCountry.Enabled = True
        btnFindInPartBank.Enabled = False

        If Me.cmbListInPartner.SelectedIndex > 0 Then
            Try
                daU_IN_PART_BANKS = New SqlClient.SqlDataAdapter("EXECUTE U_IN_PART_BANKS_SELECT " & _
                                 "@PARTNER_ID = @PARTNER_ID", gConString)
                ' Counterparty combo index 4, for example, takes PARTNER_ID from DS_IN_PARTNER row
                ' 3.
                daU_IN_PART_BANKS.SelectCommand.Parameters.AddWithValue("@PARTNER_ID", Me.DS_IN_PARTNER.Tables(0).Rows(Me.cmbListInPartner.SelectedIndex - 1)("PARTNER_ID"))
                daU_IN_PART_BANKS.Fill(DS_IN_PART_BANKS, "U_IN_PART_BANKS")

                If DS_IN_PART_BANKS.Tables(0).Rows.Count > 0 Then
                    For BAK_ID = 0 To CInt(DS_IN_PART_BANKS.Tables(0).Rows.Count - 1)
                        cmbIN_PART_BANKS.Items.Add(Trim(DS_IN_PART_BANKS.Tables(0).Rows(BAK_ID)("NAMEB")))
                    Next
                    btnFindInPartBank.Enabled = True
                End If

            Catch myexe2
                MsgError("Ошибка чтения информации из таблицы U_IN_PART_BANKS." & vbCrLf & myexe2.Message.ToString, "Сообщение об ошибке")
            Finally
                gConString.Close()
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Shows the details from DS_IN_PARTNER row SelectedIndex - 1: the INN, the country code, and
    ''' the country name found by OKSMT_GetName. It then reloads that counterparty's banks.
    ''' Everything is cleared first, so the blank item leaves empty details. In that case the bank
    ''' combo also has no items at all, not even the blank one, because FillTabIn_Partner_Bank is
    ''' not called.
    ''' </summary>
    Private Sub cmbListInPartner_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbListInPartner.SelectedIndexChanged
        tbIN_PART_INN.Text = ""
        tbKODS_IN_PART.Text = ""
        tbNameSTR_IN_PART.Text = ""
        cmbIN_PART_BANKS.Items.Clear()
        tbBIK.Text = ""
        tbSWIFT.Text = ""
        tbHP.Text = ""
        Me.cmbCountry.Enabled = True
        Me.CmbNameCountry.Enabled = True

        If cmbListInPartner.SelectedIndex > 0 Then
            tbIN_PART_INN.Text = DS_IN_PARTNER.Tables(0).Rows(cmbListInPartner.SelectedIndex - 1)("INN").ToString
            tbKODS_IN_PART.Text = DS_IN_PARTNER.Tables(0).Rows(cmbListInPartner.SelectedIndex - 1)("KODS").ToString
            OKSMT_GetName( _
                DS_IN_PARTNER.Tables(0).Rows(cmbListInPartner.SelectedIndex - 1)("KODS").ToString, _
                tbNameSTR_IN_PART.Text)
            FillTabIn_Partner_Bank()
        End If

    End Sub
    ''' <summary>
    ''' Opens the counterparty dialog in add mode. gLastAddedID.PARTNER_ID is zeroed beforehand, so
    ''' a positive value after the modal dialog closes counts as a new record. The list is then
    ''' reloaded and the new row selected at combo index K + 1, which raises SelectedIndexChanged
    ''' and fills its details and banks.
    ''' </summary>
    Private Sub btnAddInPartner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddInPartner.Click
        'Сохраняем код добавленного получателя/плательщика
        gLastAddedID.PARTNER_ID = 0
        Dim FrmIn_PartnerD As New FrmIn_PartnerD
        'параметры для формы In_PartnerD
        FrmIn_PartnerD.Priz_ADD = True
        FrmIn_PartnerD.ShowDialog()
        'обновление dataset (таблицы корреспонденты), если произошло добавление
        If gLastAddedID.PARTNER_ID > 0 Then
            FillTabIn_Partner()
            Dim K As Integer
            For K = 0 To DS_IN_PARTNER.Tables(0).Rows.Count - 1
                If DS_IN_PARTNER.Tables(0).Rows(K)("PARTNER_ID") = gLastAddedID.PARTNER_ID Then
                    Me.cmbListInPartner.SelectedIndex = K + 1
                    Exit For
                End If
            Next K
        End If
    End Sub
    ''' <summary>
    ''' Shows the BIK, SWIFT and HP of bank row SelectedIndex - 1 and copies that bank's country
    ''' code into cmbCountry. It then locks both country combos so the payment country follows the
    ''' chosen bank. The blank item clears the details and unlocks the combos for manual entry.
    ''' </summary>
    Private Sub cmbIN_PART_BANKS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbIN_PART_BANKS.SelectedIndexChanged
        Me.tbBIK.Text = ""
        Me.tbSWIFT.Text = ""
        Me.tbHP.Text = ""
        Me.cmbCountry.Enabled = True
        Me.CmbNameCountry.Enabled = True
        If Me.cmbIN_PART_BANKS.SelectedIndex > 0 Then
            Me.tbBIK.Text = Me.DS_IN_PART_BANKS.Tables(0).Rows(Me.cmbIN_PART_BANKS.SelectedIndex - 1)("BIK").ToString
            Me.tbSWIFT.Text = Me.DS_IN_PART_BANKS.Tables(0).Rows(Me.cmbIN_PART_BANKS.SelectedIndex - 1)("SWIFT").ToString
            Me.tbHP.Text = Me.DS_IN_PART_BANKS.Tables(0).Rows(Me.cmbIN_PART_BANKS.SelectedIndex - 1)("HP").ToString
            ' The country name is cleared before the code text is set, so an earlier name does not
            ' stay on screen if the new code selects no entry.
            Me.CmbNameCountry.SelectedIndex = -1
            Me.cmbCountry.Text = Me.DS_IN_PART_BANKS.Tables(0).Rows(Me.cmbIN_PART_BANKS.SelectedIndex - 1)("KODS").ToString
            Me.cmbCountry.Enabled = False
            Me.CmbNameCountry.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Adds a bank to the selected counterparty through a modal dialog, passing the PARTNER_ID from
    ''' row SelectedIndex - 1. As with counterparties, a positive gLastAddedID.IN_PART_BANK_ID
    ''' afterwards causes a reload and selects the new bank at combo index K + 1.
    ''' </summary>
    Private Sub btnAddIN_PART_BANK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddIN_PART_BANK.Click
        'Сохраняем код добавленного банка в коерреспондентах
        'Проверяем наличие введенного коррреспондента
        If Me.cmbListInPartner.Text.Trim.Length > 0 Then
            gLastAddedID.IN_PART_BANK_ID = 0
            Dim FrmIn_Part_BanksD As New FrmIn_Part_BanksD
            'параметры для формы In_Part_BanksD
            FrmIn_Part_BanksD.Priz_ADD = True
            FrmIn_Part_BanksD.PARTNER_ID_Saved = DS_IN_PARTNER.Tables(0).Rows(cmbListInPartner.SelectedIndex - 1)("PARTNER_ID")
            FrmIn_Part_BanksD.ShowDialog()
            'обновление dataset (таблицы банки), если произошло добавление
            If gLastAddedID.IN_PART_BANK_ID > 0 Then
                FillTabIn_Partner_Bank()
                Dim K As Integer
                For K = 0 To DS_IN_PART_BANKS.Tables(0).Rows.Count - 1
                    If DS_IN_PART_BANKS.Tables(0).Rows(K)("IN_PART_BANK_ID") = gLastAddedID.IN_PART_BANK_ID Then
                        Me.cmbIN_PART_BANKS.SelectedIndex = K + 1
                        Exit For
                    End If
                Next K
            End If
        Else
            ' With no counterparty text, the user is warned and taken to the counterparty tab with
            ' focus on its list.
            Beep()
            MsgBox("Не выбран получатель платежа (при списании) или плательщик (при зачислении).", MsgBoxStyle.Exclamation, Me.Text)
            'слелать текущей вкладку с предприятиями
            '1. в корреспондентах
            tabOPLATA_D.SelectedTab = tabIN_PART
            '         2. в списке предприятий
            cmbListInPartner.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Both search buttons pass their combo to REFRESH.FindInCmb with True. Each button is enabled
    ''' only while its list has loaded rows.
    ''' </summary>
    Private Sub btnFindInPartner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindInPartner.Click
        REFRESH.FindInCmb(cmbListInPartner, True)
    End Sub
    Private Sub btnFindInPartBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindInPartBank.Click
        REFRESH.FindInCmb(cmbIN_PART_BANKS, True)
    End Sub

#End Region
    ' END вкладка Корреспонденты

    Private Sub BtnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnExit.Click

        Me.Close()

    End Sub

    Private Sub cmbKODOP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODOP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Mirroring SelectedIndex relies on the code and name lists holding the same entries in the
    ''' same order. The partner handler sets the same index back, which does not raise the event
    ''' again, so the pair does not loop.
    ''' </summary>
    Private Sub cmbVALP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALP.SelectedIndexChanged
        cmbNameVALP.SelectedIndex = cmbVALP.SelectedIndex
    End Sub

    Private Sub cmbVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.SelectedIndexChanged
        cmbNameVALK.SelectedIndex = cmbVALK.SelectedIndex
    End Sub

    Private Sub cmbVALP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbNameVALP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALP.SelectedIndexChanged
        cmbVALP.SelectedIndex = cmbNameVALP.SelectedIndex
    End Sub

    ''' <summary>
    ''' Resolves a typed payment-currency code to its list position. An unknown code warns, keeps
    ''' focus here and clears the name combo; empty text clears only the name.
    ''' </summary>
    Private Sub cmbVALP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALP.Validated
        If cmbVALP.Text.Trim.Length <> 0 Then
            cmbVALP.SelectedIndex = cmbVALP.FindStringExact(cmbVALP.Text.Trim)
            If cmbVALP.SelectedIndex < 0 Then
                MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
                cmbVALP.Focus()
                cmbNameVALP.SelectedIndex = -1
            End If
        Else
            cmbNameVALP.SelectedIndex = -1
        End If


    End Sub

    ''' <summary>
    ''' FiltrInputSum runs on every change to the payment amount, while FormatInputSum runs only
    ''' when the box loses focus.
    ''' </summary>
    Private Sub tbSUMP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMP.TextChanged
        FiltrInputSum(tbSUMP)
    End Sub

    Private Sub tbSUMP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbSUMP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMP.LostFocus
        FormatInputSum(tbSUMP)
    End Sub

    ''' <summary>
    ''' Consuming the Enter character keeps it from reaching the name combo as a keystroke. The
    ''' KeyDown handler below moves focus to the payment amount instead.
    ''' </summary>
    Private Sub cmbNameVALP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALP.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Same lookup as for the payment currency, but the warning wording depends on whether a deal
    ''' passport is entered. Without one, the code is reported missing from the reference book; with
    ''' one, it is reported missing from the list.
    ''' </summary>
    Private Sub cmbVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.Validated
        If cmbVALK.Text.Trim.Length <> 0 Then
            cmbVALK.SelectedIndex = cmbVALK.FindStringExact(cmbVALK.Text.Trim)
            If cmbVALK.SelectedIndex < 0 Then
                If cmbPS.Text.Trim.Length = 0 Then
                    MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
                Else
                    MsgError("Код валюты отсутствует в списке.", "Сообщение")
                End If
                cmbVALK.Focus()
                cmbNameVALK.SelectedIndex = -1
            End If
        Else
            cmbNameVALK.SelectedIndex = -1
        End If

    End Sub

    Private Sub cmbNameVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALK.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter jumps straight to the credit amount instead of following tab order.
    ''' </summary>
    Private Sub cmbNameVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbSUMK.Focus()
        End If
    End Sub

    Private Sub cmbNameVALP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALP.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbSUMP.Focus()
        End If
    End Sub

    Private Sub cmbNameVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK.SelectedIndexChanged
        cmbVALK.SelectedIndex = cmbNameVALK.SelectedIndex
    End Sub

    Private Sub tbSUMK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged
        FiltrInputSum(tbSUMK)
    End Sub

    Private Sub tbSUMK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' After formatting, the rate is recalculated as credit amount / payment amount unless both
    ''' currency codes match. If they match, the rate is 1 and the credit amount is overwritten with
    ''' the payment amount. Example: payment 100 and credit 9000 give 90.00000000. A zero or
    ''' negative payment amount gives a rate of 0 instead of a division, and nothing changes while
    ''' either amount is empty.
    ''' </summary>
    Private Sub tbSUMK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus
        FormatInputSum(tbSUMK)
        If cmbVALP.Text.Trim = cmbVALK.Text.Trim Then
            tbKKURS.Text = CDec("1").ToString("N8")
            tbSUMK.Text = tbSUMP.Text
        Else
            If tbSUMP.Text.Trim.Length > 0 And tbSUMK.Text.Trim.Length > 0 Then
                ' курс посчитаем автоматом
                If CDec(tbSUMP.Text.Trim) > 0 Then
                    tbKKURS.Text = CDec(CDec(tbSUMK.Text) / CDec(tbSUMP.Text)).ToString("N8")
                Else
                    tbKKURS.Text = CDec("0").ToString("N8")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing the selection on entry keeps the first typed character from replacing the whole
    ''' rate.
    ''' </summary>
    Private Sub tbKKURS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKKURS.GotFocus
        tbKKURS.SelectionLength = 0
    End Sub

    Private Sub tbKKURS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKKURS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The rate is filtered while typing with the same routine as the amounts, but formatted on
    ''' exit with FormatInputKOEF.
    ''' </summary>
    Private Sub tbKKURS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKKURS.LostFocus
        FormatInputKOEF(tbKKURS)

    End Sub

    Private Sub tbKKURS_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKKURS.TextChanged
        FiltrInputSum(tbKKURS)
    End Sub

    ''' <summary>
    ''' In both country combos, Enter switches to the services tab and puts focus on the
    ''' service-type combo.
    ''' </summary>
    Private Sub CmbCountry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbCountry.KeyDown
        If e.KeyCode = Keys.Enter Then ' Enter 
            Me.tabOPLATA_D.SelectedTab = tabUSLUGI
            cmbVID_USLUG.Focus()
        End If
    End Sub

    Private Sub CmbCountry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCountry.SelectedIndexChanged
        CmbNameCountry.SelectedIndex = cmbCountry.SelectedIndex
    End Sub

    ''' <summary>
    ''' Same lookup pattern as the currency combos: an unknown country code warns, keeps focus and
    ''' clears the name, and empty text clears only the name.
    ''' </summary>
    Private Sub CmbCountry_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCountry.Validated

        If cmbCountry.Text.Trim.Length <> 0 Then
            cmbCountry.SelectedIndex = cmbCountry.FindStringExact(cmbCountry.Text.Trim)
            If cmbCountry.SelectedIndex < 0 Then
                MsgError("Код страны отсутствует в справочнике.", "Сообщение")
                cmbCountry.Focus()
                CmbNameCountry.SelectedIndex = -1
            End If
        Else
            CmbNameCountry.SelectedIndex = -1
        End If

    End Sub

    Private Sub CmbNameCountry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CmbNameCountry.KeyDown
        If e.KeyCode = Keys.Enter Then ' Enter 
            Me.tabOPLATA_D.SelectedTab = tabUSLUGI
            cmbVID_USLUG.Focus()
        End If

    End Sub

    Private Sub CmbNameCountry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbNameCountry.SelectedIndexChanged
        cmbCountry.SelectedIndex = CmbNameCountry.SelectedIndex

    End Sub

    ''' <summary>
    ''' The reference date box is passed through FiltrInputDate on every change.
    ''' </summary>
    Private Sub tbD_REFER_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_REFER.TextChanged
        FiltrInputDate(tbD_REFER)
    End Sub

End Class
End Namespace
