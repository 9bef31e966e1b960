Imports System.Data.SqlClient

Namespace LANMERIA
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes which contract-dependent combos may be used. It reads the contract text, the
    ''' operation code, the distributed sum and the outgoing-payment box, and is run once the form
    ''' has been filled. Any combo it disables is also emptied, except cmbTYPE when it is locked by
    ''' a distributed sum.
    ''' </summary>
    Private Sub SetInfoForPS()

        ' With no contract, all four dependent combos are cleared and disabled, whatever the
        ' operation code is.
        If cmbPS.Text.Trim.Length() = 0 Then

            cmbTYPE.SelectedIndex = -1
            cmbTYPE.Enabled = False

            cmbTYPE_99010.SelectedIndex = -1
            cmbTYPE_99010.Enabled = False

            cmbKODS_IN_BANK.SelectedIndex = -1
            cmbKODS_IN_BANK.Enabled = False

            cmbNameCountry_IN_BANK.SelectedIndex = -1
            cmbNameCountry_IN_BANK.Enabled = False

        Else


            ' The export/import/services type applies only to operation codes 35010 and 35020.
            If cmbKODOP.Text.Trim() = "35010" Or cmbKODOP.Text.Trim() = "35020" Then

                cmbTYPE.Enabled = True

                ' Once a positive distributed sum is shown, the type is locked but keeps its
                ' selection. For example, "150" disables cmbTYPE, while "0" or empty text leaves
                ' it enabled.
                If TxtRasp_SUMK_Raspred_All.Text.Trim().Length > 0 Then
                    If TxtRasp_SUMK_Raspred_All.Text.Trim() > 0 Then
                        cmbTYPE.Enabled = False
                    End If
                End If


            Else

                cmbTYPE.SelectedIndex = -1
                cmbTYPE.Enabled = False

            End If

            ' Here only the operation code is checked. The 20th character of the contract is not
            ' tested, as it is in cmbKODOP_Validated.
            If cmbKODOP.Text.Trim() = "99010" Then

                cmbTYPE_99010.Enabled = True

            Else

                cmbTYPE_99010.SelectedIndex = -1
                cmbTYPE_99010.Enabled = False

            End If

            ' Mid is 1-based and returns an empty string past the end of the text. A contract
            ' shorter than 20 characters therefore never enables the bank country. For example, an
            ' outgoing payment whose contract has "5" as its 20th character enables both country
            ' combos.
            If (ChkPRIZ_OUT.Checked = True And (Mid(cmbPS.Text, 20, 1) = "5" Or Mid(cmbPS.Text, 20, 1) = "6")) Then

                cmbKODS_IN_BANK.Enabled = True

                cmbNameCountry_IN_BANK.Enabled = True

            Else

                ' Both the index and the text are reset, so no earlier country survives while the
                ' combo is disabled.
                cmbKODS_IN_BANK.SelectedIndex = -1
                cmbKODS_IN_BANK.Text = ""
                cmbKODS_IN_BANK.Enabled = False

                cmbNameCountry_IN_BANK.SelectedIndex = -1

                cmbNameCountry_IN_BANK.Enabled = False

            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs after focus leaves the operation-code combo. Typed text is matched exactly against the
    ''' list, and FindStringExact gives -1 when nothing matches. Unlike SetInfoForPS, this handler
    ''' does not look at the distributed sum. The 99010 type also requires a contract with 5 or 6 as
    ''' its 20th character.
    ''' </summary>
    Private Sub cmbKODOP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP.Validated

        If cmbKODOP.Text.Trim.Length > 0 Then

            cmbKODOP.SelectedIndex = cmbKODOP.FindStringExact(cmbKODOP.Text.Trim)

            If (cmbKODOP.Text.Trim() = "35010" Or cmbKODOP.Text.Trim() = "35020") And cmbPS.Text.Trim.Length > 0 Then

                cmbTYPE.Enabled = True

            Else

                cmbTYPE.SelectedIndex = -1
                cmbTYPE.Enabled = False

            End If

            If (cmbKODOP.Text.Trim() = "99010" And cmbPS.Text.Trim.Length > 0 _
                And (Mid(cmbPS.Text, 20, 1) = "5" Or Mid(cmbPS.Text, 20, 1) = "6")) Then

                cmbTYPE_99010.Enabled = True

            Else

                cmbTYPE_99010.SelectedIndex = -1
                cmbTYPE_99010.Enabled = False

            End If

        Else

            ' An empty code also drops the service kind and both type selections.
            cmbVID_USLUG.SelectedIndex = -1

            cmbTYPE.SelectedIndex = -1
            cmbTYPE.Enabled = False

            cmbTYPE_99010.SelectedIndex = -1
            cmbTYPE_99010.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' The same button inserts or edits depending on Priz_ADD. Its caption is set to match when the
    ''' form loads.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click

        If Priz_ADD = True Then

            AddOplata()

        Else

            EditOplata()

        End If

    End Sub

    ''' <summary>
    ''' Turns the current selections into SQL text fragments that AddOplata pastes into its command.
    ''' Each id becomes its text value or the word NULL, and each type becomes a quoted first
    ''' character. It must run before the command is built, because the fields it sets are shared at
    ''' form level.
    ''' </summary>
    Private Sub MakeSomeParameters()

        ' cmbBanks has no leading blank item, so its index maps directly to a DS_Banks row.
        If cmbBanks.SelectedIndex < 0 Then
            BANK_ID = "NULL"
        Else
            BANK_ID = Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID"))
        End If

        ' Index 0 is the leading blank item and means no account. For example, SelectedIndex 3
        ' reads DS_SCHET row 2. Both partner combos below follow the same offset.
        If cmbNumSchet.SelectedIndex <= 0 Then
            SCHET_ID = "NULL"
        Else
            SCHET_ID = Trim(DS_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex - 1).Item("SCHET_ID"))
        End If

        If cmbListInPartner.SelectedIndex <= 0 Then
            PARTNER_ID = "NULL"
        Else
            PARTNER_ID = Trim(DS_IN_PARTNER.Tables(0).Rows(cmbListInPartner.SelectedIndex - 1).Item("PARTNER_ID"))
        End If

        If cmbIN_PART_BANKS.SelectedIndex <= 0 Then
            IN_PART_BANK_ID = "NULL"
        Else
            IN_PART_BANK_ID = Trim(DS_IN_PART_BANKS.Tables(0).Rows(cmbIN_PART_BANKS.SelectedIndex - 1).Item("IN_PART_BANK_ID"))
        End If

        If cmbTYPE.Text.Trim.Length = 0 Then
            TYPE = "NULL"
        Else
            ' Only the leading digit of the item is sent. For example, "2 - ИМПОРТ" becomes '2'.
            TYPE = "'" & cmbTYPE.Text.Trim.Substring(0, 1) & "'"
        End If

        If cmbTYPE_99010.Text.Trim.Length = 0 Then
            TYPE_99010 = "NULL"
        Else
            TYPE_99010 = "'" & cmbTYPE_99010.Text.Trim.Substring(0, 1) & "'"
        End If

        ' The test is on the text, while the id is taken from the DS_PS row at the selected index.
        If cmbPS.Text.Trim.Length = 0 Then
            PS_ID = "NULL"
        Else
            PS_ID = Trim(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("PS_ID"))
        End If

    End Sub

    ''' <summary>
    ''' Inserts a payment through U_OPLATA_INSERT and reacts to the return code in the first result
    ''' row. VB's And does not short-circuit, so all three checks run even after one of them fails.
    ''' </summary>
    Private Sub AddOplata()

        Dim adpSOLTENOR As SqlDataAdapter
        Dim dstSOLTENOR As New DataSet

        Dim RC As Integer

        If Check() And CheckControlMsg("ADD") And CheckControlDouble("ADD") Then

            MakeSomeParameters()

            Try

                ' Only @NPP is sent as a parameter. Every other value is written into the command
                ' text. Strings pass through CheckQuotes, and empty optional fields become NULL.
                ' Direction index 0 gives '1' and any other index gives '2'. A checked PRIZ_OUT
                ' sends 'N'. IIf evaluates both branches, so the format calls run even for empty
                ' text.
                adpSOLTENOR = New SqlDataAdapter("EXECUTE U_OPLATA_INSERT " _
                    & "@RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", " _
                    & " @NPP         = @NPP, " _
                    & " @DIRECTION   = '" & IIf(cmbDIRECTION.SelectedIndex = 0, "1", "2") & "', " _
                    & " @BANK_ID     = " & BANK_ID & ", " _
                    & " @SCHET_ID    = " & SCHET_ID & ", " _
                    & " @KODOP       = '" & CheckQuotes((cmbKODOP.Text)) & "', " _
                    & " @VALP        = '" & CheckQuotes((cmbVALP.Text)) & "', " _
                    & " @SUMP        = " & FormatSumForSQL(tbSUMP.Text.Trim()) & "," _
                    & " @VALK        = " & IIf(cmbVALK.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbVALK.Text.Trim) & "'") & ", " _
                    & " @SUMK        = " & FormatSumForSQL(tbSUMK.Text.Trim()) & "," _
                    & " @KKURS       = " & FormatSumForSQL(tbKKURS.Text.Trim()) & "," _
                    & " @KODS        = '" & CheckQuotes(cmbCountry.Text.Trim) & "'," _
                    & " @PS_ID       = " & PS_ID & ", " _
                    & " @N_PS_OLD    = " & IIf(Len(CheckQuotes(tbN_PS_OLD.Text.Trim)) = 0, "NULL", "'" & CheckQuotes(tbN_PS_OLD.Text.Trim) & "'") & ", " _
                    & " @D_PLAT      = " & FormatDateForSQL(tbD_PLAT.Text.Trim) & ", " _
                    & " @N_PLAT      = " & IIf(Len(CheckQuotes(tbN_PLAT.Text.Trim)) = 0, "NULL", "'" & CheckQuotes(tbN_PLAT.Text.Trim) & "'") & ", " _
                    & " @D_REFER     = " & FormatDateForSQL(tbD_REFER.Text.Trim) & ", " _
                    & " @N_REFER     = " & IIf(Len(CheckQuotes(tbN_REFER.Text.Trim)) = 0, "NULL", "'" & CheckQuotes(tbN_REFER.Text.Trim) & "'") & ", " _
                    & " @PRIZ_OUT    = " & IIf(ChkPRIZ_OUT.Checked = False, "NULL", "'N'") & ", " _
                    & " @N_KONTR     = " & IIf(Len(CheckQuotes(tbN_KONTR.Text.Trim)) = 0, "NULL", "'" & CheckQuotes(tbN_KONTR.Text.Trim) & "'") & ", " _
                    & " @PRIM        = " & IIf(tbPRIM.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbPRIM.Text.Trim) & "'") & ", " _
                    & " @USER_ID	   = '" & gAppUserName.ToString & "'," _
                    & " @TYPE        = " & TYPE & _
                    " ,  @TYPE_99010  = " & TYPE_99010 & _
                    " ,  @KODS_IN_BANK  = " & IIf(cmbKODS_IN_BANK.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbKODS_IN_BANK.Text.Trim) & "'") & _
                    ",  @D_VAL         = " & IIf(tbD_VAL.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_VAL.Text.Trim)) & _
                    ",  @KOD_VAL       = " & IIf(cmbKOD_VAL.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbKOD_VAL.Text.Trim) & "'") & _
                    ",  @SUM_VAL       = " & IIf(tbSUM_VAL.Text.Trim.Length = 0, "NULL", FormatSumForSQL(tbSUM_VAL.Text.Trim)) & _
                    ",  @VID_USLUG     = " & IIf(cmbVID_USLUG.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbVID_USLUG.Text.Trim) & "'") & _
                    ",  @VID_DIRECTION = " & IIf(cmbVID_DIRECTION.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbVID_DIRECTION.Text.Trim) & "'") & _
                    ",  @PRIM_USLUG    = " & IIf(tbPRIM_USL.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbPRIM_USL.Text.Trim) & "'") & _
                    ",  @PRIM_BANK     = " & IIf(tbPRIM_BANK.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbPRIM_BANK.Text.Trim) & "'") & _
                    ",  @OPL_ID        = 0" & _
                    ",  @PARTNER_ID    = " & PARTNER_ID & _
                    ",  @IN_PART_BANK_ID = " & IN_PART_BANK_ID & _
                    ",  @RC            = 0", gConString)

                adpSOLTENOR.SelectCommand.Parameters.Add(New SqlParameter("@NPP", tbNPP.Text.ToString.Trim()))

                adpSOLTENOR.Fill(dstSOLTENOR)

                ' The procedure is expected to return a row with RC and OPL_ID. An empty result
                ' throws, and the error is reported by the Catch below.
                RC = dstSOLTENOR.Tables(0).Rows(0).Item("RC")

                Select Case RC

                    ' On success the payment grid is reloaded at the new OPL_ID. Lists in other
                    ' forms are then repositioned for each id that is not the NULL marker set by
                    ' MakeSomeParameters.
                    Case 0

                        MsgBox("Платёж добавлен в базу данных.", MsgBoxStyle.Information, Me.Text)

                        FrmOplata.Load_Grid(dstSOLTENOR.Tables(0).Rows(0).Item("OPL_ID"))

                        If BANK_ID.Trim <> "NULL" Then
                            REFRESH.PositionInGrid("FrmBanks", FrmBanks.intStateFrm, FrmBanks.FGrid, _
                                FrmBanks.intFGridRowCount, FrmBanks.FTS, _
                                FrmBanks.FTSColumnsCount, "BANK_ID", BANK_ID)
                        End If

                        If SCHET_ID.Trim <> "NULL" Then

                            REFRESH.PositionInGrid2("FrmScheta", FrmScheta.intStateFrm, FrmScheta.FGrid, _
                                FrmScheta.intFGridRowCount, FrmScheta.FTS, _
                                FrmScheta.FTSColumnsCount, "SCHET_ID", SCHET_ID, _
                                "RESIDENT_ID", RESIDENT_ID_Saved)

                        End If

                        If PARTNER_ID.Trim <> "NULL" Then
                            REFRESH.PositionInGrid("FrmIn_Partner", FrmIn_Partner.intStateFrm, FrmIn_Partner.FGrid, _
                                FrmIn_Partner.intFGridRowCount, FrmIn_Partner.FTS, _
                                FrmIn_Partner.FTSColumnsCount, "PARTNER_ID", PARTNER_ID)

                        End If

                        ' A partner bank is located within its partner, so both ids must be
                        ' present.
                        If PARTNER_ID.Trim <> "NULL" And IN_PART_BANK_ID.Trim <> "NULL" Then
                            REFRESH.PositionInGrid2("FrmIn_Part_Banks", FrmIn_Part_Banks.intStateFrm, FrmIn_Part_Banks.FGrid, _
                                FrmIn_Part_Banks.intFGridRowCount, FrmIn_Part_Banks.FTS, _
                                FrmIn_Part_Banks.FTSColumnsCount, "IN_PART_BANK_ID", IN_PART_BANK_ID, _
                                "PARTNER_ID", PARTNER_ID)
                        End If


                        ' When the form was opened from a certificate list, one insert ends the
                        ' session. Otherwise the form is cleared for the next payment.
                        If (Parent_Form.Trim.ToUpper = "FrmSPR_VAL_OPR".ToUpper Or _
                            Parent_Form.Trim.ToUpper = "FrmSPR_RUB".ToUpper) Then
                            Me.Close()
                            Exit Sub
                        End If

                        Clear_Window()

                        tabOPLATA_D.SelectedTab = tabOPLATA
                        tbNPP.Focus()


                    ' The remaining cases translate the procedure's return codes into messages.
                    ' Field-related codes also switch to the tab holding the offending field and
                    ' focus it.
                    Case 10

                        MsgError("Ошибка при добавлении Платежа.", Me.Text)

                        Exit Sub

                    Case 20

                        MsgError("Ошибка при вычислении идентификатора Платежа.", Me.Text)

                        Exit Sub

                    Case 40

                        MsgError("Код валюты платежа отсутствует в справочнике.", Me.Text)

                        tabOPLATA_D.SelectedTab = tabOPLATA
                        cmbVALP.Focus()

                        Exit Sub

                    Case 45

                        MsgError("Код валюты цены контракта отсутствует в справочнике.", Me.Text)

                        tabOPLATA_D.SelectedTab = tabOPLATA
                        cmbVALK.Focus()

                        Exit Sub

                    Case 46

                        MsgError("Код валюты корреспондентского счета отсутствует в справочнике.", Me.Text)

                        tabOPLATA_D.SelectedTab = tabUSLUGI
                        cmbKOD_VAL.Focus()

                        Exit Sub

                    Case 50

                        MsgError("Код вида валютной операции отсутствует в справочнике.", Me.Text)
                        tabOPLATA_D.SelectedTab = tabOPLATA
                        cmbKODOP.Focus()

                        Exit Sub

                    ' Cases 90, 95 and 130 have no Exit Sub. Control simply reaches the end of the
                    ' Select, which has the same effect.
                    Case 90

                        MsgError("Код страны банка - отправителя (получателя) платежа отсутствует в справочнике.", Me.Text)
                        tabOPLATA_D.SelectedTab = tabIN_PART
                        cmbCountry.Focus()

                    Case 95

                        MsgError("Код страны банка - нерезидента отсутствует в справочнике.", Me.Text)
                        tabOPLATA_D.SelectedTab = tabOPLATA
                        cmbKODS_IN_BANK.Focus()

                    Case 100

                        MsgError("Ошибка при регистрации события.", Me.Text)

                        Exit Sub

                    Case 130

                        MsgError("Дублирование номера платежа.", Me.Text)

                        tabOPLATA_D.SelectedTab = tabOPLATA
                        tbNPP.Focus()

                    ' Any code not listed here is shown with its number so it can be identified.
                    Case Else

                        MsgError("Необработанный код возврата: " & RC.ToString(), "Сообщение для программиста")

                        Exit Sub

                End Select

            Catch err As Exception

                ' The exception text is appended to the message, so SQL and conversion errors
                ' reach the user.
                MsgError("Ошибка при добавлении Платежа в таблицу U_OPLATA." _
                    & vbCrLf & err.Message.ToString, Me.Text)

            Finally

                ' Finally also runs after an Exit Sub inside the Try, so the shared connection is
                ' closed on every path.
                gConString.Close()

            End Try

        End If

    End Sub

End Class
End Namespace
