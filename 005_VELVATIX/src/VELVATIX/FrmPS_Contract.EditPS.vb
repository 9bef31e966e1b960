Namespace VELVATIX
Partial Public Class FrmPS_Contract
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the edited deal passport by calling the stored procedure U_PS_UPDATE with every field
    ''' of the form, then turns the procedure's RC return code into either a success path or one
    ''' specific error message. Nothing is sent unless Check() passes and, if the passport type
    ''' changed, the user confirms. Every path through the Try, including each Exit Sub, reaches the
    ''' Finally block that closes gConString.
    ''' </summary>
    Private Sub EditPS()

        ' Created inside the Try from the built EXECUTE text. Its Fill call is the only point
        ' where the database is contacted.
        Dim EditPSDataAdapter As SqlClient.SqlDataAdapter
        ' A new DataSet is made on each call, so a result from an earlier save can never be read
        ' back as the current RC.
        Dim ds_EditPS As New DataSet
        ' Holds the procedure's RC value read from the first row of the returned result set. 0
        ' means success and every other handled value is an error.
        Dim retRC As Integer
        ' Used only in the duplicate-number branch (RC 30) to build the reminder text about
        ' marking projects.
        Dim retMsg As String

        ' Normalises the passport number to at least 8 characters before validation and saving.
        ' For example, " 123" becomes "123" plus five spaces. Text already 8 or more characters
        ' long after trimming is left unchanged by PadRight, and the same padding is repeated when
        ' @N_PS is assembled.
        tbN_PS.Text = CType(tbN_PS.Text, String).Trim.PadRight(8)

        ' Только если прошли все проверки на корректность
        If Check() Then
            ' Запрос подтверждения изменения Типового контракта
            If strTypePS_BeforEdit <> tbKodContract.Text.Trim Then
                ' strTypePS_BeforEdit holds the type as it was before this edit, or as of the last
                ' successful save. The dialog is OK/Cancel with the second button, Cancel, as the
                ' default, so pressing Enter does not confirm the type change by accident.
                Dim ret As Integer = MsgBox("Тип Паспорта сделки был изменён с " & Chr(34) & strTypePS_BeforEdit & Chr(34) & " на " & Chr(34) & tbKodContract.Text.Trim & Chr(34) & "." & Chr(13) & Chr(10) + _
                                            "Вы действительно хотите изменить тип Паспорта сделки?", _
                                            MsgBoxStyle.OKCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, Me.Text)
                ' MsgBox returns 1 only for OK. Cancel or closing the dialog returns something
                ' else and aborts the save before any database work, leaving the form's contents
                ' untouched.
                If ret <> 1 Then Exit Sub
            End If

            ' The whole database exchange sits in one Try. Any failure, such as an invalid
            ' combobox index, a SQL error or a missing result row, is reported by the Catch, and
            ' the Finally still closes the connection.
            Try
                ' Builds one EXECUTE statement as text, passing every parameter by name. Text
                ' values are wrapped in single quotes with embedded apostrophes doubled, either
                ' through Replace(..., "'", "''") or through CheckQuotes. Empty optional fields
                ' are sent as the literal NULL. Checkboxes become 'X' or '*' when ticked and NULL
                ' otherwise. All form 2 fields are always sent as NULL, @PRIZ_138 is fixed at '0',
                ' and @USER_ID comes from gAppUserName. BANK_ID and PARTNER_ID are taken from the
                ' DS_Banks and DS_InPartner rows at the combobox's SelectedIndex, so the combobox
                ' items must stay in the same order as those table rows. A SelectedIndex of -1
                ' throws and lands in the Catch. @N_PS joins five parts with "/": the padded
                ' number, tbRegN1, tbRegN2, tbKodContract and tbRezerv. For example, "123",
                ' "1481", "0000", "1" and "2" give '123     /1481/0000/1/2'. The @RC = 0 argument
                ' is only an input placeholder, because the outcome is read from the returned row.
                EditPSDataAdapter = New SqlClient.SqlDataAdapter("EXECUTE U_PS_UPDATE " & _
                           "@RESIDENT_ID    = " & RESIDENT_ID_Saved.ToString & _
                           ", @PS_ID          = " & ID_Saved.ToString & _
                           ", @DOG_ID         = " & DOG_ID_Saved.ToString & _
                           ", @DOG_NPP        = " & DOG_NPP_Saved.ToString & _
                           ", @BANK_ID        = " & CType(Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex()).Item("BANK_ID")), String) & _
                           ", @PARTNER_ID     = " & CType(Trim(DS_InPartner.Tables(0).Rows(cmbListInPartner.SelectedIndex()).Item("PARTNER_ID")), String) & _
                           ", @N_PS           = '" & Replace(CType(tbN_PS.Text, String).Trim.PadRight(8), "'", "''") & "/" & _
                                                    Replace(tbRegN1.Text.Trim, "'", "''") & "/" & _
                                                    Replace(tbRegN2.Text.Trim, "'", "''") & "/" & _
                                                    Replace(tbKodContract.Text.Trim, "'", "''") & "/" & _
                                                    Replace(tbRezerv.Text.Trim, "'", "''") & _
                           "', @D_PS           = " & IIf(tbD_PS.Text.Trim.Length = 0, "NULL", Common.FormatDateForSQL(tbD_PS.Text.Trim)).ToString & _
                           ", @N_KONTR        = '" & CheckQuotes((Trim(tbN_KONTR.Text))) & _
                           "', @D_KONTR        = " & FormatDateForSQL(tbD_KONTR.Text) & _
                           ", @KVALK	         = '" & Replace(Trim(cmbKVALK.Text), "'", "''") & _
                           "', @SUMK	         = " & FormatSumForSQL(tbSUMK.Text.Trim()) & _
                           ", @D_END          = " & FormatDateForSQL(tbD_END.Text) & _
                           ", @R3_G7          = " & Common.FormatSumForSQL(Trim(tbR3_G7.Text)) & _
                           ", @F1_R3_G8       = " & IIf(tbF1_R3_G8.Checked = False, "NULL", "'X'").ToString & _
                           ", @F1_R3_G9       = " & IIf(chkF1_R3_G9.Checked = False, "NULL", "'X'").ToString & _
                           ", @F1_R3_G10      = " & IIf(chkF1_R3_G10.Checked = False, "NULL", "'X'").ToString & _
                           ", @F1_R61_USL     = " & IIf(tbF1_R61_USL.Text.Trim.Length = 0, "NULL", "'" & DeleteCRLF(CheckQuotes(tbF1_R61_USL.Text.Trim)) & "'").ToString & _
                           ", @F1_R62_SROK    = " & IIf(cmbF1_R62_SROK.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbF1_R62_SROK.Text.Trim) & "'").ToString & _
                           ", @F1_R63_D_LIST2 = " & IIf(tbF1_R63_D_LIST2.Text.Trim.Length = 0, "NULL", Common.FormatDateForSQL(tbF1_R63_D_LIST2.Text.Trim)).ToString & _
                           ", @F2_R3_G8       = NULL" & _
                           ", @F2_R3_G9       = NULL" & _
                           ", @F2_R3_G10      = NULL" & _
                           ", @N_PS_OLD       = " & IIf(Len(Trim(tbN_PS_OLD.Text)) = 0, "NULL", "'" & CheckQuotes(Trim(tbN_PS_OLD.Text)) & "'") & _
                           ", @N_PS_DR        = " & IIf(Len(Trim(tbN_PS_DR.Text)) = 0, "NULL", "'" & CheckQuotes(Trim(tbN_PS_DR.Text)) & "'") & _
                           ", @D_PRED         = " & FormatDateForSQL(tbD_PRED.Text) & _
                           ", @D_PS_MOD       = " & FormatDateForSQL(tbD_PS_MOD.Text) & _
                           ", @N_PS_MOD       = " & IIf(Len(Trim(tbN_PS_MOD.Text)) = 0, "NULL", "'" & Replace(Trim(tbN_PS_MOD.Text), "'", "''") & "'") & _
                           ", @D_PRED_PEREOF  = " & FormatDateForSQL(tbD_PRED_PEREOF.Text) & _
                           ", @D_CLOSE        = " & FormatDateForSQL(tbD_CLOSE.Text) & _
                           ", @O_CLOSE        = " & IIf(Len(Trim(cmbO_CLOSE.Text)) = 0, "NULL", "'" & CheckQuotes(Trim(cmbO_CLOSE.Text)) & "'") & _
                           ", @F2_R61_G1      = NULL" & _
                           ", @F2_R61_G2      = NULL" & _
                           ", @F2_R61_G3      = NULL" & _
                           ", @F2_R61_G4      = NULL" & _
                           ", @F2_R62_G1      = NULL" & _
                           ", @F2_R62_G2      = NULL" & _
                           ", @F2_R63_USL     = NULL" & _
                           ", @F2_R64_USL     = NULL" & _
                           ", @F2_R65_MFK	 = NULL" & _
                           ", @F2_R65_EBRR	 = NULL" & _
                           ", @F2_R65_MB  	 = NULL" & _
                           ", @F2_R65_DMFO  	 = NULL" & _
                           ", @F2_R65_KRED  	 = NULL" & _
                           ", @F2_R66_INVEST  = NULL" & _
                           ", @F2_R67_SUM     = NULL" & _
                           ", @FIO_UPOLNOMR1  = " & IIf(cmbFIOUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbFIOUpolnomR1.Text.Trim) & "'").ToString & _
                           ", @DOL_UPOLNOMR1  = " & IIf(tbDOLUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbDOLUpolnomR1.Text.Trim) & "'").ToString & _
                           ", @D_UPOLNOMR1    = " & Common.FormatDateForSQL(tbDatePodpisiR1.Text) & _
                           ", @FIO_UPOLNOMR2  = " & IIf(cmbFIOUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbFIOUpolnomR2.Text.Trim) & "'").ToString & _
                           ", @DOL_UPOLNOMR2  = " & IIf(tbDOLUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbDOLUpolnomR2.Text.Trim) & "'").ToString & _
                           ", @D_UPOLNOMR2    = " & Common.FormatDateForSQL(tbDatePodpisiR2.Text) & _
                           ", @FIO_UPOLNOMB   = " & IIf(cmbFIOUpolnomB.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbFIOUpolnomB.Text.Trim) & "'").ToString & _
                           ", @DOL_UPOLNOMB   = " & IIf(tbDOLUpolnomB.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbDOLUpolnomB.Text.Trim) & "'").ToString & _
                           ", @D_UPOLNOMB     = " & Common.FormatDateForSQL(tbDatePodpisiB.Text) & _
                           ", @USER_ID	     = '" & Replace(gAppUserName, "'", "''") & _
                           "', @PRIZ_138       = '0'" & _
                           ", @PRIM           = " & IIf(Len(Trim(tbPRIM.Text)) = 0, "NULL", "'" & CheckQuotes(Trim(tbPRIM.Text)) & "'") & _
                           ", @VID_USLUG      = " & IIf(cmbVID_USLUG.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbVID_USLUG.Text.Trim) & "'").ToString & _
                           ", @PRIZ_PROJECT   = " & IIf(ChbPriz_Project.Checked = False, "NULL", "'*'") & _
                           ", @NAMER	        = " & IIf(tbNameR.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbNameR.Text.Trim) & "'").ToString & _
                           ", @SUB	        = " & IIf(tbSub.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbSub.Text.Trim) & "'").ToString & _
                           ", @REGION        = " & IIf(tbRegion.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbRegion.Text.Trim) & "'").ToString & _
                           ", @CITY          = " & IIf(tbCity.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbCity.Text.Trim) & "'").ToString & _
                           ", @PUNKT         = " & IIf(tbPunkt.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbPunkt.Text.Trim) & "'").ToString & _
                           ", @STREET        = " & IIf(tbStreet.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbStreet.Text.Trim) & "'").ToString & _
                           ", @HOUSE         = " & IIf(tbHouse.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbHouse.Text.Trim) & "'").ToString & _
                           ", @KORPUS        = " & IIf(tbKorpus.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbKorpus.Text.Trim) & "'").ToString & _
                           ", @OFFICE        = " & IIf(tbOffice.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbOffice.Text.Trim) & "'").ToString & _
                           ", @OGRN          = " & IIf(tbOGRN.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbOGRN.Text.Trim) & "'").ToString & _
                           ", @DGR           = " & FormatDateForSQL(tbDGR.Text) & _
                           ", @INN	        = " & IIf(tbINN.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbINN.Text.Trim) & "'").ToString & _
                           ", @KPP           = " & IIf(tbKPP.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbKPP.Text.Trim) & "'").ToString & _
                           ", @RC             = 0" _
                                                , gConString)

                ' Fill runs the statement and stores the procedure's result set as Tables(0). When
                ' the passed connection is closed, SqlDataAdapter opens it for the fill and closes
                ' it again afterwards.
                EditPSDataAdapter.Fill(ds_EditPS) 'заполнение таблицы на клиенте

                ' The procedure is expected to return at least one row with an RC column. An empty
                ' result, a missing column or a non-numeric value raises an exception that is
                ' shown by the Catch below.
                retRC = CType(ds_EditPS.Tables(0).Rows(0).Item("RC"), Integer)

                ' Every handled nonzero code shows its message and leaves with Exit Sub. The form
                ' stays open with the user's input intact and strTypePS_BeforEdit is not updated,
                ' so the next save attempt asks about the type change again.
                Select Case retRC
                    Case 9      ' Контракт не найден
                        MsgError("Контракт не найден в базе данных.", Me.Text)
                        Exit Sub
                    ' A catch-all failure code from the procedure, separate from the "not found"
                    ' cases 9 and 11.
                    Case 10     ' Другая ошибка при изменении ПС
                        MsgError("Ошибка при изменении информации Паспорта сделки.", Me.Text)
                        Exit Sub
                    Case 11     ' Паспорт сделки не найден
                        ' Code 11 means the passport row itself has gone, for example because it
                        ' was deleted elsewhere. The message therefore asks the user to refresh
                        ' the list form rather than correct a field.
                        MsgError("Паспорта сделки не найден в базе данных. Обновите списочную форму Паспортов сделок.", Me.Text)
                        Exit Sub
                    ' Codes 12 to 15 all refuse a change of authorised bank while dependent
                    ' records refer to this passport. They differ only in which kind of record is
                    ' blocking the change.
                    Case 12     ' Уполномоченный Банк ПС менять нельзя, т.к. есть платежи с ссылкой на данный ПС
                        MsgError("Невозможно изменить уполномоченный Банк ПС, так как есть платежи со ссылкой на данный ПС.", Me.Text)
                        Exit Sub
                    Case 13     ' Уполномоченный Банк ПС менять нельзя, т.к. есть валютные операции с ссылкой на данный ПС
                        MsgError("Невозможно изменить уполномоченный Банк ПС, так как есть валютные операции со ссылкой на данный ПС.", Me.Text)
                        Exit Sub
                    Case 14     ' Уполномоченный Банк ПС менять нельзя, т.к. есть подтвер.док. с ссылкой на данный ПС
                        MsgError("Невозможно изменить уполномоченный Банк ПС, так как есть подтверждающие документы со ссылкой на данный ПС.", Me.Text)
                        Exit Sub
                    Case 15     ' Уполномоченный Банк ПС менять нельзя, т.к. есть поступления валюты РФ со ссылкой на данный ПС
                        MsgError("Невозможно изменить уполномоченный Банк ПС, так как есть поступления валюты РФ со ссылкой на данный ПС.", Me.Text)
                        Exit Sub
                    ' Codes 16 to 19 refuse changing the linked contract while payments, returns
                    ' or supporting documents under this passport are distributed against one
                    ' another within that contract.
                    Case 16
                        MsgError("Невозможно изменить Договор (контракт) - есть ПД по ПС с распределением на Платежи в рамках Договора (контракта).", Me.Text)
                        Exit Sub
                    Case 17
                        MsgError("Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на ПД в рамках Договора (контракта).", Me.Text)
                        Exit Sub
                    Case 18
                        MsgError("Невозможно изменить Договор (контракт) - есть Платежи по ПС с распределением на Возвраты в рамках Договора (контракта).", Me.Text)
                        Exit Sub
                    Case 19
                        MsgError("Невозможно изменить Договор (контракт) - есть Возвраты по ПС с распределением на Платежи в рамках Договора (контракта).", Me.Text)
                        Exit Sub


                    ' Duplicate passport number. The wording depends on whether the record is
                    ' flagged as a project, and in every variant focus moves to the number field
                    ' so the user can edit it straight away.
                    Case 30
                        ' Контракты не уникальны - напоминаем про способы визуального различия проектов
                        If ChbPriz_Project.Checked = True Then
                            ' The reminder explains two options: make project numbers visually
                            ' distinct, or put '#' in the number to switch off the duplicate
                            ' check. The check itself is done by the procedure, not here.
                            retMsg = "Для визуального отличия проектов ПС" & Chr(13) & Chr(10) + _
                                    "укажите в номере ПС уникальную информацию" & Chr(13) & Chr(10) + _
                                    "(например: 'проект 1')." & Chr(13) & Chr(10) + _
                                    Chr(13) & Chr(10) + _
                                    "Для отключения проверки на дублирование номера проекта ПС" & Chr(13) & Chr(10) + _
                                    "укажите в номере ПС символ '#'."
                            ' tbN_PS was padded at the start, so after trimming its length is zero
                            ' only if the user left the number blank. In that case only the
                            ' reminder is shown, without the duplicate headline.
                            If tbN_PS.Text.Trim.Length = 0 Then
                                MsgError(retMsg, Me.Text)
                            Else
                                MsgError("Дублирование номера ПС." + Chr(13) + Chr(10) + Chr(13) + Chr(10) + retMsg, Me.Text)
                            End If
                            tbN_PS.Focus()
                        Else
                            MsgError("Дублирование номера ПС.", Me.Text)
                            tbN_PS.Focus()
                        End If
                        Exit Sub

                    ' Codes 40, 70, 75, 80, 90, 340 and 350 mean a code entered on the form was
                    ' not found in a reference table on the server, or did not match one there.
                    Case 40     ' Код валюты контракта в справочнике отсутствует
                        MsgError("Код валюты контракта отсутствует в справочнике.", Me.Text)
                        Exit Sub

                    ' Codes 50 and 60 come from the procedure's own insertion of the authorised
                    ' persons, which is sent in the same call through the @FIO_/@DOL_/@D_UPOLNOM
                    ' parameters.
                    Case 50     ' Ошибка добавления Ун.лица Участника ВЭД
                        MsgError("Ошибка добавления Уполномоченного лица Участника ВЭД.", Me.Text)
                        Exit Sub

                    Case 60     ' Ошибка добавления Ун.лица Банка"
                        MsgError("Ошибка добавления Уполномоченного лица Банка.", Me.Text)
                        Exit Sub

                    Case 70     ' Буквенный код валюты, входящий в код ставки ЛИБОР, отсутствует в справочнике
                        MsgError("Буквенный код валюты, входящий в код ставки ЛИБОР, отсутствует в справочнике.", Me.Text)
                        Exit Sub

                    Case 75     ' Буквенный код валюты, входящий в код ставки ЛИБОР, не соответствует валюте цены кредитного договора
                        MsgError("Буквенный код валюты, входящий в код ставки ЛИБОР, не соответствует валюте цены кредитного договора.", Me.Text)
                        Exit Sub

                    Case 80     ' Код ставки ЛИБОР отсутствует в справочнике
                        MsgError("Код ставки ЛИБОР отсутствует в справочнике .", Me.Text)
                        Exit Sub

                    ' Code 85 prevents the same contract from being attached to two active
                    ' passports of one participant.
                    Case 85     ' Контракт уже есть в другом действующем ПС этого участника
                        MsgError("Выбранный Контракт уже используется в другом действующем ПС данного Участника ВЭД.", Me.Text)
                        Exit Sub

                    Case 90     ' Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности, операций неторгового характера отсутствует в справочнике
                        MsgError("Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности," & Chr(13) & Chr(10) + _
                                 "операций неторгового характера отсутствует в справочнике.", Me.Text)
                        Exit Sub

                    ' Code 100 is reported when the procedure fails to record the change event.
                    ' The save is treated as failed and the lists in the other forms are not
                    ' refreshed.
                    Case 100
                        MsgError("Ошибка при регистрации события.", Me.Text)
                        Exit Sub

                    ' Codes 160 to 180 are required-field checks done on the server, so the save
                    ' can be rejected here even after the client-side Check() has passed.
                    Case 160
                        MsgError("Не указан номер контракта.", Me.Text)
                        Exit Sub

                    Case 170
                        MsgError("Не указана дата контракта.", Me.Text)
                        Exit Sub

                    Case 180
                        MsgError("Не указан код валюты цены контракта.", Me.Text)
                        Exit Sub

                    Case 340
                        MsgError("Код валюты цены кредитного договора (пункт 6.2 графа 1) отсутствует в справочнике.", Me.Text)
                        Exit Sub

                    Case 345
                        MsgError("Код валюты цены кредитного договора (пункт 6.2 графа 1) не соответствует" + Chr(13) + Chr(10) + _
                                 "коду валюты, указанному в Паспорте сделки, и не найден среди" + Chr(13) + Chr(10) + _
                                 "кодов валют в предыдущих условиях кредитного договора.", Me.Text)
                        Exit Sub

                    Case 350
                        MsgError("Код срока погашения суммы кредитного договора отсутствует в справочнике.", Me.Text)
                        Exit Sub


                    ' Codes 400 to 450 reject an invalid marker character in a specific section
                    ' and column of the form. The ticked boxes on this form are always sent as
                    ' 'X'.
                    Case 400
                        MsgError("Неверный символ в разделе 3 графа 8 (форма 1).", Me.Text)
                        Exit Sub

                    Case 410
                        MsgError("Неверный символ в разделе 3 графа 9 (форма 1).", Me.Text)
                        Exit Sub

                    Case 420
                        MsgError("Неверный символ в разделе 3 графа 10 (форма 1).", Me.Text)
                        Exit Sub


                    Case 430
                        MsgError("Неверный символ в разделе 3 графа 9 (форма 2).", Me.Text)
                        Exit Sub

                    Case 440
                        MsgError("Неверный символ в пункте 6.5 (форма 2 по 117-И).", Me.Text)
                        Exit Sub

                    Case 450
                        MsgError("Неверный символ в пункте 6.6 (форма 2 по 117-И).", Me.Text)
                        Exit Sub

                    ' Codes 460 to 480 enforce how many international-financial-organisation marks
                    ' are allowed for credit contract types '5' and '6'.
                    Case 460
                        MsgError("Для типа кредитного договора '5' - не проставляется отметка" + Chr(13) + Chr(10) + _
                                 "о принадлежности иностранного кредитора к международной" + Chr(13) + Chr(10) + _
                                 "финансовой организации.", Me.Text)
                        Exit Sub

                    Case 470
                        MsgError("Для типа кредитного договора '6' - допускается только одна отметка" + Chr(13) + Chr(10) + _
                                 "о принадлежности иностранного кредитора к международной финансовой организации.", Me.Text)
                        Exit Sub

                    Case 480
                        MsgError("Для типа кредитного договора '6' - должна быть отметка" + Chr(13) + Chr(10) + _
                                 "о принадлежности иностранного кредитора к международной финансовой организации.", Me.Text)
                        Exit Sub

                    ' Codes 500 to 560 are date checks on the server: signature dates and the
                    ' contract date must not be later than the current date, and the
                    ' end-of-obligations date must not be earlier than the contract date.
                    Case 500
                        MsgError("Дата подписи ПС 1-ым лицом от Участника ВЭД больше текущей даты.", Me.Text)
                        Exit Sub

                    Case 510
                        MsgError("Дата подписи ПС 2-ым лицом от Участника ВЭД больше текущей даты.", Me.Text)
                        Exit Sub

                    Case 520
                        MsgError("Дата подписи ПС лицом от Банка больше текущей даты.", Me.Text)
                        Exit Sub

                    Case 540
                        MsgError("Дата контракта больше текущей даты.", Me.Text)
                        Exit Sub

                    Case 550
                        MsgError("Дата окончания исполнения обязательств меньше даты подписания контракта .", Me.Text)
                        Exit Sub

                    Case 560
                        MsgError("Дата, по состоянию на которую указывается задолженность по основному долгу, больше текущей даты.", Me.Text)
                        Exit Sub

                    ' Codes 901 to 914 block changing the price currency code while records of the
                    ' named kind for this passport already exist with that currency.
                    Case 901
                        MsgError("Невозможно изменить код валюты цены - в базе данных есть Разрешения с таким кодом валюты цены.", Me.Text)
                        Exit Sub

                    Case 902
                        MsgError("Невозможно изменить код валюты цены - в базе данных есть Изменения задолженности с таким кодом валюты цены.", Me.Text)
                        Exit Sub

                    Case 903
                        MsgError("Невозможно изменить код валюты цены - в базе данных есть График платежей с таким кодом валюты цены.", Me.Text)
                        Exit Sub

                    Case 904
                        MsgError("Невозможно изменить код валюты цены - в базе данных есть График возвратов с таким кодом валюты цены.", Me.Text)
                        Exit Sub

                    Case 905
                        MsgError("Невозможно изменить код валюты цены - в базе данных есть Займы с таким кодом валюты цены.", Me.Text)
                        Exit Sub

                    Case 906
                        MsgError("Невозможно изменить код валюты цены - в базе данных есть Транши с таким кодом валюты цены.", Me.Text)
                        Exit Sub

                    Case 907
                        MsgError("Невозможно изменить код валюты цены - в базе данных есть Обеспечения исполнения обязательств с таким кодом валюты цены.", Me.Text)
                        Exit Sub

                    Case 908
                        MsgError("Невозможно изменить код валюты цены - в базе данных есть Кредиты с таким кодом валюты цены.", Me.Text)
                        Exit Sub

                    Case 909
                        MsgError("Невозможно изменить код валюты цены - в базе данных есть Исполнения обязательств с таким кодом валюты цены.", Me.Text)
                        Exit Sub

                    Case 910
                        MsgError("Невозможно изменить код валюты цены - в базе данных есть Платежи с таким кодом валюты цены.", Me.Text)
                        Exit Sub

                    Case 911
                        MsgError("Невозможно изменить код валюты цены - в базе данных есть Валютные операции с таким кодом валюты цены.", Me.Text)
                        Exit Sub

                    Case 912
                        MsgError("Невозможно изменить код валюты цены - в базе данных есть Подтверждающие документы с таким кодом валюты цены.", Me.Text)
                        Exit Sub

                    Case 913
                        MsgError("Невозможно изменить код валюты цены - в базе данных есть Поступления валюты РФ с таким кодом валюты цены.", Me.Text)
                        Exit Sub

                    Case 914
                        MsgError("Невозможно изменить код валюты цены - в базе данных есть Начальная задолженность с таким кодом валюты цены.", Me.Text)
                        Exit Sub

                    ' Success path. The list form is reloaded and positioned on ID_Saved, and the
                    ' main form's passport combobox is rebuilt, so both show the new number and
                    ' type.
                    Case 0      ' Успешное выполнение процедуры U_PS_UPDATE
                        MsgBox("Паспорт сделки изменён.", MsgBoxStyle.Information, Me.Text)

                        ' Обновление списка Паспортов сделок в основной форме
                        FrmListPS.Load_Grid(ID_Saved)

                        ' Перезагрузка комбобокса строки "Паспорт сделки" в основной форме
                        FrmMain.Load_CmbPS(ID_Saved)

                        ' Makes the just-saved type the new baseline, so saving again without
                        ' another type change does not ask for confirmation.
                        strTypePS_BeforEdit = tbKodContract.Text.Trim
                    ' Any code not listed above is shown with its numeric value and a separate
                    ' caption. It is still treated as a failure, so no refresh happens.
                    Case Else   ' Обработка неизвестного кода возврата процедуры U_PS_UPDATE
                        MsgError("Необработанный код возврата процедуры U_PS_UPDATE: " + CType(retRC, String), "Сообщение для программиста")
                        Exit Sub
                End Select

                ' Reached only after RC 0, because every other branch leaves with Exit Sub first.
                ' Focus returns to the contract-type combobox after a successful save.
                cmbKodContract.Focus()

            Catch myError As Exception
                ' Shows the exception text for any failure inside the Try, from building the
                ' statement through Fill to reading RC. No refresh or baseline update happens on
                ' this path.
                MsgError("Ошибка при выполнении хранимой процедуры U_PS_UPDATE: " & Chr(13) & Chr(10) + myError.Message.ToString, Me.Text)
            Finally
                ' Runs on every path, including each Exit Sub in the Select and the Catch, so the
                ' shared gConString connection is always closed when this method finishes.
                gConString.Close()
            End Try
        End If
    End Sub

End Class
End Namespace
