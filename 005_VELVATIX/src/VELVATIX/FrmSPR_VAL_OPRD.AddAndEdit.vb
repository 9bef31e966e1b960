Imports VELVATIX.Common
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmSPR_VAL_OPRD
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Saves the form as a new currency operation through U_SPR_VAL_OPR_INSERT. When Priz_ADD_Spr
    ''' is set, the same call also creates the certificate, so the success branch splits on that
    ''' flag. Nothing is sent unless Check returns True. The procedure's answer comes back as column
    ''' RC in the first row of its result. Each code either shows a message, often moving focus to
    ''' the field at fault, or, for 0, refreshes the other open forms.
    ''' </summary>
    Private Sub Add()
        ' This holds the procedure's result. Fill creates the first table, so Tables(0) below is
        ' that result.
        Dim DS_Answer = New DataSet
        Dim DB_Command As SqlDataAdapter

        ' Check is the only gate. When it fails, the method returns without touching the database
        ' or the connection.
        If Check() Then
            ' This runs after Check and before the command text is built, so anything it sets is
            ' seen by the concatenation below.
            MakeSomeParameters()

            ' The whole command is built inside Try. A failure while building it is reported by
            ' the Catch like a database error. For example, reading Rows(-1) fails when no bank or
            ' account is selected.
            Try
                ' Only @SPR_ID and @NPP are real parameters, and every other value is spliced into
                ' the text. Text fields go through CheckQuotes and are wrapped in quotes. An empty
                ' trimmed field becomes the literal NULL instead. IIf evaluates both branches, so
                ' for @D_PRED_BANK FormatDateForSQL also runs on empty text and its result is
                ' dropped. @FRAG_ADD_SPR is 1 only when both Priz_ADD_Spr and Priz_ADD_Opr are
                ' True; True and False gives NULL. The NULL block and @PRIZ_138 = '0' are the same
                ' on every insert.
                DB_Command = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_INSERT " & _
                                         "@RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & ", " & _
                                         "@SPR_ID        = @SPR_ID, " & _
                                         "@NPP           = @NPP, " & _
                                         "@D_PRED        = " & Common.FormatDateForSQL(Me.tbD_PRED.Text.Trim) & ", " & _
                                         "@D_PRED_BANK   = " & IIf(Me.tbD_PRED_BANK.Text.Trim.Length = 0, "NULL", Common.FormatDateForSQL(Me.tbD_PRED_BANK.Text.Trim)).ToString & ", " & _
                                         "@PS_ID         = " & PS_ID & ", " & _
                                         "@N_UVED        = " & IIf(Me.tbN_UVED.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.tbN_UVED.Text.Trim) & "'").ToString & ", " & _
                                         "@BANK_ID       = " & Me.DS_Banks.Tables(0).Rows(Me.cmbBanks.SelectedIndex).Item("BANK_ID").ToString.Trim & ", " & _
                                         "@SCHET_ID      = " & Me.DS_SCHET.Tables(0).Rows(Me.cmbNumSchet.SelectedIndex).Item("SCHET_ID").ToString.Trim & ", " & _
                                         "@D_SPR         = " & Common.FormatDateForSQL(Me.tbD_SPR.Text.Trim) & ", " & _
                                         "@DIRECTION     = " & "'" & DIRECTION.Trim & "', " & _
                                         "@KODOP         = " & "'" & Common.CheckQuotes(Me.cmbKODOP.Text.Trim) & "', " & _
                                         "@VALK          = " & IIf(Me.cmbVALK.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.cmbVALK.Text.Trim) & "'").ToString & ", " & _
                                         " " & _
                                         "@VALP          = " & "'" & Common.CheckQuotes(Me.cmbVALP.Text.Trim) & "', " & _
                                         "@SUMP          = " & Common.FormatSumForSQL(Me.tbSUMP.Text.Trim) & ", " & _
                                         "@D_ZA          = " & Common.FormatDateForSQL(Me.tbD_ZA.Text.Trim) & ", " & _
                                         "@N_ZA          = " & IIf(Me.tbN_ZA.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.tbN_ZA.Text.Trim) & "'").ToString & ", " & _
                                         "@SUMK          = " & Common.FormatSumForSQL(Me.tbSUMK.Text.Trim) & ", " & _
                                         "@KKURS         = " & Common.FormatSumForSQL(Me.tbKKURS.Text.Trim) & ", " & _
                                         "@PRIZ_138      = " & "'0', " & _
                                         " " & _
                                         "@KODS_IN_BANK  = NULL,  " & _
                                         "@KOR           = NULL,  " & _
                                         "@D_UVED        = NULL,  " & _
                                         "@N_DOG         = NULL,  " & _
                                         "@D_DOG         = NULL,  " & _
                                         "@D_OZHID       = NULL,  " & _
                                         "@D_IZM_FOR_KOR = NULL,  " & _
                                         "@D_SPR_DR_BANK = NULL,  " & _
                                         "@D_ACCEPT      = NULL, " & _
                                         " " & _
                                         "@PRIM          = " & IIf(Me.tbPrim.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.tbPrim.Text.Trim) & "'").ToString & ", " & _
                                         "@FLAG_READY_TO_BANK     = " & FLAG_READY_TO_BANK & " " & _
                                         ", " & _
                                         " @FIO_UPOLNOMR1 = " & IIf(Me.cmbFIOUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.cmbFIOUpolnomR1.Text.Trim) & "'").ToString & ", " & _
                                         "@DOL_UPOLNOMR1 = " & IIf(Me.tbDOLUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.tbDOLUpolnomR1.Text.Trim) & "'").ToString & ", " & _
                                         "@FIO_UPOLNOMR2 = " & IIf(Me.cmbFIOUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.cmbFIOUpolnomR2.Text.Trim) & "'").ToString & ", " & _
                                         "@DOL_UPOLNOMR2 = " & IIf(Me.tbDOLUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.tbDOLUpolnomR2.Text.Trim) & "'").ToString & ", " & _
                                         "@FIO_UPOLNOMB  = " & IIf(Me.cmbFIOUpolnomB.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.cmbFIOUpolnomB.Text.Trim) & "'").ToString & ", " & _
                                         "@DOL_UPOLNOMB  = " & IIf(Me.tbDOLUpolnomB.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.tbDOLUpolnomB.Text.Trim) & "'").ToString & ", " & _
                                         "@FRAG_ADD_SPR  = " & IIf((Priz_ADD_Spr = True) And (Priz_ADD_Opr = True), "1", "NULL").ToString & ", " & _
                                         "@USER_ID	    = " & "'" & gAppUserName & "', " & _
                                         "@VO_ID         = 0,  " & _
                                         "@RC            = 0", _
                                         gConString)
                ' The certificate number comes from the NumberSpravki field, not from
                ' tbNumberSpravki as in Edit. AddWithValue infers a string type from the trimmed
                ' value.
                DB_Command.SelectCommand.Parameters.AddWithValue("@SPR_ID", NumberSpravki.Trim)
                ' The line number also goes in as text. It is neither parsed nor range-checked
                ' here.
                DB_Command.SelectCommand.Parameters.AddWithValue("@NPP", Me.tbNPP.Text.Trim)
                ' Fill runs the batch and loads its result sets, and only the first table is read
                ' below.
                DB_Command.Fill(DS_Answer)

                ' An empty result throws on Rows(0), and a DBNull RC throws in Convert.ToInt32.
                ' Both land in the Catch instead of being taken as a code.
                Dim RC As Integer = Convert.ToInt32(DS_Answer.Tables(0).Rows(0).Item("RC"))

                ' A code that names a field shows its message, selects TabPageGeneral, then calls
                ' Focus. The tab is selected first because a control on a tab page that is not
                ' shown cannot take focus. Codes 10, 20, 51, 57, 58, 59, 60, 61, 70 and 100 only
                ' show a message. Code 55 also selects the tab. The form keeps all input in every
                ' failure case, so the user can correct it and save again.
                Select Case RC
                    ' Codes 10 and 20 are reported without moving focus, since no single field is
                    ' named.
                    Case 10 : MsgError("Ошибка при добавлении.", Me.Text)
                    Case 20 : MsgError("Ошибка при вычислении идентификатора.", Me.Text)
                    Case 30 ' Отсутствует сумма в валюте цены контракта
                        MsgError("Отсутствует сумма в валюте цены контракта.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        Me.tbSUMK.Focus()
                    Case 40 ' Код валюты платежа не найден в справочнике
                        MsgError("Код валюты платежа отсутствует в справочнике.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        Me.cmbVALP.Focus()
                    Case 41 ' Код валюты цены не найден в справочнике
                        MsgError("Код валюты цены отсутствует в справочнике.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        Me.cmbVALK.Focus()
                    Case 50 ' Код ВО не найден в справочнике
                        MsgError("Код операции отсутствует в справочнике.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        Me.cmbKODOP.Focus()
                    Case 51 ' Не определён признак Идентификации ВО (по 117-И или по 138-И)
                        MsgError("Не определён признак Идентификации ВО (по 117-И или по 138-И).", Me.Text)
                    Case 52 ' Код ВО не входит в перечень кодов, действующих дату СВО
                        MsgError("Код ВО не входит в перечень кодов, действующих дату СВО.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        Me.cmbKODOP.Focus()
                    Case 53 ' ВО идентифицирована по 117-И, но дата ВО больше либо равна дате вступления в силу 138-И
                        MsgError("ВО идентифицирована по 117-И, но дата ВО больше либо равна дате вступления в силу 138-И.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        ' Focus goes to tbD_SPR, the date the message compares against the rule's
                        ' start date.
                        Me.tbD_SPR.Focus()
                    Case 54 ' Для СВО по 138-И необходимо указать Номер расчётного или иного документа
                        MsgError("Для СВО по 138-И необходимо указать Номер расчётного или иного документа.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        Me.tbN_UVED.Focus()
                    Case 55 ' Для СВО по 138-И необходимо указать Дату расчётного или иного документа
                        MsgError("Для СВО по 138-И необходимо указать Дату расчётного или иного документа.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                    Case 56 ' Для СВО по 138-И необходимо указать либо Номер ПС, либо Номер и дату договора (контракта), либо заполнить поле Примечание
                        MsgError("Для СВО по 138-И необходимо указать либо Номер ПС, либо Номер и дату договора (контракта), либо заполнить поле Примечание.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        ' The passport combo is focused, the first of the alternatives the message
                        ' lists.
                        Me.cmbPS.Focus()
                    Case 57 ' Для СВО по 138-И указан Номер, но не указана дата договора (контракта)
                        MsgError("Для СВО по 138-И указан Номер, но не указана дата договора (контракта).", Me.Text)
                    Case 58 ' Для СВО по 138-И указана Дата, но не указан номер договора (контракта) При отсутствии номера указывается БН
                        MsgError("Для СВО по 138-И указана Дата, но не указан номер договора (контракта). При отсутствии номера указывается БН.", Me.Text)
                    Case 59 ' Дата принятия СВО меньше Даты СВО или Даты представления СВО
                        MsgError("Дата принятия СВО меньше Даты СВО или Даты представления СВО.", Me.Text)

                    ' Codes 60, 70 and 100 concern signatories and event logging. They only show a
                    ' message and leave the form as it was.
                    Case 60 : MsgError("Ошибка при добавлении уполномоченного лица Участника ВЭД.", Me.Text)

                    Case 61 ' Не указан ожидаемый срок для ВО по ПС с признаком платежа 2,9 или 0 и кодом вида ВО 11100, 21100, 23100 или 23110
                        MsgError("Не указан ожидаемый срок для ВО по ПС с признаком платежа 2,9 или 0 и кодом вида ВО 11100, 21100, 23100 или 23110.", Me.Text)

                    Case 70 : MsgError("Ошибка при добавлении уполномоченного лица Банка.", Me.Text)

                    Case 100 : MsgError("Ошибка при регистрации события.", Me.Text)

                    Case 120 ' Справка с таким номером уже существует
                        MsgError("Справка с таким номером уже существует.", Me.Text)
                        ' No tab is selected here, unlike the other codes that move focus.
                        Me.tbNumberSpravki.Focus()

                    Case 130 ' Дублирование порядковых номеров справки и записи в справке
                        MsgError("Дублирование порядковых номеров справки и записи в справке.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        ' The line number is focused, since it is the half of the duplicated pair
                        ' on the general tab.
                        Me.tbNPP.Focus()

                    Case 0 ' Операция добавления прошла успешно
                        ' Priz_ADD_Spr tells whether this save also created the certificate. It is
                        ' set to False after the first success, so later saves on the same open
                        ' form add only operation lines to that certificate.
                        If Priz_ADD_Spr Then
                            MsgBox("Справка добавлена.", 64, Me.Text)
                            ' The list form's certificate combo is reloaded and pointed at the new
                            ' number.
                            FrmSPR_VAL_OPR.Load_Cmb(NumberSpravki.Trim)
                            Priz_ADD_Spr = False

                            ' The bank and the signatures go with the certificate, so once it
                            ' exists they are locked for the following lines.
                            Me.cmbBanks.Enabled = False
                            Me.TabPagePodpisi.Enabled = False
                        Else
                            MsgBox("Валютная операция добавлена.", 64, Me.Text)
                            ' For a new line in an existing certificate, the list form's combo is
                            ' positioned on the certificate. Its grid is then reloaded on the
                            ' VO_ID that the procedure returned in the same row as RC.
                            VELVATIX.REFRESH.PositionInCmb("FrmSPR_VAL_OPR", FrmSPR_VAL_OPR.intStateFrm, FrmSPR_VAL_OPR.FCombobox, FrmSPR_VAL_OPR.FCombobox_ID, NumberSpravki.Trim)
                            FrmSPR_VAL_OPR.Load_Grid(DS_Answer.Tables(0).Rows(0).Item("VO_ID"))
                        End If

                        ' After either kind of insert, the banks and accounts grids in FrmBanks
                        ' and FrmScheta are moved to the chosen bank and account. The account row
                        ' is matched on both SCHET_ID and RESIDENT_ID. Disabling cmbBanks above
                        ' leaves its SelectedIndex unchanged, so the same row is read.
                        VELVATIX.REFRESH.PositionInGrid("FrmBanks", FrmBanks.intStateFrm, FrmBanks.FGrid, FrmBanks.intFGridRowCount, _
                                               FrmBanks.FTS, FrmBanks.FTSColumnsCount, "BANK_ID", Me.DS_Banks.Tables(0).Rows(Me.cmbBanks.SelectedIndex).Item("BANK_ID"))

                        VELVATIX.REFRESH.PositionInGrid2("FrmScheta", FrmScheta.intStateFrm, FrmScheta.FGrid, FrmScheta.intFGridRowCount, _
                                                FrmScheta.FTS, FrmScheta.FTSColumnsCount, "SCHET_ID", Me.DS_SCHET.Tables(0).Rows(Me.cmbNumSchet.SelectedIndex).Item("SCHET_ID"), "RESIDENT_ID", RESIDENT_ID_Saved)

                        ' Both sides are upper-cased, so the comparison ignores case. When opened
                        ' from FrmOplata, the form closes after one save. Otherwise ClsFields
                        ' empties the fields and focus waits at the line number for the next
                        ' entry.
                        If Me.Parent_Form.ToUpper = "FrmOplata".ToUpper Then
                            Me.Close()
                        Else
                            ClsFields()
                            Me.tbNPP.Focus()
                        End If

                    ' Неопределенные коды возврата будут отображаться здесь
                    Case Else : MsgError("Необработанный код возврата процедуры U_SPR_VAL_OPR_INSERT: " & RC.ToString, "Сообщение для программиста")
                End Select

            Catch ex As Exception
                ' Any exception ends here, whether from building the text, the call or reading RC.
                ' The message shows the exception text on a new line, and the form keeps its
                ' input.
                MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_INSERT: " & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
            Finally
                ' This runs after every path through Try, including the Catch, so the shared
                ' connection is not left open for the next call.
                gConString.Close()
            End Try

        End If
    End Sub

    Private Sub Edit()
        Dim DS_Answer = New DataSet
        Dim DB_Command As SqlDataAdapter

        If Check() Then
            MakeSomeParameters()

            Try
                ' This is built the same way as in Add, but @VO_ID is the saved operation passed
                ' in, not a value read back. The argument order differs from Add, which does not
                ' matter because every value is passed by name.
                DB_Command = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_UPDATE " & _
                                         "@RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & ", " & _
                                         "@VO_ID         = " & VO_ID_Saved.ToString & ", " & _
                                         "@SPR_ID        = @SPR_ID, " & _
                                         "@D_PRED        = " & Common.FormatDateForSQL(Me.tbD_PRED.Text.Trim) & ", " & _
                                         "@D_PRED_BANK   = " & IIf(Me.tbD_PRED_BANK.Text.Trim.Length = 0, "NULL", Common.FormatDateForSQL(Me.tbD_PRED_BANK.Text.Trim)).ToString & ", " & _
                                         "@NPP           = @NPP, " & _
                                         "@PS_ID         = " & PS_ID & ", " & _
                                         "@N_UVED        = " & IIf(Me.tbN_UVED.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.tbN_UVED.Text.Trim) & "'").ToString & ", " & _
                                         "@SCHET_ID      = " & Me.DS_SCHET.Tables(0).Rows(Me.cmbNumSchet.SelectedIndex).Item("SCHET_ID").ToString.Trim & ", " & _
                                         "@BANK_ID       = " & Me.DS_Banks.Tables(0).Rows(Me.cmbBanks.SelectedIndex).Item("BANK_ID").ToString.Trim & ", " & _
                                         "@D_SPR         = " & Common.FormatDateForSQL(Me.tbD_SPR.Text.Trim) & ", " & _
                                         "@DIRECTION     = " & "'" & DIRECTION.Trim & "', " & _
                                         "@KODOP         = " & "'" & Common.CheckQuotes(Me.cmbKODOP.Text.Trim) & "', " & _
                                         "@VALP          = " & "'" & Common.CheckQuotes(Me.cmbVALP.Text.Trim) & "', " & _
                                         "@VALK          = " & IIf(Me.cmbVALK.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.cmbVALK.Text.Trim) & "'").ToString & ", " & _
                                         " " & _
                                         "@SUMP          = " & Common.FormatSumForSQL(Me.tbSUMP.Text.Trim) & ", " & _
                                         "@D_ZA          = " & Common.FormatDateForSQL(Me.tbD_ZA.Text.Trim) & ", " & _
                                         "@N_ZA          = " & IIf(Me.tbN_ZA.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.tbN_ZA.Text.Trim) & "'").ToString & ", " & _
                                         "@SUMK          = " & Common.FormatSumForSQL(Me.tbSUMK.Text.Trim) & ", " & _
                                         "@KKURS         = " & Common.FormatSumForSQL(Me.tbKKURS.Text.Trim) & ", " & _
                                         "@PRIZ_138      = " & "'0', " & _
                                         " " & _
                                         "@KODS_IN_BANK  = NULL,  " & _
                                         "@KOR           = NULL,  " & _
                                         "@D_UVED        = NULL,  " & _
                                         "@N_DOG         = NULL,  " & _
                                         "@D_DOG         = NULL,  " & _
                                         "@D_OZHID       = NULL,  " & _
                                         "@D_IZM_FOR_KOR = NULL,  " & _
                                         "@D_SPR_DR_BANK = NULL,  " & _
                                         "@D_ACCEPT      = NULL, " & _
                                         " " & _
                                         "@PRIM          = " & IIf(Me.tbPrim.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.tbPrim.Text.Trim) & "'").ToString & ", " & _
                                         "@FLAG_READY_TO_BANK     = " & FLAG_READY_TO_BANK & " " & _
                                         ", " & _
                                         " @FIO_UPOLNOMR1 = " & IIf(Me.cmbFIOUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.cmbFIOUpolnomR1.Text.Trim) & "'").ToString & ", " & _
                                         "@DOL_UPOLNOMR1 = " & IIf(Me.tbDOLUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.tbDOLUpolnomR1.Text.Trim) & "'").ToString & ", " & _
                                         "@FIO_UPOLNOMR2 = " & IIf(Me.cmbFIOUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.cmbFIOUpolnomR2.Text.Trim) & "'").ToString & ", " & _
                                         "@DOL_UPOLNOMR2 = " & IIf(Me.tbDOLUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.tbDOLUpolnomR2.Text.Trim) & "'").ToString & ", " & _
                                         "@FIO_UPOLNOMB  = " & IIf(Me.cmbFIOUpolnomB.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.cmbFIOUpolnomB.Text.Trim) & "'").ToString & ", " & _
                                         "@DOL_UPOLNOMB  = " & IIf(Me.tbDOLUpolnomB.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.tbDOLUpolnomB.Text.Trim) & "'").ToString & ", " & _
                                         "@USER_ID	    = " & "'" & gAppUserName & "', " & _
                                         "@RC            = 0", _
                                         gConString)
                ' Here the certificate number is read from tbNumberSpravki rather than from the
                ' NumberSpravki field.
                DB_Command.SelectCommand.Parameters.AddWithValue("@SPR_ID", Me.tbNumberSpravki.Text.Trim)
                DB_Command.SelectCommand.Parameters.AddWithValue("@NPP", Me.tbNPP.Text.Trim)
                DB_Command.Fill(DS_Answer)

                ' As in Add, a missing row or a DBNull RC ends in the Catch.
                Dim RC As Integer = Convert.ToInt32(DS_Answer.Tables(0).Rows(0).Item("RC"))

                ' The codes and focus moves mirror Add, except that 57 and 58 also select
                ' TabPageGeneral here. The message for 10 speaks of editing.
                Select Case RC
                    Case 10 : MsgError("Ошибка при редактировании валютной операции.", Me.Text)
                    Case 30 ' Отсутствует сумма в валюте цены контракта
                        MsgError("Отсутствует сумма в валюте цены контракта.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        Me.tbSUMK.Focus()
                    Case 40 ' Код валюты платежа не найден в справочнике
                        MsgError("Код валюты платежа отсутствует в справочнике.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        Me.cmbVALP.Focus()
                    Case 41 ' Код валюты цены не найден в справочнике
                        MsgError("Код валюты цены отсутствует в справочнике.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        Me.cmbVALK.Focus()
                    Case 50 ' Код ВО не найден в справочнике
                        MsgError("Код операции отсутствует в справочнике.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        Me.cmbKODOP.Focus()
                    Case 51 ' Не определён признак Идентификации ВО (по 117-И или по 138-И)
                        MsgError("Не определён признак Идентификации ВО (по 117-И или по 138-И).", Me.Text)
                    Case 52 ' Код ВО не входит в перечень кодов, действующих дату СВО
                        MsgError("Код ВО не входит в перечень кодов, действующих дату СВО.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        Me.cmbKODOP.Focus()
                    Case 53 ' ВО идентифицирована по 117-И, но дата ВО больше либо равна дате вступления в силу 138-И
                        MsgError("ВО идентифицирована по 117-И, но дата ВО больше либо равна дате вступления в силу 138-И.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        Me.tbD_SPR.Focus()
                    Case 54 ' Для СВО по 138-И необходимо указать Номер расчётного или иного документа
                        MsgError("Для СВО по 138-И необходимо указать Номер расчётного или иного документа.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        Me.tbN_UVED.Focus()
                    Case 55 ' Для СВО по 138-И необходимо указать Дату расчётного или иного документа
                        MsgError("Для СВО по 138-И необходимо указать Дату расчётного или иного документа.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                    Case 56 ' Для СВО по 138-И необходимо указать либо Номер ПС, либо Номер и дату договора (контракта), либо заполнить поле Примечание
                        MsgError("Для СВО по 138-И необходимо указать либо Номер ПС, либо Номер и дату договора (контракта), либо заполнить поле Примечание.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        Me.cmbPS.Focus()
                    Case 57 ' Для СВО по 138-И указан Номер, но не указана дата договора (контракта)
                        MsgError("Для СВО по 138-И указан Номер, но не указана дата договора (контракта).", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                    Case 58 ' Для СВО по 138-И указана Дата, но не указан номер договора (контракта) При отсутствии номера указывается БН
                        MsgError("Для СВО по 138-И указана Дата, но не указан номер договора (контракта). При отсутствии номера указывается БН.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                    Case 59 ' Дата принятия СВО меньше Даты СВО или Даты представления СВО
                        MsgError("Дата принятия СВО меньше Даты СВО или Даты представления СВО.", Me.Text)
                    Case 60 : MsgError("Ошибка при добавлении уполномоченного лица Участника ВЭД.", Me.Text)

                    Case 61 ' Не указан ожидаемый срок для ВО по ПС с признаком платежа 2,9 или 0 и кодом вида ВО 11100, 21100, 23100 или 23110
                        MsgError("Не указан ожидаемый срок для ВО по ПС с признаком платежа 2,9 или 0 и кодом вида ВО 11100, 21100, 23100 или 23110.", Me.Text)

                    Case 70 : MsgError("Ошибка при добавлении уполномоченного лица Банка.", Me.Text)

                    Case 100 : MsgError("Ошибка при регистрации события.", Me.Text)

                    ' Here 130 concerns only the line number inside the certificate, since no
                    ' certificate is created by an update.
                    Case 130 ' Дублирование порядкового номера записи в справке
                        MsgError("Дублирование порядкового номера записи в справке.", Me.Text)
                        Me.TabControl1.SelectedTab = TabPageGeneral
                        Me.tbNPP.Focus()

                    Case 0 ' Операция редактирования прошла успешно
                        MsgBox("Валютная операция изменена.", 64, Me.Text)
                        ' The list form's combo is reloaded with the certificate currently chosen
                        ' there. Its grid is then positioned on the edited VO_ID for this
                        ' resident, so the change shows in place.
                        FrmSPR_VAL_OPR.Load_Cmb(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID_From_Cmb())
                        VELVATIX.REFRESH.PositionInGrid2("FrmSPR_VAL_OPR", FrmSPR_VAL_OPR.intStateFrm, FrmSPR_VAL_OPR.FGrid, FrmSPR_VAL_OPR.intFGridRowCount, _
                                                FrmSPR_VAL_OPR.FTS, FrmSPR_VAL_OPR.FTSColumnsCount, "VO_ID", VO_ID_Saved, "RESIDENT_ID", RESIDENT_ID_Saved)
                        ' The banks and accounts grids are positioned exactly as after an insert.
                        VELVATIX.REFRESH.PositionInGrid("FrmBanks", FrmBanks.intStateFrm, FrmBanks.FGrid, FrmBanks.intFGridRowCount, _
                                               FrmBanks.FTS, FrmBanks.FTSColumnsCount, "BANK_ID", Me.DS_Banks.Tables(0).Rows(Me.cmbBanks.SelectedIndex).Item("BANK_ID"))

                        VELVATIX.REFRESH.PositionInGrid2("FrmScheta", FrmScheta.intStateFrm, FrmScheta.FGrid, FrmScheta.intFGridRowCount, _
                                                FrmScheta.FTS, FrmScheta.FTSColumnsCount, "SCHET_ID", Me.DS_SCHET.Tables(0).Rows(Me.cmbNumSchet.SelectedIndex).Item("SCHET_ID"), "RESIDENT_ID", RESIDENT_ID_Saved)

                        ' Unlike Add, the form neither closes nor clears, and the edited values
                        ' stay on screen.
                        Me.tbNPP.Focus()

                    ' Неопределенные коды возврата будут отображаться здесь
                    Case Else : MsgError("Необработанный код возврата процедуры U_SPR_VAL_OPR_UPDATE: " & RC.ToString, "Сообщение для программиста")
                End Select

            Catch ex As Exception
                ' Any exception is reported with its message, and the form keeps its input for
                ' another try.
                MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_UPDATE: " & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
            Finally
                ' This closes the shared connection on every path through Try, as in Add.
                gConString.Close()
            End Try

        End If
    End Sub


#Region "Элементы управления формы"
#End Region

End Class
End Namespace
