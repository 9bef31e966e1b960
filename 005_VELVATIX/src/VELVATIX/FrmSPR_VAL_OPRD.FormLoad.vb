' Sets up the currency-operation certificate form when it loads. It picks one of three setups from
' the Priz_ADD_Spr and Priz_ADD_Opr flags: a new certificate with its first operation, a new
' operation in an existing certificate, or editing an operation. Load first fills the shared
' lookup combos (operation codes, both currency pairs, banks, signatures). The setup methods then
' select items in those combos by matching IDs against DataSet rows, so they must run after that
' filling. The owner's name, kept in Parent_Form, decides where values come from: a payment read
' through U_OPLATA_SELECT_BY_ID, or the certificate chosen on FrmSPR_VAL_OPR together with the
' main form's PS combo.
Namespace VELVATIX
Partial Public Class FrmSPR_VAL_OPRD
    Inherits System.Windows.Forms.Form

#Region "Load, SetFormStatus"
    Private Sub FrmSPR_VAL_OPRD_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        TabControl1.SelectedTab = TabPageGeneral ' Mono shows no page when the selected one goes: the first real page is selected before
        TabPageNull.Dispose()

        ' RESIDENT_ID_Saved must be positive. Zero or a negative value closes the form before any
        ' lookup is loaded, and Exit Sub keeps the rest of Load from running on a closing form.
        If RESIDENT_ID_Saved <= 0 Then
            MsgError("Не выбран Участник ВЭД.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        ' Parent_Form is empty when the form has no owner, and the setup methods treat that as the
        ' standalone case. An owner named FrmOplata switches them to filling from a payment.
        If Not IsNothing(Me.Owner) Then
            Parent_Form = Me.Owner.Name
        Else
            Parent_Form = ""
        End If

        Dim Red As Integer

        'Заполняем КОД ОПЕРАЦИИ.
        cmbKODOP.Items.Clear()
        Red = Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, "0", "30.09.2012")

        ' A 0 result from the loader leaves the combo with no selection. Each lookup below follows
        ' the same pattern.
        If Red = 0 Then
            cmbKODOP.SelectedIndex = -1
        End If

        '29.10.2009
        '-------------------
        btnTuningKODOP.Enabled = False
        '-------------------

        'СУММА ПЕРЕВОДА В Валюте перевода: Валюта перевода
        cmbVALP.Items.Clear()
        cmbNameVALP.Items.Clear()
        ' The same loader fills a currency code combo and its name combo as a pair, and both are
        ' reset together when it returns 0.
        Red = VALWRead_For_2(cmbVALP, cmbNameVALP)

        If Red = 0 Then
            cmbVALP.SelectedIndex = -1
            cmbNameVALP.SelectedIndex = -1
        End If

        'СУММА ПЕРЕВОДА В Иностранной валюте: Валюта перевода
        cmbVALK.Items.Clear()
        cmbNameVALK.Items.Clear()
        Red = VALWRead_For_2(cmbVALK, cmbNameVALK)

        If Red = 0 Then
            cmbVALK.SelectedIndex = -1
            cmbNameVALK.SelectedIndex = -1
        End If

        'Заполняем список банков
        cmbBanks.Items.Clear()
        ' DS_Banks is filled together with cmbBanks. Later code maps a bank ID to a combo position
        ' by treating row i of DS_Banks as item i of cmbBanks.
        Red = Read_Banks_DS(cmbBanks, DS_Banks)

        If Red = 0 Then
            cmbBanks.SelectedIndex = -1
        End If

        'Заполняем вкладку "Подписи"
        Call FillTabPodpisi()

        ' The bank combo is disabled here as the default, and only PrepareForAddSpr enables it
        ' again.
        cmbBanks.Enabled = False

        ' The unload-date controls stay hidden unless PrepareForEditValOpr shows them in edit
        ' mode.
        LblD_UnLoad.Visible = False
        tbD_UnLoad.Visible = False
        BtnClrD_UnLoad.Visible = False

        ' At most one setup runs for each flag pair. Priz_ADD_Spr True with Priz_ADD_Opr False
        ' matches none of them, so the form keeps the defaults set above.
        If Priz_ADD_Spr = True And Priz_ADD_Opr = True Then 'ДОБАВЛЕНИЕ Спр. и Валютн. Опер.
            Call PrepareForAddSpr()
        End If
        If Priz_ADD_Spr = False And Priz_ADD_Opr = True Then 'ДОБАВЛЕНИЕ ТОЛЬКО Валютн. Опер.
            Call PrepareForAddValOpr()
        End If
        If Priz_ADD_Spr = False And Priz_ADD_Opr = False Then 'РЕДАКТИРОВАНИЕ ТОЛЬКО Валютн. Опер.
            Call PrepareForEditValOpr()
        End If

        ' This check runs after the setup methods, so for the AUDIT role it overrides whatever
        ' they enabled. The form still opens and fills, but these two buttons stay disabled.
        If gUserRole = "AUDIT" Then
            btnAdd.Enabled = False
            BtnClrD_UnLoad.Enabled = False
        End If

    End Sub

    Private Sub PrepareForAddSpr()
        'ДОБАВЛЯЕМ И СПРАВКУ И ВАЛЮТНУЮ ОПЕРАЦИЮ к ней
        Me.Text = "Добавление СВО по форме 117-И"
        btnAdd.Text = "Добавить"

        cmbBanks.Enabled = True
        TabPagePodpisi.Enabled = True
        tbNumberSpravki.Enabled = True
        ' Today's date is prefilled into tbD_PRED only while the current date is before the fixed
        ' cutoff. Both sides pass through FormatDateForEqual before they are compared.
        If FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) < FormatDateForEqual("01.10.2012") Then
            tbD_PRED.Text = Format(Date.Now, "dd.MM.yyyy")
        End If

        ' The certificate number from NextFreeNSPR is used only if it is positive. A 0, a negative
        ' value or any exception leaves the field blank for manual entry.
        Try
            Dim n As Integer
            n = NextFreeNSPR()
            If (n > 0) Then
                tbNumberSpravki.Text = n.ToString.Trim
            Else
                tbNumberSpravki.Text = ""
            End If
        Catch ex As Exception
            tbNumberSpravki.Text = ""
        End Try

        ' A new certificate always starts with operation number 1.
        tbNPP.Text = "1"

        'Если мы находимся в форме ОПЛАТА, то подставляем необходимые значения
        If Parent_Form.ToUpper = "FrmOplata".ToUpper Then
            Call FillFromOplata()
        End If

        'Если мы НЕ находимся в форме ОПЛАТА
        If Parent_Form.Trim.Length = 0 Then
            'если в ГО есть хотя бы одно ПС
            If FrmMain.FCmbPS.Text.Trim.Length > 0 Then
                '===== для Банка
                Dim BANK_ID As Integer
                ' Looks up the default bank of the PS chosen on the main form and selects its
                ' position in DS_Banks. If no row matches, cmbBanks keeps whatever selection it
                ' had.
                BANK_ID = DefBANK_ID_For_PS(GetCurPS_ID_From_Cmb())

                Dim i As Integer
                ' Every matching row sets the index, so with duplicate IDs the last match wins.
                For i = 0 To DS_Banks.Tables(0).Rows.Count - 1
                    If CInt(DS_Banks.Tables(0).Rows(i).Item("BANK_ID")) = BANK_ID Then
                        cmbBanks.SelectedIndex = i
                    End If
                Next
                '==========================
            End If
            '=============================

            'если в ГО есть хотя бы одно ПС
            If FrmMain.FCmbPS.Text.Trim.Length > 0 Then
                Dim PS_ID As Integer
                PS_ID = GetCurPS_ID_From_Cmb()

                Dim i As Integer
                ' The same ID-to-position search is done for the PS combo, using the DS_PS rows.
                For i = 0 To DS_PS.Tables(0).Rows.Count - 1
                    If CInt(DS_PS.Tables(0).Rows(i).Item("PS_ID")) = PS_ID Then
                        cmbPS.SelectedIndex = i
                    End If
                Next
                '==========================
            End If
            '=============================
        End If

        tbNumberSpravki.Focus()

    End Sub

    Private Sub PrepareForAddValOpr()
        'ДОБАВЛЯЕМ ТОЛЬКО ВАЛЮТНУЮ ОПЕРАЦИЮ к УЖЕ СОЗДАННОЙ СПРАВКЕ

        If Parent_Form.ToUpper <> "FrmOplata".ToUpper Then
            'Если выбрано ДОБАВИТЬ Валютную операцию, то не даем это сделать, 
            'пока не выберем в главной форме номер справки
            If FrmSPR_VAL_OPR.FCombobox.SelectedIndex <= 0 Then
                ' Item 0 of FCombobox holds no certificate, so an index of 0 or -1 means none is
                ' chosen. The rows of FrmSPR_VAL_OPR.DS_SPR are therefore read below at
                ' SelectedIndex - 1.
                MsgBox("Выберите справку, в которую вы хотите добавить валютную операцию", MsgBoxStyle.Exclamation, "Добавление валютной операции")
                Me.Close()
                Exit Sub
            End If
        End If

        Me.Text = "Добавление валютной операции в СВО по форме 117-И"
        btnAdd.Text = "Добавить"

        ' The signatures and the certificate header fields belong to the existing certificate, so
        ' they are locked.
        TabPagePodpisi.Enabled = False

        tbNumberSpravki.Enabled = False
        tbD_PRED.Enabled = False
        tbD_PRED_BANK.Enabled = False

        Dim i As Integer
        Dim j As Integer

        'Если мы находимся в форме ОПЛАТА, то подставляем необходимые значения
        If Parent_Form.ToUpper = "FrmOplata".ToUpper Then
            Call FillFromOplata()

            ' If tbSUMK is still empty after FillFromOplata, setup stops here, before the
            ' certificate list is shown or loaded.
            If tbSUMK.Text.Trim.Length = 0 Then
                Exit Sub
            End If

            tbNumberSpravki.Visible = False
            cmbNumberSpravki.Visible = True
            ' The bank index comes from FillFromOplata. If the payment gave no bank, SelectedIndex
            ' is -1 and the certificate list is not loaded.
            If cmbBanks.SelectedIndex < 0 Then
                MsgError("Не определён Банк, указанный в платеже.", Me.Text)
                Exit Sub
            End If
            ' Loads only the certificates of the payment's bank into cmbNumberSpravki and DS_SPR.
            ' Here combo item i matches DS_SPR row i, with no placeholder offset.
            SPR_VAL_OPR_TO_COMBOBOX(cmbNumberSpravki, DS_SPR, DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID"), "0")

            If DS_SPR.Tables(0).Rows.Count = 0 Then
                MsgError("Не найдено ни одной Справки о валютных операциях в Банке, указанном в платеже.", Me.Text)
                Exit Sub
            End If

            ' When intStateFrm on FrmSPR_VAL_OPR is 0 or 1 and a certificate is chosen there, its
            ' SPR_ID is searched for by exact text. Otherwise, or if the search fails, item 0 is
            ' taken. For example, FCombobox index 3 reads row 2 of its DS_SPR, and an SPR_ID
            ' missing from this bank's list falls back to item 0.
            If FrmSPR_VAL_OPR.intStateFrm = 0 Or FrmSPR_VAL_OPR.intStateFrm = 1 Then
                'Заполняем cmbNumberSpravki текущей Справкой
                If FrmSPR_VAL_OPR.FCombobox.SelectedIndex > 0 Then
                    cmbNumberSpravki.SelectedIndex = cmbNumberSpravki.FindStringExact(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("SPR_ID").ToString.Trim)
                    If cmbNumberSpravki.SelectedIndex = -1 Then cmbNumberSpravki.SelectedIndex = 0
                Else
                    cmbNumberSpravki.SelectedIndex = 0
                End If
            Else
                cmbNumberSpravki.SelectedIndex = 0
            End If

            'Номер п.п.
            Try
                ' The next operation number is requested for the certificate now selected in
                ' cmbNumberSpravki. Any failure leaves tbNPP blank.
                tbNPP.Text = NextFreeNPP(Convert.ToInt32(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("SPR_ID"))).ToString.Trim
            Catch ex As Exception
                tbNPP.Text = ""
            End Try

            cmbNumberSpravki.Focus()
        End If


        'Если мы НЕ находимся в форме ОПЛАТА
        If Parent_Form.Trim.Length = 0 Then
            ' In the standalone case, every value below is read from the certificate row chosen on
            ' FrmSPR_VAL_OPR, which the guard at the top has already checked. An owner whose name
            ' is neither empty nor FrmOplata runs neither branch.
            tbNumberSpravki.Visible = True
            cmbNumberSpravki.Visible = False

            'Присваиваем номер СПРАВКИ
            tbNumberSpravki.Text = FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("SPR_ID")

            'ДАТА Справки
            tbD_PRED.Text = Format(CDate(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("D_PRED")), "dd.MM.yyyy")

            'ДАТ Справки в Банке
            If Convert.IsDBNull(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("D_PRED_BANK")) Then
                ' A null bank date gives an empty field; otherwise the value is shown as
                ' dd.MM.yyyy, like the certificate date above.
                tbD_PRED_BANK.Text = ""
            Else
                tbD_PRED_BANK.Text = Format(CDate(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("D_PRED_BANK")), "dd.MM.yyyy")
            End If

            'Готовность к ПРЕДАЧЕ в Банк
            If Convert.IsDBNull(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("FLAG_READY_TO_BANK")) Then
                ' Any non-null FLAG_READY_TO_BANK value checks the box; only a database null
                ' leaves it unchecked.
                ChbFlagReadyToBank.Checked = False
            Else
                ChbFlagReadyToBank.Checked = True
            End If
            ' SetFlagReadyToBank is called after the box is set, so it works from the final
            ' checked state.
            Call SetFlagReadyToBank()


            'ПОДСТАВЛЯЕМ номер следующей ПО ПОРЯДКУ Валютной операциии.
            Try
                ' The next operation number comes from the chosen certificate's SPR_ID. A failure
                ' gives an empty field instead of stopping setup.
                tbNPP.Text = NextFreeNPP(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("SPR_ID")).ToString.Trim
            Catch ex As Exception
                tbNPP.Text = ""
            End Try

            'Если уже заполнены сведения, то читаем БАНК
            If Convert.IsDBNull(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("BANK_ID")) Then
                ' A null BANK_ID clears the bank; otherwise the row with the same ID is selected.
                ' The combo stays disabled in this mode because nothing here enables it.
                cmbBanks.SelectedIndex = -1
            Else
                For i = 0 To DS_Banks.Tables(0).Rows.Count - 1
                    If CInt(DS_Banks.Tables(0).Rows(i).Item("BANK_ID")) = CInt(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("BANK_ID")) Then
                        cmbBanks.SelectedIndex = i
                    End If
                Next
            End If

            'если в ГО есть хотя бы одно ПС
            If FrmMain.FCmbPS.Text.Trim.Length > 0 Then
                Dim PS_ID As Integer
                PS_ID = GetCurPS_ID_From_Cmb()

                For i = 0 To DS_PS.Tables(0).Rows.Count - 1
                    If CInt(DS_PS.Tables(0).Rows(i).Item("PS_ID")) = PS_ID Then
                        cmbPS.SelectedIndex = i
                    End If
                Next
                '==========================
            End If
            '=============================

            'ЗАПОЛНЯЕМ ФИО из списка по 2 сведениям:
            
            '  1-е о. - сотруднике БАНКА
            If Convert.IsDBNull(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("UPOLNOMB_ID")) Then
                ' The bank's authorised person and the resident's two signers are restored the
                ' same way. Both resident fields search DS_UpolnomRID by its UPOLNOMR_ID column,
                ' matched against UPOLNOMR_ID1 and UPOLNOMR_ID2 of the certificate.
                cmbFIOUpolnomB.SelectedIndex = -1
            Else
                For i = 0 To DS_UpolnomBID.Tables(0).Rows.Count - 1
                    If CInt(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("UPOLNOMB_ID")) = CInt(DS_UpolnomBID.Tables(0).Rows(i).Item("UPOLNOMB_ID")) Then
                        cmbFIOUpolnomB.SelectedIndex = i
                    End If
                Next
            End If

            '  2-е о. - от РЕЗИДЕНТА по ПОЛУЧЕНИЮ
            If Convert.IsDBNull(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("UPOLNOMR_ID1")) Then
                cmbFIOUpolnomR1.SelectedIndex = -1
            Else
                For i = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                    If CInt(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("UPOLNOMR_ID1")) = CInt(DS_UpolnomRID.Tables(0).Rows(i).Item("UPOLNOMR_ID")) Then
                        cmbFIOUpolnomR1.SelectedIndex = i
                    End If
                Next
            End If

            If Convert.IsDBNull(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("UPOLNOMR_ID2")) Then
                cmbFIOUpolnomR2.SelectedIndex = -1
            Else
                For i = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                    If CInt(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("UPOLNOMR_ID2")) = CInt(DS_UpolnomRID.Tables(0).Rows(i).Item("UPOLNOMR_ID")) Then
                        cmbFIOUpolnomR2.SelectedIndex = i
                    End If
                Next
            End If

            tbNPP.Focus()
        End If

    End Sub

    Private Sub PrepareForEditValOpr()
        Me.Text = "Коррекция валютной операции СВО по форме 117-И"
        btnAdd.Text = "Записать"

        ' Only edit mode shows the unload date and its clear button. Load later disables the
        ' button for the AUDIT role.
        LblD_UnLoad.Visible = True
        tbD_UnLoad.Visible = True
        BtnClrD_UnLoad.Visible = True

        tbNumberSpravki.Enabled = False

        TabPagePodpisi.Enabled = True

        ' FillFields is called last, after the caption, button text and control states are set.
        Call FillFields()
    End Sub

#End Region

#Region "Заполняем поля из 'Платеж'"
    '---------------------------------------------------------------------------------
    Private Sub FillFromOplata()

        'Заполняем ПОЛЯ на форме

        Dim MYDATASET As New DataSet
        Dim cmdSelect As SqlClient.SqlDataAdapter

        Try
            ' Reads one payment for the saved resident and the payment ID from GetCurOPL_ID. Only
            ' the first row of the result is used below.
            cmdSelect = New SqlClient.SqlDataAdapter( _
                "EXECUTE U_OPLATA_SELECT_BY_ID " & _
                " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", " & _
                "@OPL_ID      = " & GetCurOPL_ID().ToString, gConString)

            cmdSelect.Fill(MYDATASET)
            ' No rows means the payment no longer exists, so the form is closed. The Finally block
            ' still runs on Exit Sub.
            If MYDATASET.Tables(0).Rows.Count <= 0 Then
                MsgError("Платёж не найден." & _
                       " Обновите список Платежей.", Me.Text)
                Me.Close()
                Exit Sub
            End If

            Dim i As Integer

            ' УЧИТЫВАЕМ, что оплата пришла по регулярному счету, с данными от резидента. Там могут быть другие банки (исп. Справка по переч. суммы)
            If Convert.IsDBNull(MYDATASET.Tables(0).Rows(0).Item("BANK_ID")) Then
                ' A payment with no BANK_ID clears the bank, which makes PrepareForAddValOpr stop
                ' before loading certificates.
                cmbBanks.SelectedIndex = -1
            Else
                For i = 0 To DS_Banks.Tables(0).Rows.Count - 1
                    If CInt(DS_Banks.Tables(0).Rows(i).Item("BANK_ID")) = CInt(MYDATASET.Tables(0).Rows(0).Item("BANK_ID")) Then
                        cmbBanks.SelectedIndex = i
                    End If
                Next
            End If
            '=====================================================================

            '1 - если ВХОДЯЩАЯ
            If MYDATASET.Tables(0).Rows(0).Item("DIRECTION").ToString.Trim = "2" Then
                '..............
                'Присваиваем номер УВЕДОМЛЕНИЯ
                '..............
                If Convert.IsDBNull(MYDATASET.Tables(0).Rows(0).Item("N_PLAT")) = False Then
                    ' For DIRECTION "2", the payment number N_PLAT is preferred, and N_REFER is
                    ' used when N_PLAT is blank or null. For example, N_PLAT "  " with N_REFER
                    ' "R7" gives "R7", and both null give an empty field.
                    If MYDATASET.Tables(0).Rows(0).Item("N_PLAT").ToString.Trim.Length > 0 Then
                        tbN_UVED.Text = MYDATASET.Tables(0).Rows(0).Item("N_PLAT").ToString.Trim
                    Else
                        tbN_UVED.Text = MYDATASET.Tables(0).Rows(0).Item("N_REFER").ToString.Trim
                    End If
                ElseIf Convert.IsDBNull(MYDATASET.Tables(0).Rows(0).Item("N_REFER")) = True Then
                    tbN_UVED.Text = ""
                Else
                    tbN_UVED.Text = MYDATASET.Tables(0).Rows(0).Item("N_REFER").ToString.Trim
                End If

                'Присваиваем ДАТУ УВЕДОМЛЕНИЯ
                If Convert.IsDBNull(MYDATASET.Tables(0).Rows(0).Item("D_PLAT")) = False And _
                    MYDATASET.Tables(0).Rows(0).Item("VALP").ToString <> "643" Then

                    ' The date is D_PLAT unless D_PLAT is null or VALP equals "643". In either of
                    ' those cases D_REFER is used, or an empty field if D_REFER is null too.
                    tbD_SPR.Text = Format(MYDATASET.Tables(0).Rows(0).Item("D_PLAT"), "dd.MM.yyyy")

                ElseIf Convert.IsDBNull(MYDATASET.Tables(0).Rows(0).Item("D_REFER")) = True Then
                    tbD_SPR.Text = ""
                Else
                    tbD_SPR.Text = Format(MYDATASET.Tables(0).Rows(0).Item("D_REFER"), "dd.MM.yyyy")
                End If

            Else
                '2 - если ИСХОДЯЩАЯ
                '..............
                'Присваиваем номер УВЕДОМЛЕНИЯ
                '..............
                If Convert.IsDBNull(MYDATASET.Tables(0).Rows(0).Item("N_REFER")) = False Then
                    If MYDATASET.Tables(0).Rows(0).Item("N_REFER").ToString.Trim.Length > 0 Then
                        ' Every other DIRECTION value, null included, takes this branch, which
                        ' reverses the preference: N_REFER first, with N_PLAT as the fallback.
                        tbN_UVED.Text = MYDATASET.Tables(0).Rows(0).Item("N_REFER").ToString.Trim
                    Else
                        tbN_UVED.Text = MYDATASET.Tables(0).Rows(0).Item("N_PLAT").ToString.Trim
                    End If
                ElseIf Convert.IsDBNull(MYDATASET.Tables(0).Rows(0).Item("N_PLAT")) = True Then
                    tbN_UVED.Text = ""
                Else
                    tbN_UVED.Text = MYDATASET.Tables(0).Rows(0).Item("N_PLAT").ToString.Trim
                End If

                'Присваиваем ДАТУ УВЕДОМЛЕНИЯ
                If Convert.IsDBNull(MYDATASET.Tables(0).Rows(0).Item("D_REFER")) = True Then
                    ' In this branch the date comes only from D_REFER; D_PLAT is never used here.
                    tbD_SPR.Text = ""
                Else
                    tbD_SPR.Text = Format(MYDATASET.Tables(0).Rows(0).Item("D_REFER"), "dd.MM.yyyy")
                End If
            End If

            '..............
            'Присваиваем номер СЧЕТА
            '..............
            If Convert.IsDBNull(MYDATASET.Tables(0).Rows(0).Item("SCHET_ID")) = True Then
                cmbNumSchet.SelectedIndex = -1
            Else
                ' The account is selected by matching SCHET_ID against DS_SCHET rows in the same
                ' row-equals-item way. With no match, the previous selection stays.
                For i = 0 To DS_SCHET.Tables(0).Rows.Count - 1
                    If CInt(DS_SCHET.Tables(0).Rows(i).Item("SCHET_ID")) = CInt(MYDATASET.Tables(0).Rows(0).Item("SCHET_ID")) Then
                        cmbNumSchet.SelectedIndex = i
                    End If
                Next
            End If

            '..............
            'Присваиваем НАПРАВЛЕНИЕ
            '..............
            If Convert.IsDBNull(MYDATASET.Tables(0).Rows(0).Item("DIRECTION")) = True Then
                cmbDIRECTION.SelectedIndex = -1
            Else
                ' FindString selects the first item that starts with the direction text, unlike
                ' the exact searches used for the code and currency combos.
                cmbDIRECTION.SelectedIndex = cmbDIRECTION.FindString(MYDATASET.Tables(0).Rows(0).Item("DIRECTION").ToString.Trim)
            End If

            '..............
            'Присваиваем КОД ОПЕРАЦИИ
            '..............
            If Convert.IsDBNull(MYDATASET.Tables(0).Rows(0).Item("KODOP")) = True Then
                cmbKODOP.SelectedIndex = -1
            Else
                ' FindStringExact returns -1 when the code is not in the list, which also clears
                ' the selection.
                cmbKODOP.SelectedIndex = cmbKODOP.FindStringExact(MYDATASET.Tables(0).Rows(0).Item("KODOP").ToString.Trim)
            End If

            '..............
            'Присваиваем ВАЛЮТУ ПЕРЕВОДА
            '..............
            If Convert.IsDBNull(MYDATASET.Tables(0).Rows(0).Item("VALP")) = True Then
                cmbVALP.SelectedIndex = -1
            Else
                cmbVALP.SelectedIndex = cmbVALP.FindStringExact(MYDATASET.Tables(0).Rows(0).Item("VALP").ToString.Trim)
            End If

            '..............
            'Присваиваем СУММА
            '..............
            If Convert.IsDBNull(MYDATASET.Tables(0).Rows(0).Item("SUMP")) = True Then
                tbSUMP.Text = ""
            Else
                ' The amount is copied as the database value's text, without reformatting; the
                ' amount in tbSUMK and the rate below are handled the same way.
                tbSUMP.Text = MYDATASET.Tables(0).Rows(0).Item("SUMP").ToString.Trim
            End If

            '..............
            'Присваиваем ПС
            '..............
            If Convert.IsDBNull(MYDATASET.Tables(0).Rows(0).Item("PS_ID")) = True Then
                cmbPS.SelectedIndex = -1
            Else
                For i = 0 To DS_PS.Tables(0).Rows.Count - 1
                    If CInt(MYDATASET.Tables(0).Rows(0).Item("PS_ID")) = CInt(DS_PS.Tables(0).Rows(i).Item("PS_ID")) Then
                        ' The PS is chosen from DS_PS by ID, the same as in PrepareForAddSpr.
                        cmbPS.SelectedIndex = i
                    End If
                Next
            End If

            '..............
            'Присваиваем ВАЛЮТА
            '..............
            If Convert.IsDBNull(MYDATASET.Tables(0).Rows(0).Item("VALK")) = True Then
                cmbVALK.SelectedIndex = -1
            Else
                cmbVALK.SelectedIndex = cmbVALK.FindStringExact(MYDATASET.Tables(0).Rows(0).Item("VALK").ToString.Trim)
            End If

            '..............
            'Присваиваем СУММА
            '..............
            If Convert.IsDBNull(MYDATASET.Tables(0).Rows(0).Item("SUMK")) = True Then
                tbSUMK.Text = ""
            Else
                tbSUMK.Text = MYDATASET.Tables(0).Rows(0).Item("SUMK").ToString.Trim
            End If

            '..............
            'ПРИСВАИВАЕМ КУРС ВАЛЮТЫ
            '..............
            If Convert.IsDBNull(MYDATASET.Tables(0).Rows(0).Item("KKURS")) = True Then
                tbKKURS.Text = ""
            Else
                tbKKURS.Text = MYDATASET.Tables(0).Rows(0).Item("KKURS").ToString.Trim
            End If

            '..............
            'Присваиваем ПРИМЕЧАНИЕ
            '..............
            If Convert.IsDBNull(MYDATASET.Tables(0).Rows(0).Item("PRIM")) = True Then
                tbPrim.Text = ""
            Else
                tbPrim.Text = MYDATASET.Tables(0).Rows(0).Item("PRIM").ToString.Trim
            End If

        Catch ex As Exception
            ' Errors are reported, but the form stays open with whatever fields were filled before
            ' the failure.
            MsgError("Ошибка при выполнении хранимой процедуры" & _
               " U_OPLATA_SELECT_BY_ID: " & Chr(13) & Chr(10) & ex.ToString, Me.Text)
        Finally
            ' Runs on every exit path, including the early return after the form is closed.
            gConString.Close()
        End Try

    End Sub

#End Region


End Class
End Namespace
