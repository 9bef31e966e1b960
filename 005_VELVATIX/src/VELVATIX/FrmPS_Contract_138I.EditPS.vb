Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the edited deal passport through the U_PS_UPDATE stored procedure and reacts to the
    ''' return code it sends back. Form validation and a type-change confirmation run first. On
    ''' success the list form and main form are refreshed. On a known failure code a specific
    ''' message is shown and the form is left as it was, so the user can correct the fields and save
    ''' again.
    ''' </summary>
    Private Sub EditPS()
        ' The adapter runs the EXECUTE text, and Fill places the procedure's result set into ds,
        ' where the return code is read from the first row.
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        ' Holds the MsgBox answer as an Integer, so it is compared with MsgBoxResult.Ok by its
        ' numeric value.
        Dim i_IsChangeTypePS As Integer
        ' The number is normalised before Check() runs, so validation sees the padded form. "123"
        ' becomes "123" plus five spaces, eight characters in all. Text longer than eight
        ' characters is left unchanged.
        tbN_PS.Text = tbN_PS.Text.Trim.PadRight(8)
        ' When Check() returns False the method ends here, before any database work and before the
        ' Try, so the Finally block that closes gConString does not run on this path.
        If Not Check() Then
            Exit Sub
        End If
        ' strTypePS_BeforEdit is the passport type used as the baseline for this comparison. When
        ' tbKodContract now holds a different trimmed value, the user must confirm the type change
        ' before anything is sent.
        If Not strTypePS_BeforEdit = tbKodContract.Text.Trim Then
            ' DefaultButton2 makes Cancel the default button, so pressing Enter in this dialog
            ' abandons the save.
            i_IsChangeTypePS = MsgBox("Тип Паспорта сделки был изменён с """ & _
            strTypePS_BeforEdit & """" & " на " & """" & _
            tbKodContract.Text.Trim & """" & _
            "." & Chr(13) & Chr(10) _
            & "Вы действительно хотите изменить тип Паспорта сделки?", _
            MsgBoxStyle.DefaultButton2 + MsgBoxStyle.OKCancel + MsgBoxStyle.Question, Me.Text)
            ' Any answer other than OK, including closing the dialog, ends the method without
            ' saving.
            If i_IsChangeTypePS <> MsgBoxResult.Ok Then
                Exit Sub
            End If
        End If
        ' RC receives the integer code returned by U_PS_UPDATE. Zero is the only value handled as
        ' success.
        Dim RC As Integer
        Dim stell As Integer
        ' Used only by the duplicate-number branch (code 30) to build the hint text about passport
        ' projects.
        Dim sMess As String
        Dim strExec As String
        Try
            ' Builds one EXECUTE statement as text with named parameters. Text fields are wrapped
            ' in single quotes with embedded quotes doubled, by Replace or by Common.CheckQuotes.
            ' Blank fields become the literal NULL. Checkboxes become 'X' or '*' when checked and
            ' NULL otherwise. Many form-2 and other parameters are always NULL here, and PRIZ_138
            ' is always '1'. N_PS joins five parts with "/": number "123", reg parts "A" and "B",
            ' type "1" and an empty reserve give "123     /A/B/1/". BANK_ID and PARTNER_ID are
            ' read from the row at the combo's SelectedIndex, so each combo's item order must
            ' match its table's row order. With no selection the index is -1, which throws and
            ' lands in the Catch. For TYPE_DOC_PRED and TYPE_PS_NAPRAV only the first character of
            ' the combo text is sent, so "2 …" sends '2'. @RC = 0 is passed in, but the outcome is
            ' read from the result set, not from that parameter.
            strExec = "EXECUTE U_PS_UPDATE " & _
            "@RESIDENT_ID    = " & RESIDENT_ID_Saved.ToString & _
            ", @PS_ID          = " & ID_Saved.ToString & _
            ", @DOG_ID         = " & DOG_ID_Saved.ToString & _
            ", @DOG_NPP        = " & DOG_NPP_Saved.ToString & _
            ", @BANK_ID        = " & Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")) & _
            ", @PARTNER_ID     = " & Trim(DS_InPartner.Tables(0).Rows(cmbListInPartner.SelectedIndex).Item("PARTNER_ID")) & _
            ", @N_PS           = '" & Replace(tbN_PS.Text.Trim.PadRight(8), "'", "''") & "/" & Replace(tbRegN1.Text.Trim, "'", "''") & _
            "/" & Replace(tbRegN2.Text.Trim, "'", "''") & "/" & Replace(tbKodContract.Text.Trim, "'", "''") & "/" & Replace(tbRezerv.Text.Trim, "'", "''") & _
            "', @D_PS           = " & CType(IIf(tbD_PS.Text.Trim.Length = 0, "NULL", Common.FormatDateForSQL(tbD_PS.Text.Trim)), String).ToString & _
            ", @N_KONTR        = '" & Common.CheckQuotes(Trim(tbN_KONTR.Text)) & _
            "', @D_KONTR        = " & Common.FormatDateForSQL(tbD_KONTR.Text) & _
            ", @KVALK	         = '" & Replace(Trim(cmbKVALK.Text), "'", "''") & _
            "', @SUMK	         = " & Common.FormatSumForSQL(tbSUMK.Text.Trim) & _
            ", @D_END          = " & Common.FormatDateForSQL(tbD_END.Text) & _
            ", @R3_G7          = " & Common.FormatSumForSQL(Trim(tbR3_G7.Text)) & _
            ", @F1_R3_G8       = " & _
            IIf(tbF1_R3_G8.Checked = False, "NULL", "'X'") & _
            ", @F1_R3_G9       = " & _
            IIf(chkF1_R3_G9.Checked = False, "NULL", "'X'") & _
            ", @F1_R3_G10      = " & _
            IIf(chkF1_R3_G10.Checked = False, "NULL", "'X'") & _
            ", @F1_R61_USL     = NULL" & _
            ", @F1_R62_SROK    = NULL" & _
            ", @F1_R63_D_LIST2 = NULL" & _
            ", @F2_R3_G8       = NULL" & _
            ", @F2_R3_G9       = NULL" & _
            ", @F2_R3_G10      = NULL" & _
            ", @N_PS_OLD       = NULL" & _
            ", @N_PS_DR        = " & _
            CType(IIf(Len(Trim(tbN_PS_DR.Text)) = 0, "NULL", "'" & _
                   Common.CheckQuotes(Trim(tbN_PS_DR.Text)) & "'"), String) & _
            ", @D_PRED         = " & _
            Common.FormatDateForSQL(tbD_PRED.Text) & _
            ", @D_PS_MOD       = NULL" & _
            ", @N_PS_MOD       = NULL" & _
            ", @D_PRED_PEREOF  = NULL" & _
            ", @D_CLOSE        = " & _
            Common.FormatDateForSQL(tbD_CLOSE.Text) & _
            ", @O_CLOSE        = " & _
            CType(IIf(Len(Trim(cmbO_CLOSE.Text)) = 0, "NULL", "'" & _
            Common.CheckQuotes(Trim(cmbO_CLOSE.Text)) & "'"), String) & _
            ", @F2_R61_G1      = NULL" & _
            ", @F2_R61_G2      = NULL" & _
            ", @F2_R61_G3      = NULL" & _
            ", @F2_R61_G4      = NULL" & _
            ", @F2_R62_G1      = NULL" & _
            ", @F2_R62_G2      = NULL" & _
            ", @F2_R63_USL     = NULL" & _
            ", @F2_R64_USL     = NULL" & _
            ", @F2_R65_MFK	  = NULL" & _
            ", @F2_R65_EBRR	  = NULL" & _
            ", @F2_R65_MB  	  = NULL" & _
            ", @F2_R65_DMFO    = NULL" & _
            ", @F2_R65_KRED    = NULL" & _
            ", @F2_R66_INVEST  = NULL" & _
            ", @F2_R67_SUM     = NULL" & _
            ", @FIO_UPOLNOMR1  = " & CType(IIf(cmbFIOUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(cmbFIOUpolnomR1.Text.Trim) & "'"), String) & _
            ", @DOL_UPOLNOMR1  = " & CType(IIf(tbDOLUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbDOLUpolnomR1.Text.Trim) & "'"), String) & _
            ", @D_UPOLNOMR1    = " & Common.FormatDateForSQL(tbDatePodpisiR1.Text) & _
            ", @FIO_UPOLNOMR2  = " & CType(IIf(cmbFIOUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(cmbFIOUpolnomR2.Text.Trim) & "'"), String) & _
            ", @DOL_UPOLNOMR2  = " & CType(IIf(tbDOLUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbDOLUpolnomR2.Text.Trim) & "'"), String) & _
            ", @D_UPOLNOMR2    = " & Common.FormatDateForSQL(tbDatePodpisiR2.Text) & _
            ", @FIO_UPOLNOMB   = " & CType(IIf(cmbFIOUpolnomB.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(cmbFIOUpolnomB.Text.Trim) & "'"), String) & _
            ", @DOL_UPOLNOMB   = " & CType(IIf(tbDOLUpolnomB.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbDOLUpolnomB.Text.Trim) & "'"), String) & _
            ", @D_UPOLNOMB     = " & Common.FormatDateForSQL(tbDatePodpisiB.Text) & _
            ", @USER_ID	     = '" & Replace(gAppUserName, "'", "''") & _
            "', @PRIZ_138       = '1'" & _
            ", @NAMEB_OFORM    = " & CType(IIf(tbNAMEB_OFORM.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbNAMEB_OFORM.Text.Trim) & "'"), String) & _
            ", @TYPE_DOC_PRED  = " & CType(IIf(cmbTYPE_DOC_PRED.Text.Trim.Length = 0, "NULL", "'" & Replace(Microsoft.VisualBasic.Mid$(cmbTYPE_DOC_PRED.Text.Trim, 1, 1), "'", "''") & "'"), String) & _
            ", @DATE_DOC_PRED  = " & Common.FormatDateForSQL(tbDATE_DOC_PRED.Text) & _
            ", @TYPE_PS_NAPRAV = " & CType(IIf(cmbTYPE_PS_NAPRAV.Text.Trim.Length = 0, "NULL", "'" & Replace(Microsoft.VisualBasic.Mid$(cmbTYPE_PS_NAPRAV.Text.Trim, 1, 1), "'", "''") & "'"), String) & _
            ", @DATE_PS_NAPRAV = " & Common.FormatDateForSQL(tbDATE_PS_NAPRAV.Text) & _
            ", @F2_R8_2        = NULL" & _
            ", @F2_R9_1_1      = NULL" & _
            ", @F2_R9_1_2      = NULL" & _
            ", @D_OFORM_PEREVOD    = " & Common.FormatDateForSQL(tbD_OFORM_PEREVOD.Text) & _
            ", @F1_VBK_R7_2_1_PRIZ = " & IIf(chkF1_VBK_R7_2_1_PRIZ.Checked = False, "NULL", "'*'") & _
            ", @F1_VBK_R7_2_2_DAYS = " & IIf(tbF1_VBK_R7_2_2_DAYS.Text.Trim.Length = 0, "NULL", "'" & Replace(tbF1_VBK_R7_2_2_DAYS.Text.Trim, "'", "''") & "'") & _
            ", @N_RAZR         = " & CType(IIf(tbN_RAZR.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbN_RAZR.Text.Trim) & "'"), String) & _
            ", @D_RAZR         = " & Common.FormatDateForSQL(tbD_RAZR.Text) & _
            ", @VALK_RAZR      = " & CType(IIf(cmbVALK4.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(cmbVALK4.Text.Trim) & "'"), String) & _
            ", @SUMK_RAZR	     = " & Common.FormatSumForSQL(tbSUM_RAZR.Text.Trim) & _
            ", @D_END_RAZR     = " & Common.FormatDateForSQL(tbD_END_RAZR.Text) & _
            ", @PRIM           = " & _
             CType(IIf(Len(Trim(tbPRIM.Text)) = 0, "NULL", "'" & _
                       Common.CheckQuotes(Trim(tbPRIM.Text)) & "'"), String) & _
            ", @VID_USLUG      = " & _
            CType(IIf(cmbVID_USLUG.Text.Trim.Length = 0, "NULL", "'" & _
            Common.CheckQuotes(cmbVID_USLUG.Text.Trim) & "'"), String) & _
            ", @PRIZ_PROJECT   = " & _
            CType(IIf(ChbPriz_Project.Checked = False, "NULL", "'*'"), String) & _
            ", @PRIZ_NOT_USE   = " & _
            CType(IIf(chbPRIZ_NOT_USE.Checked = False, "NULL", "'*'"), String) & _
            ", @NAMER	     = " & CType(IIf(tbNameR.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbNameR.Text.Trim) & "'"), String) & _
            ", @SUB	         = " & CType(IIf(tbSub.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbSub.Text.Trim) & "'"), String) & _
            ", @REGION        = " & CType(IIf(tbRegion.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbRegion.Text.Trim) & "'"), String) & _
            ", @CITY          = " & CType(IIf(tbCity.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbCity.Text.Trim) & "'"), String) & _
            ", @PUNKT         = " & CType(IIf(tbPunkt.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbPunkt.Text.Trim) & "'"), String) & _
            ", @STREET        = " & CType(IIf(tbStreet.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbStreet.Text.Trim) & "'"), String) & _
            ", @HOUSE         = " & CType(IIf(tbHouse.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbHouse.Text.Trim) & "'"), String) & _
            ", @KORPUS        = " & CType(IIf(tbKorpus.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbKorpus.Text.Trim) & "'"), String) & _
            ", @OFFICE        = " & CType(IIf(tbOffice.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbOffice.Text.Trim) & "'"), String) & _
            ", @OGRN          = " & CType(IIf(tbOGRN.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbOGRN.Text.Trim) & "'"), String) & _
            ", @DGR           = NULL" & _
            ", @INN	        = " & CType(IIf(tbINN.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbINN.Text.Trim) & "'"), String) & _
            ", @KPP           = " & CType(IIf(tbKPP.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbKPP.Text.Trim) & "'"), String) & _
            ", @RC             = 0"
            ' The statement text and gConString are given to the adapter, and the command runs
            ' when Fill is called.
            da = New SqlDataAdapter(strExec, gConString)
            da.Fill(ds)
            ' Reads column RC from the first row of the first table returned. If the procedure
            ' returns no table or no row, the indexing throws and the Catch reports it as a
            ' procedure error.
            RC = CType(ds.Tables(0).Rows(0).Item("RC"), Integer)
            ' stell is a plain copy of RC and is the value the Select dispatches on.
            stell = RC
            ' Maps each return code to a user message. Every branch except Case 0 ends with Exit
            ' Sub, so the form fields, the type baseline and the other forms change only on
            ' success. Because each exit is inside the Try, the Finally still closes gConString.
            Select Case stell
                ' Codes 9 and 11 mean the contract or the passport row could not be found. Code 11
                ' asks the user to refresh the passport list form.
                Case 9
                    MsgError("Контракт не найден в базе данных.", Me.Text)
                    Exit Sub
                Case 10
                    MsgError("Ошибка при изменении информации Паспорта сделки.", Me.Text)
                    Exit Sub
                Case 11
                    MsgError("Паспорта сделки не найден в базе данных. Обновите списочную форму Паспортов сделок.", Me.Text)
                    Exit Sub
                ' Codes 12–15 refuse a change of authorised bank. They are returned when payments,
                ' currency operations, confirming documents or receipts of Russian currency
                ' already refer to this passport.
                Case 12
                    MsgError("Невозможно изменить уполномоченный Банк ПС, так как есть платежи со ссылкой на данный ПС.", Me.Text)
                    Exit Sub
                Case 13
                    MsgError("Невозможно изменить уполномоченный Банк ПС, так как есть валютные операции со ссылкой на данный ПС.", Me.Text)
                    Exit Sub
                Case 14
                    MsgError("Невозможно изменить уполномоченный Банк ПС, так как есть подтверждающие документы со ссылкой на данный ПС.", Me.Text)
                    Exit Sub
                Case 15
                    MsgError("Невозможно изменить уполномоченный Банк ПС, так как есть поступления валюты РФ со ссылкой на данный ПС.", Me.Text)
                    Exit Sub
                ' Codes 16–19 refuse a change of contract. They are returned when documents,
                ' payments or refunds under this passport are already distributed against each
                ' other within the contract.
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
                ' Code 30 reports a duplicate passport number. When the project checkbox is
                ' ticked, the message adds a hint: put unique text in the number to tell projects
                ' apart, or put '#' in it to turn off the duplicate check for projects.
                Case 30
                    If ChbPriz_Project.Checked = True Then
                        sMess = "Для визуального отличия проектов ПС" & Chr(13) + Chr(10) & _
                                "укажите в номере ПС уникальную информацию" & Chr(13) + Chr(10) & _
                                "(например: 'проект 1')." & Chr(13) + Chr(10) & Chr(13) + Chr(10) & _
                                "Для отключения проверки на дублирование номера проекта ПС" & Chr(13) + Chr(10) & _
                                "укажите в номере ПС символ '#'."
                        ' tbN_PS was padded at the start, but Trim removes the padding again, so
                        ' this branch is taken only when the number field is blank. The user then
                        ' sees the hint without the "duplicate" heading.
                        If tbN_PS.Text.Trim.Length = 0 Then
                            MsgError(sMess, Me.Text)
                        Else
                            MsgError("Дублирование номера ПС." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & sMess, Me.Text)
                        End If
                        ' Focus moves to the number field so the user can edit the value the
                        ' procedure rejected.
                        tbN_PS.Focus()
                        Exit Sub
                    Else
                        MsgError("Дублирование номера ПС.", Me.Text)
                        tbN_PS.Focus()
                        Exit Sub
                    End If
                ' Codes 40, 70, 75, 80 and 90 mean a code entered on the form is missing from a
                ' reference directory, or does not match the credit agreement currency. Codes 50
                ' and 60 report failures when adding authorised persons, and 100 reports a failure
                ' when registering the event.
                Case 40
                    MsgError("Код валюты контракта отсутствует в справочнике.", Me.Text)
                    Exit Sub
                Case 50
                    MsgError("Ошибка добавления Уполномоченного лица Участника ВЭД.", Me.Text)
                    Exit Sub
                Case 60
                    MsgError("Ошибка добавления Уполномоченного лица Банка.", Me.Text)
                    Exit Sub
                Case 70
                    MsgError("Буквенный код валюты, входящий в код ставки ЛИБОР, отсутствует в справочнике.", Me.Text)
                    Exit Sub
                Case 75
                    MsgError("Буквенный код валюты, входящий в код ставки ЛИБОР, не соответствует валюте цены кредитного договора.", Me.Text)
                    Exit Sub
                Case 80
                    MsgError("Код ставки ЛИБОР отсутствует в справочнике .", Me.Text)
                    Exit Sub
                Case 85
                    MsgError("Выбранный Контракт уже используется в другом действующем ПС данного Участника ВЭД.", Me.Text)
                    Exit Sub
                Case 90
                    MsgError("Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности," & Chr(13) + Chr(10) & "операций неторгового характера отсутствует в справочнике.", Me.Text)
                    Exit Sub
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                ' Codes 160–180 report required contract fields that are empty: number, date and
                ' price currency.
                Case 160
                    MsgError("Не указан номер контракта.", Me.Text)
                    Exit Sub
                Case 170
                    MsgError("Не указана дата контракта.", Me.Text)
                    Exit Sub
                Case 180
                    MsgError("Не указан код валюты цены контракта.", Me.Text)
                    Exit Sub
                ' Codes 340–350 concern the credit agreement currency and repayment-term codes in
                ' section 6.2. Code 345 also says the currency was not found among the codes in
                ' the agreement's earlier conditions.
                Case 340
                    MsgError("Код валюты цены кредитного договора (пункт 6.2 графа 1) отсутствует в справочнике.", Me.Text)
                    Exit Sub
                Case 345
                    MsgError("Код валюты цены кредитного договора (пункт 6.2 графа 1) не соответствует" + Chr(13) + Chr(10) + "коду валюты, указанному в Паспорте сделки, и не найден среди" + Chr(13) + Chr(10) + "кодов валют в предыдущих условиях кредитного договора.", Me.Text)
                    Exit Sub
                Case 350
                    MsgError("Код срока погашения суммы кредитного договора отсутствует в справочнике.", Me.Text)
                    Exit Sub
                ' Codes 400–450 report a disallowed character in specific fields. Codes 400–420
                ' cover section 3, columns 8–10 of form 1, which this method sends as 'X' or NULL
                ' from the checkboxes.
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
                ' Codes 460–480 enforce the rules on marking an international financial
                ' organisation for credit agreement types '5' and '6'. Type 5 allows no mark, and
                ' type 6 requires exactly one.
                Case 460
                    MsgError("Для типа кредитного договора '5' - не проставляется отметка" + Chr(13) + Chr(10) + "о принадлежности иностранного кредитора к международной" + Chr(13) + Chr(10) + "финансовой организации.", Me.Text)
                    Exit Sub
                Case 470
                    MsgError("Для типа кредитного договора '6' - допускается только одна отметка" + Chr(13) + Chr(10) + "о принадлежности иностранного кредитора к международной финансовой организации.", Me.Text)
                    Exit Sub
                Case 480
                    MsgError("Для типа кредитного договора '6' - должна быть отметка" + Chr(13) + Chr(10) + "о принадлежности иностранного кредитора к международной финансовой организации.", Me.Text)
                    Exit Sub
                ' Codes 500–560 reject dates later than the current date: the signature dates, the
                ' contract date and the debt reference date. Code 550 rejects an obligation end
                ' date that is earlier than the contract date.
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
                ' Codes 901–914 refuse a change of the price currency while records of the listed
                ' kinds still use the old currency code, such as permissions, schedules, loans,
                ' tranches, payments or documents.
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
                ' Success path, and the only branch that falls through to the code after the
                ' Select.
                Case 0
                    ' When the flag is set, this save was the conversion of the passport from the
                    ' 117-I form to the 138-I form. The flag is cleared, and the caption, save
                    ' button and warning are switched to the normal edit mode. Later saves then
                    ' show the ordinary "changed" message instead.
                    If PRIZ_PEREOF_FROM_117_TO_138 = True Then
                        MsgBox("Паспорт сделки приведён к форме по 138-И.", _
                            MsgBoxStyle.OKOnly + MsgBoxStyle.Information, Me.Text)
                        PRIZ_PEREOF_FROM_117_TO_138 = False
                        Me.Text = "Коррекция Паспорта сделки (контракт) по форме 138-И"
                        btnSave.Text = "Записать"
                        btnSave.Size = New System.Drawing.Size(93, 23)
                        TxtWarning.Visible = False
                    Else
                        MsgBox("Паспорт сделки изменён.", _
                        MsgBoxStyle.OKOnly + MsgBoxStyle.Information, Me.Text)
                    End If
                    ' Both other forms are reloaded with ID_Saved so they show the saved passport.
                    FrmListPS.Load_Grid(ID_Saved)
                    FrmMain.Load_CmbPS(ID_Saved)
                    ' Moves the type baseline to the value just saved, so the next save asks for
                    ' confirmation only if the type changes again.
                    strTypePS_BeforEdit = tbKodContract.Text.Trim
                ' Any code not listed above is shown with its number, with the caption "Сообщение
                ' для программиста" ("message for the programmer").
                Case Else
                    MsgError("Необработанный код возврата процедуры U_PS_UPDATE: " & _
                     RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select
            ' Reached only after a successful save, because every other branch has already exited.
            cmbKodContract.Focus()
        Catch Excpt As Exception
            ' Exceptions from building the statement, indexing the combos, running the procedure
            ' or reading RC all end up here. The full exception text is shown to the user.
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_UPDATE: " & Chr(13) & Chr(10) & _
            Excpt.ToString, Me.Text)
            Exit Sub
        Finally
            ' Runs on success, on each Exit Sub inside the Try, and after an exception. It does
            ' not run for the two early exits that happen before the Try.
            gConString.Close()
        End Try
    End Sub

End Class
End Namespace
