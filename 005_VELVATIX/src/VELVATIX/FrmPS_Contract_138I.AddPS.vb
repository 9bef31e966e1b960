Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the form, then sends one EXECUTE U_PS_INSERT batch built from the form's text
    ''' boxes, combo boxes and check boxes, and runs it through a SqlDataAdapter so that the
    ''' procedure's result row lands in a DataSet. The RC column of the first returned row decides
    ''' what happens next. On 0, the passport list grid and the main form's passport combo are
    ''' reloaded with the returned PS_ID, and the user chooses between entering another passport and
    ''' closing the form. Each other known code shows a fixed error message, and unknown codes are
    ''' reported with their number. Exceptions are caught and shown, and the Finally block closes
    ''' [GLOBAL].gConString on every path, including after Me.Close.
    ''' </summary>
    Private Sub AddPS()

        ' Built with both the command text and [GLOBAL].gConString, so Fill both executes the
        ' procedure and loads its output.
        Dim adapter As SqlDataAdapter
        Dim Tab As DataTable
        ' Receives the procedure's result set; later code reads Tables(0).Rows(0) for RC and
        ' PS_ID, so an empty result throws and lands in the Catch block.
        Dim DS_Add As New DataSet
        ' Hint text shared by both message branches of return code 30 when the project check box
        ' is set.
        Dim sText As String
        ' Return code taken from the RC column of the first result row; Option Strict Off lets the
        ' assignment convert the cell value implicitly.
        Dim iRC As Integer

        ' Trims and then pads to at least 8 characters before Check runs, so validation sees the
        ' padded value: "12" becomes "12" plus six spaces, while "123456789" stays 9 characters
        ' because PadRight never truncates.
        tbN_PS.Text = tbN_PS.Text.Trim.PadRight(8) ' форматирование номера ПС

        ' When validation fails, the method returns before any adapter is created, so nothing is
        ' sent to the database.
        If Not (Check()) Then Exit Sub

        ' Everything from building the command text to handling the return code sits inside this
        ' Try, so an invalid combo index or a failed execution is reported rather than thrown to
        ' the caller.
        Try

            ' Free-text values have single quotes doubled, through Replace or Common.CheckQuotes,
            ' before being wrapped in quotes, and empty optional fields are sent as the literal
            ' NULL rather than ''. Check boxes map to 'X' or '*' when checked and to NULL
            ' otherwise. BANK_ID and PARTNER_ID are read from the DS_Banks and DS_InPartner rows
            ' at the combos' SelectedIndex, so combo order must match row order. TYPE_DOC_PRED and
            ' TYPE_PS_NAPRAV send only the first character of the combo text. N_PS joins five
            ' fields with "/": for example, "12", "A", "B", "C" and "" give '12      /A/B/C/'.
            adapter = New SqlDataAdapter("EXECUTE U_PS_INSERT " & _
                                         "@RESIDENT_ID    = " & RESIDENT_ID_Saved.ToString & ", " & _
                                         "@DOG_ID         = " & DOG_ID_Saved.ToString & ", " & _
                                         "@DOG_NPP        = " & DOG_NPP_Saved.ToString & ", " & _
                                         "@BANK_ID        = " & Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")) & ", " & _
                                         "@PARTNER_ID     = " & Trim(DS_InPartner.Tables(0).Rows(cmbListInPartner.SelectedIndex).Item("PARTNER_ID")) & ", " & _
                                         "@N_PS           = '" & Replace(tbN_PS.Text.Trim.PadRight(8), "'", "''") & "/" & Replace(tbRegN1.Text.Trim, "'", "''") & "/" & Replace(tbRegN2.Text.Trim, "'", "''") & "/" & Replace(tbKodContract.Text.Trim, "'", "''") & "/" & Replace(tbRezerv.Text.Trim, "'", "''") & "', " & _
                                         "@D_PS           = " & IIf(tbD_PS.Text.Trim.Length = 0, "NULL", Common.FormatDateForSQL(tbD_PS.Text.Trim)).ToString & ", " & _
                                         "@N_KONTR        = '" & Common.CheckQuotes(Trim(tbN_KONTR.Text)) & "', " & _
                                         "@D_KONTR        = " & Common.FormatDateForSQL(tbD_KONTR.Text) & ", " & _
                                         "@KVALK	         = '" & Replace(Trim(cmbKVALK.Text), "'", "''") & "', " & _
                                         "@SUMK	         = " & Common.FormatSumForSQL(tbSUMK.Text.Trim) & ", " & _
                                         "@D_END          = " & Common.FormatDateForSQL(tbD_END.Text) & ", " & _
                                         "@R3_G7          = " & Common.FormatSumForSQL(Trim(tbR3_G7.Text)) & ", " & _
                                         "@F1_R3_G8       = " & IIf(tbF1_R3_G8.Checked = False, "NULL", "'X'") & ", " & _
                                         "@F1_R3_G9       = " & IIf(chkF1_R3_G9.Checked = False, "NULL", "'X'") & ", " & _
                                         "@F1_R3_G10      = " & IIf(chkF1_R3_G10.Checked = False, "NULL", "'X'") & ", " & _
                                         "@F1_R61_USL     = NULL, @F1_R62_SROK    = NULL, " & _
                                         "@F1_R63_D_LIST2 = NULL, " & _
                                         "@F2_R3_G8       = NULL, " & _
                                         "@F2_R3_G9       = NULL, " & _
                                         "@F2_R3_G10      = NULL, " & _
                                         "@N_PS_OLD       = NULL, " & _
                                         "@N_PS_DR        = " & IIf(Len(Trim(tbN_PS_DR.Text)) = 0, "NULL", "'" & Common.CheckQuotes(Trim(tbN_PS_DR.Text)) & "'") & ", " & _
                                         "@D_PRED         = " & Common.FormatDateForSQL(tbD_PRED.Text) & ", " & _
                                         "@D_PS_MOD       = NULL, " & _
                                         "@N_PS_MOD       = NULL, " & _
                                         "@D_PRED_PEREOF  = NULL, " & _
                                         "@D_CLOSE        = " & Common.FormatDateForSQL(tbD_CLOSE.Text) & ", " & _
                                         "@O_CLOSE        = " & IIf(Len(Trim(cmbO_CLOSE.Text)) = 0, "NULL", "'" & Common.CheckQuotes(Trim(cmbO_CLOSE.Text)) & "'") & ", " & _
                                         "@F2_R61_G1      = NULL, " & _
                                         "@F2_R61_G2      = NULL, " & _
                                         "@F2_R61_G3      = NULL, " & _
                                         "@F2_R61_G4      = NULL, " & _
                                         "@F2_R62_G1      = NULL, " & _
                                         "@F2_R62_G2      = NULL, " & _
                                         "@F2_R63_USL     = NULL, " & _
                                         "@F2_R64_USL     = NULL, " & _
                                         "@F2_R65_MFK	 = NULL, " & _
                                         "@F2_R65_EBRR	 = NULL, " & _
                                         "@F2_R65_MB  	 = NULL, " & _
                                         "@F2_R65_DMFO  	 = NULL, " & _
                                         "@F2_R65_KRED  	 = NULL, " & _
                                         "@F2_R66_INVEST  = NULL, " & _
                                         "@F2_R67_SUM     = NULL, " & _
                                         "@FIO_UPOLNOMR1  = " & IIf(cmbFIOUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(cmbFIOUpolnomR1.Text.Trim) & "'") & ", " & _
                                         "@DOL_UPOLNOMR1  = " & IIf(tbDOLUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbDOLUpolnomR1.Text.Trim) & "'") & ", " & _
                                         "@D_UPOLNOMR1    = " & Common.FormatDateForSQL(tbDatePodpisiR1.Text) & ", " & _
                                         "@FIO_UPOLNOMR2  = " & IIf(cmbFIOUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(cmbFIOUpolnomR2.Text.Trim) & "'") & ", " & _
                                         "@DOL_UPOLNOMR2  = " & IIf(tbDOLUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbDOLUpolnomR2.Text.Trim) & "'") & ", " & _
                                         "@D_UPOLNOMR2    = " & Common.FormatDateForSQL(tbDatePodpisiR2.Text) & ", " & _
                                         "@FIO_UPOLNOMB   = " & IIf(cmbFIOUpolnomB.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(cmbFIOUpolnomB.Text.Trim) & "'") & ", " & _
                                         "@DOL_UPOLNOMB   = " & IIf(tbDOLUpolnomB.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbDOLUpolnomB.Text.Trim) & "'") & ", " & _
                                         "@D_UPOLNOMB     = " & Common.FormatDateForSQL(tbDatePodpisiB.Text) & ", " & _
                                         "@USER_ID	     = '" & Replace([GLOBAL].gAppUserName, "'", "''") & "', " & _
                                         "@PRIZ_138       = '1', " & _
                                         "@NAMEB_OFORM    = " & IIf(tbNAMEB_OFORM.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbNAMEB_OFORM.Text.Trim) & "'") & ", " & _
                                         "@TYPE_DOC_PRED  = " & IIf(cmbTYPE_DOC_PRED.Text.Trim.Length = 0, "NULL", "'" & Replace(Mid(cmbTYPE_DOC_PRED.Text.Trim, 1, 1), "'", "''") & "'") & ", " & _
                                         "@DATE_DOC_PRED  = " & Common.FormatDateForSQL(tbDATE_DOC_PRED.Text) & ", " & _
                                         "@TYPE_PS_NAPRAV = " & IIf(cmbTYPE_PS_NAPRAV.Text.Trim.Length = 0, "NULL", "'" & Replace(Mid(cmbTYPE_PS_NAPRAV.Text.Trim, 1, 1), "'", "''") & "'") & ", " & _
                                         "@DATE_PS_NAPRAV = " & Common.FormatDateForSQL(tbDATE_PS_NAPRAV.Text) & ", " & _
                                         "@F2_R8_2        = NULL, " & _
                                         "@F2_R9_1_1      = NULL, " & _
                                         "@F2_R9_1_2      = NULL, " & _
                                         "@D_OFORM_PEREVOD    = " & Common.FormatDateForSQL(tbD_OFORM_PEREVOD.Text) & ", " & _
                                         "@F1_VBK_R7_2_1_PRIZ = " & IIf(chkF1_VBK_R7_2_1_PRIZ.Checked = False, "NULL", "'*'") & ", " & _
                                         "@F1_VBK_R7_2_2_DAYS = " & IIf(tbF1_VBK_R7_2_2_DAYS.Text.Trim.Length = 0, "NULL", "'" & Replace(tbF1_VBK_R7_2_2_DAYS.Text.Trim, "'", "''") & "'") & ", " & _
                                         "@N_RAZR         = " & IIf(tbN_RAZR.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbN_RAZR.Text.Trim) & "'") & ", " & _
                                         "@D_RAZR         = " & Common.FormatDateForSQL(tbD_RAZR.Text) & ", " & _
                                         "@VALK_RAZR      = " & IIf(cmbVALK4.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(cmbVALK4.Text.Trim) & "'") & ", " & _
                                         "@SUMK_RAZR	     = " & Common.FormatSumForSQL(tbSUM_RAZR.Text.Trim) & ", " & _
                                         "@D_END_RAZR     = " & Common.FormatDateForSQL(tbD_END_RAZR.Text) & ", " & _
                                         "@PRIM           = " & IIf(tbPRIM.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbPRIM.Text.Trim) & "'") & ", " & _
                                         "@VID_USLUG      = " & IIf(cmbVID_USLUG.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(cmbVID_USLUG.Text.Trim) & "'") & ", " & _
                                         "@PRIZ_PROJECT   = " & IIf(ChbPriz_Project.Checked = False, "NULL", "'*'") & ", " & _
                                         "@PRIZ_NOT_USE   = " & IIf(chbPRIZ_NOT_USE.Checked = False, "NULL", "'*'") & ", " & _
                                         "@NAMER	        = " & IIf(tbNameR.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbNameR.Text.Trim) & "'") & ", " & _
                                         "@SUB	        = " & IIf(tbSub.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbSub.Text.Trim) & "'") & ", " & _
                                         "@REGION        = " & IIf(tbRegion.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbRegion.Text.Trim) & "'") & ", " & _
                                         "@CITY          = " & IIf(tbCity.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbCity.Text.Trim) & "'") & ", " & _
                                         "@PUNKT         = " & IIf(tbPunkt.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbPunkt.Text.Trim) & "'") & ", " & _
                                         "@STREET        = " & IIf(tbStreet.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbStreet.Text.Trim) & "'") & ", " & _
                                         "@HOUSE         = " & IIf(tbHouse.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbHouse.Text.Trim) & "'") & ", " & _
                                         "@KORPUS        = " & IIf(tbKorpus.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbKorpus.Text.Trim) & "'") & ", " & _
                                         "@OFFICE        = " & IIf(tbOffice.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbOffice.Text.Trim) & "'") & ", " & _
                                         "@OGRN          = " & IIf(tbOGRN.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbOGRN.Text.Trim) & "'") & ", " & _
                                         "@DGR           = NULL, " & _
                                         "@INN	        = " & IIf(tbINN.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbINN.Text.Trim) & "'") & ", " & _
                                         "@KPP           = " & IIf(tbKPP.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(tbKPP.Text.Trim) & "'") & ", " & _
                                         "@PS_ID          = 0, " & _
                                         "@RC             = 0" _
                                         , [GLOBAL].gConString)

            ' Executes the batch and loads the first result set into Tables(0). PS_ID and RC are
            ' passed in as 0, and their real values are read back from the returned row.
            adapter.Fill(DS_Add)

            ' анализ возвращаемого кода
            iRC = DS_Add.Tables(0).Rows(0).Item("RC")
            ' Every nonzero code only shows a message and leaves the form and its field values
            ' unchanged, so the user can correct the input and add again.
            Select Case iRC

                ' Both reloads receive the new PS_ID, so the list grid and the main form's
                ' passport combo each pick up the record just inserted.
                Case 0 ' Успешное выполнение

                    ' перезагрузка Грида с Паспортами сделки (Вкладка "Сделки")
                    FrmListPS.Load_Grid(DS_Add.Tables(0).Rows(0).Item("PS_ID"))

                    ' перезагрузка ПС на форме Паспорта сделки (Вкладка "Сделки")
                    FrmMain.Load_CmbPS(DS_Add.Tables(0).Rows(0).Item("PS_ID"))

                    ' Yes prepares the form for another passport; No closes it.
                    If MsgBox("Паспорт сделки добавлен." & vbCrLf & "Продолжить оформление Паспортов сделок ?", MsgBoxStyle.YesNo, "Оформление Паспорта сделки") = MsgBoxResult.Yes Then

                        ' Clears the fields before the next step, so values set by
                        ' FillTabPodpisi_FromBank are not wiped by the clearing.
                        ClsFields()
                        ' Runs after ClsFields, so whatever it fills in stays on the reset form.
                        FillTabPodpisi_FromBank()
                        ' The tab is selected before the combo receives focus, because a control
                        ' on a hidden tab page cannot take focus.
                        TabPS_Contract.SelectedTab = TabResidentRekvizit
                        ' Puts the cursor on the first field of the tab that was just selected.
                        cmbKodContract.Focus()

                    Else
                        ' Closing the form still lets the Finally block run, because the Try has
                        ' not yet been left.
                        Me.Close()

                    End If

                ' Codes 9, 10 and 20 report failures inside the procedure itself; like most
                ' messages here, they use the form caption as the title.
                Case 9 : Common.MsgError("Контракт не найден в базе данных.", Me.Text)

                Case 10 : Common.MsgError("Ошибка при добавлении ПС.", Me.Text)

                Case 20 : Common.MsgError("Ошибка при вычислении идентификатора ПС.", Me.Text)

                ' Return code 30 is a duplicate passport number for the same partner. The wording
                ' depends on the project check box and on whether the number is blank, but focus
                ' always returns to tbN_PS for correction.
                Case 30 ' Такой N_PS уже есть в БД при PARTNER_ID = @PARTNER_ID

                    ' сообщение с "подсказкой" при ошибке 30
                    sText = "Для визуального отличия проектов ПС" & vbCrLf & _
                            "укажите в номере ПС уникальную информацию" & vbCrLf & _
                            "(например: 'проект 1')." & vbCrLf & vbCrLf & _
                            "Для отключения проверки на дублирование номера проекта ПС" & vbCrLf & _
                            "укажите в номере ПС символ '#'."

                    ' вывод сообщения
                    If ChbPriz_Project.Checked Then

                        ' Because this test trims the value, a blank number padded to eight spaces
                        ' at the start still counts as empty, and only the hint is shown, without
                        ' the "duplicate" lead line.
                        If tbN_PS.Text.Trim.Length = 0 Then

                            ' сообщение с "подсказкой"
                            Common.MsgError(sText, Me.Text)

                        Else

                            ' сообщение с "подсказкой"
                            Common.MsgError("Дублирование номера ПС." & vbCrLf & vbCrLf & sText, Me.Text)

                        End If

                        ' установка фокуса на поле Номер ПС
                        tbN_PS.Focus()

                    Else ' не проект 

                        ' сообщение об ошибке
                        Common.MsgError("Дублирование номера ПС.", Me.Text)

                        ' установка фокуса на поле Номер ПС
                        tbN_PS.Focus()

                    End If ' ChbPriz_Project.Checked

                ' Codes 40 through 90 report values the procedure could not find in its reference
                ' tables, or, for 85, a contract number and date already used in another passport.
                Case 40 : Common.MsgError("Код валюты контракта отсутствует в справочнике.", Me.Text)

                Case 50 : Common.MsgError("Ошибка добавления Уполномоченного лица Участника ВЭД.", Me.Text)

                Case 60 : Common.MsgError(" Ошибка добавления Уполномоченного лица Банка.", Me.Text)

                Case 70 : Common.MsgError("Код валюты, входящий в код ставки ЛИБОР, отсутствует в справочнике.", Me.Text)

                Case 75 : Common.MsgError("Буквенный код валюты, входящий в код ставки ЛИБОР, не соответствует валюте цены кредитного договора.", Me.Text)

                Case 80 : Common.MsgError("Код ставки ЛИБОР отсутствует в справочнике.", Me.Text)

                Case 85 : Common.MsgError("Контракт с указанными номером и датой уже используется в другом ПС для данного Участника ВЭД и Иностранного контрагента.", Me.Text)

                Case 90 : Common.MsgError("Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности," & vbCrLf & _
                                   "операций неторгового характера отсутствует в справочнике.", Me.Text)

                Case 100 : Common.MsgError("Ошибка при регистрации события.", Me.Text)

                ' Codes 160 to 180 report a required contract number, date or currency code the
                ' procedure found missing.
                Case 160 : Common.MsgError("Не указан номер контракта.", Me.Text)

                Case 170 : Common.MsgError("Не указана дата контракта.", Me.Text)

                Case 180 : Common.MsgError("Не указан код валюты цены контракта.", Me.Text)

                Case 340 : Common.MsgError("Код валюты цены кредитного договора (пункт 6.2 графа 1) отсутствует в справочнике.", Me.Text)

                Case 350 : Common.MsgError("Код срока погашения суммы кредитного договора отсутствует в справочнике.", Me.Text)

                ' Codes 400 to 450 report invalid marks; this form sends only 'X' or NULL for the
                ' form 1 marks and NULL for the form 2 ones.
                Case 400 : Common.MsgError("Неверный символ в разделе 3 графа 8 (форма 1).", Me.Text)

                Case 410 : Common.MsgError("Неверный символ в разделе 3 графа 9 (форма 1).", Me.Text)

                Case 420 : Common.MsgError("Неверный символ в разделе 3 графа 10 (форма 1).", Me.Text)

                Case 430 : Common.MsgError("Неверный символ в разделе 3 графа 9 (форма 2).", Me.Text)

                Case 440 : Common.MsgError("Неверный символ в пункте 6.5 (форма 2 по 117-И).", Me.Text)

                Case 450 : Common.MsgError("Неверный символ в пункте 6.6 (форма 2 по 117-И).", Me.Text)

                ' Codes 460 to 480 enforce rules that tie credit agreement type '5' or '6' to the
                ' marks about international financial organisations.
                Case 460 : Common.MsgError("Для типа кредитного договора '5' - не проставляется отметка" & vbCrLf & _
                                    "о принадлежности иностранного кредитора к международной" & vbCrLf & _
                                    "финансовой организации.", Me.Text)

                Case 470 : Common.MsgError("Для типа кредитного договора '6' - допускается только одна отметка" & vbCrLf & _
                                    "о принадлежности иностранного кредитора к международной финансовой организации.", Me.Text)

                Case 480 : Common.MsgError("Для типа кредитного договора '6' - должна быть отметка" & vbCrLf & _
                                    "о принадлежности иностранного кредитора к международной финансовой организации.", Me.Text)

                ' Codes 500 to 560 report date checks: signing, contract and debt dates later than
                ' the current date, or an end date earlier than the contract date.
                Case 500 : Common.MsgError("Дата подписи ПС 1-ым лицом от Участника ВЭД больше текущей даты.", Me.Text)

                Case 510 : Common.MsgError("Дата подписи ПС 2-ым лицом от Участника ВЭД больше текущей даты.", Me.Text)

                Case 520 : Common.MsgError("Дата подписи ПС лицом от Банка больше текущей даты.", Me.Text)

                Case 540 : Common.MsgError("Дата контракта больше текущей даты.", Me.Text)

                Case 550 : Common.MsgError("Дата окончания исполнения обязательств меньше даты подписания контракта .", Me.Text)

                Case 560 : Common.MsgError("Дата, по состоянию на которую указывается задолженность по основному долгу, больше текущей даты.", Me.Text)

                ' Any code not listed above falls through here.
                Case Else

                    ' The code number is shown with a separate title, so an unhandled value can be
                    ' told apart from the user-facing errors.
                    Common.MsgError("Необработанный код возврата процедуры U_PS_INSERT: " & iRC.ToString, "Сообщение для программиста")

            End Select

        Catch objException As System.Exception
            ' Catches failures from building the command text, executing it or reading the result
            ' row. Neither grid is reloaded, and the exception text is added to the message.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_PS_INSERT: " & vbCrLf & objException.Message.ToString, Me.Text)

        Finally
            'Close the connection before exiting
            [GLOBAL].gConString.Close()
        End Try

    End Sub

End Class
End Namespace
