Namespace VELVATIX
Partial Public Class FrmSPR_CONFIRMD
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Reads one stored row through U_SPR_CONFIRM_SELECT_BY_NPP, keyed by the saved resident, deal
    ''' passport, certificate number and row number, and copies each column into its control. A
    ''' DBNull column blanks the text box, unchecks the box or sets the combo index to -1. Several
    ''' steps depend on order, noted below.
    ''' </summary>
    Private Sub FillFields()
        Dim a As SqlClient.SqlDataAdapter
        Dim tds As New DataSet
        Dim KODD As String
        Dim i As Integer
        Dim TextBoxSum As TextBox

        Try
            a = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_CONFIRM_SELECT_BY_NPP  @RESIDENT_ID = " + RESIDENT_ID_Saved.ToString + ", @PS_ID = " + PS_ID_Saved.ToString + ", @SPR_ID      = " + SPR_ID_Saved.ToString + ", @NPP         = " + NPP_Saved.ToString, gConString)
            a.Fill(tds)
            ' With no row the message is shown and the form closes; the Finally block still closes
            ' gConString.
            If tds.Tables(0).Rows.Count <= 0 Then
                Common.MsgError("Подтверждающий документ не найден. Обновите список Справок о подтверждающих документах.", Me.Text)
                Me.Close()
                Exit Sub
            End If
            tbNumberSpravki.Text = SPR_ID_Saved.ToString
            If IsDBNull(tds.Tables(0).Rows(0)("D_PRED")) = True Then
                tbD_PRED.Text = ""
            Else
                tbD_PRED.Text = Format(CDate(Trim(tds.Tables(0).Rows(0)("D_PRED"))), "dd.MM.yyyy")
            End If
            ' Runs after tbD_PRED is set, because the document kinds listed depend on that date.
            ' KODD is chosen later from the row, so the list must be filled first.
            FillCmbKODD()
            If IsDBNull(tds.Tables(0).Rows(0)("D_PRED_BANK")) = True Then
                tbD_PRED_BANK.Text = ""
            Else
                tbD_PRED_BANK.Text = Format(CDate(Trim(tds.Tables(0).Rows(0)("D_PRED_BANK"))), "dd.MM.yyyy")
            End If
            If IsDBNull(tds.Tables(0).Rows(0)("BANK_ID")) = True Then
                cmbBanks.SelectedIndex = -1
            Else
                ' The combo index is taken as the DS_Banks row index, so the items must be in row
                ' order. The loop does not stop at a match, so the last match wins; with no match
                ' the selection stays as it was.
                For i = 0 To DS_Banks.Tables(0).Rows.Count - 1
                    If CInt(DS_Banks.Tables(0).Rows(i)("BANK_ID")) = CInt(tds.Tables(0).Rows(0)("BANK_ID")) Then
                        cmbBanks.SelectedIndex = i
                    End If
                Next i
            End If

            If IsDBNull(tds.Tables(0).Rows(0)("D_UNLOAD")) = True Then
                tbD_UnLoad.Text = ""
                BtnClrD_UnLoad.Enabled = False
            Else
                ' Unlike the other dates this one keeps hours and minutes. The clear button is
                ' enabled only when a date exists, though Load disables it again for audit users.
                tbD_UnLoad.Text = Format(CDate(Trim(tds.Tables(0).Rows(0)("D_UNLOAD"))), "dd.MM.yyyy HH:mm")
                BtnClrD_UnLoad.Enabled = True
            End If

            ' Any non-null value checks the box; MakeSomeParameters writes '*' back when it is
            ' checked.
            If IsDBNull(tds.Tables(0).Rows(0)("FLAG_READY_TO_BANK")) = True Then
                ChbFlagReadyToBank.Checked = False

            Else
                ChbFlagReadyToBank.Checked = True
            End If

            ' Runs after the checkbox is set, so it works from the stored state.
            SetFlagReadyToBank()


            If IsDBNull(tds.Tables(0).Rows(0)("PS_ID")) = True Then
                cmbPS.SelectedIndex = -1
            Else
                For i = 0 To DS_PS.Tables(0).Rows.Count - 1
                    If CInt(tds.Tables(0).Rows(0)("PS_ID")) = CInt(DS_PS.Tables(0).Rows(i)("PS_ID")) Then
                        cmbPS.SelectedIndex = i
                    End If
                Next i
            End If
            tbNPP.Text = NPP_Saved.ToString
            If IsDBNull(tds.Tables(0).Rows(0)("D_DOC")) = True Then
                tbD_DOC.Text = ""
            Else
                tbD_DOC.Text = Format(CDate(Trim(tds.Tables(0).Rows(0)("D_DOC"))), "dd.MM.yyyy")
            End If
            If IsDBNull(tds.Tables(0).Rows(0)("KODD")) = True Then
                cmbKODD.SelectedIndex = -1
            Else
                ' FindString matches by prefix, so a stored code selects the first item whose text
                ' starts with it.
                cmbKODD.SelectedIndex = cmbKODD.FindString(Trim(tds.Tables(0).Rows(0)("KODD")))
            End If
            If IsDBNull(tds.Tables(0).Rows(0)("DIRECTION")) = True Then
                cmbDIRECTION.SelectedIndex = -1
            Else
                ' The direction is kept only for document kinds 01, 02, 04 and 14; for any other
                ' kind a stored direction is dropped from the combo.
                KODD = Trim(tds.Tables(0).Rows(0)("KODD"))
                If KODD = "01" Or KODD = "02" Or KODD = "04" Or KODD = "14" Then
                    cmbDIRECTION.SelectedIndex = cmbDIRECTION.FindString(Trim(tds.Tables(0).Rows(0)("DIRECTION")))
                Else
                    cmbDIRECTION.SelectedIndex = -1
                End If
            End If
            If IsDBNull(tds.Tables(0).Rows(0)("N_GTD")) = True Then
                tbN_GTD.Text = ""
            Else
                tbN_GTD.Text = Trim(tds.Tables(0).Rows(0)("N_GTD"))
            End If
            If IsDBNull(tds.Tables(0).Rows(0)("VALP")) = True Then
                cmbVALP.SelectedIndex = -1
            Else
                ' Currencies need an exact text match, unlike the prefix match used for KODD and
                ' TYPE.
                cmbVALP.SelectedIndex = cmbVALP.FindStringExact(Trim(tds.Tables(0).Rows(0)("VALP")))
            End If
            If IsDBNull(tds.Tables(0).Rows(0)("SUMP")) = True Then
                tbSUMP.Text = ""
            Else
                tbSUMP.Text = Trim(tds.Tables(0).Rows(0)("SUMP"))
            End If
            If IsDBNull(tds.Tables(0).Rows(0)("VALK")) = True Then
                cmbVALK.SelectedIndex = -1
            Else
                cmbVALK.SelectedIndex = cmbVALK.FindStringExact(Trim(tds.Tables(0).Rows(0)("VALK")))
            End If
            If IsDBNull(tds.Tables(0).Rows(0)("SUMK")) = True Then
                tbSUMK.Text = ""
            Else
                tbSUMK.Text = Trim(tds.Tables(0).Rows(0)("SUMK"))
            End If
            If IsDBNull(tds.Tables(0).Rows(0)("KKURS")) = True Then
                tbKKURS.Text = ""
            Else
                tbKKURS.Text = Trim(tds.Tables(0).Rows(0)("KKURS"))
            End If
            If IsDBNull(tds.Tables(0).Rows(0)("SUMK_RASP")) = True Then
                TxtSUMK_Raspred.Text = ""
            Else
                TxtSUMK_Raspred.Text = Trim(tds.Tables(0).Rows(0)("SUMK_RASP"))
                ' Only a positive distributed sum is formatted and triggers
                ' SetDisFieldsForRaspred; zero is shown as read and leaves the fields as they
                ' were.
                If CDec(tds.Tables(0).Rows(0)("SUMK_RASP")) > 0 Then
                    ' The text box goes through a local variable for FormatInputSum and is
                    ' assigned back afterwards.
                    TextBoxSum = TxtSUMK_Raspred
                    Common.FormatInputSum(TextBoxSum)
                    TxtSUMK_Raspred = TextBoxSum
                    SetDisFieldsForRaspred()
                End If
            End If

            If IsDBNull(tds.Tables(0).Rows(0)("SUMK_OSTATOK")) = True Then
                TxtSUMK_Ostatok.Text = ""
            Else
                ' The remainder is formatted whenever it is not null, zero included.
                TxtSUMK_Ostatok.Text = Trim(tds.Tables(0).Rows(0)("SUMK_OSTATOK"))
                TextBoxSum = TxtSUMK_Ostatok
                Common.FormatInputSum(TextBoxSum)
                TxtSUMK_Ostatok = TextBoxSum

            End If


            ' Any non-null value counts as set; Add sends '*' when the box is checked.
            If IsDBNull(tds.Tables(0).Rows(0)("KOR")) = True Then
                chkKOR.Checked = False
            Else
                chkKOR.Checked = True
            End If
            If IsDBNull(tds.Tables(0).Rows(0)("TYPE")) = True Then
                cmbTYPE.SelectedIndex = -1
            Else
                ' Prefix match against the items Load adds: a stored "2" selects "2 - Импорт".
                ' MakeSomeParameters later cuts the text back to its first character.
                cmbTYPE.SelectedIndex = cmbTYPE.FindString(Trim(tds.Tables(0).Rows(0)("TYPE")))
            End If
            If IsDBNull(tds.Tables(0).Rows(0)("PRIM")) = True Then
                tbPrim.Text = ""
            Else
                tbPrim.Text = tds.Tables(0).Rows(0)("PRIM").ToString.Trim
            End If
            If IsDBNull(tds.Tables(0).Rows(0)("UPOLNOMB_ID")) = True Then
                cmbFIOUpolnomB.SelectedIndex = -1
            Else
                ' As with the banks, the index is the row index in DS_UpolnomBID and the last
                ' match wins.
                For i = 0 To DS_UpolnomBID.Tables(0).Rows.Count - 1
                    If CInt(tds.Tables(0).Rows(0)("UPOLNOMB_ID")) = CInt(DS_UpolnomBID.Tables(0).Rows(i)("UPOLNOMB_ID")) Then
                        cmbFIOUpolnomB.SelectedIndex = i
                    End If
                Next i
            End If
            If IsDBNull(tds.Tables(0).Rows(0)("UPOLNOMR_ID1")) = True Then
                cmbFIOUpolnomR1.SelectedIndex = -1
            Else
                ' Both resident signatories are looked up in DS_UpolnomRID by its UPOLNOMR_ID
                ' column.
                For i = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                    If CInt(tds.Tables(0).Rows(0)("UPOLNOMR_ID1")) = CInt(DS_UpolnomRID.Tables(0).Rows(i)("UPOLNOMR_ID")) Then
                        cmbFIOUpolnomR1.SelectedIndex = i
                    End If
                Next i
            End If
            If IsDBNull(tds.Tables(0).Rows(0)("UPOLNOMR_ID2")) = True Then
                cmbFIOUpolnomR2.SelectedIndex = -1
            Else
                For i = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                    If CInt(tds.Tables(0).Rows(0)("UPOLNOMR_ID2")) = CInt(DS_UpolnomRID.Tables(0).Rows(i)("UPOLNOMR_ID")) Then
                        cmbFIOUpolnomR2.SelectedIndex = i
                    End If
                Next i
            End If
            ' With SPR_ID_BANK 15 and NPP_BANK 3 the label reads the bank prefix, then 15, then
            ' the row word and 3; a null NPP_BANK leaves the row part off.
            If IsDBNull(tds.Tables(0).Rows(0)("SPR_ID_BANK")) = True Then

                LblBankInfo.Text = ""
            Else
                LblBankInfo.Text = "В Банке: справка № " + tds.Tables(0).Rows(0)("SPR_ID_BANK").ToString
                If IsDBNull(tds.Tables(0).Rows(0)("NPP_BANK")) = False Then
                    LblBankInfo.Text = LblBankInfo.Text + " строка № " + tds.Tables(0).Rows(0)("NPP_BANK").ToString
                End If
            End If

        Catch ex As Exception
            ' Any exception during the reads lands here, so controls filled before the failing
            ' column keep their values.
            Common.MsgError("Ошибка чтения информации из таблицы U_SPR_CONFIRM." + Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try

    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' The flag pairs match the modes Load prepares: adding a certificate (True, True) and
        ' adding a document (False, True) both insert, and only correction (False, False) edits.
        If Priz_ADD_Spr = True Or Priz_ADD_Opr = True Then
            Add()
        Else
            Edit()
        End If
    End Sub

    ''' <summary>
    ''' Sets the TYPE, DIRECTION and FLAG_READY_TO_BANK fields to ready SQL literals, either NULL or
    ''' a quoted value, which Add pastes into its query. It must run before the query is built.
    ''' </summary>
    Private Sub MakeSomeParameters()

        If cmbTYPE.Text.Trim.Length = 0 Then
            TYPE = "NULL"
        Else
            ' Only the first character is sent, with any quote doubled: "3 - Услуги резидента"
            ' becomes '3'.
            TYPE = "'" + Replace(cmbTYPE.Text.Trim.Substring(0, 1), "'", "''") + "'"
        End If
        If cmbDIRECTION.Text.Trim.Length = 0 Then
            DIRECTION = "NULL"
        Else
            DIRECTION = "'" + Replace(cmbDIRECTION.Text.Trim.Substring(0, 1), "'", "''") + "'"
        End If

        If ChbFlagReadyToBank.Checked = False Then
            FLAG_READY_TO_BANK = "NULL"
        Else
            ' The ready flag is stored as the single character *.
            FLAG_READY_TO_BANK = "'" + "*" + "'"
        End If

    End Sub

    Private Sub Add()
        Dim tds As New DataSet
        Dim a As SqlClient.SqlDataAdapter
        Dim RC As Int32

        ' The three checks run in this order and any False stops the insert before the database is
        ' called.
        If Check() = False Then Exit Sub
        If CheckControlMsg("ADD") = False Then Exit Sub
        If CheckControlDouble("ADD") = False Then Exit Sub

        MakeSomeParameters()
        Try

            ' Builds one EXECUTE statement in which empty optional fields become NULL and text
            ' values have quotes doubled. The bank ID comes from the DS_Banks row at
            ' cmbBanks.SelectedIndex, so with no bank selected, or with a non-numeric certificate
            ' or row number, an exception is thrown and the Catch reports it.
            a = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_CONFIRM_INSERT @RESIDENT_ID   = " + RESIDENT_ID_Saved.ToString + ", @PS_ID         = " + PS_ID_Saved.ToString + ", @SPR_ID        = " + CInt(tbNumberSpravki.Text.Trim).ToString + ", @BANK_ID       = " + CInt(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("BANK_ID")).ToString + ", @NPP           = " + CInt(tbNPP.Text.Trim).ToString + ", @KODD          = '" + Replace(cmbKODD.Text.Trim, "'", "''") + "', @DIRECTION     = " + DIRECTION + " , " + " @D_PRED        = " + Common.FormatDateForSQL(tbD_PRED.Text.Trim) + ", @D_PRED_BANK   = " + IIf(tbD_PRED_BANK.Text.Trim.Length = 0, "NULL", Common.FormatDateForSQL(tbD_PRED_BANK.Text.Trim)).ToString + ", @D_DOC         = " + Common.FormatDateForSQL(tbD_DOC.Text.Trim) + ", @N_GTD         = " + IIf(tbN_GTD.Text.Trim.Length = 0, "NULL", "'" + Replace(Trim(tbN_GTD.Text), "'", "''") + "'").ToString + ", @SUMP          = " + Common.FormatSumForSQL(tbSUMP.Text.Trim) + ", @VALP          = '" + Replace(cmbVALP.Text.Trim, "'", "''") + "', @VALK          = " + IIf(cmbVALK.Text.Trim.Length = 0, "NULL", "'" + Replace(Trim(cmbVALK.Text), "'", "''") + "'").ToString + ", " + " @SUMK          = " + Common.FormatSumForSQL(tbSUMK.Text.Trim) + ", @KOR           = " + IIf(chkKOR.Checked = False, "NULL", "'" + "*" + "'").ToString + ", @PRIM          = " + IIf(tbPrim.Text.Trim.Length = 0, "NULL", "'" + Replace(tbPrim.Text.Trim, "'", "''") + "'").ToString +
              ", @FLAG_READY_TO_BANK     = " + FLAG_READY_TO_BANK +
                    " ,  @FIO_UPOLNOMR1 = " + IIf(cmbFIOUpolnomR1.Text.Trim.Length = 0, "NULL", "'" + Common.CheckQuotes(cmbFIOUpolnomR1.Text.Trim) + "'").ToString +
                    ", @DOL_UPOLNOMR1 = " + IIf(tbDOLUpolnomR1.Text.Trim.Length = 0, "NULL", "'" + Common.CheckQuotes(tbDOLUpolnomR1.Text.Trim) & "'").ToString +
                    ", @FIO_UPOLNOMR2 = " + IIf(cmbFIOUpolnomR2.Text.Trim.Length = 0, "NULL", "'" + Common.CheckQuotes(cmbFIOUpolnomR2.Text.Trim) & "'").ToString +
                    ", @DOL_UPOLNOMR2 = " + IIf(tbDOLUpolnomR2.Text.Trim.Length = 0, "NULL", "'" + Common.CheckQuotes(tbDOLUpolnomR2.Text.Trim) & "'").ToString +
                    ", @FIO_UPOLNOMB  = " + IIf(cmbFIOUpolnomB.Text.Trim.Length = 0, "NULL", "'" + Common.CheckQuotes(cmbFIOUpolnomB.Text.Trim) & "'").ToString +
                    ", @DOL_UPOLNOMB  = " + IIf(tbDOLUpolnomB.Text.Trim.Length = 0, "NULL", "'" + Common.CheckQuotes(tbDOLUpolnomB.Text.Trim) & "'").ToString +
                    ", @KKURS         = " + Common.FormatSumForSQL(tbKKURS.Text.Trim) + ", @USER_ID" & vbTab & "    = '" & Replace(gAppUserName, "'", "''") & "', @TYPE          = " + TYPE + " , " + " @RC            = 0", gConString)
            a.Fill(tds)
            ' The procedure returns its status as column RC of the first result row.
            RC = Convert.ToInt32(tds.Tables(0).Rows(0)("RC"))
            ' Each failure code shows its message and leaves the form open with its input kept.
            ' Codes tied to a field switch to the general tab and focus that field.
            Select Case RC
                Case 10 'Не корректный текст запроса.
                    Common.MsgError("Ошибка при добавлении.", Me.Text)
                    Exit Sub
                Case 20 ' Ошибка при вычислении идентификатора.
                    Common.MsgError("Ошибка при вычислении идентификатора.", Me.Text)
                    Exit Sub
                Case 40 'отсутвие валюты документа
                    Common.MsgError("Код валюты документа отсутствует в справочнике.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    cmbVALP.Focus()
                    Exit Sub
                Case 41 'отсутвие валюты цены контракта
                    Common.MsgError("Код валюты цены контракта отсутствует в справочнике.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    cmbVALK.Focus()
                    Exit Sub
                Case 60 'отсутвие вида документа
                    Common.MsgError("Код вида документа отсутствует в справочнике.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    cmbKODD.Focus()
                    Exit Sub
                Case 65 'не попадает в диапазон метки Д_НАЧ - Д_КОН
                    Common.MsgError("Код вида документа не входит в перечень кодов, действующих на дату заполнения справки.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    cmbKODD.Focus()
                    Exit Sub
                Case 80 ' Ошибка при добавлении уполномоченного лица Участника ВЭД.
                    Common.MsgError("Ошибка при добавлении уполномоченного лица Участника ВЭД.", Me.Text)
                    Exit Sub
                Case 90 ' Ошибка при добавлении уполномоченного лица Банка.
                    Common.MsgError("Ошибка при добавлении уполномоченного лица Банка.", Me.Text)
                    Exit Sub
                Case 100 ' Ошибка при регистрации события.
                    Common.MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 130 'дублирование номера строки
                    Common.MsgError("Дублирование порядковых номеров справки и записи в справке.", Me.Text)
                    TabControl1.SelectedTab = TabPageGeneral
                    tbNPP.Focus()
                    Exit Sub
                ' Zero is success.
                Case 0
                    ' After a new certificate the parent combo is reloaded at its number and
                    ' Priz_ADD_Spr is cleared. Priz_ADD_Opr stays True, so the next click still
                    ' inserts, but as another document in the same certificate, with the
                    ' signatures tab locked.
                    If Priz_ADD_Spr = True Then
                        MsgBox("Справка добавлена.", MsgBoxStyle.Information, Me.Text)
                        FrmSPR_CONFIRM.Load_Cmb(CInt(tbNumberSpravki.Text.Trim))
                        Priz_ADD_Spr = False
                        TabPagePodpisi.Enabled = False
                    Else
                        MsgBox("Подтверждающий документ добавлен.", MsgBoxStyle.Information, Me.Text)
                        ' For an added document the parent combo is moved to the certificate and
                        ' its grid reloaded at the current document.
                        VELVATIX.REFRESH.PositionInCmb("FrmSPR_CONFIRM", FrmSPR_CONFIRM.intStateFrm, FrmSPR_CONFIRM.FCombobox, FrmSPR_CONFIRM.FCombobox_ID, CInt(tbNumberSpravki.Text.Trim))
                        FrmSPR_CONFIRM.Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID())

                    End If

                    ' The banks grid is moved to the bank the record was saved under.
                    VELVATIX.REFRESH.PositionInGrid("FrmBanks", FrmBanks.intStateFrm, _
                                            FrmBanks.FGrid, FrmBanks.intFGridRowCount, _
                                            FrmBanks.FTS, FrmBanks.FTSColumnsCount, _
                                            "BANK_ID", CInt(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("BANK_ID")))

                    ' The fields are cleared and focus goes to the row number, ready for the next
                    ' document.
                    ClsFields()

                    tbNPP.Focus()
                    Exit Sub
                Case Else
                    ' A code with no case above is reported with its value.
                    Common.MsgError("Необработанный код возврата: " + RC.ToString, "Сообщение для программиста")
                    Exit Sub

            End Select
        Catch ex As Exception
            Common.MsgError("Ошибка при добавлении." + Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)
        Finally
            ' Runs on success, on every early Exit Sub and after an exception, so the connection
            ' is always closed.
            gConString.Close()
        End Try
    End Sub
End Class
End Namespace
