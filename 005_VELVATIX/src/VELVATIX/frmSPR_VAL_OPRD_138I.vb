' Sets up the currency-operation entry form in one of three modes, chosen by Priz_ADD_Spr and
' Priz_ADD_Opr: a new certificate, a new operation added to an existing certificate, or editing an
' existing operation. Load first fills the lookup combo boxes and locks the bank, account and
' country controls. It then calls the matching Prepare method. Parent_Form, taken from Owner,
' picks the data source for the add paths. When it is "FrmOplata", fields come from that payment
' form. When it is empty, they come from the certificate row selected in FrmSPR_VAL_OPR.FCombobox.
Option Explicit On

Namespace VELVATIX
Partial Public Class FrmSPR_VAL_OPRD_138I
    Inherits System.Windows.Forms.Form

    Private Sub FrmSPR_VAL_OPRD_138I_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TabControl1.SelectedTab = TabPageGeneral ' Mono shows no page when the selected one goes: the first real page is selected before
        ' TabPageNull is disposed only after the selection has moved to TabPageGeneral, so these
        ' two lines must keep this order.
        TabPageNull.Dispose()
        ' Without a resident the form cannot work. Exit Sub is needed because Close returns
        ' normally, and the rest of Load would otherwise still run.
        If (RESIDENT_ID_Saved <= 0) Then
            Common.MsgError("Не выбран Участник ВЭД.", Text)
            Me.Close()
            Exit Sub
        End If
        'Приверка того, кто вызвал данный модуль
        If Not IsNothing(Owner) Then
            ' Parent_Form holds the owner's Name. Later branches compare it case-insensitively
            ' with "FrmOplata" and treat an empty string as opened from the main menu. Any other
            ' owner name matches neither branch.
            Parent_Form = Owner.Name 'Form as a parent
        Else
            Parent_Form = "" 'Template as a parent
        End If

        'Заполнение  стран местонахождения банка в НСИ
        cmbKODS_IN_BANK.Items.Clear()
        cmbNameCountry_IN_BANK.Items.Clear()
        ' Only a result of 0 (empty reference table) is handled, by clearing both selections. Any
        ' other result leaves the combos as the read left them. The same pattern repeats for each
        ' lookup below.
        Select Case CountryRead(cmbNameCountry_IN_BANK, cmbKODS_IN_BANK)
            Case 0 'НСИ пустой
                cmbKODS_IN_BANK.SelectedIndex = -1
                cmbNameCountry_IN_BANK.SelectedIndex = -1
        End Select
        FillDIRECTION()

        ' Заполнение Вид операции
        cmbKODOP.Items.Clear()
        ' Fills cmbKODOP and DS_KODOP with fixed arguments. The tuning button for this field stays
        ' disabled in every mode.
        Select Case Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, "0", "01.10.2012")
            Case 0 'НСИ пустой
                cmbKODOP.SelectedIndex = -1
        End Select
        btnTuningKODOP.Enabled = False

        ' Заполнение валют приобретения
        cmbVALP.Items.Clear()
        cmbNameVALP.Items.Clear()
        ' The same currency read fills two independent code/name combo pairs, one for the VALP
        ' fields and one for the VALK fields.
        Select Case VALWRead_For_2(cmbVALP, cmbNameVALP)
            Case 0 'НСИ пустой
                cmbVALP.SelectedIndex = -1
                cmbNameVALP.SelectedIndex = -1
        End Select

        ' Заполнение валют приобретения
        cmbVALK.Items.Clear()
        cmbNameVALK.Items.Clear()
        Select Case VALWRead_For_2(cmbVALK, cmbNameVALK)
            Case 0 'НСИ пустой
                cmbVALK.SelectedIndex = -1
                cmbNameVALK.SelectedIndex = -1
        End Select

        'Заполнение банка
        cmbBanks.Items.Clear()
        ' Later code converts between cmbBanks.SelectedIndex and DS_Banks.Tables(0) row positions
        ' in both directions, so the combo items must stay in the same order as the dataset rows.
        Select Case Read_Banks_DS(cmbBanks, DS_Banks)
            Case 0 'НСИ пустой
                cmbBanks.SelectedIndex = -1
        End Select

        'Заполнение Подписи
        Call FillTabPodpisi()

        ' These controls start locked in every mode. Only PrepareForAddSpr enables them again, so
        ' they stay read-only when adding or editing an operation.
        cmbBanks.Enabled = False
        cmbNumSchet.Enabled = False
        btnAddSchet.Enabled = False
        btnFindSchet.Enabled = False
        btnClearSchet.Enabled = False

        cmbKODS_IN_BANK.Enabled = False
        cmbNameCountry_IN_BANK.Enabled = False

        ' The unload-date controls are hidden by default and made visible only by
        ' PrepareForEditValOpr.
        LblD_UnLoad.Visible = False
        tbD_UnLoad.Visible = False
        BtnClrD_UnLoad.Visible = False

        ' Of the four flag combinations, three map to a mode. Priz_ADD_Spr True with Priz_ADD_Opr
        ' False calls no Prepare method, leaving the defaults set above.
        If Priz_ADD_Spr = True And Priz_ADD_Opr = True Then
            PrepareForAddSpr()
        End If

        If Priz_ADD_Spr = False And Priz_ADD_Opr = True Then
            PrepareForAddValOpr()
        End If

        If Priz_ADD_Spr = False And Priz_ADD_Opr = False Then
            PrepareForEditValOpr()
        End If

        ' This check runs after the mode setup, so no Prepare method can turn these buttons back
        ' on for the AUDIT role.
        If gUserRole = "AUDIT" Then
            btnAdd.Enabled = False
            BtnClrD_UnLoad.Enabled = False
        End If
    End Sub


    'Проверка перед добавлением справки
    Private Sub PrepareForAddSpr()
        Text = "Добавление СВО по форме 138-И"
        btnAdd.Text = "Добавить"

        ' A new certificate is not a correction and has no expected date, so these two inputs are
        ' locked.
        tbD_IZM_FOR_KOR.Enabled = False
        tbD_OZHID.Enabled = False


        cmbBanks.Enabled = True
        cmbNumSchet.Enabled = True
        btnAddSchet.Enabled = True
        btnFindSchet.Enabled = True
        btnClearSchet.Enabled = True

        cmbKODS_IN_BANK.Enabled = True
        cmbNameCountry_IN_BANK.Enabled = True

        TabPagePodpisi.Enabled = True

        ' 01. НОМЕР СПРАВКИ
        tbNumberSpravki.Enabled = True
        ' 05. ДАТА ПРЕДОСТАВЛЕНИЯ ЗАЯВЛЕНИЯ В БАНК ДАТЫ НОМЕРА СПРАВКИ
        tbD_PRED.Text = Format(DateTime.Now, "dd.MM.yyyy")
        ' NextFreeNSPR proposes the certificate number. A result of 0 or less, or any exception,
        ' leaves the box blank for the user to type a number.
        Try
            Dim sprID As Integer = NextFreeNSPR()
            If sprID > 0 Then
                tbNumberSpravki.Text = sprID.ToString.Trim

            Else
                tbNumberSpravki.Text = ""
            End If
        Catch ex As Exception
            tbNumberSpravki.Text = ""
        End Try

        ' The first operation in a new certificate is numbered 1.
        tbNPP.Text = "1"

        'Зацепка заполнения из формы 89-и, чтобы не вводить повтороно
        If Parent_Form.ToUpper = "FrmOplata".ToUpper Then
            Call FillFromOplata()
        End If

        ' Если форма была вызвана из Основного меню  
        If Parent_Form.Trim.Length = 0 Then
            ' 4. РЕГ. № БАНКА
            ' Проверка на наличие выделенной ПС на главной форме
            If Not FrmMain.FCmbPS.Text.Trim.Length > 0 Then
            Else
                ' Each branch's real work sits in Else, so it runs only when the main form's PS
                ' combo has text. The loop scans every row without stopping, so the last row whose
                ' BANK_ID matches wins. If no row matches, cmbBanks keeps its current selection.
                Dim DefBANK_ID As Integer = VK.DefBANK_ID_For_PS(GetCurPS_ID_From_Cmb()) ' Опр. Банка из текущей ПС 
                For I As Integer = 0 To DS_Banks.Tables(0).Rows.Count - 1
                    If CInt(DS_Banks.Tables(0).Rows(I).Item("BANK_ID")) = DefBANK_ID Then
                        cmbBanks.SelectedIndex = I
                    End If
                Next I
            End If

            ' 5. НАИМЕНОВАНИЕ ПС (ВЫБИРАЕТСЯ)
            ' Проверка на наличие выделенной ПС на главной форме
            If Not FrmMain.FCmbPS.Text.Trim.Length > 0 Then
            Else
                ' Same scan for the PS combo: the last matching row is selected, and no match
                ' leaves cmbPS unchanged.
                Dim PS_ID2 As Integer = GetCurPS_ID_From_Cmb()
                For I As Integer = 0 To DS_PS.Tables(0).Rows.Count - 1
                    If CInt(DS_PS.Tables(0).Rows(I).Item("PS_ID")) = PS_ID2 Then
                        cmbPS.SelectedIndex = I
                    End If
                Next I
            End If
        End If
        'Вызов фокуса на поле ввода
        tbNumberSpravki.Focus()
    End Sub

    ''' <summary>
    ''' Outside the FrmOplata path, FCombobox index 0 counts as no certificate selected. Item k maps
    ''' to DS_SPR row k-1; for example, SelectedIndex 3 reads row 2. That offset is used throughout
    ''' the main-menu branch below.
    ''' </summary>
    Private Sub PrepareForAddValOpr()
        'Проверка на наличие выбранной справки
        If Not Parent_Form.ToUpper = "FrmOplata".ToUpper Then
            If FrmSPR_VAL_OPR.FCombobox.SelectedIndex <= 0 Then
                MsgBox("Выберите справку, в которую вы хотите добавить валютную операцию", vbExclamation, "Добавление валютной операции")
                Me.Close()
                Exit Sub
            End If
        End If


        Text = "Добавление валютной операции в СВО по форме 138-И"
        btnAdd.Text = "Добавить"

        tbD_OZHID.Enabled = False

        TabPagePodpisi.Enabled = False

        'Зацепка заполнения из формы 89-и, чтобы не вводить повтороно
        If Parent_Form.ToUpper = "FrmOplata".ToUpper Then
            Call FillFromOplata()
            ' An empty amount after FillFromOplata ends setup early. The header fields then stay
            ' enabled, because the locking lines at the end of this method are skipped.
            If tbSUMK.Text.Trim.Length = 0 Then Exit Sub
            tbNumberSpravki.Visible = False
            cmbNumberSpravki.Visible = True
            ' Lists certificates for the bank currently selected in cmbBanks. This requires
            ' FillFromOplata to have left a bank selected, because that index is used directly as
            ' a DS_Banks row position.
            SPR_VAL_OPR_TO_COMBOBOX(cmbNumberSpravki, DS_SPR, CInt(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")), "1")
            ' With no certificate for that bank there is nothing to add the operation to. The
            ' early exit again skips the final locking lines.
            If DS_SPR.Tables(0).Rows.Count = 0 Then
                Common.MsgError("Не найдено ни одной Справки о валютных операциях в Банке, указанном в платеже.", Text)
                Exit Sub
            End If

            ' If FrmSPR_VAL_OPR is in state 0 or 1 and has a certificate selected, that
            ' certificate's SPR_ID text is looked up in cmbNumberSpravki. For example, FCombobox
            ' index 2 gives row 1's SPR_ID. If that text is not in the list, or in any other case,
            ' the first item is selected.
            If FrmSPR_VAL_OPR.intStateFrm = 0 Or FrmSPR_VAL_OPR.intStateFrm = 1 Then
                If FrmSPR_VAL_OPR.FCombobox.SelectedIndex > 0 Then
                    cmbNumberSpravki.SelectedIndex = cmbNumberSpravki.FindStringExact(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("SPR_ID").ToString.Trim)
                    If cmbNumberSpravki.SelectedIndex = -1 Then
                        cmbNumberSpravki.SelectedIndex = 0
                    End If
                Else
                    cmbNumberSpravki.SelectedIndex = 0
                End If
            Else
                cmbNumberSpravki.SelectedIndex = 0
            End If

            Try
                ' Proposes the next free operation number within the chosen certificate. It relies
                ' on cmbNumberSpravki items matching DS_SPR rows by position. Any exception leaves
                ' the number blank.
                tbNPP.Text = NextFreeNPP(Convert.ToInt32(DS_SPR.Tables(0).Rows(cmbNumberSpravki.SelectedIndex).Item("SPR_ID"))).ToString.Trim

            Catch ex As Exception
                tbNPP.Text = ""

            End Try

            cmbNumberSpravki.Focus()
        End If

        ' Если форма была вызвана из Основного меню  
        If Parent_Form.Trim.Length = 0 Then
            ' In the main-menu path the header fields are copied from the selected certificate
            ' row. A DBNull date leaves its box empty instead of passing null to Format.
            tbNumberSpravki.Visible = True
            cmbNumberSpravki.Visible = False

            ' 01. НОМЕР СПРАВКИ
            tbNumberSpravki.Text = FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("SPR_ID")

            ' 05. ДАТА ПРЕДОСТАВЛЕНИЯ ЗАЯВЛЕНИЯ В БАНК ДАТЫ НОМЕРА СПРАВКИ 
            tbD_PRED.Text = Format(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("D_PRED"), "dd.MM.yyyy")
            ' 5.1. ДАТА ПРЕДОСТАВЛЕНИЯ ЗАЯВЛЕНИЯ В БАНК ДАТЫ НОМЕРА СПРАВКИ (ДЛЯ СПРАВОК 134-11)
            If TypeOf (FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("D_PRED_BANK")) Is DBNull Then
                tbD_PRED_BANK.Text = ""
            Else
                tbD_PRED_BANK.Text = Format(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("D_PRED_BANK"), "dd.MM.yyyy")
            End If

            ' 5.2. ДАТА ПРИНЯТИЯ БАНКОМ СПРАВКИ (ДЛЯ СПРАВОК ПО ФОРМЕ 134-И)
            If TypeOf (FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("D_ACCEPT")) Is DBNull Then
                tbD_ACCEPT.Text = ""
            Else
                tbD_ACCEPT.Text = Format(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("D_ACCEPT"), "dd.MM.yyyy")
            End If

            ' 5.3. ПРИЗНАК "КОРРЕКТИРОВКА"
            If TypeOf (FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("KOR_SPR")) Is DBNull Then
                chkKOR.Checked = False
            Else
                ' A non-null KOR_SPR marks a correction only when it is non-blank after trimming.
                ' The correction-date input is then enabled only in that case.
                If Len(Trim(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("KOR_SPR"))) = 0 Then
                    chkKOR.Checked = False
                Else
                    chkKOR.Checked = True

                End If
            End If
            tbD_IZM_FOR_KOR.Enabled = chkKOR.Checked

            '5.5 Флаг Готовности справки к отправке
            If TypeOf (FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("FLAG_READY_TO_BANK")) Is DBNull Then
                ChbFlagReadyToBank.Checked = False
            Else
                ' Any non-null FLAG_READY_TO_BANK value checks the box, whatever the value is.
                ' SetFlagReadyToBank then applies the checkbox state.
                ChbFlagReadyToBank.Checked = True
            End If
            Call SetFlagReadyToBank()

            Try
                tbNPP.Text = NextFreeNPP(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("SPR_ID")).ToString.Trim

            Catch ex As Exception
                tbNPP.Text = ""

            End Try

            ' 6. РЕГ. № БАНКА
            If TypeOf (FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("BANK_ID")) Is DBNull Then
                ' When the row has a BANK_ID, the last DS_Banks row with the same ID is selected.
                ' When no row matches, cmbBanks keeps its previous selection.
                cmbBanks.SelectedIndex = -1
            Else
                For I As Integer = 0 To DS_Banks.Tables(0).Rows.Count - 1
                    If CInt(DS_Banks.Tables(0).Rows(I).Item("BANK_ID")) = CInt(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("BANK_ID")) Then
                        cmbBanks.SelectedIndex = I
                    End If
                Next I
            End If
            ' 7. № СЧЕТА (ВЫБИРАЕТСЯ)
            Dim schetId As Integer = GetSCHET_ID_forSPR_VAL_OPR(RESIDENT_ID_Saved.ToString, tbNumberSpravki.Text)
            ' An account ID of 0 is treated as no account. Otherwise cmbNumSchet is matched by
            ' position against DS_SCHET rows.
            If schetId = 0 Then
                cmbNumSchet.SelectedIndex = -1
            Else
                For I As Integer = 0 To DS_SCHET.Tables(0).Rows.Count - 1
                    If CInt(DS_SCHET.Tables(0).Rows(I).Item("SCHET_ID")) = schetId Then
                        cmbNumSchet.SelectedIndex = I
                    End If
                Next I
            End If

            ' 8. Код страны местонахождения банка
            Dim kodsInBank As String = GetKODS_IN_BANK_forSPR_VAL_OPR(RESIDENT_ID_Saved.ToString, tbNumberSpravki.Text.Trim)
            ' A blank country code clears the selection. FindStringExact returns -1 when the
            ' stored code is not in the list, which also leaves nothing selected.
            If kodsInBank.Trim.Length = 0 Then
                cmbKODS_IN_BANK.SelectedIndex = -1
            Else
                cmbKODS_IN_BANK.SelectedIndex = cmbKODS_IN_BANK.FindStringExact(kodsInBank)
            End If

            ' 9. НАИМЕНОВАНИЕ ПС (ВЫБИРАЕТСЯ)
            Dim PS_ID As Integer
            ' Проверка на наличие выделенной ПС на главной форме
            If Not FrmMain.FCmbPS.Text.Trim.Length > 0 Then
            Else
                ' The PS comes from the main form's combo, not from the certificate row. Without
                ' PS text, cmbPS is left unchanged.
                PS_ID = GetCurPS_ID_From_Cmb()
                For I As Integer = 0 To DS_PS.Tables(0).Rows.Count - 1
                    If CInt(DS_PS.Tables(0).Rows(I).Item("PS_ID")) = PS_ID Then
                        cmbPS.SelectedIndex = I
                    End If
                Next I
            End If
            ' 10. ПОДПИСАНТ СПРАВКИ
            If TypeOf (FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("UPOLNOMB_ID")) Is DBNull Then
                ' Each signatory ID is matched against its dataset by row position. The bank
                ' signatory uses DS_UpolnomBID, while both resident fields (UPOLNOMR_ID1 and
                ' UPOLNOMR_ID2) use DS_UpolnomRID.
                cmbFIOUpolnomB.SelectedIndex = -1
            Else
                For I As Integer = 0 To DS_UpolnomBID.Tables(0).Rows.Count - 1
                    If CInt(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("UPOLNOMB_ID")) = CInt(DS_UpolnomBID.Tables(0).Rows(I).Item("UPOLNOMB_ID")) Then
                        cmbFIOUpolnomB.SelectedIndex = I
                    End If
                Next I
            End If

            ' 11. ПОДПИСАНТ СПРАВКИ
            If TypeOf (FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("UPOLNOMR_ID1")) Is DBNull Then
                cmbFIOUpolnomR1.SelectedIndex = -1
            Else
                For I As Integer = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                    If CInt(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("UPOLNOMR_ID1")) = CInt(DS_UpolnomRID.Tables(0).Rows(I).Item("UPOLNOMR_ID")) Then
                        cmbFIOUpolnomR1.SelectedIndex = I
                    End If
                Next I
            End If

            ' 12. ПОДПИСАНТ СПРАВКИ
            If TypeOf (FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("UPOLNOMR_ID2")) Is DBNull Then
                cmbFIOUpolnomR2.SelectedIndex = -1
            Else
                For I As Integer = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                    If CInt(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("UPOLNOMR_ID2")) = CInt(DS_UpolnomRID.Tables(0).Rows(I).Item("UPOLNOMR_ID")) Then
                        cmbFIOUpolnomR2.SelectedIndex = I
                    End If
                Next I
            End If
            tbNPP.Focus()
        End If
        ' Locks the certificate header so that only operation fields can change. This is reached
        ' from the main-menu path and from the FrmOplata path when it did not exit early.
        tbNumberSpravki.Enabled = False
        tbD_PRED.Enabled = False
        tbD_PRED_BANK.Enabled = False
        tbD_ACCEPT.Enabled = False
        chkKOR.Enabled = False
        cmbNumSchet.Enabled = False
    End Sub

    ''' <summary>
    ''' Edit mode shows the unload-date controls and locks the fields that identify the certificate
    ''' and account. FillFields then loads the existing operation's values.
    ''' </summary>
    Private Sub PrepareForEditValOpr()
        Text = "Коррекция валютной операции СВО по форме 138-И"
        btnAdd.Text = "Записать"
        LblD_UnLoad.Visible = True
        tbD_UnLoad.Visible = True
        BtnClrD_UnLoad.Visible = True

        tbNumberSpravki.Enabled = False
        chkKOR.Enabled = False
        cmbNumSchet.Enabled = False
        cmbKODS_IN_BANK.Enabled = False
        cmbNameCountry_IN_BANK.Enabled = False

        TabPagePodpisi.Enabled = True

        Call FillFields()
    End Sub

End Class
End Namespace
