Imports System.Data.SqlClient


Namespace VELVATIX
Partial Public Class FrmPS_Contract
    Inherits System.Windows.Forms.Form

#Region "Объявление контролов формы"

#End Region

    'Запомним ключевые поля При обновлении таблицы с основным реестром

#Region " Добавление нового ПС без задания (подтверждения) "

    ''' <summary>
    ''' Checks the form, sends all of its fields to U_PS_INSERT in one EXECUTE, and reads back a
    ''' numeric result code. Any nonzero code shows its message and ends the method. Code 0
    ''' refreshes the list grid and the main-form combo, then offers to start another entry. Every
    ''' Exit Sub below still runs the Finally block, so gConString is closed after each attempt,
    ''' whatever the outcome.
    ''' </summary>
    Private Sub AddPS()

        Dim DataSet As New DataSet()
        ' Despite its name, this holds the RC result code read from the procedure, not the new
        ' record's identifier. The identifier is read separately as PS_ID in the Case 0 branch.
        Dim mPS_ID As Integer

        ' Writes the trimmed number back into the box, padded with trailing spaces to at least 8
        ' characters, before Check runs. Validation and the SQL text therefore both see the padded
        ' form: "123" becomes "123" plus five spaces. PadRight never shortens, so a 10-character
        ' number stays 10 characters.
        tbN_PS.Text = tbN_PS.Text.Trim.PadRight(8)

        'Проверяем правильность заполнения всех обязательных полей формы
        If Not Check() Then
            ' When Check fails nothing reaches the database, and this method shows no message of
            ' its own on that path.
            Exit Sub
        End If

        'Выполняем процедуру добавления ПС
        Try

            'Добавляем нове ПС без задания (подтверждения)
            Dim SqlStr As String
            ' Builds the whole call as one literal string. Text is quoted after
            ' Common.CheckQuotes, empty optional boxes become NULL, ticked boxes become 'X' (the
            ' project flag becomes '*'), every F2_ parameter is NULL, and @PS_ID and @RC are sent
            ' as 0. BANK_ID and PARTNER_ID are chosen by SelectedIndex, so combo items must follow
            ' table row order, and index -1 throws into the Catch. N_PS joins five parts with '/',
            ' as in "123     /1234/5678/1/0". IIf evaluates both of its arguments, so
            ' FormatDateForSQL runs even when the box is empty.
            SqlStr = "EXECUTE U_PS_INSERT " & _
                        "@RESIDENT_ID    = " & RESIDENT_ID_Saved.ToString & _
                        ", @DOG_ID         = " & DOG_ID_Saved.ToString & _
                        ", @DOG_NPP        = " & DOG_NPP_Saved.ToString & _
                        ", @BANK_ID        = " & Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")) & _
                        ", @PARTNER_ID     = " & Trim(DS_InPartner.Tables(0).Rows(cmbListInPartner.SelectedIndex).Item("PARTNER_ID")) & _
                        ", @N_PS           = '" & Common.CheckQuotes(tbN_PS.Text.Trim.PadRight(8)) & "/" & _
                                                  Common.CheckQuotes(tbRegN1.Text.Trim) & "/" & _
                                                  Common.CheckQuotes(tbRegN2.Text.Trim) & "/" & _
                                                  Common.CheckQuotes(tbKodContract.Text.Trim) & "/" & _
                                                  Common.CheckQuotes(tbRezerv.Text.Trim) & "'" & _
                        ", @D_PS           = " & CType(IIf(tbD_PS.Text.Trim.Length = 0, "NULL", Common.FormatDateForSQL(tbD_PS.Text.Trim)), String).ToString & _
                        ", @N_KONTR        = '" & Common.CheckQuotes(Trim(tbN_KONTR.Text)) & "'" & _
                        ", @D_KONTR        = " & Common.FormatDateForSQL(tbD_KONTR.Text) & _
                        ", @KVALK	         = '" & Common.CheckQuotes(Trim(cmbKVALK.Text)) & "'" & _
                        ", @SUMK	         = " & Common.FormatSumForSQL(tbSUMK.Text.Trim()) & _
                        ", @D_END          = " & Common.FormatDateForSQL(tbD_END.Text) & _
                        ", @R3_G7          = " & Common.FormatSumForSQL(Trim(tbR3_G7.Text)) & _
                        ", @F1_R3_G8       = " & CType(IIf(tbF1_R3_G8.Checked = False, "NULL", "'X'"), String).ToString & _
                        ", @F1_R3_G9       = " & CType(IIf(chkF1_R3_G9.Checked = False, "NULL", "'X'"), String).ToString & _
                        ", @F1_R3_G10      = " & CType(IIf(chkF1_R3_G10.Checked = False, "NULL", "'X'"), String).ToString & _
                        ", @F1_R61_USL     = " & CType(IIf(tbF1_R61_USL.Text.Trim.Length = 0, "NULL", "'" & _
                                                                Common.DeleteCRLF(Common.CheckQuotes(tbF1_R61_USL.Text.Trim)) & _
                                                                "'"), String).ToString & _
                        ", @F1_R62_SROK    = " & CType(IIf(cmbF1_R62_SROK.Text.Trim.Length = 0, "NULL", "'" & _
                                                                Common.CheckQuotes(cmbF1_R62_SROK.Text.Trim) & "'"), String).ToString & _
                        ", @F1_R63_D_LIST2 = " & CType(IIf(tbF1_R63_D_LIST2.Text.Trim.Length = 0, "NULL", _
                                                                Common.FormatDateForSQL(tbF1_R63_D_LIST2.Text.Trim)), String).ToString & _
                        ", @F2_R3_G8       = NULL, @F2_R3_G9       = NULL, @F2_R3_G10      = NULL" & _
                        ", @N_PS_OLD       = " & IIf(Len(Trim(tbN_PS_OLD.Text)) = 0, "NULL", "'" & _
                                                                Common.CheckQuotes(Trim(tbN_PS_OLD.Text)) & "'") & _
                        ", @N_PS_DR        = " & IIf(Len(Trim(tbN_PS_DR.Text)) = 0, "NULL", "'" & _
                                                                Common.CheckQuotes(Trim(tbN_PS_DR.Text)) & "'") & _
                        ", @D_PRED         = " & Common.FormatDateForSQL(tbD_PRED.Text) & _
                        ", @D_PS_MOD       = " & Common.FormatDateForSQL(tbD_PS_MOD.Text) & _
                        ", @N_PS_MOD       = " & IIf(Len(Trim(tbN_PS_MOD.Text)) = 0, "NULL", "'" & _
                                                                Common.CheckQuotes(Trim(tbN_PS_MOD.Text)) & "'") & _
                        ", @D_PRED_PEREOF  = " & Common.FormatDateForSQL(tbD_PRED_PEREOF.Text) & _
                        ", @D_CLOSE        = " & Common.FormatDateForSQL(tbD_CLOSE.Text) & _
                        ", @O_CLOSE        = " & IIf(Len(Trim(cmbO_CLOSE.Text)) = 0, "NULL", "'" & _
                                                                Common.CheckQuotes(Trim(cmbO_CLOSE.Text)) & "'") & _
                        ", @F2_R61_G1      = NULL, @F2_R61_G2      = NULL, @F2_R61_G3      = NULL, @F2_R61_G4      = NULL, @F2_R62_G1      = NULL, @F2_R62_G2      = NULL, @F2_R63_USL     = NULL, @F2_R64_USL     = NULL, @F2_R65_MFK	 = NULL, @F2_R65_EBRR	 = NULL, @F2_R65_MB  	 = NULL, @F2_R65_DMFO  	 = NULL, @F2_R65_KRED  	 = NULL, @F2_R66_INVEST  = NULL, @F2_R67_SUM     = NULL" & _
                        ", @FIO_UPOLNOMR1  = " & CType(IIf(cmbFIOUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(cmbFIOUpolnomR1.Text.Trim) & "'"), String).ToString & _
                        ", @DOL_UPOLNOMR1  = " & CType(IIf(tbDOLUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(tbDOLUpolnomR1.Text.Trim) & "'"), String).ToString & _
                        ", @D_UPOLNOMR1    = " & Common.FormatDateForSQL(tbDatePodpisiR1.Text) & _
                        ", @FIO_UPOLNOMR2  = " & CType(IIf(cmbFIOUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(cmbFIOUpolnomR2.Text.Trim) & "'"), String).ToString & _
                        ", @DOL_UPOLNOMR2  = " & CType(IIf(tbDOLUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(tbDOLUpolnomR2.Text.Trim) & "'"), String).ToString & _
                        ", @D_UPOLNOMR2    = " & Common.FormatDateForSQL(tbDatePodpisiR2.Text) & _
                        ", @FIO_UPOLNOMB   = " & CType(IIf(cmbFIOUpolnomB.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(cmbFIOUpolnomB.Text.Trim) & "'"), String).ToString & _
                        ", @DOL_UPOLNOMB   = " & CType(IIf(tbDOLUpolnomB.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(tbDOLUpolnomB.Text.Trim) & "'"), String).ToString & _
                        ", @D_UPOLNOMB     = " & Common.FormatDateForSQL(tbDatePodpisiB.Text) & _
                        ", @USER_ID	     = '" & Common.CheckQuotes(gAppUserName) & "'" & _
                        ", @PRIZ_138       = '0'" & _
                        ", @PRIM           = " & CType(IIf(tbPRIM.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(tbPRIM.Text.Trim) & "'"), String).ToString & _
                        ", @VID_USLUG      = " & CType(IIf(cmbVID_USLUG.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(cmbVID_USLUG.Text.Trim) & "'"), String).ToString & _
                        ", @PRIZ_PROJECT   = " & CType(IIf(ChbPriz_Project.Checked = False, "NULL", "'*'"), String).ToString & _
                        ", @NAMER	        = " & CType(IIf(tbNameR.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(tbNameR.Text.Trim) & "'"), String).ToString & _
                        ", @SUB	        = " & CType(IIf(tbSub.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(tbSub.Text.Trim) & "'"), String).ToString & _
                        ", @REGION        = " & CType(IIf(tbRegion.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(tbRegion.Text.Trim) & "'"), String).ToString & _
                        ", @CITY          = " & CType(IIf(tbCity.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(tbCity.Text.Trim) & "'"), String).ToString & _
                        ", @PUNKT         = " & CType(IIf(tbPunkt.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(tbPunkt.Text.Trim) & "'"), String).ToString & _
                        ", @STREET        = " & CType(IIf(tbStreet.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(tbStreet.Text.Trim) & "'"), String).ToString & _
                        ", @HOUSE         = " & CType(IIf(tbHouse.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(tbHouse.Text.Trim) & "'"), String).ToString & _
                        ", @KORPUS        = " & CType(IIf(tbKorpus.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(tbKorpus.Text.Trim) & "'"), String).ToString & _
                        ", @OFFICE        = " & CType(IIf(tbOffice.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(tbOffice.Text.Trim) & "'"), String).ToString & _
                        ", @OGRN          = " & CType(IIf(tbOGRN.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(tbOGRN.Text.Trim) & "'"), String).ToString & _
                        ", @DGR           = " & Common.FormatDateForSQL(tbDGR.Text) & _
                        ", @INN	        = " & CType(IIf(tbINN.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(tbINN.Text.Trim) & "'"), String).ToString & _
                        ", @KPP           = " & CType(IIf(tbKPP.Text.Trim.Length = 0, "NULL", "'" & _
                                                              Common.CheckQuotes(tbKPP.Text.Trim) & "'"), String).ToString & _
                        ", @PS_ID          = 0, @RC             = 0"

            ' The adapter runs SqlStr as a plain text command on gConString. Results are taken
            ' from the returned rows, not from output parameters, so the procedure must end by
            ' selecting RC and, on success, PS_ID.
            Dim adpTmp As New SqlDataAdapter(SqlStr, gConString)
            ' Fill opens the connection itself when it is closed, and it loads every result set
            ' the batch returns. Only Tables(0) is used afterwards.
            adpTmp.Fill(DataSet)
            ' Only the first row of the first table is read. If the procedure returns no row or no
            ' RC column, this access throws, and the Catch reports the failure as a procedure
            ' error.
            mPS_ID = DataSet.Tables(0).Rows(0).Item("RC")

            ' Holds the guidance text that is added to the duplicate-number message when the
            ' project flag is ticked.
            Dim FlgMess As String
            ' Each nonzero code maps to one fixed message and exits. The form stays open with the
            ' entered values, so the user can correct them and press add again. Only 0 means a
            ' record was created.
            Select Case mPS_ID
                ' Codes 9 to 20 cover a contract that is not found, a failed insert, and a failure
                ' while computing the new identifier.
                Case 9
                    Common.MsgError("Контракт не найден в базе данных.", Me.Text)
                    Exit Sub
                Case 10
                    Common.MsgError("Ошибка при добавлении ПС.", Me.Text)
                    Exit Sub
                Case 20
                    Common.MsgError("Ошибка при вычислении идентификатора ПС.", Me.Text)
                    Exit Sub
                ' Code 30 is a duplicate deal-passport number, and the number box gets focus in
                ' every branch so the user can edit it straight away.
                Case 30
                    ' With the project flag ticked, the message explains how to make a project
                    ' number distinct, or how to enter '#' to switch off the duplicate check for
                    ' project numbers.
                    If ChbPriz_Project.Checked = True Then
                        FlgMess = "Для визуального отличия проектов ПС" & vbNewLine & _
                                  "укажите в номере ПС уникальную информацию" & vbNewLine & _
                                  "(например: 'проект 1')." & vbNewLine & vbNewLine & _
                                  "Для отключения проверки на дублирование номера проекта ПС" & vbNewLine & _
                                  "укажите в номере ПС символ '#'."
                        If tbN_PS.Text.Trim.Length = 0 Then
                            Common.MsgError(FlgMess, Me.Text)
                        Else
                            Common.MsgError("Дублирование номера ПС." & vbNewLine & vbNewLine & FlgMess, Me.Text)
                        End If
                        tbN_PS.Focus()
                    Else
                        Common.MsgError("Дублирование номера ПС.", Me.Text)
                        tbN_PS.Focus()
                    End If
                    Exit Sub
                ' Codes 40 to 90 report reference lookups that failed (currency, LIBOR rate and
                ' its currency, service type) and failures adding signatories. Code 85 is a
                ' contract number and date already used in another passport for the same
                ' participant and counterparty.
                Case 40
                    Common.MsgError("Код валюты контракта отсутствует в справочнике.", Me.Text)
                    Exit Sub
                Case 50
                    Common.MsgError("Ошибка добавления Уполномоченного лица Участника ВЭД.", Me.Text)
                    Exit Sub
                Case 60
                    Common.MsgError(" Ошибка добавления Уполномоченного лица Банка.", Me.Text)
                    Exit Sub
                Case 70
                    Common.MsgError("Код валюты, входящий в код ставки ЛИБОР, отсутствует в справочнике.", Me.Text)
                    Exit Sub
                Case 75
                    Common.MsgError("Буквенный код валюты, входящий в код ставки ЛИБОР, не соответствует валюте цены кредитного договора.", Me.Text)
                    Exit Sub
                Case 80
                    Common.MsgError("Код ставки ЛИБОР отсутствует в справочнике.", Me.Text)
                    Exit Sub
                Case 85
                    Common.MsgError("Контракт с указанными номером и датой уже используется в другом ПС для данного Участника ВЭД и Иностранного контрагента.", Me.Text)
                    Exit Sub
                Case 90
                    Common.MsgError("Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности," & vbNewLine & _
                    "операций неторгового характера отсутствует в справочнике.", Me.Text)
                    Exit Sub
                ' Code 100 means the record's event could not be registered, and it is still
                ' treated as a failure with no refresh.
                Case 100
                    Common.MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                ' Codes 160 to 180 report a missing contract number, contract date or contract
                ' currency code, as found by the procedure.
                Case 160
                    Common.MsgError("Не указан номер контракта.", Me.Text)
                    Exit Sub
                Case 170
                    Common.MsgError("Не указана дата контракта.", Me.Text)
                    Exit Sub
                Case 180
                    Common.MsgError("Не указан код валюты цены контракта.", Me.Text)
                    Exit Sub
                ' Codes 340 to 480 cover credit-contract reference codes, invalid mark symbols in
                ' section 3 and items 6.5 and 6.6, and the rules on
                ' international-financial-organisation marks for credit contract types 5 and 6.
                Case 340
                    Common.MsgError("Код валюты цены кредитного договора (пункт 6.2 графа 1) отсутствует в справочнике.", Me.Text)
                    Exit Sub
                Case 350
                    Common.MsgError("Код срока погашения суммы кредитного договора отсутствует в справочнике.", Me.Text)
                    Exit Sub
                Case 400
                    Common.MsgError("Неверный символ в разделе 3 графа 8 (форма 1).", Me.Text)
                    Exit Sub
                Case 410
                    Common.MsgError("Неверный символ в разделе 3 графа 9 (форма 1).", Me.Text)
                    Exit Sub
                Case 420
                    Common.MsgError("Неверный символ в разделе 3 графа 10 (форма 1).", Me.Text)
                    Exit Sub
                Case 430
                    Common.MsgError("Неверный символ в разделе 3 графа 9 (форма 2).", Me.Text)
                    Exit Sub
                Case 440
                    Common.MsgError("Неверный символ в пункте 6.5 (форма 2 по 117-И).", Me.Text)
                    Exit Sub
                Case 450
                    Common.MsgError("Неверный символ в пункте 6.6 (форма 2 по 117-И).", Me.Text)
                    Exit Sub
                Case 460
                    Common.MsgError("Для типа кредитного договора '5' - не проставляется отметка" & vbNewLine & _
                                    "о принадлежности иностранного кредитора к международной" & vbNewLine & _
                                    "финансовой организации.", Me.Text)
                    Exit Sub
                Case 470
                    Common.MsgError("Для типа кредитного договора '6' - допускается только одна отметка" & vbNewLine & _
                                    "о принадлежности иностранного кредитора к международной финансовой организации.", Me.Text)
                    Exit Sub
                Case 480
                    Common.MsgError("Для типа кредитного договора '6' - должна быть отметка" & vbNewLine & _
                                    "о принадлежности иностранного кредитора к международной финансовой организации.", Me.Text)
                    Exit Sub
                ' Codes 500 to 560 cover dates that must not lie after today (signature dates,
                ' contract date, debt date) and an obligation end date earlier than the contract
                ' date.
                Case 500
                    Common.MsgError("Дата подписи ПС 1-ым лицом от Участника ВЭД больше текущей даты.", Me.Text)
                    Exit Sub
                Case 510
                    Common.MsgError("Дата подписи ПС 2-ым лицом от Участника ВЭД больше текущей даты.", Me.Text)
                    Exit Sub
                Case 520
                    Common.MsgError("Дата подписи ПС лицом от Банка больше текущей даты.", Me.Text)
                    Exit Sub
                Case 540
                    Common.MsgError("Дата контракта больше текущей даты.", Me.Text)
                    Exit Sub
                Case 550
                    Common.MsgError("Дата окончания исполнения обязательств меньше даты подписания контракта .", Me.Text)
                    Exit Sub
                Case 560
                    Common.MsgError("Дата, по состоянию на которую указывается задолженность по основному долгу, больше текущей даты.", Me.Text)
                    Exit Sub
                ' Success. The returned PS_ID is passed to both reloads so the new record can be
                ' located in the list grid and in the main form's combo.
                Case 0
                    Call FrmListPS.Load_Grid(DataSet.Tables(0).Rows(0).Item("PS_ID"))
                    ' Перегрузка всего списка (рестарт) приводит к долгой задержке
                    Call FrmMain.Load_CmbPS(DataSet.Tables(0).Rows(0).Item("PS_ID"))
                    ' MsgBox returns a MsgBoxResult. It is held here as an Integer and compared
                    ' with MsgBoxResult.Yes below.
                    Dim MsgFlg As Integer = MsgBox("Паспорт сделки добавлен." & vbNewLine & _
                                                    "Продолжить оформление Паспортов сделок ?", _
                                                    MsgBoxStyle.YesNo, "Оформление Паспорта сделки")
                    If MsgFlg = MsgBoxResult.Yes Then
                        ' Yes keeps the form open for the next passport. ClsFields clears the
                        ' entries, FillTabPodpisi_FromBank refills the bank signatory tab, and the
                        ' first tab is shown with focus on the contract code combo.
                        Call ClsFields()
                        Call FillTabPodpisi_FromBank()
                        Me.TabPS_Contract.SelectedTab = Me.TabResidentRekvizit
                        Me.cmbKodContract.Focus()
                    Else
                        ' No closes the form. The new record has already been added and shown
                        ' through the two reload calls above.
                        Me.Close()
                    End If
                    Exit Sub
                ' Any code not listed above is shown with its number under a caption addressed to
                ' the programmer, and nothing is refreshed. A new code returned by the procedure
                ' lands here until it gets its own Case.
                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_PS_INSERT: " & _
                                    mPS_ID.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

        Catch err As System.Exception
            ' Catches exceptions from building the string (such as a combo with no selection),
            ' from Fill, and from reading the result row. err.ToString includes the exception
            ' type, message and stack trace.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_PS_INSERT: " & _
                            vbNewLine & err.ToString, Me.Text)
            Exit Sub
        Finally
            ' Runs on every path, including each Exit Sub inside the Try, so the shared connection
            ' object is closed after every attempt to add a record.
            gConString.Close()
        End Try

    End Sub

#End Region

End Class
End Namespace
