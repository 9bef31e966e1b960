Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

#Region " Редактирование Паспорта сделки (кредитный договор) в таблице PS_I инициатора "

#Region " Внесение изменения в Паспорт сделки "

    Private Sub EditPS()

        Dim DS As New DataSet
        Dim da As SqlClient.SqlDataAdapter

        If Check() = False Then Exit Sub

        Dim ret As Integer
        Dim iRc As Integer ' Код возврата процедуры U_PS_UPDATE
        Dim str_CODE_VAL_LIBOR As String
        Dim str_CODE_VAL As String
        Dim strMessageIzmName As String
        Dim strError1 As String
        Dim strError2 As String
        Dim objButtonSave_Size As Drawing.Size 'Размер кнопки Записать


        If cmbF2_R3_G10.Text.Trim.Length = 0 Then
            str_CODE_VAL_LIBOR = "NULL"
        Else
            str_CODE_VAL_LIBOR = "'" & Common.CheckQuotes(Mid(cmbF2_R3_G10.Text, 1, 1)) & "'"
        End If

        If cmbF2_R61_G2.Text.Trim.Length = 0 Then
            str_CODE_VAL = "NULL"
        Else
            str_CODE_VAL = "'" & Common.CheckQuotes(Mid(cmbF2_R61_G2.Text, 1, 6)) & "'"
        End If

        If strTypePS_BeforEdit <> tbKodContract.Text.Trim Then
            strMessageIzmName = "Тип Паспорта сделки был изменён с " & Chr(34) & strTypePS_BeforEdit & Chr(34) & " на " & Chr(34) & tbKodContract.Text.Trim & Chr(34) & "." & Chr(13) & Chr(10)
            strMessageIzmName = strMessageIzmName & "Вы действительно хотите изменить тип Паспорта сделки?"
            ret = MsgBox(strMessageIzmName, 32 + 1 + 256, Me.Text)
            If ret = 1 Then
                ' Да
            Else
                Exit Sub
            End If
        End If

        Try

            da = New SqlClient.SqlDataAdapter("EXECUTE U_PS_UPDATE " & _
                    "@RESIDENT_ID    = " & RESIDENT_ID_Saved.ToString() & _
                    ", @PS_ID          = " & ID_Saved.ToString() & _
                    ", @DOG_ID         = " & DOG_ID_Saved.ToString() & _
                    ", @DOG_NPP        = " & DOG_NPP_Saved.ToString() & _
                    ", @BANK_ID        = " & Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")) & _
                    ", @PARTNER_ID     = " & Trim(DS_InPartner.Tables(0).Rows(cmbListInPartner.SelectedIndex).Item("PARTNER_ID")) & _
                    ", @N_PS           = '" & Common.CheckQuotes(tbN_PS.Text.Trim.PadRight(8)) & "/" & Common.CheckQuotes(tbRegN1.Text.Trim) & "/" & Common.CheckQuotes(tbRegN2.Text.Trim) & "/" & Common.CheckQuotes(tbKodContract.Text.Trim) & "/" & Common.CheckQuotes(tbRezerv.Text.Trim) & _
                    "', @D_PS           = " & CType(IIf(tbD_PS.Text.Trim().Length = 0, "NULL", Common.FormatDateForSQL(tbD_PS.Text.Trim())), String).ToString() & _
                    ", @N_KONTR        = '" & Common.CheckQuotes(Trim(tbN_KONTR.Text)) & _
                    "', @D_KONTR        = " & Common.FormatDateForSQL(tbD_KONTR.Text) & _
                    ", @KVALK	         = '" & Common.CheckQuotes(cmbKVALK.Text.Trim()) & _
                    "', @SUMK	         = " & Common.FormatSumForSQL(tbSUMK.Text.Trim()) & _
                    ", @D_END          = " & Common.FormatDateForSQL(tbD_END.Text) & _
                    ", @R3_G7          = " & Common.FormatSumForSQL(Trim(tbR3_G7.Text)) & _
                            ", @F1_R3_G8       = NULL, @F1_R3_G9       = NULL, @F1_R3_G10      = NULL" & _
                            ", @F1_R61_USL     = NULL, @F1_R62_SROK    = NULL, @F1_R63_D_LIST2 = NULL" & _
                    ", @F2_R3_G8       = " & Common.FormatSumForSQL(tbF2_R3_G8.Text.Trim()) & _
                    ", @F2_R3_G9       = " & IIf(chkF2_R3_G9.Checked = False, "NULL", "'X'") & _
                    ", @F2_R3_G10      = " & str_CODE_VAL_LIBOR & _
                            ", @N_PS_OLD       = NULL" & _
                    ", @N_PS_DR        = " & IIf(tbN_PS_DR.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbN_PS_DR.Text.Trim()) & "'") & _
                    ", @D_PRED         = " & Common.FormatDateForSQL(tbD_PRED.Text) & _
                            ", @D_PS_MOD       = NULL, @N_PS_MOD       = NULL" & _
                            ", @D_PRED_PEREOF  = NULL" & _
                    ", @D_CLOSE        = " & Common.FormatDateForSQL(tbD_CLOSE.Text) & _
                    ", @O_CLOSE        = " & IIf(cmbO_CLOSE.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(cmbO_CLOSE.Text.Trim()) & "'") & _
                    ", @F2_R61_G1      = " & IIf(tbF2_R61_G1.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbF2_R61_G1.Text.Trim()) & "'") & _
                    ", @F2_R61_G2      = " & str_CODE_VAL & _
                            ", @F2_R61_G3      = " & IIf(tbF2_R61_G3.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbF2_R61_G3.Text.Trim()) & "'") & _
                            ", @F2_R61_G4      = " & IIf(tbF2_R61_G4.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbF2_R61_G4.Text.Trim()) & "'") & _
                    ", @F2_R62_G1      = " & IIf((cmbF2_R62_G1.Text.Trim.Length > 0) And (tbF2_R62_G2.Text.Trim.Length > 0), "'" & Common.CheckQuotes(cmbF2_R62_G1.Text.Trim()) & "'", "NULL") & _
                    ", @F2_R62_G2      = " & IIf((cmbF2_R62_G1.Text.Trim.Length > 0) And (tbF2_R62_G2.Text.Trim.Length > 0), Common.FormatSumForSQL(tbF2_R62_G2.Text.Trim()), "NULL") & _
                    ", @F2_R62_G3_DATE = " & CType(IIf(tbF2_R62_G3_DATE.Text.Trim().Length = 0, "NULL", Common.FormatDateForSQL(tbF2_R62_G3_DATE.Text.Trim())), String).ToString() & _
                     ",  @F2_R63_USL     = NULL, @F2_R64_USL     = NULL" & _
                            ", @F2_R65_MFK	 = NULL, @F2_R65_EBRR	 = NULL, @F2_R65_MB  	 = NULL, @F2_R65_DMFO  	 = NULL, @F2_R65_KRED  	 = NULL" & _
                    ", @F2_R66_INVEST  = " & IIf(chkF2_R66_INVEST.Checked = False, "NULL", "'X'") & _
                    ", @F2_R67_SUM     = " & Common.FormatSumForSQL(tbF2_R67_SUM.Text.Trim()) & _
                    ", @FIO_UPOLNOMR1  = " & IIf(cmbFIOUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(cmbFIOUpolnomR1.Text.Trim()) & "'") & _
                    ", @DOL_UPOLNOMR1  = " & IIf(tbDOLUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbDOLUpolnomR1.Text.Trim()) & "'") & _
                    ", @D_UPOLNOMR1    = " & Common.FormatDateForSQL(tbDatePodpisiR1.Text) & _
                    ", @FIO_UPOLNOMR2  = " & IIf(cmbFIOUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(cmbFIOUpolnomR2.Text.Trim()) & "'") & _
                    ", @DOL_UPOLNOMR2  = " & IIf(tbDOLUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbDOLUpolnomR2.Text.Trim()) & "'") & _
                    ", @D_UPOLNOMR2    = " & Common.FormatDateForSQL(tbDatePodpisiR2.Text) & _
                    ", @FIO_UPOLNOMB   = " & IIf(cmbFIOUpolnomB.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(cmbFIOUpolnomB.Text.Trim()) & "'") & _
                    ", @DOL_UPOLNOMB   = " & IIf(tbDOLUpolnomB.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbDOLUpolnomB.Text.Trim()) & "'") & _
                    ", @D_UPOLNOMB     = " & Common.FormatDateForSQL(tbDatePodpisiB.Text) & _
                    ", @USER_ID	     = '" & Common.CheckQuotes(gAppUserName) & _
                    "', @PRIZ_138       = '1'" & _
                    ", @NAMEB_OFORM    = " & IIf(tbNAMEB_OFORM.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbNAMEB_OFORM.Text.Trim()) & "'") & _
                    ", @TYPE_DOC_PRED  = " & IIf(cmbTYPE_DOC_PRED.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Mid(cmbTYPE_DOC_PRED.Text.Trim, 1, 1)) & "'") & _
                    ", @DATE_DOC_PRED  = " & Common.FormatDateForSQL(tbDATE_DOC_PRED.Text) & _
                    ", @TYPE_PS_NAPRAV = " & IIf(cmbTYPE_PS_NAPRAV.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Mid(cmbTYPE_PS_NAPRAV.Text.Trim, 1, 1)) & "'") & _
                    ", @DATE_PS_NAPRAV = " & Common.FormatDateForSQL(tbDATE_PS_NAPRAV.Text) & _
                    ", @F2_R8_2        = " & IIf(tbF2_R8_2.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbF2_R8_2.Text.Trim()) & "'") & _
                    ", @F2_R9_1_1      = " & IIf(chkF2_R9_1_1.Checked = False, "NULL", "'" & "*" & "'") & _
                    ", @F2_R9_1_2      = " & IIf(chkF2_R9_1_2.Checked = False, "NULL", "'" & "*" & "'") & _
                    ", @D_OFORM_PEREVOD    = " & Common.FormatDateForSQL(tbD_OFORM_PEREVOD.Text) & _
                    ", @F1_VBK_R7_2_1_PRIZ = NULL, @F1_VBK_R7_2_2_DAYS = NULL" & _
                    ", @N_RAZR         = NULL, @D_RAZR         = NULL" & _
                    ", @VALK_RAZR      = NULL, @SUMK_RAZR	     = NULL" & _
                    ", @D_END_RAZR     = NULL" & _
                    ", @PRIM           = " & IIf(tbPRIM.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbPRIM.Text.Trim()) & "'") & _
                    ", @VID_USLUG      = " & IIf(cmbVID_USLUG.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(cmbVID_USLUG.Text.Trim()) & "'") & _
                    ", @PRIZ_PROJECT   = " & IIf(ChbPriz_Project.Checked = False, "NULL", "'" & "*" & "'") & _
                    ", @PRIZ_NOT_USE   = " & IIf(chbPRIZ_NOT_USE.Checked = False, "NULL", "'" & "*" & "'") & _
                    ", @NAMER	        = " & IIf(tbNameR.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbNameR.Text.Trim()) & "'") & _
                    ", @SUB	        = " & IIf(tbSub.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbSub.Text.Trim()) & "'") & _
                    ", @REGION        = " & IIf(tbRegion.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbRegion.Text.Trim()) & "'") & _
                    ", @CITY          = " & IIf(tbCity.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbCity.Text.Trim()) & "'") & _
                    ", @PUNKT         = " & IIf(tbPunkt.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbPunkt.Text.Trim()) & "'") & _
                    ", @STREET        = " & IIf(tbStreet.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbStreet.Text.Trim()) & "'") & _
                    ", @HOUSE         = " & IIf(tbHouse.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbHouse.Text.Trim()) & "'") & _
                    ", @KORPUS        = " & IIf(tbKorpus.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbKorpus.Text.Trim()) & "'") & _
                    ", @OFFICE        = " & IIf(tbOffice.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbOffice.Text.Trim()) & "'") & _
                    ", @OGRN          = " & IIf(tbOGRN.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbOGRN.Text.Trim()) & "'") & _
                    ", @DGR           = NULL, @INN	        = " & IIf(tbINN.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbINN.Text.Trim()) & "'") & _
                    ", @KPP           = " & IIf(tbKPP.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbKPP.Text.Trim()) & "'") & _
                    ", @RC             = 0" _
                    , gConString)

            da.Fill(DS)
            iRc = CType(DS.Tables(0).Rows(0).Item("RC"), Integer)

            Select Case iRc

                Case 9
                    ' Кредитный договор не найден
                    Call Common.MsgError("Кредитный договор не найден в базе данных.", Me.Text)
                    Exit Sub

                Case 10
                    ' Ошибка при изменении информации Паспорта сделки
                    Call Common.MsgError("Ошибка при изменении информации Паспорта сделки.", Me.Text)
                    Exit Sub

                Case 11
                    ' Паспорт сделки не найден
                    Call Common.MsgError("Паспорта сделки не найден в базе данных. Обновите списочную форму Паспортов сделок.", Me.Text)
                    Exit Sub

                Case 12
                    ' Нельзя изменить уполномоченный Банк ПС - есть платежи со ссылкой на данный ПС
                    Call Common.MsgError("Невозможно изменить уполномоченный Банк ПС, так как есть платежи со ссылкой на данный ПС.", Me.Text)
                    Exit Sub

                Case 13
                    ' Нельзя изменить уполномоченный Банк ПС - есть валютные операции со ссылкой на данный ПС
                    Call Common.MsgError("Невозможно изменить уполномоченный Банк ПС, так как есть валютные операции со ссылкой на данный ПС.", Me.Text)
                    Exit Sub

                Case 14
                    ' Нельзя изменить уполномоченный Банк ПС - есть подтверждающие документы со ссылкой на данный ПС
                    Call Common.MsgError("Невозможно изменить уполномоченный Банк ПС, так как есть подтверждающие документы со ссылкой на данный ПС.", Me.Text)
                    Exit Sub

                Case 15
                    ' Нельзя изменить уполномоченный Банк ПС - есть поступления валюты РФ со ссылкой на данный ПС
                    Call Common.MsgError("Невозможно изменить уполномоченный Банк ПС, так как есть поступления валюты РФ со ссылкой на данный ПС.", Me.Text)
                    Exit Sub

                Case 16
                    ' Нельзя изменить Договор (контракт) - есть ПД по ПС с распределением на Платежи в рамках Договора (контракта)
                    Call Common.MsgError("Невозможно изменить Договор (контракт) - есть ПД по ПС с распределением на Платежи в рамках Договора (контракта).", Me.Text)
                    Exit Sub

                Case 17
                    ' Нельзя изменить Договор (контракт) - есть Платежи по ПС с распределением на ПД в рамках Договора (контракта)
                    Call Common.MsgError("Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на ПД в рамках Договора (контракта).", Me.Text)
                    Exit Sub

                Case 18
                    ' Нельзя изменить Договор (контракт) - есть Платежи по ПС с распределением на Возвраты в рамках Договора (контракта)
                    Call Common.MsgError("Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на Возвраты в рамках Договора (контракта).", Me.Text)
                    Exit Sub

                Case 19
                    ' Нельзя изменить Договор (контракт) - есть Возвраты по ПС с распределением на Платежи в рамках Договора (контракта)
                    Call Common.MsgError("Невозможно изменить Договор (контракт) - есть Возвраты по ПС с распределением на Платежи в рамках Договора (контракта).", Me.Text)
                    Exit Sub

                Case 30
                    ' Дублирование номера ПС
                    If ChbPriz_Project.Checked = True Then
                        strError2 = "Для визуального отличия проектов ПС" & vbCrLf & "укажите в номере ПС уникальную информацию" & vbCrLf & "(например: 'проект 1')." & vbCrLf & vbCrLf & "Для отключения проверки на дублирование номера проекта ПС" & vbCrLf & "укажите в номере ПС символ '#'."

                        If tbN_PS.Text.Trim.Length = 0 Then
                            Call Common.MsgError(strError2, Me.Text)
                        Else
                            strError1 = "Дублирование номера ПС." & vbCrLf & vbCrLf & strError2
                            Call Common.MsgError(strError1, Me.Text)
                        End If
                        tbN_PS.Focus()
                    Else
                        Call Common.MsgError("Дублирование номера ПС.", Me.Text)
                        tbN_PS.Focus()
                    End If
                    Exit Sub

                Case 40
                    ' Код валюты контракта отсутствует в справочнике
                    Call Common.MsgError("Код валюты контракта отсутствует в справочнике.", Me.Text)
                    Exit Sub

                Case 50
                    ' Ошибка добавления Представителя Участника ВЭД
                    Call Common.MsgError("Ошибка добавления Уполномоченного лица Участника ВЭД.", Me.Text)
                    Exit Sub

                Case 60
                    ' Ошибка добавления Представителя Банка
                    Call Common.MsgError("Ошибка добавления Уполномоченного лица Банка.", Me.Text)
                    Exit Sub

                Case 70
                    ' Код валюты Либор не найден в справочнике
                    Call Common.MsgError("Буквенный код валюты, входящий в код ставки ЛИБОР, отсутствует в справочнике.", Me.Text)
                    Exit Sub

                Case 75
                    ' Код валюты Либор не соответствует валюте цены кредитного договора
                    Call Common.MsgError("Буквенный код валюты, входящий в код ставки ЛИБОР, не соответствует валюте цены кредитного договора.", Me.Text)
                    Exit Sub

                Case 80
                    ' Код ставки Либор не найден в справочнике
                    Call Common.MsgError("Код ставки ЛИБОР отсутствует в справочнике .", Me.Text)
                    Exit Sub

                Case 85
                    ' Кредитный договор уже используется в другом ПС
                    Call Common.MsgError("Выбранный Кредитный договор уже используется в другом действующем ПС данного Участника ВЭД.", Me.Text)
                    Exit Sub

                Case 90
                    ' Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности, операций неторгового характера отсутствует в справочнике.
                    Call Common.MsgError("Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности," & vbCrLf & "операций неторгового характера отсутствует в справочнике.", Me.Text)
                    Exit Sub

                Case 100
                    ' Ошибка при регистрации события
                    Call Common.MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub

                Case 160
                    ' Не указан номер контракта
                    Call Common.MsgError("Не указан номер контракта.", Me.Text)
                    Exit Sub

                Case 170
                    ' Не указана дата контракта
                    Call Common.MsgError("Не указана дата контракта.", Me.Text)
                    Exit Sub

                Case 180
                    ' Не указан код валюты цены контракта
                    Call Common.MsgError("Не указан код валюты цены контракта.", Me.Text)
                    Exit Sub

                Case 340
                    ' Код валюты цены кредитного договора отсутствует в справочнике
                    Call Common.MsgError("Код валюты цены кредитного договора (пункт 6.2 графа 1) отсутствует в справочнике.", Me.Text)
                    TabPS_Credit.SelectedTab = TabZadolgnost
                    cmbF2_R62_G1.Focus()
                    Exit Sub

                Case 345
                    ' Код валюты цены кредитного договора (пункт 6.2 графа 1) не соответствует коду валюты, указанному в Паспорте сделки, и не найден среди кодов валют в предыдущих условиях кредитного договора.
                    Call Common.MsgError("Код валюты цены кредитного договора (пункт 6.2 графа 1) не соответствует" & vbCrLf & "коду валюты, указанному в Паспорте сделки, и не найден среди" & vbCrLf & "кодов валют в предыдущих условиях кредитного договора.", Me.Text)
                    TabPS_Credit.SelectedTab = TabZadolgnost
                    cmbF2_R62_G1.Focus()
                    Exit Sub

                Case 350
                    ' Код Срока погашения суммы кредитного договора отсутствует в справочнике
                    Call Common.MsgError("Код срока погашения суммы кредитного договора отсутствует в справочнике.", Me.Text)
                    TabPS_Credit.SelectedTab = TabContractRekvizit
                    cmbF2_R3_G10.Focus()
                    Exit Sub

                Case 400
                    ' В разделе 3 графе 8 (форма 1) неверный символ
                    Call Common.MsgError("Неверный символ в разделе 3 графа 8 (форма 1).", Me.Text)
                    Exit Sub

                Case 410
                    ' В разделе 3 графе 9 (форма 1) неверный символ
                    Call Common.MsgError("Неверный символ в разделе 3 графа 9 (форма 1).", Me.Text)
                    Exit Sub

                Case 420
                    ' В разделе 3 графе 10 (форма 1) неверный символ
                    Call Common.MsgError("Неверный символ в разделе 3 графа 10 (форма 1).", Me.Text)
                    Exit Sub

                Case 430
                    ' В разделе 3 графе 9 (форма 2) неверный символ
                    Call Common.MsgError("Неверный символ в разделе 3 графа 9 (форма 2).", Me.Text)
                    Exit Sub

                Case 440
                    ' В пункте 6.5 (форма 2) неверный символ
                    Call Common.MsgError("Неверный символ в пункте 6.5 (форма 2 по 117-И).", Me.Text)
                    Exit Sub

                Case 450
                    ' В пункте 6.6 (форма 2) неверный символ
                    Call Common.MsgError("Неверный символ в пункте 6.6 (форма 2 по 117-И).", Me.Text)
                    Exit Sub

                Case 460
                    ' Для типа кредитного договора '5' - не проставляется отметка о принадлежности иностранного кредитора к международной финансовой организации.
                    Call Common.MsgError("Для типа кредитного договора '5' - не проставляется отметка" & vbCrLf & "о принадлежности иностранного кредитора к международной" & vbCrLf & "финансовой организации.", Me.Text)
                    Exit Sub

                Case 470
                    ' Для типа кредитного договора '6' - допускается только одна отметка о принадлежности иностранного кредитора к международной финансовой организации.
                    Call Common.MsgError("Для типа кредитного договора '6' - допускается только одна отметка" & vbCrLf & "о принадлежности иностранного кредитора к международной финансовой организации.", Me.Text)
                    Exit Sub

                Case 480
                    ' Для типа кредитного договора '6' - должна быть отметка о принадлежности иностранного кредитора к международной финансовой организации.
                    Call Common.MsgError("Для типа кредитного договора '6' - должна быть отметка" & vbCrLf & "о принадлежности иностранного кредитора к международной финансовой организации.", Me.Text)
                    Exit Sub

                Case 500
                    ' Дата подписи ПС 1-ым лицом от Участника ВЭД больше текущей даты.
                    Call Common.MsgError("Дата подписи ПС 1-ым лицом от Участника ВЭД больше текущей даты.", Me.Text)
                    Exit Sub

                Case 510
                    ' Дата подписи ПС 2-ым лицом от Участника ВЭД больше текущей даты.
                    Call Common.MsgError("Дата подписи ПС 2-ым лицом от Участника ВЭД больше текущей даты.", Me.Text)
                    Exit Sub

                Case 520
                    ' Дата подписи ПС лицом от Банка больше текущей даты.
                    Call Common.MsgError("Дата подписи ПС лицом от Банка больше текущей даты.", Me.Text)
                    Exit Sub

                Case 540
                    ' Дата контракта больше текущей даты.
                    Call Common.MsgError("Дата контракта больше текущей даты.", Me.Text)
                    Exit Sub

                Case 550
                    ' Дата окончания исполнения обязательств меньше даты подписания контракта .
                    Call Common.MsgError("Дата окончания исполнения обязательств меньше даты подписания контракта .", Me.Text)
                    Exit Sub

                Case 560
                    ' Дата, по которой указывается задолженность по основному долгу, больше текущей даты.
                    Call Common.MsgError("Дата, по состоянию на которую указывается задолженность по основному долгу, больше текущей даты.", Me.Text)
                    Exit Sub

                Case 901
                    ' Нельзя изменить код валюты цены - есть Разрешения с таким кодом валюты цены
                    Call Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Разрешения с таким кодом валюты цены.", Me.Text)
                    Exit Sub

                Case 902
                    ' Нельзя изменить код валюты цены - есть Изменения задолженности с таким кодом валюты цены
                    Call Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Изменения задолженности с таким кодом валюты цены.", Me.Text)
                    Exit Sub

                Case 903
                    ' Нельзя изменить код валюты цены - есть График платежей с таким кодом валюты цены
                    Call Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть График платежей с таким кодом валюты цены.", Me.Text)
                    Exit Sub

                Case 904
                    ' Нельзя изменить код валюты цены - есть График возвратов с таким кодом валюты цены
                    Call Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть График возвратов с таким кодом валюты цены.", Me.Text)
                    Exit Sub

                Case 905
                    ' Нельзя изменить код валюты цены - есть Займы с таким кодом валюты цены
                    Call Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Займы с таким кодом валюты цены.", Me.Text)
                    Exit Sub

                Case 906
                    ' Нельзя изменить код валюты цены - есть Транши с таким кодом валюты цены
                    Call Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Транши с таким кодом валюты цены.", Me.Text)
                    Exit Sub

                Case 907
                    ' Нельзя изменить код валюты цены - есть Обеспечения исполнения обязательств с таким кодом валюты цены.
                    Call Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Обеспечения исполнения обязательств с таким кодом валюты цены.", Me.Text)
                    Exit Sub

                Case 908
                    ' Нельзя изменить код валюты цены - есть Кредиты с таким кодом валюты цены.
                    Call Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Кредиты с таким кодом валюты цены.", Me.Text)
                    Exit Sub

                Case 909
                    ' Нельзя изменить код валюты цены - есть Исполнения обязательств с таким кодом валюты цены.
                    Call Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Исполнения обязательств с таким кодом валюты цены.", Me.Text)
                    Exit Sub

                Case 910
                    ' Нельзя изменить код валюты цены - есть Платежи с таким кодом валюты цены.
                    Call Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Платежи с таким кодом валюты цены.", Me.Text)
                    Exit Sub

                Case 911
                    ' Нельзя изменить код валюты цены - есть Валютные операции с таким кодом валюты цены.
                    Call Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Валютные операции с таким кодом валюты цены.", Me.Text)
                    Exit Sub

                Case 912
                    ' Нельзя изменить код валюты цены - есть Подтверждающие документы с таким кодом валюты цены.
                    Call Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Подтверждающие документы с таким кодом валюты цены.", Me.Text)
                    Exit Sub

                Case 913
                    ' Нельзя изменить код валюты цены - есть Поступления валюты РФ с таким кодом валюты цены.
                    Call Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Поступления валюты РФ с таким кодом валюты цены.", Me.Text)
                    Exit Sub

                Case 914
                    ' Нельзя изменить код валюты цены - есть Начальная задолженность с таким кодом валюты цены.
                    Call Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Начальная задолженность с таким кодом валюты цены.", Me.Text)
                    Exit Sub

                Case 0
                    ' ПС успешно изменён в базе данных
                    If PRIZ_PEREOF_FROM_117_TO_138 = True Then
                        MsgBox("Паспорт сделки приведён к форме по 138-И.", 64, Me.Text)
                        PRIZ_PEREOF_FROM_117_TO_138 = False
                        Me.Text = "Коррекция Паспорта сделки (кредитный договор) по форме 138-И"
                        btnSave.Text = "Записать"
                        objButtonSave_Size = New Drawing.Size(93, 23)
                        btnSave.Size = objButtonSave_Size
                        TxtWarning.Visible = False
                    Else
                        MsgBox("Паспорт сделки изменён.", 64, Me.Text)
                    End If
                    Call FrmListPS.Load_Grid(ID_Saved)
                    Call FrmMain.Load_CmbPS(ID_Saved)

                    strTypePS_BeforEdit = tbKodContract.Text.Trim
                    strKVALK = cmbKVALK.Text.Trim

                Case Else
                    ' Не обработанный код возврата
                    Call Common.MsgError("Необработанный код возврата процедуры U_PS_UPDATE: " & iRc.ToString(), "Сообщение для программиста")
                    Exit Sub

            End Select

            cmbKodContract.Focus()

        Catch ex As Exception

            Common.MsgError("Ошибка при выполнении хранимой процедуры U_PS_UPDATE: " & vbCrLf & ex.Message.ToString(), Me.Text)

        Finally

            gConString.Close()

        End Try

    End Sub

#End Region ' Внесение изменения в Паспорт сделки

#End Region ' Редактирование Паспорта сделки (кредитный договор) в таблице PS_I инициатора

End Class
End Namespace
