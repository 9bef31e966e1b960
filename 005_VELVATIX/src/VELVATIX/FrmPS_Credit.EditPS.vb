Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports VELVATIX.Common

Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

#Region " Редактирование ПС "

    ''' <summary>
    ''' Saves edits to an existing PS record by calling the stored procedure U_PS_UPDATE with one
    ''' EXECUTE text built from the form's controls and the IDs kept in the form's saved fields. It
    ''' runs only after Check() returns True and, if tbKodContract no longer matches
    ''' strTypePS_BeforEdit, only after the user answers OK to a confirmation. The procedure's
    ''' answer is a single RC column in the first row of its first result set. Each known non-zero
    ''' code shows its own error message and ends the method, and some also move focus to the field
    ''' involved. On RC = 0 it reloads the list form and the main form's PS combo for ID_Saved and
    ''' resets the before-edit values; every path that enters the Try closes gConString at the end.
    ''' </summary>
    Private Sub EditPS()
        ' Created inside the Try from the command text and gConString; Fill both runs the
        ' procedure and copies its result set into dataSet.
        Dim dataAdapter As SqlDataAdapter
        Dim dataSet As New DataSet
        ' Return code read from the RC column of the procedure's result; 0 means success, and
        ' every other value leads to an error message and an early exit.
        Dim RC As Integer
		' Holds the MsgBox answer to the type-change question; only MsgBoxResult.Ok lets the save
		' continue.
		Dim ch As Integer
		' Shared advice text for the two duplicate-number messages of RC 30, filled only when the
		' record is marked as a project.
		Dim long_Err_Mod As String

        ' Nothing is sent when Check() returns False. This exit comes before the Try, so the
        ' Finally that closes gConString does not run on this path.
        If Check() = False Then Exit Sub

		' SQL literal for this combo: NULL when the text is blank or only spaces, otherwise the
		' first character alone in quotes, so text "X abc" gives 'X'. A single quote in that
		' character is doubled so the literal stays well formed.
		Dim Out_F2_R3_G10 As String
		If cmbF2_R3_G10.Text.Trim.Length = 0 Then
			Out_F2_R3_G10 = "NULL"
		Else
			Out_F2_R3_G10 = "'" & Mid(cmbF2_R3_G10.Text, 1, 1).Replace("'", "''") & "'"
		End If

		' Same rule as above but keeping the first six characters: "ABCDEF xyz" becomes 'ABCDEF'.
		' Shorter text is kept whole, because Mid stops at the end of the string.
		Dim Out_F2_R61_G2 As String
		If cmbF2_R61_G2.Text.Trim.Length = 0 Then
			Out_F2_R61_G2 = "NULL"
		Else
			Out_F2_R61_G2 = "'" & Mid(cmbF2_R61_G2.Text, 1, 6).Replace("'", "''") & "'"
		End If

        ' strTypePS_BeforEdit holds the type as last loaded or saved, so the user must confirm
        ' before a changed type is written.
        If strTypePS_BeforEdit <> tbKodContract.Text.Trim Then
            ' DefaultButton2 makes Cancel the default button, so pressing Enter does not confirm
            ' the type change.
            ch = MsgBox("Тип Паспорта сделки был изменён с """ & strTypePS_BeforEdit & """ на " & """" & tbKodContract.Text.Trim & """" & "." & vbCrLf & "Вы действительно хотите изменить тип Паспорта сделки?", MsgBoxStyle.Question + MsgBoxStyle.OKCancel + MsgBoxStyle.DefaultButton2, Me.Text)
            If ch <> MsgBoxResult.Ok Then Exit Sub
        End If

        ' The whole call is one EXECUTE text. BANK_ID and PARTNER_ID come from the row at each
        ' combo's SelectedIndex in DS_Banks and DS_InPartner, so each combo's items must follow
        ' its table's row order. An index of -1 throws and lands in the Catch. Blank text fields
        ' become NULL, and filled ones become a quoted value with quotes doubled. Checkboxes send
        ' 'X', or '*' for the project flag, or NULL. @N_PS joins five boxes with '/'. tbN_PS is
        ' padded to eight characters first, so "12" is followed by six spaces before the first
        ' '/'.
        Try
            'Изменяем программно ПС 
            dataAdapter = New SqlDataAdapter("EXECUTE U_PS_UPDATE " & _
                          "@RESIDENT_ID    = " & RESIDENT_ID_Saved.ToString & _
                          ", @PS_ID          = " & ID_Saved.ToString & _
                          ", @DOG_ID         = " & DOG_ID_Saved.ToString & _
                          ", @DOG_NPP        = " & DOG_NPP_Saved.ToString & _
                          ", @BANK_ID        = " & Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("BANK_ID")) & _
                          ", @PARTNER_ID     = " & Trim(DS_InPartner.Tables(0).Rows(cmbListInPartner.SelectedIndex)("PARTNER_ID")) & _
                          ", @N_PS           = '" & tbN_PS.Text.Trim.PadRight(8).Replace("'", "''") & _
                                              "/" & tbRegN1.Text.Trim.Replace("'", "''") & _
                                              "/" & tbRegN2.Text.Trim.Replace("'", "''") & _
                                              "/" & tbKodContract.Text.Trim.Replace("'", "''") & _
                                              "/" & tbRezerv.Text.Trim.Replace("'", "''") & _
                          "', @D_PS           = " & (IIf(tbD_PS.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_PS.Text.Trim))).ToString & _
                          ", @N_KONTR        = '" & CheckQuotes(Trim(tbN_KONTR.Text)) & _
                          "', @D_KONTR        = " & FormatDateForSQL(tbD_KONTR.Text) & _
                          ", @KVALK	         = '" & cmbKVALK.Text.Trim.Replace("'", "''") & _
                          "', @SUMK	         = " & FormatSumForSQL(tbSUMK.Text.Trim) & _
                          ", @D_END          = " & FormatDateForSQL(tbD_END.Text) & _
                          ", @R3_G7          = " & FormatSumForSQL(Trim(tbR3_G7.Text)) & _
                          ", @F1_R3_G8       = " & "NULL" & _
                          ", @F1_R3_G9       = " & "NULL" & _
                          ", @F1_R3_G10      = " & "NULL" & _
                          ", @F1_R61_USL     = " & "NULL" & _
                          ", @F1_R62_SROK    = " & "NULL" & _
                          ", @F1_R63_D_LIST2 = " & "NULL" & _
                          ", @F2_R3_G8       = " & FormatSumForSQL(tbF2_R3_G8.Text.Trim) & _
                          ", @F2_R3_G9       = " & (IIf(chkF2_R3_G9.Checked = False, "NULL", "'" & "X" & "'")) & _
                          ", @F2_R3_G10      = " & Out_F2_R3_G10 & _
                          ", @N_PS_OLD       = " & "NULL" & _
                          ", @N_PS_DR        = " & (IIf(tbN_PS_DR.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbN_PS_DR.Text.Trim) & "'")) & _
                          ", @D_PRED         = " & FormatDateForSQL(tbD_PRED.Text) & _
                          ", @D_PS_MOD       = " & FormatDateForSQL(tbD_PS_MOD.Text) & _
                          ", @N_PS_MOD       = " & (IIf(tbN_PS_MOD.Text.Trim.Length = 0, "NULL", "'" & Trim(tbN_PS_MOD.Text).Replace("'", "''") & "'")) & _
                          ", @D_PRED_PEREOF  = " & FormatDateForSQL(tbD_PRED_PEREOF.Text) & _
                          ", @D_CLOSE        = " & FormatDateForSQL(tbD_CLOSE.Text) & _
                          ", @O_CLOSE        = " & (IIf(cmbO_CLOSE.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbO_CLOSE.Text.Trim) & "'")) & _
                          ", @F2_R61_G1      = " & (IIf(tbF2_R61_G1.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbF2_R61_G1.Text.Trim) & "'")) & _
                          ", @F2_R61_G2      = " & Out_F2_R61_G2 & _
                          ", @F2_R61_G3      = " & (IIf(tbF2_R61_G3.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbF2_R61_G3.Text.Trim) & "'")) & _
                          ", @F2_R61_G4      = " & (IIf(tbF2_R61_G4.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbF2_R61_G4.Text.Trim) & "'")) & _
                          ", @F2_R62_G1      = " & (IIf(cmbF2_R62_G1.Text.Trim.Length > 0 And tbF2_R62_G2.Text.Trim.Length > 0, "'" & CheckQuotes(cmbF2_R62_G1.Text.Trim) & "'", "NULL")) & _
                          ", @F2_R62_G2      = " & (IIf(cmbF2_R62_G1.Text.Trim.Length > 0 And tbF2_R62_G2.Text.Trim.Length > 0, FormatSumForSQL(tbF2_R62_G2.Text.Trim), "NULL")) & _
                          ", @F2_R62_G3_DATE = " & (IIf(tbF2_R62_G3_DATE.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbF2_R62_G3_DATE.Text.Trim))).ToString & _
                          ",  @F2_R63_USL     = " & (IIf(tbF2_R63_USL.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbF2_R63_USL.Text.Trim) & "'")) & _
                          ", @F2_R64_USL     = " & (IIf(tbF2_R64_USL.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbF2_R64_USL.Text.Trim) & "'")) & _
                          ", @F2_R65_MFK	 = " & (IIf(chkF2_R65_MFK.Checked = False, "NULL", "'" & "X" & "'")) & _
                          ", @F2_R65_EBRR	 = " & (IIf(chkF2_R65_EBRR.Checked = False, "NULL", "'" & "X" & "'")) & _
                          ", @F2_R65_MB  	 = " & (IIf(chkF2_R65_MB.Checked = False, "NULL", "'" & "X" & "'")) & _
                          ", @F2_R65_DMFO  	 = " & (IIf(chkF2_R65_DMFO.Checked = False, "NULL", "'" & "X" & "'")) & _
                          ", @F2_R65_KRED  	 = " & (IIf(chkF2_R65_KRED.Checked = False, "NULL", "'" & "X" & "'")) & _
                          ", @F2_R66_INVEST  = " & (IIf(chkF2_R66_INVEST.Checked = False, "NULL", "'" & "X" & "'")) & _
                          ", @F2_R67_SUM     = " & FormatSumForSQL(tbF2_R67_SUM.Text.Trim) & _
                          ", @FIO_UPOLNOMR1  = " & (IIf(cmbFIOUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbFIOUpolnomR1.Text.Trim) & "'")) & _
                          ", @DOL_UPOLNOMR1  = " & (IIf(tbDOLUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbDOLUpolnomR1.Text.Trim) & "'")) & _
                          ", @D_UPOLNOMR1    = " & FormatDateForSQL(tbDatePodpisiR1.Text) & _
                          ", @FIO_UPOLNOMR2  = " & (IIf(cmbFIOUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbFIOUpolnomR2.Text.Trim) & "'")) & _
                          ", @DOL_UPOLNOMR2  = " & (IIf(tbDOLUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbDOLUpolnomR2.Text.Trim) & "'")) & _
                          ", @D_UPOLNOMR2    = " & FormatDateForSQL(tbDatePodpisiR2.Text) & _
                          ", @FIO_UPOLNOMB   = " & (IIf(cmbFIOUpolnomB.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbFIOUpolnomB.Text.Trim) & "'")) & _
                          ", @DOL_UPOLNOMB   = " & (IIf(tbDOLUpolnomB.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbDOLUpolnomB.Text.Trim) & "'")) & _
                          ", @D_UPOLNOMB     = " & FormatDateForSQL(tbDatePodpisiB.Text) & _
                          ", @USER_ID	     = '" & gAppUserName.Replace("'", "''") & _
                          "', @PRIZ_138       = '0'" & _
                          ", @PRIM           = " & (IIf(tbPRIM.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbPRIM.Text.Trim) & "'")) & _
                          ", @VID_USLUG      = " & (IIf(cmbVID_USLUG.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbVID_USLUG.Text.Trim) & "'")) & _
                          ", @PRIZ_PROJECT   = " & (IIf(ChbPriz_Project.Checked = False, "NULL", "'" & "*" & "'")) & _
                          ", @NAMER	        = " & (IIf(tbNameR.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbNameR.Text.Trim) & "'")) & _
                          ", @SUB	        = " & (IIf(tbSub.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbSub.Text.Trim) & "'")) & _
                          ", @REGION        = " & (IIf(tbRegion.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbRegion.Text.Trim) & "'")) & _
                          ", @CITY          = " & (IIf(tbCity.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbCity.Text.Trim) & "'")) & _
                          ", @PUNKT         = " & (IIf(tbPunkt.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbPunkt.Text.Trim) & "'")) & _
                          ", @STREET        = " & (IIf(tbStreet.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbStreet.Text.Trim) & "'")) & _
                          ", @HOUSE         = " & (IIf(tbHouse.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbHouse.Text.Trim) & "'")) & _
                          ", @KORPUS        = " & (IIf(tbKorpus.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbKorpus.Text.Trim) & "'")) & _
                          ", @OFFICE        = " & (IIf(tbOffice.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbOffice.Text.Trim) & "'")) & _
                          ", @OGRN          = " & (IIf(tbOGRN.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbOGRN.Text.Trim) & "'")) & _
                          ", @DGR           = " & FormatDateForSQL(tbDGR.Text) & _
                          ", @INN	        = " & (IIf(tbINN.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbINN.Text.Trim) & "'")) & _
                          ", @KPP           = " & (IIf(tbKPP.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbKPP.Text.Trim) & "'")) & _
                          ", @RC             = 0", gConString)
            ' Fill opens gConString if it is closed, runs the procedure and copies its result into
            ' dataSet. In this call the form-1 arguments and @N_PS_OLD are always NULL and
            ' @PRIZ_138 is always '0'. @F2_R62_G1 and @F2_R62_G2 are both NULL unless the combo
            ' and the amount are both filled.
            dataAdapter.Fill(dataSet)
            ' The status is read from a returned row. The @RC = 0 argument is not marked OUTPUT,
            ' so it carries nothing back. If the procedure returns no table or no row, this line
            ' throws and the Catch reports it.
            RC = CInt(dataSet.Tables(0).Rows(0)("RC"))

            ' Every case except 0 shows a message and leaves the method, so the reloads and the
            ' before-edit updates happen only after a successful save.
            Select Case RC
                ' Codes 9 to 19 mean the credit contract or the PS row was not found, or the bank
                ' or contract cannot change because other records already refer to this PS.
                Case 9
                    Common.MsgError("Кредитный договор не найден в базе данных.", Text)
                    Exit Sub
                Case 10
                    Common.MsgError("Ошибка при изменении информации Паспорта сделки.", Text)
                    Exit Sub
                Case 11
                    Common.MsgError("Паспорта сделки не найден в базе данных. Обновите списочную форму Паспортов сделок.", Text)
                    Exit Sub
                Case 12
                    Common.MsgError("Невозможно изменить уполномоченный Банк ПС, так как есть платежи со ссылкой на данный ПС.", Text)
                    Exit Sub
                Case 13
                    Common.MsgError("Невозможно изменить уполномоченный Банк ПС, так как есть валютные операции со ссылкой на данный ПС.", Text)
                    Exit Sub
                Case 14
                    Common.MsgError("Невозможно изменить уполномоченный Банк ПС, так как есть подтверждающие документы со ссылкой на данный ПС.", Text)
                    Exit Sub
                Case 15
                    Common.MsgError("Невозможно изменить уполномоченный Банк ПС, так как есть поступления валюты РФ со ссылкой на данный ПС.", Text)
                    Exit Sub
                Case 16
                    Common.MsgError("Невозможно изменить Договор (контракт) - есть ПД по ПС с распределением на Платежи в рамках Договора (контракта).", Text)
                    Exit Sub
                Case 17
                    Common.MsgError("Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на ПД в рамках Договора (контракта).", Text)
                    Exit Sub
                Case 18
                    Common.MsgError("Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на Возвраты в рамках Договора (контракта).", Text)
                    Exit Sub
                Case 19
                    Common.MsgError("Невозможно изменить Договор (контракт) - есть Возвраты по ПС с распределением на Платежи в рамках Договора (контракта).", Text)
                    Exit Sub

                ' RC 30 is a duplicate PS number. For a project (ChbPriz_Project checked), the
                ' message adds advice to make the number unique or to include '#'. An empty tbN_PS
                ' shows only that advice. Focus returns to tbN_PS in both branches.
                Case 30
                    If ChbPriz_Project.Checked = True Then
						long_Err_Mod = "Для визуального отличия проектов ПС" & vbCrLf & "укажите в номере ПС уникальную информацию" & vbCrLf & "(например: 'проект 1')." & vbCrLf & vbCrLf & "Для отключения проверки на дублирование номера проекта ПС" & vbCrLf & "укажите в номере ПС символ '#'."
						If tbN_PS.Text.Trim.Length = 0 Then
							Common.MsgError(long_Err_Mod, Text)
						Else
							Common.MsgError("Дублирование номера ПС." & vbCrLf & vbCrLf & long_Err_Mod, Text)
						End If
						tbN_PS.Focus()
                    Else
                        Common.MsgError("Дублирование номера ПС.", Text)
                        tbN_PS.Focus()
                    End If
                    Exit Sub

                ' Codes 40 to 90 report missing directory entries, failed inserts of authorised
                ' persons, and a credit contract already used by another active PS of the same
                ' participant.
                Case 40
                    Common.MsgError("Код валюты контракта отсутствует в справочнике.", Text)
                    Exit Sub
                Case 50
                    Common.MsgError("Ошибка добавления Уполномоченного лица Участника ВЭД.", Text)
                    Exit Sub
                Case 60
                    Common.MsgError("Ошибка добавления Уполномоченного лица Банка.", Text)
                    Exit Sub
                Case 70
                    Common.MsgError("Буквенный код валюты, входящий в код ставки ЛИБОР, отсутствует в справочнике.", Text)
                    Exit Sub
                Case 75
					Common.MsgError("Буквенный код валюты, входящий в код ставки ЛИБОР, не соответствует валюте цены кредитного договора.", Text)
					Exit Sub
                Case 80
                    Common.MsgError("Код ставки ЛИБОР отсутствует в справочнике .", Text)
                    Exit Sub
                Case 85
                    Common.MsgError("Выбранный Кредитный договор уже используется в другом действующем ПС данного Участника ВЭД.", Text)
                    Exit Sub
                Case 90
                    Common.MsgError("Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности," & Chr(13) & Chr(10) & "операций неторгового характера отсутствует в справочнике.", Text)
                    Exit Sub
                Case 100
                    Common.MsgError("Ошибка при регистрации события.", Text)
                    Exit Sub
                ' Codes 160 to 180 report a missing contract number, contract date or price
                ' currency code.
                Case 160
                    Common.MsgError("Не указан номер контракта.", Text)
                    Exit Sub
                Case 170
                    Common.MsgError("Не указана дата контракта.", Text)
                    Exit Sub
                Case 180
                    Common.MsgError("Не указан код валюты цены контракта.", Text)
                    Exit Sub
                ' Codes 340 and 345 concern the currency in item 6.2 column 1. Both also open
                ' TabZadolgnost and focus cmbF2_R62_G1. The tab is selected first because a
                ' control on a hidden tab page cannot take focus.
                Case 340
                    Common.MsgError("Код валюты цены кредитного договора (пункт 6.2 графа 1) отсутствует в справочнике.", Text)
                    'Ошибка!, переходим на вкладку "Pедакт. корр. на величину задолженности".
                    TabPS_Credit.SelectedTab = TabZadolgnost
                    cmbF2_R62_G1.Focus()
                    Exit Sub

				' Here the code matches neither the PS currency nor any currency from earlier
				' terms of the credit contract.
				Case 345
					Common.MsgError("Код валюты цены кредитного договора (пункт 6.2 графа 1) не соответствует" & _
									Chr(13) & Chr(10) & "коду валюты, указанному в Паспорте сделки, и не найден среди" & _
									Chr(13) & Chr(10) & "кодов валют в предыдущих условиях кредитного договора.", Text)
					'Ошибка!, переходим на вкладку "Pедакт. корр. на величину задолженности".
					TabPS_Credit.SelectedTab = TabZadolgnost
					cmbF2_R62_G1.Focus()
					Exit Sub

				Case 350
                    Common.MsgError("Код срока погашения суммы кредитного договора отсутствует в справочнике.", Text)
                    Exit Sub
                ' Codes 400 to 480 report rejected mark characters and wrong combinations of
                ' international-organisation marks for contract types '5' and '6'.
                Case 400
                    Common.MsgError("Неверный символ в разделе 3 графа 8 (форма 1).", Text)
                    Exit Sub
                Case 410
                    Common.MsgError("Неверный символ в разделе 3 графа 9 (форма 1).", Text)
                    Exit Sub
                Case 420
                    Common.MsgError("Неверный символ в разделе 3 графа 10 (форма 1).", Text)
                    Exit Sub
                Case 430
                    Common.MsgError("Неверный символ в разделе 3 графа 9 (форма 2).", Text)
                    Exit Sub
                Case 440
                    Common.MsgError("Неверный символ в пункте 6.5 (форма 2 по 117-И).", Text)
                    Exit Sub
                Case 450
                    Common.MsgError("Неверный символ в пункте 6.6 (форма 2 по 117-И).", Text)
                    Exit Sub
                Case 460
                    Common.MsgError("Для типа кредитного договора '5' - не проставляется отметка" & Chr(13) & Chr(10) & "о принадлежности иностранного кредитора к международной" & Chr(13) & Chr(10) & "финансовой организации.", Text)
                    Exit Sub
                Case 470
                    Common.MsgError("Для типа кредитного договора '6' - допускается только одна отметка" & Chr(13) & Chr(10) & "о принадлежности иностранного кредитора к международной финансовой организации.", Text)
                    Exit Sub
                Case 480
                    Common.MsgError("Для типа кредитного договора '6' - должна быть отметка" & Chr(13) & Chr(10) & "о принадлежности иностранного кредитора к международной финансовой организации.", Text)
                    Exit Sub
                ' Codes 500 to 560 are date checks made by the procedure. Signature dates, the
                ' contract date and the debt date must not be later than today, and the end date
                ' must not precede the contract date.
                Case 500
                    Common.MsgError("Дата подписи ПС 1-ым лицом от Участника ВЭД больше текущей даты.", Text)
                    Exit Sub
                Case 510
                    Common.MsgError("Дата подписи ПС 2-ым лицом от Участника ВЭД больше текущей даты.", Text)
                    Exit Sub
                Case 520
                    Common.MsgError("Дата подписи ПС лицом от Банка больше текущей даты.", Text)
                    Exit Sub
                Case 540
                    Common.MsgError("Дата контракта больше текущей даты.", Text)
                    Exit Sub
                Case 550
                    Common.MsgError("Дата окончания исполнения обязательств меньше даты подписания контракта .", Text)
                    Exit Sub
                Case 560
                    Common.MsgError("Дата, по состоянию на которую указывается задолженность по основному долгу, больше текущей даты.", Text)
                    Exit Sub
                ' Codes 901 to 914 block a change of the price currency while stored records of
                ' the kind named in each message still use it.
                Case 901
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Разрешения с таким кодом валюты цены.", Text)
                    Exit Sub
                Case 902
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Изменения задолженности с таким кодом валюты цены.", Text)
                    Exit Sub
                Case 903
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть График платежей с таким кодом валюты цены.", Text)
                    Exit Sub
                Case 904
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть График возвратов с таким кодом валюты цены.", Text)
                    Exit Sub
                Case 905
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Займы с таким кодом валюты цены.", Text)
                    Exit Sub
                Case 906
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Транши с таким кодом валюты цены.", Text)
                    Exit Sub
                Case 907
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Обеспечения исполнения обязательств с таким кодом валюты цены.", Text)
                    Exit Sub
                Case 908
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Кредиты с таким кодом валюты цены.", Text)
                    Exit Sub
                Case 909
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Исполнения обязательств с таким кодом валюты цены.", Text)
                    Exit Sub
                Case 910
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Платежи с таким кодом валюты цены.", Text)
                    Exit Sub
                Case 911
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Валютные операции с таким кодом валюты цены.", Text)
                    Exit Sub
                Case 912
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Подтверждающие документы с таким кодом валюты цены.", Text)
                    Exit Sub
                Case 913
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Поступления валюты РФ с таким кодом валюты цены.", Text)
                    Exit Sub
                Case 914
                    Common.MsgError("Невозможно изменить код валюты цены - в базе данных есть Начальная задолженность с таким кодом валюты цены.", Text)
                    Exit Sub
                Case 0
                    'Успешно выполнено
                    MsgBox("Паспорт сделки изменён.", MsgBoxStyle.Information, Me.Text)
                    ' FrmListPS and FrmMain are reached through their default instances, and both
                    ' reloads receive ID_Saved.
                    FrmListPS.Load_Grid(ID_Saved)
                    FrmMain.Load_CmbPS(ID_Saved)
                    ' Updating the before-edit value here stops the confirmation at the top from
                    ' asking again about a type change that is already saved.
                    strTypePS_BeforEdit = tbKodContract.Text.Trim
                    ' strKVALK takes the currency code as saved, and it changes only after RC = 0.
                    strKVALK = cmbKVALK.Text.Trim
                Case Else
                    ' Any code not listed above is shown with its number under a caption meant for
                    ' programmers and is treated as a failure.
                    Common.MsgError("Необработанный код возврата процедуры U_PS_UPDATE: " & RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

            ' Reached only when RC is 0, because every other case exits first.
            cmbKodContract.Focus()
        Catch ex As Exception
            ' This also catches errors from building the command (such as a combo with no
            ' selection), from the database call, or from reading RC, and shows the exception
            ' message.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_PS_UPDATE: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            ' Runs after success, after each Exit Sub inside the Try and after an exception, so
            ' gConString is closed on all of those paths.
            gConString.Close()
        End Try
    End Sub


#End Region

End Class
End Namespace
