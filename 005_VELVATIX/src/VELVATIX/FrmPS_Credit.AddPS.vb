' Adds a new deal passport (ПС) for the credit agreement shown on the form. It builds an EXECUTE
' U_PS_INSERT statement from the form's controls and runs it through a SqlDataAdapter on the
' shared gConString connection. Dates, sums, IDs and check marks are written straight into the SQL
' text, while free text is sent through named @p_ parameters, and TextOrDBNull turns empty text
' into DBNull. The procedure's first result row carries RC and PS_ID. A nonzero RC is shown as a
' message, and zero refreshes FrmListPS and FrmMain and asks whether to enter another passport.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Namespace VELVATIX
Partial Public Class FrmPS_Credit
	Inherits System.Windows.Forms.Form
	
	'--------------------------------------------------------------------------------
	'    Addind change PS
	'    30.12.2006 - убрано поле @F1_R3_G8
	'    03.06.2008 - добавлен параметр 
    '                       @D_PS_MOD       = NULL,   -- Дата модификации ПС (только для компонента MOD)
	'                       @N_PS_MOD       = NULL    -- Номер ПС для модификации   (только для компонента MOD)
	'--------------------------------------------------------------------------------
	Private Sub AddPS()
        ' Filled by the adapter from the procedure's result set; only the first row of its first
        ' table is read, for the RC and PS_ID columns.
        Dim ds As New DataSet
        ' Created only after every parameter has been added to cmd, so Fill runs the fully bound
        ' command.
        Dim da As SqlClient.SqlDataAdapter
        ' Holds the whole EXECUTE statement; the parameter values are not part of this text.
        Dim sSQL As String

        'если валюта не указана по ЛИБОРу -> будем записывать 'NULL'
        Dim ValKodLibor As Object
		
		' When Check is False, the method returns without touching the database and without
		' showing any message.
		If Check = True Then
            ' A blank or whitespace-only combo sends SQL NULL for @F2_R3_G10 instead of an empty
            ' string.
            If cmbF2_R3_G10.Text.Trim.Length = 0 Then
                ValKodLibor = DBNull.Value
            Else
                ' Only the first character of the combo text is sent, so a combo text of "ABC"
                ' binds "A" to @p_F2_R3_G10.
                ValKodLibor = Mid(cmbF2_R3_G10.Text, 1, 1)
            End If

            'info 6.2 графа 1
            Dim sKodVal_Lib_Info As Object

            'если валюта цены контракта указана по ЛИБОРу, заполняем, иначе пустой
            If cmbF2_R61_G2.Text.Trim.Length = 0 Then
                ' Blank means no currency is given in item 6.2 column 1, so @F2_R61_G2 is sent as
                ' NULL.
                sKodVal_Lib_Info = DBNull.Value
            Else
                ' Takes at most the first six characters: "ABCDEFGH" becomes "ABCDEF", and shorter
                ' text is passed whole because Mid does not fail past the end.
                sKodVal_Lib_Info = Mid(cmbF2_R61_G2.Text, 1, 6)
            End If

			' Finally closes gConString on every path out of this block: success, every early Exit
			' Sub on an RC code, and any exception.
			Try
                '----------------------------------
                '  9 - кредитный договор не найден
                ' 10 - ошибка при добавлении ПС
                ' 20 - ошибка при вычислении идентификатора ПС
                ' 30 - дублирование номера ПС
                ' 40 - код валюты отсутствует в справочнике
                ' 50 - ошибка добавления Уполномоченного лица Участника ВЭД
                ' 60 - ошибка добавления Уполномоченного лица Банка
                ' 70 - Буквенный код валюты входящий в код ставки ЛИБОР отсутствует в справочнике
                ' 75 - Буквенный код валюты входящий в код ставки ЛИБОР не соответствует валюте цены кредитного договора
                ' 80 - код ставки ЛИБОР отсутствует в справочнике
                ' 85 - Контракт с указанными номером и датой уже используется в другом ПС для данного Участника ВЭД и Иностранного контрагента
                ' 90 - Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности, операций неторгового характера отсутствует в справочнике
                '100 - Ошибка при регистрации события
                '160 - Не указан номер контракта.
                '170 - Не указана дата контракта.
                '180 - Не указан код валюты цены контракта.
                '------------------------------------------
                '340 - Код валюты цены кредитного договора (пункт 6.2 графа 1) отсутствует в справочнике.
                '350 - Код срока погашения суммы кредитного договора отсутствует в справочнике.
                '400 - Неверный символ в разделе 3 графа 8 (форма 1).
                '410 - Неверный символ в разделе 3 графа 9 (форма 1).
                '420 - Неверный символ в разделе 3 графа 10 (форма 1).
                '430 - Неверный символ в разделе 3 графа 9 (форма 2).
                '440 - Неверный символ в пункте 6.5 (форма 2 по 117-И).
                '450 - Неверный символ в пункте 6.6 (форма 2 по 117-И).
                '460 - Для типа кредитного договора '5' - не проставляется отметка о принадлежности иностранного кредитора к международной финансовой организации.
                '470 - Для типа кредитного договора '6' - допускается только одна отметка о принадлежности иностранного кредитора к международной финансовой организации.
                '480 - Для типа кредитного договора '6' - должна быть  отметка о принадлежности иностранного кредитора к международной финансовой организации.
                '500 - Дата подписи ПС 1-ым лицом от Участника ВЭД больше текущей даты.
                '510 - Дата подписи ПС 2-ым лицом от Участника ВЭД больше текущей даты.
                '520 - Дата подписи ПС лицом от Банка больше текущей даты.
                '540 - Дата контракта больше текущей даты.
                '550 - Дата окончания исполнения обязательств меньше даты подписания контракта.
                '560 - Дата, по состоянию на которую указывается задолженность по основному долгу, больше текущей даты.

                Dim nRc As Integer, sMessageBox As String
                ' Receives the MsgBox result, which is compared with vbYes when the insert
                ' succeeds.
                Dim nDialogRezult As Integer

                ' The text uses three kinds of values, and every @p_ name in it must have a
                ' matching Parameters.Add below or the command fails. IDs and the selected bank
                ' and partner rows are concatenated as literals, and Rows(SelectedIndex) throws
                ' into the Catch when no item is selected. Dates and sums pass through
                ' FormatDateForSQL and FormatSumForSQL, and because IIf evaluates both branches
                ' those helpers run even on empty text. A ticked check box sends 'X', or '*' for
                ' the project mark, and an unticked one sends NULL. The form-1 fields, @N_PS_OLD,
                ' @F2_R63_USL and @F2_R64_USL are always NULL. @PRIZ_138 is always '0'. @PS_ID and
                ' @RC are passed as 0, and the real values come back in the result set.
                sSQL = "EXECUTE U_PS_INSERT " & _
                            "@RESIDENT_ID    = " & RESIDENT_ID_Saved.ToString & ", " & _
                            "@DOG_ID         = " & DOG_ID_Saved.ToString & ", " & _
                            "@DOG_NPP        = " & DOG_NPP_Saved.ToString & ", " & _
                            "@BANK_ID        = " & Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")) & ", " & _
                            "@PARTNER_ID     = " & Trim(DS_InPartner.Tables(0).Rows(cmbListInPartner.SelectedIndex).Item("PARTNER_ID")) & ", " & _
                            "@N_PS           = @p_N_PS, " & _
                            "@D_PS           = " & IIf(tbD_PS.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_PS.Text.Trim)).ToString & ", " & _
                            "@N_KONTR        = @p_N_KONTR, " & _
                            "@D_KONTR        = " & FormatDateForSQL(tbD_KONTR.Text) & ", " & _
                            "@KVALK	         = @p_KVALK, " & _
                            "@SUMK	         = " & FormatSumForSQL(tbSUMK.Text.Trim) & ", " & _
                            "@D_END          = " & FormatDateForSQL(tbD_END.Text) & ", " & _
                            "@R3_G7          = " & FormatSumForSQL(Trim(tbR3_G7.Text)) & ", " & _
                            "@F1_R3_G8       = NULL, " & _
                            "@F1_R3_G9       = NULL, " & _
                            "@F1_R3_G10      = NULL, " & _
                            "@F1_R61_USL     = NULL, " & _
                            "@F1_R62_SROK    = NULL, " & _
                            "@F1_R63_D_LIST2 = NULL, " & _
                            "@F2_R3_G8       = " & FormatSumForSQL(tbF2_R3_G8.Text.Trim) & ", " & _
                            "@F2_R3_G9       = " & IIf(chkF2_R3_G9.Checked = False, "NULL", "'X'") & ", " & _
                            "@F2_R3_G10      = @p_F2_R3_G10, " & _
                            "@N_PS_OLD       = NULL, " & _
                            "@N_PS_DR        = @p_N_PS_DR, " & _
                            "@D_PRED         = " & FormatDateForSQL(tbD_PRED.Text) & ", " & _
                            "@D_PS_MOD       = " & FormatDateForSQL(tbD_PS_MOD.Text) & ", " & _
                            "@N_PS_MOD       = @p_N_PS_MOD, " & _
                            "@D_PRED_PEREOF  = " & FormatDateForSQL(tbD_PRED_PEREOF.Text) & ", " & _
                            "@D_CLOSE        = " & FormatDateForSQL(tbD_CLOSE.Text) & ", " & _
                            "@O_CLOSE        = @p_O_CLOSE, " & _
                            "@F2_R61_G1      = @p_F2_R61_G1, " & _
                            "@F2_R61_G2      = @p_F2_R61_G2, " & _
                            "@F2_R61_G3      = @p_F2_R61_G3, " & _
                            "@F2_R61_G4      = @p_F2_R61_G4, " & _
                            "@F2_R62_G1      = @p_F2_R62_G1, " & _
                            "@F2_R62_G2      = " & IIf((cmbF2_R62_G1.Text.Trim.Length > 0) And (tbF2_R62_G2.Text.Trim.Length > 0), FormatSumForSQL(tbF2_R62_G2.Text.Trim), "NULL") & ", " & _
                            "@F2_R62_G3_DATE = " & IIf(tbF2_R62_G3_DATE.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbF2_R62_G3_DATE.Text.Trim)).ToString & ", " & _
                            " @F2_R63_USL     = NULL, " & _
                            "@F2_R64_USL     = NULL, " & _
                            "@F2_R65_MFK	 = " & IIf(chkF2_R65_MFK.Checked = False, "NULL", "'X'") & ", " & _
                            "@F2_R65_EBRR	 = " & IIf(chkF2_R65_EBRR.Checked = False, "NULL", "'X'") & ", " & _
                            "@F2_R65_MB  	 = " & IIf(chkF2_R65_MB.Checked = False, "NULL", "'X'") & ", " & _
                            "@F2_R65_DMFO  	 = " & IIf(chkF2_R65_DMFO.Checked = False, "NULL", "'X'") & ", " & _
                            "@F2_R65_KRED  	 = " & IIf(chkF2_R65_KRED.Checked = False, "NULL", "'X'") & ", " & _
                            "@F2_R66_INVEST  = " & IIf(chkF2_R66_INVEST.Checked = False, "NULL", "'X'") & ", " & _
                            "@F2_R67_SUM     = " & FormatSumForSQL(tbF2_R67_SUM.Text.Trim) & ", " & _
                            "@FIO_UPOLNOMR1  = @p_FIO_UPOLNOMR1, " & _
                            "@DOL_UPOLNOMR1  = @p_DOL_UPOLNOMR1, " & _
                            "@D_UPOLNOMR1    = " & FormatDateForSQL(tbDatePodpisiR1.Text) & ", " & _
                            "@FIO_UPOLNOMR2  = @p_FIO_UPOLNOMR2, " & _
                            "@DOL_UPOLNOMR2  = @p_DOL_UPOLNOMR2, " & _
                            "@D_UPOLNOMR2    = " & FormatDateForSQL(tbDatePodpisiR2.Text) & ", " & _
                            "@FIO_UPOLNOMB   = @p_FIO_UPOLNOMB, " & _
                            "@DOL_UPOLNOMB   = @p_DOL_UPOLNOMB, " & _
                            "@D_UPOLNOMB     = " & FormatDateForSQL(tbDatePodpisiB.Text) & ", " & _
                            "@USER_ID	     = @p_USER_ID, " & _
                            "@PRIZ_138       = '0', " & _
                            "@PRIM           = @p_PRIM, " & _
                            "@VID_USLUG      = @p_VID_USLUG, " & _
                            "@PRIZ_PROJECT   = " & IIf(ChbPriz_Project.Checked = False, "NULL", "'*'") & ", " & _
                            "@NAMER	        = @p_NAMER, " & _
                            "@SUB	        = @p_SUB, " & _
                            "@REGION        = @p_REGION, " & _
                            "@CITY          = @p_CITY, " & _
                            "@PUNKT         = @p_PUNKT, " & _
                            "@STREET        = @p_STREET, " & _
                            "@HOUSE         = @p_HOUSE, " & _
                            "@KORPUS        = @p_KORPUS, " & _
                            "@OFFICE        = @p_OFFICE, " & _
                            "@OGRN          = @p_OGRN, " & _
                            "@DGR           = " & FormatDateForSQL(tbDGR.Text) & ", " & _
                            "@INN	        = @p_INN, " & _
                            "@KPP           = @p_KPP, " & _
                            "@PS_ID          = 0, " & _
                            "@RC             = 0"

                ' The command runs on the shared connection object; Fill opens it if it is closed,
                ' and Finally closes it afterwards.
                Dim cmd As New SqlClient.SqlCommand(sSQL, gConString)
                ' The passport number is built from five boxes, and only the first box is padded
                ' to eight characters. For example, "123", "A", "B", "C" and an empty reserve give
                ' "123     /A/B/C/". Because the slashes are always present, this value is never
                ' empty and is never sent as DBNull.
                cmd.Parameters.Add("@p_N_PS", tbN_PS.Text.Trim.PadRight(8) & "/" & tbRegN1.Text.Trim & "/" & tbRegN2.Text.Trim & "/" & tbKodContract.Text.Trim & "/" & tbRezerv.Text.Trim)
                ' Unlike most text fields, the contract number and currency code are sent as empty
                ' strings when blank, not as DBNull.
                cmd.Parameters.Add("@p_N_KONTR", Trim(tbN_KONTR.Text))
                cmd.Parameters.Add("@p_KVALK", cmbKVALK.Text.Trim)
                ' Holds either DBNull or the single character taken above, so a blank LIBOR combo
                ' reaches the procedure as NULL.
                cmd.Parameters.Add("@p_F2_R3_G10", ValKodLibor)
                cmd.Parameters.Add("@p_N_PS_DR", TextOrDBNull(tbN_PS_DR.Text.Trim))
                cmd.Parameters.Add("@p_N_PS_MOD", TextOrDBNull(tbN_PS_MOD.Text.Trim))
                cmd.Parameters.Add("@p_O_CLOSE", TextOrDBNull(cmbO_CLOSE.Text.Trim))
                cmd.Parameters.Add("@p_F2_R61_G1", TextOrDBNull(tbF2_R61_G1.Text.Trim))
                cmd.Parameters.Add("@p_F2_R61_G2", sKodVal_Lib_Info)
                cmd.Parameters.Add("@p_F2_R61_G3", TextOrDBNull(tbF2_R61_G3.Text.Trim))
                cmd.Parameters.Add("@p_F2_R61_G4", TextOrDBNull(tbF2_R61_G4.Text.Trim))
                ' Uses the same two-field condition as @F2_R62_G2 in the SQL text, so item 6.2
                ' column 1 and column 2 are sent together or both as NULL. If only one of them is
                ' filled, both values are dropped.
                If (cmbF2_R62_G1.Text.Trim.Length > 0) And (tbF2_R62_G2.Text.Trim.Length > 0) Then
                    cmd.Parameters.Add("@p_F2_R62_G1", cmbF2_R62_G1.Text.Trim)
                Else
                    cmd.Parameters.Add("@p_F2_R62_G1", DBNull.Value)
                End If
                ' The signer names and titles go through TextOrDBNull, so a signer whose fields
                ' are left blank is sent as NULL for both name and title.
                cmd.Parameters.Add("@p_FIO_UPOLNOMR1", TextOrDBNull(cmbFIOUpolnomR1.Text.Trim))
                cmd.Parameters.Add("@p_DOL_UPOLNOMR1", TextOrDBNull(tbDOLUpolnomR1.Text.Trim))
                cmd.Parameters.Add("@p_FIO_UPOLNOMR2", TextOrDBNull(cmbFIOUpolnomR2.Text.Trim))
                cmd.Parameters.Add("@p_DOL_UPOLNOMR2", TextOrDBNull(tbDOLUpolnomR2.Text.Trim))
                cmd.Parameters.Add("@p_FIO_UPOLNOMB", TextOrDBNull(cmbFIOUpolnomB.Text.Trim))
                cmd.Parameters.Add("@p_DOL_UPOLNOMB", TextOrDBNull(tbDOLUpolnomB.Text.Trim))
                ' The current application user name is stored as @USER_ID and is sent as text even
                ' if gAppUserName holds another type.
                cmd.Parameters.Add("@p_USER_ID", CStr(gAppUserName))
                cmd.Parameters.Add("@p_PRIM", TextOrDBNull(tbPRIM.Text.Trim))
                cmd.Parameters.Add("@p_VID_USLUG", TextOrDBNull(cmbVID_USLUG.Text.Trim))
                ' The address, OGRN, INN and KPP fields are all trimmed, and any that are empty
                ' become NULL. They pair with @DGR, which is formatted into the SQL text.
                cmd.Parameters.Add("@p_NAMER", TextOrDBNull(tbNameR.Text.Trim))
                cmd.Parameters.Add("@p_SUB", TextOrDBNull(tbSub.Text.Trim))
                cmd.Parameters.Add("@p_REGION", TextOrDBNull(tbRegion.Text.Trim))
                cmd.Parameters.Add("@p_CITY", TextOrDBNull(tbCity.Text.Trim))
                cmd.Parameters.Add("@p_PUNKT", TextOrDBNull(tbPunkt.Text.Trim))
                cmd.Parameters.Add("@p_STREET", TextOrDBNull(tbStreet.Text.Trim))
                cmd.Parameters.Add("@p_HOUSE", TextOrDBNull(tbHouse.Text.Trim))
                cmd.Parameters.Add("@p_KORPUS", TextOrDBNull(tbKorpus.Text.Trim))
                cmd.Parameters.Add("@p_OFFICE", TextOrDBNull(tbOffice.Text.Trim))
                cmd.Parameters.Add("@p_OGRN", TextOrDBNull(tbOGRN.Text.Trim))
                cmd.Parameters.Add("@p_INN", TextOrDBNull(tbINN.Text.Trim))
                cmd.Parameters.Add("@p_KPP", TextOrDBNull(tbKPP.Text.Trim))

                ' The adapter wraps cmd, so the command's parameters are bound at the time Fill
                ' runs.
                da = New SqlClient.SqlDataAdapter(cmd)
                ' Fill both runs the insert and loads the procedure's result set into ds.
                da.Fill(ds)
                ' If the procedure returns no rows or a NULL RC, the row access or CInt throws and
                ' the Catch below reports it.
                nRc = CInt(ds.Tables(0).Rows(0).Item("RC"))
                ' Every listed nonzero code shows its message and exits, leaving everything the
                ' user typed in place so it can be corrected and submitted again.
                Select Case nRc
                    Case 9
                        Call MsgError("Кредитный договор не найден в базе данных.", Text)
                        Exit Sub
                    Case 10
                        Call MsgError("Ошибка при добавлении ПС.", Text)
                        Exit Sub
                    Case 20
                        Call MsgError("Ошибка при вычислении идентификатора ПС.", Text)
                        Exit Sub
                    Case 30
                        ' For a passport marked as a project, the duplicate-number message adds a
                        ' hint about making project numbers unique or using '#'.
                        If ChbPriz_Project.Checked = True Then
                            sMessageBox = "Для визуального отличия проектов ПС" & vbNewLine & _
                                          "укажите в номере ПС уникальную информацию" & vbNewLine & _
                                          "(например: 'проект 1')." & vbNewLine & _
                                          vbNewLine & _
                                          "Для отключения проверки на дублирование номера проекта ПС" & vbNewLine & _
                                          "укажите в номере ПС символ '#'."

                            ' Checks the number box alone: with an empty number only the hint is
                            ' shown, because the composite number still contains its slashes.
                            If tbN_PS.Text.Trim.Length = 0 Then
                                Call MsgError(sMessageBox, Text)
                            Else
                                Call MsgError("Дублирование номера ПС." & vbNewLine & vbNewLine & sMessageBox, Text)
                            End If
                        Else
                            Call MsgError("Дублирование номера ПС.", Text)
                        End If
                        ' Moves the cursor to the passport number box, since this is the field the
                        ' user must change to clear the duplicate.
                        tbN_PS.Focus()
                        Exit Sub
                    Case 40
                        Call MsgError("Код валюты контракта отсутствует в справочнике.", Text)
                        Exit Sub
                    Case 50
                        Call MsgError("Ошибка добавления Уполномоченного лица Участника ВЭД.", Text)
                        Exit Sub
                    Case 60
                        Call MsgError("Ошибка добавления Уполномоченного лица Банка.", Text)
                        Exit Sub
                    Case 70
                        Call MsgError("Буквенный код валюты, входящий в код ставки ЛИБОР, отсутствует в справочнике.", Text)
                        Exit Sub
                    Case 75
                        Call MsgError("Буквенный код валюты, входящий в код ставки ЛИБОР, не соответствует валюте цены кредитного договора.", Text)
                        Exit Sub
                    Case 80
                        Call MsgError("Код ставки ЛИБОР отсутствует в справочнике.", Text)
                        Exit Sub
                    Case 85
                        Call MsgError("Контракт с указанными номером и датой уже используется в другом ПС для данного Участника ВЭД и Иностранного контрагента.", Text)
                        Exit Sub
                    Case 90
                        Call MsgError("Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности," & vbNewLine & "операций неторгового характера отсутствует в справочнике.", Text)
                        Exit Sub
                    Case 100
                        Call MsgError("Ошибка при регистрации события.", Text)
                        Exit Sub
                    Case 160
                        Call MsgError("Не указан номер контракта.", Text)
                        Exit Sub
                    Case 170
                        Call MsgError("Не указана дата контракта.", Text)
                        Exit Sub
                    Case 180
                        Call MsgError("Не указан код валюты цены контракта.", Text)
                        Exit Sub
                    Case 340
                        Call MsgError("Код валюты цены кредитного договора (пункт 6.2 графа 1) отсутствует в справочнике.", Text)
                        Exit Sub
                    Case 350
                        Call MsgError("Код срока погашения суммы кредитного договора отсутствует в справочнике.", Text)
                        Exit Sub
                    Case 400
                        Call MsgError("Неверный символ в разделе 3 графа 8 (форма 1).", Text)
                        Exit Sub
                    Case 410
                        Call MsgError("Неверный символ в разделе 3 графа 9 (форма 1).", Text)
                        Exit Sub
                    Case 420
                        Call MsgError("Неверный символ в разделе 3 графа 10 (форма 1).", Text)
                        Exit Sub
                    Case 430
                        Call MsgError("Неверный символ в разделе 3 графа 9 (форма 2).", Text)
                        Exit Sub
                    Case 440
                        Call MsgError("Неверный символ в пункте 6.5 (форма 2 по 117-И).", Text)
                        Exit Sub
                    Case 450
                        Call MsgError("Неверный символ в пункте 6.6 (форма 2 по 117-И).", Text)
                        Exit Sub
                    Case 460
                        ' Chr(13) & Chr(10) breaks the line the same way vbNewLine does in the
                        ' other messages.
                        Call MsgError("Для типа кредитного договора '5' - не проставляется отметка" & Chr(13) & Chr(10) & "о принадлежности иностранного кредитора к международной" & Chr(13) & Chr(10) & "финансовой организации.", Text)
                        Exit Sub
                    Case 470
                        Call MsgError("Для типа кредитного договора '6' - допускается только одна отметка" & Chr(13) & Chr(10) & "о принадлежности иностранного кредитора к международной финансовой организации.", Text)
                        Exit Sub
                    Case 480
                        Call MsgError("Для типа кредитного договора '6' - должна быть отметка" & Chr(13) & Chr(10) & "о принадлежности иностранного кредитора к международной финансовой организации.", Text)
                        Exit Sub
                    Case 500
                        Call MsgError("Дата подписи ПС 1-ым лицом от Участника ВЭД больше текущей даты.", Text)
                        Exit Sub
                    Case 510
                        Call MsgError("Дата подписи ПС 2-ым лицом от Участника ВЭД больше текущей даты.", Text)
                        Exit Sub
                    Case 520
                        Call MsgError("Дата подписи ПС лицом от Банка больше текущей даты.", Text)
                        Exit Sub
                    Case 540
                        Call MsgError("Дата контракта больше текущей даты.", Text)
                        Exit Sub
                    Case 550
                        Call MsgError("Дата окончания исполнения обязательств меньше даты подписания контракта.", Text)
                        Exit Sub
                    Case 560
                        Call MsgError("Дата, по состоянию на которую указывается задолженность по основному долгу, больше текущей даты.", Text)
                        Exit Sub
                    ' Success: PS_ID from the same result row identifies the new passport for both
                    ' refresh calls.
                    Case 0
                        ' Reloads the passport list grid and the main form's passport combo with
                        ' the new PS_ID, through their default form instances.
                        Call FrmListPS.Load_Grid(CInt(ds.Tables(0).Rows(0).Item("PS_ID")))
                        Call FrmMain.Load_CmbPS(CInt(ds.Tables(0).Rows(0).Item("PS_ID")))


                        ' The caption asks whether to keep entering passports. Yes resets the form
                        ' for the next one, and any other answer closes it.
                        nDialogRezult = MsgBox("Паспорт сделки добавлен." & vbNewLine & "Продолжить оформление Паспортов сделок ?", vbYesNo, "Оформление Паспорта сделки")
                        Select Case nDialogRezult
                            Case vbYes
                                ' Clears the entered fields, refills the signature tab with the
                                ' bank's defaults, and goes back to the first tab, focused on the
                                ' contract code.
                                Call ClsFields()
                                Call FillTabPodpisi_FromBank()
                                TabPS_Credit.SelectedTab = TabResidentRekvizit
                                Me.cmbKodContract.Focus()
                            Case Else
                                ' Closing the form happens inside Try, so Finally still closes the
                                ' connection afterwards.
                                Close()
                        End Select
                    Case Else
                        ' Codes with no case show the raw number under a caption addressed to the
                        ' programmer, and the form stays open.
                        Call MsgError("Необработанный код возврата процедуры U_PS_INSERT: " & nRc.ToString, "Сообщение для программиста")
                End Select
            Catch excep As Exception
                ' Catches SQL errors raised by the procedure, failed row indexing and failed
                ' conversions of RC or PS_ID, and shows the exception text in one message.
                Call MsgError("Ошибка при выполнении хранимой процедуры U_PS_INSERT: " & vbNewLine & excep.Message.ToString, Text)
            Finally
                ' Runs on every exit from the Try, including each Exit Sub, so the shared
                ' connection is never left open by this method.
                gConString.Close()
            End Try
        End If
	End Sub

	''' <summary>
	''' Maps an empty string to DBNull so the parameter is sent as SQL NULL, and returns any other
	''' text unchanged. Callers pass trimmed text, so whitespace-only input also becomes NULL.
	''' Passing Nothing would throw on Length.
	''' </summary>
	Private Function TextOrDBNull(ByVal sValue As String) As Object
		If sValue.Length = 0 Then
			Return DBNull.Value
		End If
		Return sValue
	End Function
End Class
End Namespace
