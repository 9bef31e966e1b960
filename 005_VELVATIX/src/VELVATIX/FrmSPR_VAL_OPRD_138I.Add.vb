Namespace VELVATIX
Partial Public Class FrmSPR_VAL_OPRD_138I
    Inherits System.Windows.Forms.Form

#Region "Объявление переменных"

#End Region

#Region "Заполнение : Добавление"
    Private Sub Add()

        Dim DS_Add As New DataSet

        ' Check returning False stops here, before MakeSomeParameters runs or anything is sent to
        ' the database, so the form keeps what the user entered.
        If Check() = False Then Exit Sub

        MakeSomeParameters()

        Try
            Dim SQLQuery As String
            ' The EXECUTE text mixes two kinds of arguments. Dates, sums, ids and flags are
            ' concatenated as literals, with empty optional dates written as the word NULL.
            ' Free-text fields go in as @p placeholders that are bound below. For example, an
            ' empty tbD_PRED_BANK yields "@D_PRED_BANK = NULL". chkKOR checked yields "@KOR =
            ' '*'". FRAG_ADD_SPR becomes 1 only when both Priz_ADD_Spr and Priz_ADD_Opr are True.
            ' @RC and @VO_ID are passed as 0, and the outcome is read back from the returned row
            ' instead.
            SQLQuery = "EXECUTE U_SPR_VAL_OPR_INSERT @RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString() & _
                                               ", @SPR_ID        = " & NumberSpravki.Trim() & _
                                               ", @NPP           = @pNPP" & _
                                               ", @D_PRED        = " & FormatDateForSQL(Me.tbD_PRED.Text.Trim()) & _
                                               ", @D_PRED_BANK   = " & CStr(IIf(Me.tbD_PRED_BANK.Text.Trim().Length = 0, "NULL", FormatDateForSQL(Me.tbD_PRED_BANK.Text.Trim()))).ToString() & _
                                               ", @PS_ID         = " & PS_ID & _
                                               ", @N_UVED        = @pN_UVED" & _
                                               ", @BANK_ID       = " & DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("BANK_ID").ToString().Trim() & _
                                               ", @SCHET_ID      = " & SCHET_ID & _
                                               ", @D_SPR         = " & FormatDateForSQL(Me.tbD_SPR.Text.Trim()) & _
                                               ", @DIRECTION     = '" & DIRECTION.Trim() & "'" & _
                                               ", @KODOP         = @pKODOP" & _
                                               ", @VALK          = @pVALK" & _
                                               ",  @VALP          = @pVALP" & _
                                               ", @SUMP          = " & FormatSumForSQL(Me.tbSUMP.Text.Trim()) & _
                                               ", @D_ZA          = NULL, @N_ZA          = NULL, @SUMK          = " & FormatSumForSQL(Me.tbSUMK.Text.Trim()) & _
                                               ", @KKURS         = " & FormatSumForSQL(Me.tbKKURS.Text.Trim()) & _
                                               ", @PRIZ_138      = '1',  @KODS_IN_BANK  = @pKODS_IN_BANK" & _
                                               ",  @KOR           = " & CStr(IIf(Me.chkKOR.Checked = False, "NULL", "'" & "*" & "'")).ToString() & _
                                               ", @D_UVED        = " & CStr(IIf(Me.tbD_UVED.Text.Trim().Length = 0, "NULL", FormatDateForSQL(Me.tbD_UVED.Text.Trim()))).ToString() & _
                                               ", @N_DOG         = @pN_DOG" & _
                                               ", @D_DOG         = " & CStr(IIf(Me.tbD_DOG.Text.Trim().Length = 0, "NULL", FormatDateForSQL(Me.tbD_DOG.Text.Trim()))).ToString() & _
                                               ", @D_OZHID       = " & CStr(IIf(Me.tbD_OZHID.Text.Trim().Length = 0, "NULL", FormatDateForSQL(Me.tbD_OZHID.Text.Trim()))).ToString() & _
                                               ", @D_IZM_FOR_KOR = " & CStr(IIf(Me.tbD_IZM_FOR_KOR.Text.Trim().Length = 0, "NULL", FormatDateForSQL(Me.tbD_IZM_FOR_KOR.Text.Trim()))).ToString() & _
                                               ", @D_SPR_DR_BANK = " & CStr(IIf(Me.tbD_SPR_DR_BANK.Text.Trim().Length = 0, "NULL", FormatDateForSQL(Me.tbD_SPR_DR_BANK.Text.Trim()))).ToString() & _
                                               ", @D_ACCEPT      = " & CStr(IIf(Me.tbD_ACCEPT.Text.Trim().Length = 0, "NULL", FormatDateForSQL(Me.tbD_ACCEPT.Text.Trim()))).ToString() & _
                                               ", @PRIM          = @pPRIM" & _
                                               ", @FLAG_READY_TO_BANK     = " & FLAG_READY_TO_BANK & _
                                               " ,  @FIO_UPOLNOMR1 = @pFIO_UPOLNOMR1" & _
                                               ", @DOL_UPOLNOMR1 = @pDOL_UPOLNOMR1" & _
                                               ", @FIO_UPOLNOMR2 = @pFIO_UPOLNOMR2" & _
                                               ", @DOL_UPOLNOMR2 = @pDOL_UPOLNOMR2" & _
                                               ", @FIO_UPOLNOMB  = @pFIO_UPOLNOMB" & _
                                               ", @DOL_UPOLNOMB  = @pDOL_UPOLNOMB" & _
                                               ", @FRAG_ADD_SPR  = " & CStr(IIf(Priz_ADD_Spr And Priz_ADD_Opr, "1", "NULL")).ToString() & _
                                               ", @USER_ID" & vbTab & "    = @pUSER_ID" & _
                                               ", @VO_ID         = 0,  @RC            = 0"

            ' The select command of the adapter runs the EXECUTE. Every @p name in the text must
            ' have a matching AddWithValue below, or the call fails and lands in the Catch.
            Dim SqlAdapter As New SqlClient.SqlDataAdapter(SQLQuery, gConString)
            With SqlAdapter.SelectCommand.Parameters
                ' NPP, KODOP and VALP are only trimmed, so a blank box sends an empty string
                ' rather than DBNull. The other text fields go through TextOrNull and become
                ' DBNull when blank.
                .AddWithValue("@pNPP", Me.tbNPP.Text.Trim())
                .AddWithValue("@pN_UVED", TextOrNull(Me.tbN_UVED.Text))
                .AddWithValue("@pKODOP", Me.cmbKODOP.Text.Trim())
                .AddWithValue("@pVALK", TextOrNull(Me.cmbVALK.Text))
                .AddWithValue("@pVALP", Me.cmbVALP.Text.Trim())
                .AddWithValue("@pKODS_IN_BANK", TextOrNull(Me.cmbKODS_IN_BANK.Text))
                .AddWithValue("@pN_DOG", TextOrNull(Me.tbN_DOG.Text))
                .AddWithValue("@pPRIM", TextOrNull(Me.tbPrim.Text))
                .AddWithValue("@pFIO_UPOLNOMR1", TextOrNull(Me.cmbFIOUpolnomR1.Text))
                .AddWithValue("@pDOL_UPOLNOMR1", TextOrNull(Me.tbDOLUpolnomR1.Text))
                .AddWithValue("@pFIO_UPOLNOMR2", TextOrNull(Me.cmbFIOUpolnomR2.Text))
                .AddWithValue("@pDOL_UPOLNOMR2", TextOrNull(Me.tbDOLUpolnomR2.Text))
                .AddWithValue("@pFIO_UPOLNOMB", TextOrNull(Me.cmbFIOUpolnomB.Text))
                .AddWithValue("@pDOL_UPOLNOMB", TextOrNull(Me.tbDOLUpolnomB.Text))
                ' The current application user name is passed along with the record, and the
                ' procedure receives it as @USER_ID.
                .AddWithValue("@pUSER_ID", CStr(gAppUserName))
            End With

            ' Fill executes the procedure and loads its result set into DS_Add. The code that
            ' follows expects at least one row with an RC column, and on success a VO_ID column.
            SqlAdapter.Fill(DS_Add)

            ' RC picks the branch. If the procedure returns no table or no row, the indexing
            ' throws and the Catch shows the exception instead. Every branch ends with Exit Sub,
            ' and the Finally still closes the connection.
            Select Case CInt(DS_Add.Tables(0).Rows(0)("RC"))
                Case 10
                    MsgError("Ошибка при добавлении.", Me.Text)
                    Exit Sub

                Case 20
                    MsgError("Ошибка при вычислении идентификатора.", Me.Text)
                    Exit Sub

                ' For validation codes the General tab is brought forward before focusing the
                ' offending control, because Focus on a control in a hidden tab page does not show
                ' it to the user.
                Case 30
                    MsgError("Отсутствует сумма в валюте цены контракта.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    tbSUMK.Focus()
                    Exit Sub

                Case 40
                    MsgError("Код валюты платежа отсутствует в справочнике.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    cmbVALP.Focus()
                    Exit Sub

                Case 41
                    MsgError("Код валюты цены отсутствует в справочнике.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    cmbVALK.Focus()
                    Exit Sub

                Case 50
                    MsgError("Код операции отсутствует в справочнике.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    cmbKODOP.Focus()
                    Exit Sub

                Case 51
                    MsgError("Не определён признак Идентификации ВО (по 117-И или по 138-И).", Me.Text)
                    Exit Sub

                Case 52
                    MsgError("Код ВО не входит в перечень кодов, действующих дату СВО.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    cmbKODOP.Focus()
                    Exit Sub

                Case 53
                    MsgError("ВО идентифицирована по 117-И, но дата ВО больше либо равна дате вступления в силу 138-И.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    tbD_SPR.Focus()
                    Exit Sub

                Case 54
                    MsgError("Для СВО по 138-И необходимо указать Номер расчётного или иного документа.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    tbN_UVED.Focus()
                    Exit Sub

                Case 55
                    MsgError("Для СВО по 138-И необходимо указать Дату расчётного или иного документа.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    tbD_UVED.Focus()
                    Exit Sub

                Case 56
                    MsgError("Для СВО по 138-И необходимо указать либо Номер ПС, либо Номер и дату договора (контракта), либо заполнить поле Примечание.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    cmbPS.Focus()
                    Exit Sub

                Case 57
                    MsgError("Для СВО по 138-И указан Номер, но не указана дата договора (контракта).", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    tbD_DOG.Focus()
                    Exit Sub

                Case 58
                    MsgError("Для СВО по 138-И указана Дата, но не указан номер договора (контракта). При отсутствии номера указывается БН.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    tbN_DOG.Focus()
                    Exit Sub

                ' Unlike the neighbouring cases, this one focuses tbD_ACCEPT without switching
                ' tabs, so it relies on that box already being visible.
                Case 59
                    MsgError("Дата принятия СВО меньше Даты СВО или Даты представления СВО.", Me.Text)
                    tbD_ACCEPT.Focus()
                    Exit Sub

                Case 60
                    MsgError("Ошибка при добавлении уполномоченного лица Участника ВЭД.", Me.Text)
                    Exit Sub

                Case 61
                    MsgError("Не указан ожидаемый срок для ВО по ПС с признаком платежа 2,9 или 0 и кодом вида ВО 11100, 21100, 23100 или 23110.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    tbD_OZHID.Focus()
                    Exit Sub

                Case 70
                    MsgError("Ошибка при добавлении уполномоченного лица Банка.", Me.Text)
                    Exit Sub

                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub

                Case 120
                    ' A duplicate certificate number sends focus to tbNumberSpravki and leaves all
                    ' entered data in place for correction.
                    MsgError("Справка с таким номером уже существует.", Me.Text)
                    tbNumberSpravki.Focus()
                    Exit Sub

                Case 130
                    MsgError("Дублирование порядковых номеров справки и записи в справке.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    tbNPP.Focus()
                    Exit Sub

                ' RC 0 means the row was inserted. The remaining steps refresh the other open
                ' forms and then either close this one or prepare it for the next entry.
                Case 0
                    ' Priz_ADD_Spr True means this insert also created the certificate itself. The
                    ' parent form's combo is then reloaded so the new certificate number appears
                    ' in it.
                    If Priz_ADD_Spr Then
                        MsgBox("Справка добавлена.", MsgBoxStyle.Information, Me.Text)
                        FrmSPR_VAL_OPR.Load_Cmb(CInt(NumberSpravki.Trim()))
                        ' The flag is reset through the class name, so it is shared state. Later
                        ' inserts from this form therefore add operations to the now existing
                        ' certificate.
                        FrmSPR_VAL_OPRD_138I.Priz_ADD_Spr = False
                        ' After the first successful insert, the bank and the signatories tab are
                        ' locked. The following operations then reuse the same bank and
                        ' signatories.
                        cmbBanks.Enabled = False
                        TabPagePodpisi.Enabled = False
                    Else
                        MsgBox("Валютная операция добавлена.", MsgBoxStyle.Information, Me.Text)
                        ' For an added operation, the parent form is positioned on this
                        ' certificate in its combo. Its grid is then reloaded at the VO_ID
                        ' returned by the procedure.
                        PositionInCmb("FrmSPR_VAL_OPR", FrmSPR_VAL_OPR.intStateFrm, FrmSPR_VAL_OPR.FCombobox, FrmSPR_VAL_OPR.FCombobox_ID, CInt(NumberSpravki.Trim()))
                        FrmSPR_VAL_OPR.Load_Grid(CInt(DS_Add.Tables(0).Rows(0)("VO_ID")))
                    End If
                    ' The banks form is positioned on the selected bank. This takes the row of
                    ' DS_Banks at the combo's SelectedIndex, which assumes the combo items follow
                    ' the table row order.
                    PositionInGrid("FrmBanks", FrmBanks.intStateFrm, FrmBanks.FGrid, FrmBanks.intFGridRowCount, FrmBanks.FTS, FrmBanks.FTSColumnsCount, "BANK_ID", CInt(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("BANK_ID")))
                    ' SelectedIndex -1 means no account is chosen. The accounts form is then left
                    ' untouched, because indexing DS_SCHET with -1 would throw.
                    If cmbNumSchet.SelectedIndex >= 0 Then
                        PositionInGrid2("FrmScheta", FrmScheta.intStateFrm, FrmScheta.FGrid, FrmScheta.intFGridRowCount, FrmScheta.FTS, FrmScheta.FTSColumnsCount, "SCHET_ID", CInt(DS_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex)("SCHET_ID")), "RESIDENT_ID", RESIDENT_ID_Saved)
                    End If

                    ' The comparison is made case-insensitive with ToUpper. When opened from
                    ' FrmOplata, the form closes after one insert; otherwise it stays open for
                    ' entering the next operation.
                    If Parent_Form.ToUpper = "FrmOplata".ToUpper Then
                        Me.Close()
                    Else
                        ' ClsFields resets the inputs, and focus returns to the sequence number,
                        ' which is the first field of the next record.
                        ClsFields()
                        tbNPP.Focus()
                    End If
                    Exit Sub

                ' Any RC not listed above is shown with its raw value. This keeps new return codes
                ' from the procedure visible instead of passing silently.
                Case Else
                    MsgError("Необработанный код возврата процедуры U_SPR_VAL_OPR_INSERT: " & DS_Add.Tables(0).Rows(0)("RC").ToString(), "Сообщение для программиста")
                    Exit Sub
            End Select
        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown after a line break.
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_INSERT: " & Chr(13) & Chr(10) & ex.ToString(), Me.Text)
            Exit Sub
        Finally
            ' Finally runs on every path, including the Exit Sub statements inside the Select and
            ' the Catch, so the shared connection is closed after each attempt.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' TextOrNull turns blank input into a database NULL for optional text parameters. Nothing or "
    ''' " returns DBNull.Value, and " ABC " returns "ABC". The result is typed Object so that
    ''' AddWithValue can take either kind of value.
    ''' </summary>
    Private Shared Function TextOrNull(ByVal value As String) As Object
        If value Is Nothing OrElse value.Trim().Length = 0 Then Return DBNull.Value
        Return value.Trim()
    End Function
#End Region

End Class
End Namespace
