Namespace VELVATIX
Partial Public Class FrmPS_Contract
    Inherits System.Windows.Forms.Form

#Region "Заполнение полей при открытии формы"
    Private Sub FrmPS_Contract_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Result As Integer

        ' Disposing the service tab removes it from TabPS_Contract before the form is shown, so
        ' the user never sees it.
        TabPS_Contract.SelectedTab = TabResidentRekvizit ' Mono shows no page when the selected one goes: the first real page is selected before
        TabPageNull.Dispose()                                                             'сразу скрываем служебную вкладку
        ' The caller must set RESIDENT_ID_Saved before showing the form. A value of zero or below
        ' closes the form without filling anything.
        If RESIDENT_ID_Saved <= 0 Then
            Common.MsgError("Не выбран Участник ВЭД.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        Try
        ' These shared fields point at this instance's controls so that other code can reach them
        ' without a form reference. Each Load overwrites them, so they always refer to the most
        ' recently loaded form.
        N_PS = tbN_PS
        RegN1 = tbRegN1
        RegN2 = tbRegN2
        KodContract = tbKodContract
        Rezerv = tbRezerv
        R3_G7 = tbR3_G7
        F1_R3_G8 = tbF1_R3_G8

        F1_R3_G9 = chkF1_R3_G9
        F1_R3_G10 = chkF1_R3_G10

        'сохраним в переменных поля для контроля их изменения при коррекции ПС 
        D_PS_MOD = tbD_PS_MOD
        N_PS_MOD = tbN_PS_MOD
        N_PS_OLD = tbN_PS_OLD

        N_KONTR = tbN_KONTR
        D_KONTR = tbD_KONTR
        KVALK = cmbKVALK
        SUMK = tbSUMK
        D_END = tbD_END

        tbD_PS.Text = CStr(Format(Date.Now, "dd.MM.yyyy"))              '2014-04-11 дата формирования ПС по умолчанию

        'Заполним combobox "Вид контракта" из таблицы ВИДЫ КОНТРАКТА
        cmbKodContract.Items.Clear()
        ' A result of 0 means the list was filled. Any other result ends Load here, so the later
        ' lists and the add or correction setup stay undone; the auditor lock below still runs.
        Result = VK.Vid_KontrRead(cmbKodContract, 1)
        Select Case Result
            Case 0
                cmbKodContract.SelectedIndex = 0                                 'первый пункт списка выбран по умолчанию
            Case Else
                Exit Sub
        End Select

        'Заполним combobox "Справочник банков" из таблицы BANKS
        cmbBanks.Items.Clear()
        ' Unlike the contract-kind and currency lists, a failed bank list does not stop the form
        ' from loading.
        Result = VK.Read_Banks_DS(cmbBanks, DS_Banks)
        Select Case Result
            Case 0
                cmbBanks.SelectedIndex = -1                                      'пункт списка не выбран по умолчанию
            Case Else
        End Select

        'Заполним cmbKVALK из списка валют.
        cmbKVALK.Items.Clear()
        Result = VK.VALWRead(cmbKVALK)
        Select Case Result
            Case 0
                cmbKVALK.SelectedIndex = -1                                  'пункт списка не выбран по умолчанию
            Case Else
                Exit Sub
        End Select

        FillTabIn_PartnerRekvizit()                                         'заполнение combobox'а "Внутренний номер Контрагента" на вкладке "Резидент"
        FillTabPodpisi()                                                '2021-02-02 заполнение 'Уполномоченное лицо Участника ВЭД' на вкладке "Поручения по контракту"

        'Заполним combobox "Срок расчетов по форме 1 Приложения 6"
        cmbF1_R62_SROK.Items.Clear()
        cmbF1_R62_SROK.Items.Add("0000")
        cmbF1_R62_SROK.Items.Add("НДАН")
        cmbF1_R62_SROK.Items.Add("СВТР")                                      '<= 90 дней

        'Заполним combobox "Вид услуги"
        cmbVID_USLUG.Items.Clear()
        ' A failed service-kind list is likewise ignored and loading goes on.
        Result = VK.Read_VID_USLUG_DS(cmbVID_USLUG, DS_VID_USLUG)
        Select Case Result
            Case 0
                cmbVID_USLUG.SelectedIndex = -1                                  'пункт списка не выбран по умолчанию
            Case Else
        End Select

        ' Priz_ADD is set by the caller. FindString returns -1 when strType_PS matches no item,
        ' which replaces the default first item with no selection.
        If Priz_ADD = True Then                                     'если мы не в режиме корректировки, а в режиме добавления ПС по ВЭД
            'выбираем тип контракта в cmb, используя найденную по ВЭД строку
            cmbKodContract.SelectedIndex = cmbKodContract.FindString(strType_PS)

            FillTabResidentRekvizit()                               '2014-04-11 автозаполнение формы вкладки "Резидент"
            Me.Text = "Добавление Паспорта сделки (контракт) по форме 117-И"
            btnSave.Text = "Добавить"
            ' These shared IDs keep their values between form instances. Zeroing them stops a new
            ' passport from inheriting the contract of an earlier correction.
            DOG_ID_Saved = 0
            DOG_NPP_Saved = 0
            cmbListInPartner.SelectedIndex = -1

            TabRazreshenia.Enabled = False                                'добавляем только вкладки "Резидент" и "Согласование" полей, остальные вкладки не доступны
            LblD_UnLoad.Visible = False                                   '2014-08-14 прячем "Дата выгрузки"...
            tbD_UnLoad.Visible = False
            BtnClrD_UnLoad.Visible = False

            btnAddDOG_NPP.Enabled = False    '2015-01-07
            btnEditDogovor.Enabled = False   '2015-01-07
            TabPS_Contract.SelectedTab = TabResidentRekvizit
            cmbBanks.Focus()
        Else                                                        'если мы не в режиме добавления, а в режиме корректировки ПС по ВЭД
            'заполняем поля найденными данными
            Me.Text = "Коррекция Паспорта сделки (контракт) по форме 117-И"
            btnSave.Text = "Записать"

            'Заполним cmbVALK4 - комбобокс курсов валют согласно сумме контракта из таблицы  VALK
            cmbVALK4.Items.Clear()
            cmbNameVALK4.Items.Clear()
            ' Success is assumed to give at least one rate, because index 0 is selected right
            ' after.
            Result = VK.DogovorVALKRead(RESIDENT_ID_Saved, ID_Saved, 0, cmbVALK4, cmbNameVALK4)
            Select Case Result
                Case 0
                    'Заполнили cmbVALK4, используем его по умолчанию
                    cmbVALK4.SelectedIndex = 0
                Case Else
            End Select


            ' FillFields must run after the reference lists are filled, because it sets values in
            ' them. It must also run before the snapshot below, so that the snapshot holds the
            ' values loaded from the database and not the defaults.
            FillFields()                                         'заполняем все поля при коррекции ПС данными из БД
            'сохраним в переменных поля для контроля их изменения при коррекции ПС 

            strN_KONTR = tbN_KONTR.Text
            ' These copies are the baseline for detecting which contract fields the user changed
            ' during correction.
            strD_KONTR = tbD_KONTR.Text
            strKVALK = cmbKVALK.Text
            strSUMK = tbSUMK.Text
            strD_END = tbD_END.Text
            strR3_G7 = tbR3_G7.Text
            vrtbF1_R3_G8 = tbF1_R3_G8.Checked
            vrchkF1_R3_G9 = chkF1_R3_G9.Checked
            vrchkF1_R3_G10 = chkF1_R3_G10.Checked

            LblD_UnLoad.Visible = True          '2014-08-14 показываем "Дата выгрузки"...
            tbD_UnLoad.Visible = True
            BtnClrD_UnLoad.Visible = True

            TabPS_Contract.SelectedTab = TabResidentRekvizit
            cmbKodContract.Focus()

        End If

        Finally
        'для аудиторов пункты меню добавлено, редактировать и удалять контракты запретим, так как информация нигде не сохранится
        If gUserRole = "AUDIT" Then
            ' This block runs last so that it overrides whatever the add or correction branch
            ' enabled. It runs also when Load exits early above.
            btnSave.Enabled = False
            btnAdd.Enabled = False
            btnEdit.Enabled = False
            btnDel.Enabled = False
            BtnClrD_UnLoad.Enabled = False
        End If
        End Try

    End Sub

    ''' <summary>
    ''' Read_UpolnomB and Read_UpolnomR run last. They do nothing while their Cur...ID fields are
    ''' zero or below, and Read_UpolnomB takes the bank from the current cmbBanks selection.
    ''' </summary>
    Private Sub FillFields()                                     'Процедура заполняет все поля при коррекции ПС данными из БД

        Read_PS()                                            'вкладка СВЕДЕНИЯ О ПАСПОРТЕ СДЕЛКИ

        Read_DOGOVOR()                                       'вкладка РЕКВИЗИТЫ КОНТРАКТА

        Load_Razresh(0) 'thread 0 - запускаю в основном потоке                 'вкладка ПОРУЧЕНИЕ ДЛЯ УВЕДОМЛЕНИЙ

        Read_UpolnomB()                                      'Заполняем "Уполномоченное лицо Банка"
        Read_UpolnomR()                                      'Заполняем "Уполномоченное лицо Участника ВЭД"

    End Sub

    ''' <summary>
    ''' Looks up the client's first and second signatories one after another. Each lookup is skipped
    ''' when its ID is zero or below. A NULL FIO or DOL becomes an empty string, and a missing row
    ''' only shows an information message (style 64).
    ''' </summary>
    Private Sub Read_UpolnomR()
        Dim UpolnomRDA As SqlClient.SqlDataAdapter
        Dim UpolnomR As New DataSet

        If CurUpolnomR1ID > 0 Then
            Try
                UpolnomRDA = New SqlClient.SqlDataAdapter("EXECUTE U_UPOLNOMR_SELECT_BY_ID  @RESIDENT_ID = " + RESIDENT_ID_Saved.ToString + ", @UPOLNOMR_ID = " + CurUpolnomR1ID.ToString, gConString)
                UpolnomRDA.Fill(UpolnomR)
                If UpolnomR.Tables(0).Rows.Count > 0 Then
                    If IsDBNull(UpolnomR.Tables(0).Rows(0)("FIO")) Then
                        cmbFIOUpolnomR1.Text = ""
                    Else
                        cmbFIOUpolnomR1.Text = Trim(CStr(UpolnomR.Tables(0).Rows(0)("FIO")))
                    End If

                    If IsDBNull(UpolnomR.Tables(0).Rows(0)("DOL")) Then
                        tbDOLUpolnomR1.Text = ""
                    Else
                        tbDOLUpolnomR1.Text = Trim(CStr(UpolnomR.Tables(0).Rows(0)("DOL")))
                    End If
                Else
                    MsgBox("Не найдена информация об Уполномоченном лице Участника ВЭД с правом первой подписи.", 64)
                End If
            Catch SQLExc As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_SELECT_BY_ID: " + vbCrLf + SQLExc.Message.ToString, Me.Text)
                ' Leaving here after a failed first lookup also skips the second signatory. The
                ' Finally block still runs.
                Exit Sub
            Finally
                ' Finally runs on success, on error and on Exit Sub alike.
                gConString.Close()
            End Try
        End If

        If CurUpolnomR2ID > 0 Then
            Try
                UpolnomRDA = New SqlClient.SqlDataAdapter("EXECUTE U_UPOLNOMR_SELECT_BY_ID  @RESIDENT_ID = " + RESIDENT_ID_Saved.ToString + ", @UPOLNOMR_ID = " + CurUpolnomR2ID.ToString, gConString)
                ' Fill appends rows to an existing table. Without Clear, row 0 would still hold
                ' the first signatory.
                UpolnomR.Clear()
                UpolnomRDA.Fill(UpolnomR)
                If UpolnomR.Tables(0).Rows.Count > 0 Then
                    If IsDBNull(UpolnomR.Tables(0).Rows(0)("FIO")) Then
                        cmbFIOUpolnomR2.Text = ""
                    Else
                        cmbFIOUpolnomR2.Text = Trim(CStr(UpolnomR.Tables(0).Rows(0)("FIO")))
                    End If

                    If IsDBNull(UpolnomR.Tables(0).Rows(0)("DOL")) Then
                        tbDOLUpolnomR2.Text = ""
                    Else
                        tbDOLUpolnomR2.Text = Trim(CStr(UpolnomR.Tables(0).Rows(0)("DOL")))
                    End If
                Else
                    MsgBox("Не найдена информация об Уполномоченном лице Участника ВЭД с правом второй подписи.", 64)
                End If
            Catch SQLExc As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_SELECT_BY_ID: " + vbCrLf + SQLExc.Message.ToString, Me.Text)
                Exit Sub
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads the bank's signatory by CurUpolnomBID within the bank chosen in cmbBanks. A NULL FIO
    ''' or DOL becomes an empty string, and a missing row only shows an information message.
    ''' </summary>
    Private Sub Read_UpolnomB()
        Dim UpolnomBDA As SqlClient.SqlDataAdapter
        Dim UpolnomB As New DataSet
        If CurUpolnomBID > 0 Then
            Try
                UpolnomBDA = New SqlClient.SqlDataAdapter("EXECUTE U_UPOLNOMB_SEL_BY_ID  @BANK_ID     = @BANK_ID" + _
                                                                           ", @UPOLNOMB_ID = " + CurUpolnomBID.ToString, gConString)
                ' The row index is the combo's selected index, so cmbBanks items must stay in the
                ' same order as DS_Banks rows. A bank must be selected here, because index -1 has
                ' no row.
                UpolnomBDA.SelectCommand.Parameters.AddWithValue("@BANK_ID", Trim(CStr(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("BANK_ID"))))
                UpolnomBDA.Fill(UpolnomB)
                If UpolnomB.Tables(0).Rows.Count > 0 Then
                    If IsDBNull(UpolnomB.Tables(0).Rows(0)("FIO")) Then
                        cmbFIOUpolnomB.Text = ""
                    Else
                        cmbFIOUpolnomB.Text = Trim(CStr(UpolnomB.Tables(0).Rows(0)("FIO")))
                    End If

                    If IsDBNull(UpolnomB.Tables(0).Rows(0)("DOL")) Then
                        tbDOLUpolnomB.Text = ""
                    Else
                        tbDOLUpolnomB.Text = Trim(CStr(UpolnomB.Tables(0).Rows(0)("DOL")))
                    End If
                Else
                    MsgBox("Не найдена информация об Уполномоченном лице Банка.", 64, Me.Text)
                End If
            Catch SQLExc As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMB_SEL_BY_ID: " + vbCrLf + SQLExc.Message.ToString, Me.Text)
                ' Finally still closes gConString after this exit.
                Exit Sub
            Finally
                gConString.Close()
            End Try
        End If
    End Sub
#End Region
End Class
End Namespace
