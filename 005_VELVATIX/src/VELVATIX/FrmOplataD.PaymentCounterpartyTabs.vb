' Supports a payment-editing form: it clears fields for the next entry, deletes a payment through
' a stored procedure, keeps the payment and contract sums and rate consistent, and loads a
' counterparty list and that counterparty's banks. Each currency code combo is linked by index to
' a name combo, so choosing either one selects the matching item in the other. The counterparty
' and bank combos start with a blank item, so combo index i+1 stands for row i of DS_IN_PARTNER or
' DS_IN_PART_BANKS. The bank list depends on the chosen counterparty and is reloaded whenever that
' choice changes. Each database call uses gConString and closes it in a Finally block.
Imports System.Data.SqlClient
Namespace VELVATIX
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one to tbNPP for the next entry, and blanks the entry controls only when
    ''' Priz_Clear_Fields is True. For example "7" becomes "8", while empty or non-numeric text
    ''' makes CInt throw and leaves tbNPP empty.
    ''' </summary>
    Private Sub Clear_Window()
        Try
            tbNPP.Text = CStr(CInt(tbNPP.Text) + 1)
        Catch ex As Exception
            tbNPP.Text = ""
        End Try

        If Priz_Clear_Fields = True Then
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

            ' cmbPS and cmbKODOP also have their Text cleared, because resetting SelectedIndex
            ' alone would leave typed text that matches no item.
            cmbPS.Text = ""
            cmbPS.SelectedIndex = -1
            cmbDIRECTION.SelectedIndex = -1
            cmbBanks.SelectedIndex = -1
            cmbNumSchet.SelectedIndex = -1
            cmbKODOP.Text = ""
            cmbKODOP.SelectedIndex = -1
            cmbVALP.SelectedIndex = -1
            cmbNameVALP.SelectedIndex = -1
            cmbVALK.SelectedIndex = -1
            cmbNameVALK.SelectedIndex = -1
            cmbCountry.SelectedIndex = -1
            CmbNameCountry.SelectedIndex = -1
            cmbTYPE.SelectedIndex = -1
            cmbTYPE_99010.SelectedIndex = -1
            ChkPRIZ_OUT.Checked = False


            cmbListInPartner.SelectedIndex = -1
            cmbIN_PART_BANKS.SelectedIndex = -1

            tbD_VAL.Text = ""
            cmbKOD_VAL.SelectedIndex = -1
            cmbNameKOD_VAL.SelectedIndex = -1
            tbSUM_VAL.Text = ""
            cmbVID_USLUG.SelectedIndex = -1
            cmbVID_DIRECTION.SelectedIndex = -1
            tbPRIM_USL.Text = ""
            tbPRIM_BANK.Text = ""
            chkKOR.Checked = False
            tbD_OZHID.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation with Cancel as the default button, then runs U_OPLATA_DELETE for
    ''' RESIDENT_ID_Saved and ID_Saved. Only RC 0 reloads the grid of FrmOplata. Each other listed
    ''' code shows its own message, and any other code is reported with its number.
    ''' </summary>
    Public Shared Sub DeleteOplata()
        Dim AdapterUPDATE As SqlDataAdapter
        Dim CommandDELETE As SqlCommand
        Dim ds As New DataSet
        Dim iRC As Integer
        Dim iAnswer As Integer

        iAnswer = MsgBox("Вы действительно хотите удалить Платёж ?", CType(MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "Удаление Платежа")
        If iAnswer = MsgBoxResult.Ok Then
            Try
                ' The procedure is called with the literal @RC = 0. The outcome is read from the
                ' RC column of the first returned row.
                CommandDELETE = New SqlCommand("EXECUTE U_OPLATA_DELETE " _
                                               & " @RESIDENT_ID = @RESIDENT_ID" _
                                               & ", @OPL_ID      = @OPL_ID" _
                                               & ", @USER_ID     = @USER_ID" _
                                               & ",  @RC          = 0" _
                                               , gConString)
                CommandDELETE.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
                CommandDELETE.Parameters.AddWithValue("@OPL_ID", ID_Saved)
                CommandDELETE.Parameters.AddWithValue("@USER_ID", gAppUserName.ToString())
                AdapterUPDATE = New SqlClient.SqlDataAdapter(CommandDELETE)
                AdapterUPDATE.Fill(ds)
                ' If the procedure returns no table or no rows, this read throws, and the Catch
                ' below reports it as a procedure error.
                iRC = CInt(ds.Tables(0).Rows(0).Item("RC"))
                Select Case iRC
                    Case 0 'Нормальное окончание
                        FrmOplata.Load_Grid(0)
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, "Удаление Платежа")

                    Case 10 'Ошибка при удалении Платежа
                        MsgError("Ошибка при удалении Платежа.", "Удаление Платежа")

                    Case 50 'Ошибка при удалении ссылок на графические документы.
                        MsgError("Ошибка при удалении ссылок на графические документы.", "Удаление Платежа")

                    Case 100 'Ошибка при регистрации события.
                        MsgError("Ошибка при регистрации события.", "Удаление Платежа")

                    Case 300 'Удалять Платёж нельзя, так как есть распределение на ПД
                        MsgError("Удалять Платёж нельзя, так как есть распределение на ПД.", "Удаление Платежа")

                    Case 310 'Удалять Платёж нельзя, так как есть распределение на Возврат
                        MsgError("Удалять Платёж нельзя, так как есть распределение на Возврат.", "Удаление Платежа")

                    Case Else
                        MsgError("Необработанный код возврата процедуры U_OPLATA_DELETE: " & iRC.ToString(), _
                                 "Сообщение для программиста")
                End Select

            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_DELETE: " & ControlChars.CrLf _
                         & ex.Message.ToString(), "Удаление Платежа")
            Finally
                ' Runs after both success and failure, so the connection is closed even when the
                ' call or the RC read throws.
                gConString.Close()
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Every text change goes through FiltrInputSum, while formatting waits until focus leaves the
    ''' box.
    ''' </summary>
    Private Sub tbSUMP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMP.TextChanged
        FiltrInputSum(tbSUMP)
    End Sub

    ''' <summary>
    ''' Enter is consumed and focus moves to the next tab stop, wrapping after the last one. The
    ''' other KeyDown handlers in this file that call SelectNextControl use the same pattern.
    ''' </summary>
    Private Sub tbSUMP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

    ''' <summary>
    ''' The text is formatted before the rate is recomputed from it.
    ''' </summary>
    Private Sub tbSUMP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMP.LostFocus
        FormatInputSum(tbSUMP)

        ' Equal currency codes mean the rate is 1 and the contract sum copies the payment sum. This
        ' applies only when the currencies are chosen and a payment sum is present.
        If cmbVALP.Text.Trim() = cmbVALK.Text.Trim() And cmbVALK.Text.Trim().Length > 0 And tbSUMP.Text.Trim().Length > 0 Then
            tbKKURS.Text = CDec("1").ToString("N8")
            tbSUMK.Text = tbSUMP.Text
        ElseIf tbSUMP.Text.Trim().Length > 0 And tbSUMK.Text.Trim().Length > 0 Then
            ' A payment sum of zero or below gives a rate of 0 instead of a division, which also
            ' avoids dividing by zero.
            If CDec(tbSUMP.Text.Trim()) > 0 Then
                ' The rate is the contract sum divided by the payment sum. For example, SUMP 200
                ' and SUMK 50 give 0.25, shown with eight decimals by N8.
                tbKKURS.Text = (CDec(tbSUMK.Text) / CDec(tbSUMP.Text)).ToString("N8")
            Else
                tbKKURS.Text = CDec("0").ToString("N8")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swallowing the Enter character here keeps the combo from acting on it, and
    ''' cmbNameVALP_KeyDown moves focus to tbSUMP instead.
    ''' </summary>
    Private Sub cmbNameVALP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALP.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Snaps typed text to the exactly matching list item. With no match it shows an error, returns
    ''' focus to the combo and clears cmbNameVALK. The wording depends on whether cmbPS is empty and
    ''' both DOG_ID_Saved and DOG_NPP_Saved are 0.
    ''' </summary>
    Private Sub cmbVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.Validated
        If cmbVALK.Text.Trim().Length() <> 0 Then
            ' FindStringExact returns -1 when nothing matches, so the check below sees a negative
            ' index.
            cmbVALK.SelectedIndex = cmbVALK.FindStringExact(cmbVALK.Text.Trim())
            If cmbVALK.SelectedIndex < 0 Then
                If cmbPS.Text.Trim().Length() = 0 And DOG_ID_Saved = 0 And DOG_NPP_Saved = 0 Then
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
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter on the contract currency name jumps directly to tbSUMK rather than to the next tab
    ''' stop.
    ''' </summary>
    Private Sub cmbNameVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbSUMK.Focus()
        End If
    End Sub

    Private Sub cmbNameVALP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALP.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbSUMP.Focus()
        End If
    End Sub

    ''' <summary>
    ''' This linking only makes sense if cmbNameVALK and cmbVALK hold the same currencies in the
    ''' same order. Setting an index the other combo already has raises no further event, so the two
    ''' handlers do not loop.
    ''' </summary>
    Private Sub cmbNameVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK.SelectedIndexChanged
        cmbVALK.SelectedIndex = cmbNameVALK.SelectedIndex
    End Sub

    Private Sub tbSUMK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged
        FiltrInputSum(tbSUMK)
    End Sub

    Private Sub tbSUMK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same rate rule as tbSUMP_LostFocus. Here the equal-currency branch does not check
    ''' for a payment sum, so tbSUMK takes tbSUMP's text even when that text is empty.
    ''' </summary>
    Private Sub tbSUMK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus
        FormatInputSum(tbSUMK)

        If cmbVALP.Text.Trim() = cmbVALK.Text.Trim() And cmbVALK.Text.Trim().Length > 0 Then
            tbKKURS.Text = CDec("1").ToString("N8")
            tbSUMK.Text = tbSUMP.Text
        ElseIf tbSUMP.Text.Trim().Length > 0 And tbSUMK.Text.Trim().Length > 0 Then
            If CDec(tbSUMP.Text.Trim()) > 0 Then
                tbKKURS.Text = (CDec(tbSUMK.Text) / CDec(tbSUMP.Text)).ToString("N8")
            Else
                tbKKURS.Text = CDec("0").ToString("N8")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaves no text selected when the rate box gains focus, so the first keystroke does not
    ''' replace the whole value.
    ''' </summary>
    Private Sub tbKKURS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKKURS.GotFocus
        tbKKURS.SelectionLength = 0
    End Sub

    Private Sub tbKKURS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKKURS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Leaving the contract currency applies the equal-currency rule at once, without waiting for a
    ''' sum to be edited. Unequal codes leave the rate as it is.
    ''' </summary>
    Private Sub cmbVALK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.LostFocus
        If cmbVALP.Text.Trim() = cmbVALK.Text.Trim() And cmbVALK.Text.Trim().Length > 0 Then
            tbKKURS.Text = CDec("1").ToString("N8")
            tbSUMK.Text = tbSUMP.Text
        End If
    End Sub

    ''' <summary>
    ''' Accepts an empty value or an exact item match. Any other text brings an error, returns focus
    ''' and resets the index. Unlike the currency checks, a match does not set SelectedIndex here.
    ''' </summary>
    Private Sub cmbNumSchet_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNumSchet.Validated
        If cmbNumSchet.Text.Trim().Length <> 0 Then
            Dim ItemIndex As Integer

            ItemIndex = cmbNumSchet.FindStringExact(cmbNumSchet.Text.Trim())
            If ItemIndex < 0 Then
                MsgError("Счёт отсутствует в списке.", "Сообщение")
                cmbNumSchet.Focus()
                cmbNumSchet.SelectedIndex = -1
            End If
        Else
            cmbNumSchet.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' The two radio-button checks are separate Ifs, and each decides which account controls and
    ''' bank-country controls are usable for the current ChkPRIZ_OUT state. Disabled country
    ''' controls are also emptied, so a hidden old value cannot stay behind.
    ''' </summary>
    Private Sub ChkPRIZ_OUT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkPRIZ_OUT.CheckedChanged
        If Me.RadioBtn_138I.Checked = True Then
            If ChkPRIZ_OUT.Checked = True Then 'Нерезиденты
                cmbNumSchet.SelectedIndex = -1

                cmbNumSchet.Enabled = False
                btnAddSchet.Enabled = False
                btnFindSchet.Enabled = False
                btnClearSchet.Enabled = False

                cmbKODS_IN_BANK.Enabled = True
                cmbNameCountry_IN_BANK.Enabled = True
            Else 'Резиденты
                cmbNumSchet.Enabled = True
                btnAddSchet.Enabled = True
                btnFindSchet.Enabled = True
                btnClearSchet.Enabled = True

                cmbKODS_IN_BANK.SelectedIndex = -1
                cmbKODS_IN_BANK.Text = ""
                cmbKODS_IN_BANK.Enabled = False

                cmbNameCountry_IN_BANK.SelectedIndex = -1
                cmbNameCountry_IN_BANK.Enabled = False
            End If
            ' FillDIRECTION is called only in the RadioBtn_138I mode, after the controls have been
            ' switched.
            FillDIRECTION()
        End If

        If Me.RadioBtn_117I.Checked = True Then
            If ChkPRIZ_OUT.Checked = True Then 'Нерезиденты
                cmbNumSchet.SelectedIndex = -1

                cmbNumSchet.Enabled = False
                btnAddSchet.Enabled = False
                btnFindSchet.Enabled = False
                btnClearSchet.Enabled = False
            Else 'Резиденты
                cmbNumSchet.Enabled = True
                btnAddSchet.Enabled = True
                btnFindSchet.Enabled = True
                btnClearSchet.Enabled = True
            End If

            ' In this mode the country pair is enabled only for a selected cmbPS text that is
            ' exactly 22 characters long with "5" or "6" at 1-based position 20, and only when
            ' ChkPRIZ_OUT is checked. For example, a 21-character text, or "1" at position 20,
            ' clears and disables the pair.
            If cmbPS.SelectedIndex >= 0 And cmbPS.Text.Length = 22 Then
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
        End If

    End Sub

    Private Sub cmbTYPE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTYPE.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Any edit to the operation code clears its tooltip and tbKODOP before AutoFillVID_USLUG runs.
    ''' </summary>
    Private Sub cmbKODOP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.TextChanged
        ToolTipKODOP.SetToolTip(cmbKODOP, "")
        tbKODOP.Text = ""

        AutoFillVID_USLUG()
    End Sub

    ''' <summary>
    ''' Uses the same exact-match snap as the currency checks for the bank country code. With no
    ''' match, focus stays on the combo and cmbNameCountry_IN_BANK is cleared.
    ''' </summary>
    Private Sub cmbKODS_IN_BANK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODS_IN_BANK.Validated
        If cmbKODS_IN_BANK.Text.Trim().Length() <> 0 Then
            cmbKODS_IN_BANK.SelectedIndex = cmbKODS_IN_BANK.FindStringExact(cmbKODS_IN_BANK.Text.Trim())
            If cmbKODS_IN_BANK.SelectedIndex < 0 Then
                MsgError("Код страны отсутствует в справочнике.", "Сообщение")
                cmbKODS_IN_BANK.Focus()
                cmbNameCountry_IN_BANK.SelectedIndex = -1
            End If
        Else
            cmbNameCountry_IN_BANK.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Reloads DS_IN_PARTNER from U_IN_PART_SELECT and adds each trimmed NAMEP after a leading
    ''' blank item. The find button is enabled only when at least one row comes back, and after an
    ''' error the list holds only the blank item.
    ''' </summary>
    Private Sub FillTabIn_Partner()
        Dim Adapter As SqlDataAdapter
        Dim i As Integer

        cmbListInPartner.Items.Clear()
        cmbListInPartner.Items.Add("")
        ' Clearing the dataset first stops Fill from adding the new rows after those kept from an
        ' earlier load.
        DS_IN_PARTNER.Clear()
        btnFindInPartner.Enabled = False

        Try
            '---- Запрос для заполнения списка ----------------
            Adapter = New SqlClient.SqlDataAdapter("EXECUTE U_IN_PART_SELECT ", gConString)
            Adapter.Fill(DS_IN_PARTNER, "U_IN_PARTNER")

            If DS_IN_PARTNER.Tables(0).Rows.Count > 0 Then
                For i = 0 To DS_IN_PARTNER.Tables(0).Rows.Count - 1
                    cmbListInPartner.Items.Add(Trim(DS_IN_PARTNER.Tables(0).Rows(i).Item("NAMEP")))
                Next i
                btnFindInPartner.Enabled = True
            End If

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_IN_PART_SELECT: " & ControlChars.CrLf _
                     & ex.Message.ToString(), "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Clears the bank details and enables the country combos, then queries banks only for a real
    ''' counterparty. With the blank item or no selection, only the blank bank item remains.
    ''' </summary>
    Private Sub FillTabIn_Partner_Bank()
        Dim Adapter As SqlDataAdapter
        Dim Command As SqlCommand
        Dim i As Integer

        cmbIN_PART_BANKS.Items.Clear()
        cmbIN_PART_BANKS.Items.Add("")
        DS_IN_PART_BANKS.Clear()

        tbBIK.Text = ""
        tbSWIFT.Text = ""
        tbHP.Text = ""
        cmbCountry.Enabled = True
        CmbNameCountry.Enabled = True
        btnFindInPartBank.Enabled = False

        If cmbListInPartner.SelectedIndex > 0 Then
            Try
                '---- Запрос для заполнения списка ----------------
                Command = New SqlCommand("EXECUTE U_IN_PART_BANKS_SELECT " _
                                         & "@PARTNER_ID = @PARTNER_ID", gConString)
                ' Subtracting one skips the blank item, so SelectedIndex 3 reads PARTNER_ID from
                ' row 2.
                Command.Parameters.AddWithValue("@PARTNER_ID", DS_IN_PARTNER.Tables(0).Rows(cmbListInPartner.SelectedIndex - 1).Item("PARTNER_ID"))
                Adapter = New SqlClient.SqlDataAdapter(Command)
                Adapter.Fill(DS_IN_PART_BANKS, "U_IN_PART_BANKS")

                If DS_IN_PART_BANKS.Tables(0).Rows.Count > 0 Then
                    For i = 0 To DS_IN_PART_BANKS.Tables(0).Rows.Count - 1
                        cmbIN_PART_BANKS.Items.Add(Trim(DS_IN_PART_BANKS.Tables(0).Rows(i).Item("NAMEB")))
                    Next i
                    btnFindInPartBank.Enabled = True
                End If

            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_IN_PART_BANKS_SELECT: " & ControlChars.CrLf _
                         & ex.Message.ToString(), "Сообщение об ошибке")
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Clears the counterparty and bank details. A real selection then fills INN, the country code
    ''' and its name, and reloads the banks. On the blank item, cmbIN_PART_BANKS is left with no
    ''' items at all, not even the blank one.
    ''' </summary>
    Private Sub cmbListInPartner_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbListInPartner.SelectedIndexChanged
        tbIN_PART_INN.Text = ""
        tbKODS_IN_PART.Text = ""
        tbNameSTR_IN_PART.Text = ""
        cmbIN_PART_BANKS.Items.Clear()

        tbBIK.Text = ""
        tbSWIFT.Text = ""
        tbHP.Text = ""
        cmbCountry.Enabled = True
        CmbNameCountry.Enabled = True

        If cmbListInPartner.SelectedIndex > 0 Then
            tbIN_PART_INN.Text = DS_IN_PARTNER.Tables(0).Rows(cmbListInPartner.SelectedIndex - 1).Item("INN").ToString()
            tbKODS_IN_PART.Text = DS_IN_PARTNER.Tables(0).Rows(cmbListInPartner.SelectedIndex - 1).Item("KODS").ToString()
            OKSMT_GetName(DS_IN_PARTNER.Tables(0).Rows(cmbListInPartner.SelectedIndex - 1).Item("KODS").ToString(), tbNameSTR_IN_PART.Text)
            FillTabIn_Partner_Bank()
        End If

    End Sub

    ''' <summary>
    ''' gLastAddedID.PARTNER_ID is set to 0 before the dialog opens, so a positive value afterwards
    ''' means a partner was added. The list is then reloaded and the new partner selected, which
    ''' also loads its banks through cmbListInPartner_SelectedIndexChanged.
    ''' </summary>
    Private Sub btnAddInPartner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddInPartner.Click
        Dim i As Integer

        gLastAddedID.PARTNER_ID = 0

        Dim f As New FrmIn_PartnerD
        FrmIn_PartnerD.Priz_ADD = True
        f.ShowDialog()

        If gLastAddedID.PARTNER_ID > 0 Then
            FillTabIn_Partner()

            For i = 0 To DS_IN_PARTNER.Tables(0).Rows.Count - 1
                ' A match at row i selects combo item i+1, because of the leading blank item.
                If DS_IN_PARTNER.Tables(0).Rows(i).Item("PARTNER_ID") = gLastAddedID.PARTNER_ID Then
                    cmbListInPartner.SelectedIndex = i + 1
                    Exit For
                End If
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Choosing a bank fills BIK, SWIFT and HP, sets cmbCountry to the bank's KODS and locks both
    ''' country combos. Choosing the blank item unlocks them.
    ''' </summary>
    Private Sub cmbIN_PART_BANKS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIN_PART_BANKS.SelectedIndexChanged
        tbBIK.Text = ""
        tbSWIFT.Text = ""
        tbHP.Text = ""
        cmbCountry.Enabled = True
        CmbNameCountry.Enabled = True

        If cmbIN_PART_BANKS.SelectedIndex > 0 Then
            tbBIK.Text = DS_IN_PART_BANKS.Tables(0).Rows(cmbIN_PART_BANKS.SelectedIndex - 1).Item("BIK").ToString()
            tbSWIFT.Text = DS_IN_PART_BANKS.Tables(0).Rows(cmbIN_PART_BANKS.SelectedIndex - 1).Item("SWIFT").ToString()
            tbHP.Text = DS_IN_PART_BANKS.Tables(0).Rows(cmbIN_PART_BANKS.SelectedIndex - 1).Item("HP").ToString()

            CmbNameCountry.SelectedIndex = -1
            cmbCountry.Text = DS_IN_PART_BANKS.Tables(0).Rows(cmbIN_PART_BANKS.SelectedIndex - 1).Item("KODS").ToString()
            cmbCountry.Enabled = False
            CmbNameCountry.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Needs counterparty text before it opens the bank dialog for that counterparty's PARTNER_ID.
    ''' It then uses the same reset, reload and select steps as btnAddInPartner_Click, this time
    ''' keyed on IN_PART_BANK_ID.
    ''' </summary>
    Private Sub btnAddIN_PART_BANK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddIN_PART_BANK.Click
        Dim i As Integer

        If cmbListInPartner.Text.Trim.Length > 0 Then
            gLastAddedID.IN_PART_BANK_ID = 0

            Dim f As New FrmIn_Part_BanksD
            FrmIn_Part_BanksD.Priz_ADD = True
            FrmIn_Part_BanksD.PARTNER_ID_Saved = CInt(DS_IN_PARTNER.Tables(0).Rows(cmbListInPartner.SelectedIndex - 1).Item("PARTNER_ID"))
            f.ShowDialog()

            If gLastAddedID.IN_PART_BANK_ID > 0 Then
                FillTabIn_Partner_Bank()

                For i = 0 To DS_IN_PART_BANKS.Tables(0).Rows.Count - 1
                    If DS_IN_PART_BANKS.Tables(0).Rows(i).Item("IN_PART_BANK_ID") = gLastAddedID.IN_PART_BANK_ID Then
                        cmbIN_PART_BANKS.SelectedIndex = i + 1
                        Exit For
                    End If
                Next i

            End If
        Else
            ' Without a counterparty, it beeps, warns, switches to tabIN_PART and puts focus on
            ' the counterparty list.
            Beep()
            MsgBox("Не выбран получатель платежа (при списании) или плательщик (при зачислении).", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            tabOPLATA_D.SelectedTab = tabIN_PART
            cmbListInPartner.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Both find buttons pass their combo to FindInCmb, and each is enabled only when its list was
    ''' loaded with at least one row.
    ''' </summary>
    Private Sub btnFindInPartner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindInPartner.Click
        FindInCmb(cmbListInPartner, True)
    End Sub

    Private Sub btnFindInPartBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindInPartBank.Click
        FindInCmb(cmbIN_PART_BANKS, True)
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub cmbKODOP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODOP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the payment currency name aligned with its code. cmbNameVALP_SelectedIndexChanged does
    ''' the reverse.
    ''' </summary>
    Private Sub cmbVALP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVALP.SelectedIndexChanged
        cmbNameVALP.SelectedIndex = cmbVALP.SelectedIndex
    End Sub

    Private Sub cmbVALK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVALK.SelectedIndexChanged
        cmbNameVALK.SelectedIndex = cmbVALK.SelectedIndex
    End Sub

    Private Sub cmbVALP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbNameVALP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALP.SelectedIndexChanged
        cmbVALP.SelectedIndex = cmbNameVALP.SelectedIndex
    End Sub

    ''' <summary>
    ''' Uses the same exact-match snap as cmbVALK_Validated, but always shows the single
    ''' "справочник" message.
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

End Class
End Namespace
